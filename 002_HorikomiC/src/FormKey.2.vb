' Checks the form's inputs before data is generated, returning True only when every check passes.
' It first requires each listed text box to be filled and numeric. It then converts the boxes into
' tool, feed, speed, height and slot-size values held outside the function, rejecting out-of-range
' entries one rule at a time. It also reads radio buttons into flags, builds three output paths
' and counts the grid's data rows. Each failure shows one message, in English or Japanese
' depending on English, and returns False; ist = 1 adds warnings and a row-count notice.
Partial Public Class FormKey
    Inherits System.Windows.Forms.Form

    Private Function analysis(ByVal ist As Integer) As Boolean

        ' The blank check runs before the numeric check, so an empty box gets the fill-out message
        ' rather than the non-numeric one.
        If txtZrapid.Text = "" Or txtRr.Text = "" Or txtRH.Text = "" Or txtFH.Text = "" Or txtZFchange.Text = "" Or txtYoko.Text = "" Or
            txtTate.Text = "" Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or
            txtDia2.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            Return False
        End If

        If Not IsNumeric(txtZrapid.Text) Or Not IsNumeric(txtRr.Text) Or Not IsNumeric(txtRH.Text) Or Not IsNumeric(txtFH.Text) Or
            Not IsNumeric(txtZFchange.Text) Or Not IsNumeric(txtYoko.Text) Or Not IsNumeric(txtTate.Text) Or Not IsNumeric(txtDia.Text) Or
            Not IsNumeric(txtD.Text) Or Not IsNumeric(txtFeed.Text) Or Not IsNumeric(txtSpeed.Text) Or Not IsNumeric(txtPitch.Text) Or
            Not IsNumeric(txtDia2.Text) Or Not IsNumeric(txtD2.Text) Or Not IsNumeric(txtFeed2.Text) Or Not IsNumeric(txtSpeed2.Text) Or
            Not IsNumeric(txtKaisu.Text) Then
            If English = True Then
                MsgBox("There is a non-numeric value. Input numbers only.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。数値を入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' Values are assigned as they pass, so an early return leaves the fields before it updated
        ' and the ones after it unchanged.
        CutterD = CType(txtDia.Text, Double)    '工具直径
        If CutterD <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' Half the diameter, e.g. 10 gives 5; the radius feeds the corner fit check further down.
        CutR = CutterD / 2  '工具半径

        Pitch = CType(txtPitch.Text, Double)
        If Pitch <= 0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        Nokoshi = CType(txtD.Text, Double)
        ' CType from String to Integer rounds a decimal entry to the nearest even integer (2.5
        ' becomes 2) rather than rejecting it; the same applies to Speed, Kaisu, Feed2 and Speed2.
        Feed = CType(txtFeed.Text, Integer)
        Speed = CType(txtSpeed.Text, Integer)
        If Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        CutterD2 = CType(txtDia2.Text, Double)    '工具直径
        If CutterD2 <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        CutR2 = CutterD2 / 2  '工具半径

        Kaisu = CType(txtKaisu.Text, Integer)
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        Nokoshi2 = CType(txtD2.Text, Double)
        Feed2 = CType(txtFeed2.Text, Integer)
        Speed2 = CType(txtSpeed2.Text, Integer)
        If Feed2 <= 0 Or Speed2 <= 0 Then
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' Heights only reject negatives, so zero is accepted here, unlike diameters, pitch, feeds
        ' and speeds, which must be above zero.
        RapidZ = CType(txtZrapid.Text, Double)
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ZFchange = CType(txtZFchange.Text, Double)
        If ZFchange < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        AprR = CType(txtRr.Text, Double)
        Yoko = CType(txtYoko.Text, Double)
        Tate = CType(txtTate.Text, Double)
        ' The slot's end radius is half its height, e.g. Tate 20 gives CornerR 10.
        CornerR = Tate / 2

        If Yoko <= 0 Or Tate <= 0 Then
            If English = True Then
                MsgBox("Width or Length is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("横幅、縦幅に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' Width must be strictly greater than height; a 20 by 20 entry is rejected.
        If Yoko - Tate <= 0 Then
            If English = True Then
                MsgBox("Width Line is less than Length Line.", , "Error!")
            Else
                MsgBox("横幅が縦幅より短いです。", , "エラー！")
            End If
            Return False
        End If

        RoughH = CType(txtRH.Text, Double)
        FinishH = CType(txtFH.Text, Double)

        If RoughH <= 0 Then
            If English = True Then
                MsgBox("Rough Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り高さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' Each tool's radius plus its allowance must fit inside the end radius: with Tate 20
        ' (CornerR 10), a 16 mm tool (CutR 8) and Nokoshi 1 gives 9 and passes, while Nokoshi 3
        ' gives 11 and fails.
        If CutR + Nokoshi > CornerR Or CutR2 + Nokoshi2 > CornerR Then
            If English = True Then
                MsgBox("Cutter Radius is bigger than Corner Radius.", , "Error!")
            Else
                MsgBox("工具がコーナーＲに入りません。 ", , "エラー！")
            End If
            Return False
        End If

        ' Reset on every call; it becomes 1 only when ist = 1 and Tate exceeds twice the first
        ' diameter plus 1, e.g. CutterD 8 gives 17, so Tate 20 sets it. This is only a warning and
        ' does not stop the function.
        SimaFlag = 0
        If ist = 1 Then
            If Tate > CutterD * 2 + 1 Then
                SimaFlag = 1
                If English = True Then
                    MsgBox("Center island is remained by Herical cut. " & vbNewLine & "I recommend that you should use LONG HOLE.", , "Warning!")
                Else
                    MsgBox("ヘリカル切削の場合、真中に島ができます。" & vbNewLine & "長穴で切削する事をお薦めします。", , "警告！")
                End If
            End If
        End If

        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If

        ' The third unit choice is the fall-through, taken whenever neither of the first two
        ' buttons is checked.
        If rbnUnit1.Checked = True Then
            DataUnit = 1
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2
        Else
            DataUnit = 3
        End If

        If rbnNC.Checked = True Then
            NCflag = 1
        Else
            NCflag = 0
        End If

        ' Checked after all numeric rules, so numeric errors are reported before missing path
        ' names.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If

        ' Directory and name are joined with a backslash, so a directory entered with a trailing
        ' backslash gives a doubled separator.
        FilePath = txtDir.Text + "\" + txtFile.Text
        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        FilePath3 = txtDir.Text + "\" + txtFile3.Text

        ' Counts rows up to the first one whose four columns are all zero and ignores everything
        ' after it. An empty cell's Value is Nothing, which CType turns into 0, so a blank row
        ' also ends the count.
        Num = 0
        Num2 = DataGridView1.RowCount
        For i As Integer = 0 To Num2 - 1
            Xv = CType(DataGridView1.Item(0, i).Value, Double)
            Yv = CType(DataGridView1.Item(1, i).Value, Double)
            Zv = CType(DataGridView1.Item(2, i).Value, Double)
            Av = CType(DataGridView1.Item(3, i).Value, Double)
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
            Num = Num + 1
        Next
        ' With no data rows Num is still set to 1, so one row is processed; the notice is shown
        ' only when ist = 1.
        If Num = 0 Then
            If ist = 1 Then
                If English = True Then
                    MsgBox("There is no data for cutting, so Make NC data X0Y0Z0.", , "Confirmation")
                Else
                    MsgBox("切削データがありません。Ｘ０Ｙ０Ｚ０で作成します。", , "確認")
                End If
            End If
            Num = 1
        Else
            ' The row-count notice appears only when ist = 1; other calls return True silently.
            If ist = 1 Then
                If English = True Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")
                End If
            End If
        End If
        Return True
    End Function
End Class
