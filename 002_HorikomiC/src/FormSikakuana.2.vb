Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks every machining input on the form, copies each into the shared fields used for NC
    ''' output, and returns False at the first failed check after showing a message in English or
    ''' Japanese depending on English. It returns True only when all checks pass. Passing ist = 1
    ''' also turns on the island dialog, the cancel path and the row-count messages.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean

        ' The blank test runs before the numeric test so an empty box gets its own message. The
        ' folder and file-name boxes are not in this list and are checked later.
        If txtZrapid.Text = "" Or txtRr.Text = "" Or txtRH.Text = "" Or txtFH.Text = "" Or txtZFchange.Text = "" Or txtYoko.Text = "" Or txtTate.Text = "" Or txtCornerR.Text = "" Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' This must come before the assignments below, because each one converts the text
        ' implicitly and would throw on a non-numeric string.
        If Not (IsNumeric(txtZrapid.Text) And IsNumeric(txtRr.Text) And IsNumeric(txtRH.Text) And IsNumeric(txtFH.Text) And IsNumeric(txtZFchange.Text) And IsNumeric(txtYoko.Text) And IsNumeric(txtTate.Text) And IsNumeric(txtCornerR.Text) And IsNumeric(txtDia.Text) And IsNumeric(txtD.Text) And IsNumeric(txtFeed.Text) And IsNumeric(txtSpeed.Text) And IsNumeric(txtPitch.Text) And IsNumeric(txtD2.Text) And IsNumeric(txtFeed2.Text) And IsNumeric(txtSpeed2.Text) And IsNumeric(txtKaisu.Text)) Then
            If English = True Then
                MsgBox("There is a non-numeric value. Input numbers only.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。数値を入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' CutR is half the diameter, for example 10 gives 5. It is used later in the corner-radius
        ' fit test.
        CutterD = txtDia.Text
        If CutterD <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        Else
            CutR = CutterD / 2
        End If

        Pitch = txtPitch.Text
        If Pitch <= 0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False
        End If


        ' No range check is made on Nokoshi here. It only takes part in the corner-radius test
        ' further down.
        Nokoshi = txtD.Text

        Feed = txtFeed.Text : Speed = txtSpeed.Text
        If Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' The second set of cutter values is always taken from the first diameter, not from a
        ' separate input. The label only shows the copy.
        CutterD2 = CutterD
        LblDia2.Text = CutterD2
        CutR2 = CutterD2 / 2

        Kaisu = Me.txtKaisu.Text
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        Nokoshi2 = Me.txtD2.Text

        Feed2 = Me.txtFeed2.Text : Speed2 = Me.txtSpeed2.Text
        If Feed2 <= 0 Or Speed2 <= 0 Then
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        RapidZ = txtZrapid.Text
        ' Zero passes here because the test is strictly less than zero, unlike the feed, speed and
        ' pitch checks.
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ZFchange = txtZFchange.Text
        If ZFchange < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        AprR = txtRr.Text
        Yoko = txtYoko.Text
        Tate = txtTate.Text
        CornerR = txtCornerR.Text
        ' All three must be positive before the straight-length tests below, which subtract twice
        ' the corner radius.
        If Yoko <= 0 Or Tate <= 0 Or CornerR <= 0 Then
            If English = True Then
                MsgBox("Width or Length or Corner R is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("横幅、縦幅、コーナーＲが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' The straight part of the width must stay positive. For example, Yoko 50 with CornerR 10
        ' leaves 30 and passes, while CornerR 25 leaves 0 and fails.
        If Yoko - CornerR * 2 <= 0 Then
            If English = True Then
                MsgBox("Width Line is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("横幅の直線が０か、マイナス値になります。", , "エラー！")
            End If
            Return False
        End If

        If Tate - CornerR * 2 <= 0 Then
            If English = True Then
                MsgBox("Length is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("縦幅の直線が０か、マイナス値になります。", , "エラー！")
            End If
            Return False
        End If

        RoughH = Me.txtRH.Text
        FinishH = Me.txtFH.Text
        ' Only RoughH is range-checked. FinishH is stored as entered.
        If RoughH <= 0 Then
            If English = True Then
                MsgBox("Rough Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り高さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' The cutter radius must fit inside the corner radius after the leftover allowance is
        ' subtracted. For example, CornerR 10 with Nokoshi 0.5 allows up to 9.5, so CutterD 16
        ' (CutR 8) passes and CutterD 20 (CutR 10) fails. The same test is applied to the second
        ' set of values.
        If CutR > CornerR - Nokoshi Or CutR2 > CornerR - Nokoshi2 Then
            If English = True Then
                MsgBox("Cutter Radius is bigger than Corner Radius.", , "Error!")
            Else
                MsgBox("工具がコーナーＲに入りません。 ", , "エラー！")
            End If
            Return False
        End If

        ' SimaFlag is cleared on every call, so it is 1 only after a check with ist = 1 where both
        ' sides are large enough.
        SimaFlag = 0

        If ist = 1 Then
            ' Both sides must exceed twice the diameter plus 1. For example, with CutterD 10 each
            ' side must be over 21.
            If Tate > CutterD * 2 + 1 And Yoko > CutterD * 2 + 1 Then
                SimaFlag = 1
                ' Choosing Cancel in the dialog stops the whole check with False, so no NC data is
                ' produced.
                If Dialog4kaku.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    If English = True Then
                        MsgBox("Cancel the NC Data Making.", , "Warning!")
                    Else
                        MsgBox("ＮＣデータの作成を中止します。", , "警告！")
                    End If
                    Return False
                End If
            End If
        End If

        If RdoBtnYes.Checked Then G92 = 1 Else G92 = 0

        ' If neither of the first two unit buttons is checked, DataUnit falls through to 3.
        If rbnUnit1.Checked Then
            DataUnit = 1
        ElseIf rbnUnit1000.Checked Then
            DataUnit = 2
        Else
            DataUnit = 3
        End If

        If rbnNC.Checked Then
            NCflag = 1
        Else
            NCflag = 0
        End If

        ' The folder and all three file names are required. The three paths below are built by
        ' joining the folder and each name with a backslash.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If

        FilePath = txtDir.Text + "\" + txtFile.Text
        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        FilePath3 = txtDir.Text + "\" + txtFile3.Text

        ' Num counts rows from the top of the grid until the first row where all four values are
        ' zero. Rows after that row are never counted.
        Num = 0
        Num2 = DataGridView1.RowCount
        For i As Integer = 0 To Num2 - 1
            Xv = DataGridView1(0, i).Value
            Yv = DataGridView1(1, i).Value
            Zv = DataGridView1(2, i).Value
            Av = DataGridView1(3, i).Value

            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            Else
                Num = Num + 1
            End If
        Next i

        ' An empty grid still yields Num = 1, so one row is processed downstream, which the
        ' message describes as X0Y0Z0. The message itself appears only when ist = 1.
        If Num = 0 Then
            If ist = 1 Then
                If English = True Then
                    MsgBox("There is no data for cutting, so Make NC data X0Y0Z0.", , "Error!")
                Else
                    MsgBox("切削データがありません。Ｘ０Ｙ０Ｚ０で作成します。", , "エラー！")
                End If
            End If
            Num = 1
        Else
            If ist = 1 Then
                If English = True Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")
                End If
            End If
        End If

        ' Reaching this line means every shared field above has been set from valid input.
        Return True

    End Function

End Class
