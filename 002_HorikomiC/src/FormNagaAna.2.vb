' Validates the slot-machining form's inputs before NC data is written, copying each text box into
' class-level fields and returning False at the first problem after showing a message in English
' or Japanese. The checks run in a fixed order: blanks first, then non-numeric text, then the
' range and geometry rules, and only then the output settings and file paths. The ist argument
' decides whether the interactive steps run. When every check passes, Num holds how many leading
' grid rows to cut, with a minimum of one.
Imports System.IO
Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form

    Private Function analysis(ByVal ist As Integer) As Boolean
        ' All required boxes are checked for blanks before any parsing, so a blank never reaches
        ' the numeric test or the conversions below.
        If txtZrapid.Text = "" Or txtRr.Text = "" Or txtRH.Text = "" Or _
            txtFH.Text = "" Or txtZFchange.Text = "" Or txtYoko.Text = "" Or txtTate.Text = "" Or _
            txtDia.Text = "" Or txtD.Text = "" Or _
            txtFeed.Text = "" Or txtSpeed.Text = "" Or _
            txtPitch.Text = "" Or txtD2.Text = "" Or _
            txtFeed2.Text = "" Or txtSpeed2.Text = "" Or _
            txtKaisu.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            Return False : Exit Function
        End If

        ' Every conversion below assigns Text straight to a numeric field, so this IsNumeric gate
        ' is what keeps those implicit conversions from throwing.
        If Not IsNumeric(txtZrapid.Text) Or Not IsNumeric(txtRr.Text) Or Not IsNumeric(txtRH.Text) Or _
            Not IsNumeric(txtFH.Text) Or Not IsNumeric(txtZFchange.Text) Or Not IsNumeric(txtYoko.Text) Or Not IsNumeric(txtTate.Text) Or _
            Not IsNumeric(txtDia.Text) Or Not IsNumeric(txtD.Text) Or _
            Not IsNumeric(txtFeed.Text) Or Not IsNumeric(txtSpeed.Text) Or _
            Not IsNumeric(txtPitch.Text) Or Not IsNumeric(txtD2.Text) Or _
            Not IsNumeric(txtFeed2.Text) Or Not IsNumeric(txtSpeed2.Text) Or _
            Not IsNumeric(txtKaisu.Text) Then
            If English = True Then
                MsgBox("There is a non-numeric value. Input numbers only.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。数値を入力してください。", , "エラー！")
            End If
            Return False : Exit Function
        End If

        '工具径サン
        CutterD = txtDia.Text
        If CutterD <= 0.0# Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False : Exit Function
        End If
        ' The radius is derived once here and reused by the corner-fit test further down.
        CutR = CutterD / 2.0#
        '切込ピッチサン
        Pitch = txtPitch.Text
        If Pitch <= 0.0# Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False : Exit Function
        End If
        '仕上代サン
        Nokoshi = txtD.Text
        '送り速度サン
        Feed = txtFeed.Text
        '回転数サン
        Speed = txtSpeed.Text

        ' Feed and speed must both be strictly positive; a zero in either one rejects the input.
        If Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False : Exit Function
        End If

        '仕上工具径サン
        CutterD2 = CutterD
        LblDia2.Text = CutterD2
        CutR2 = CutterD2 / 2.0#

        '切込回数サン
        Kaisu = txtKaisu.Text
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            Return False : Exit Function
        End If

        '仕上代２サン
        Nokoshi2 = txtD2.Text
        '送り速度２サン
        Feed2 = txtFeed2.Text
        '回転数２サン
        Speed2 = txtSpeed2.Text

        If Feed2 <= 0 Or Speed2 <= 0 Then
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False : Exit Function
        End If

        'Z早送りサン
        RapidZ = txtZrapid.Text
        ' Zero is allowed for the rapid and feed-change heights, and only negatives are rejected.
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False : Exit Function
        End If

        'Z切削送り切換サン
        ZFchange = txtZFchange.Text
        If ZFchange < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False : Exit Function
        End If

        'アプローチ円サン
        AprR = txtRr.Text
        '横幅サン
        Yoko = txtYoko.Text
        '縦幅サン
        Tate = txtTate.Text
        'コーナーＲサン
        CornerR = Tate / 2.0#

        If Yoko <= 0.0# Or Tate <= 0.0# Then
            If English = True Then
                MsgBox("Width or Length is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("横幅、縦幅に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False : Exit Function
        End If
        ' Equal sides are rejected as well, so the width must be strictly greater than the length.
        If Yoko - Tate <= 0.0# Then
            If English = True Then
                MsgBox("Width Line is less than Length Line.", , "Error!")
            Else
                MsgBox("横幅が縦幅より短いです。", , "エラー！")
            End If
            Return False : Exit Function
        End If

        '荒取り高さサン
        RoughH = txtRH.Text
        '完成高さサン（底Ｚ，１面ごと）
        FinishH = txtFH.Text
        ' FinishH is read but has no range check here, while RoughH must be positive.
        If RoughH <= 0.0# Then
            If English = True Then
                MsgBox("Rough Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り高さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False : Exit Function
        End If


        ' Tool radius plus stock must fit inside the corner radius for both passes. For example,
        ' diameter 16 with stock 0.5 gives 8.5, which passes for CornerR 10 and fails for CornerR
        ' 8.
        If CutR + Nokoshi > CornerR Or CutR2 + Nokoshi2 > CornerR Then
            If English = True Then
                MsgBox("Cutter Radius is bigger than Corner Radius.", , "Error!")
            Else
                MsgBox("工具がコーナーＲに入りません。 ", , "エラー！")
            End If
            Return False : Exit Function
        End If

        SimaFlag = 0
        ' Only when ist is 1 does the length get compared with twice the diameter plus one. For
        ' example, diameter 8 gives a limit of 17, so Tate 20 sets SimaFlag to 1 and opens the
        ' dialog, where Cancel aborts.
        If ist = 1 Then
            If Tate > (CutterD * 2.0# + 1.0#) Then
                SimaFlag = 1
                If Dialog4kaku.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    If English = True Then
                        MsgBox("Cancel the NC Data Making.", , "Warning!")
                    Else
                        MsgBox("ＮＣデータの作成を中止します。", , "警告！")
                    End If
                    Return False : Exit Function
                End If
            End If
        End If

        G92 = 0
        If RdoBtnYes.Checked = True Then G92 = 1

        ' The three unit buttons map to codes 1, 2 and 3, and code 3 is used whenever neither of
        ' the first two is checked.
        DataUnit = 1
        If rbnUnit1.Checked = True Then
            DataUnit = 1
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2
        Else
            DataUnit = 3
        End If

        NCflag = 0
        If rbnNC.Checked = True Then NCflag = 1

        'ファイル選択サン
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False : Exit Function
        Else
            ' Paths are joined with a literal backslash, so a directory that already ends in one
            ' produces a doubled separator.
            FilePath = txtDir.Text & "\" & txtFile.Text
            FilePath2 = txtDir.Text & "\" & txtFile2.Text
            FilePath3 = txtDir.Text & "\" & txtFile3.Text

            '切削指定サン
            Num = 0
            ' Rows are counted from the top until the first row whose four columns are all zero.
            ' For example, three filled rows followed by a zero row give Num 3, and any rows after
            ' a zero row are ignored.
            Num2 = DataGridView1.RowCount
            For row As Integer = 0 To Num2 - 1

                Xv = DataGridView1.Item(0, row).Value
                Yv = DataGridView1.Item(1, row).Value
                Zv = DataGridView1.Item(2, row).Value
                Av = DataGridView1.Item(3, row).Value

                If Xv = 0.0# And Yv = 0.0# And Zv = 0.0# And Av = 0.0# Then
                    Exit For
                End If
                Num = Num + 1
            Next

            ' An empty table still yields Num 1, and the message says the data will be made at X0
            ' Y0 Z0. When ist is 1, the user is told the count either way.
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
                If ist = 1 Then
                    If English = True Then
                        MsgBox("Data is " & Num & " Lines.")
                    Else
                        MsgBox("データは " & Num & " 行です。")
                    End If
                End If
            End If

            Return True : Exit Function
        End If

    End Function

End Class
