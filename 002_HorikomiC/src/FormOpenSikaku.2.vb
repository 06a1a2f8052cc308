' Validates the entries of a rectangular-cutting form and turns them into numeric settings stored
' in fields rather than returned, so a caller reads those fields only after analysis returns True.
' The text boxes are first checked as a group for blanks and non-numeric text. They are then
' converted one by one, and each is range-checked against tool and pocket geometry. Radio buttons
' become integer flags, three output paths are built, and leading grid rows are counted. The first
' failed check shows a message in English or Japanese and returns False. Fields assigned before
' that point keep their new values.
Partial Public Class FormOpenSikaku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A value of 1 for ist enables the pocket-size dialog and the row-count messages. Any other
    ''' value skips them but still shows every error message.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean
        ' This group check runs before any conversion, so one message covers every required box.
        If txtZrapid.Text = "" Or txtRH.Text = "" Or txtFH.Text = "" _
            Or txtZFchange.Text = "" Or txtYoko.Text = "" Or txtTate.Text = "" Or txtCornerR.Text = "" _
            Or TextApproach.Text = "" Or txtDia.Text = "" _
            Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" _
            Or txtPitch.Text = "" Or txtD2.Text = "" _
            Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' Because every box has passed IsNumeric, the implicit text-to-number assignments below
        ' can convert without throwing.
        If Not IsNumeric(txtZrapid.Text) Or Not IsNumeric(txtRH.Text) Or Not IsNumeric(txtFH.Text) _
            Or Not IsNumeric(txtZFchange.Text) Or Not IsNumeric(txtYoko.Text) Or Not IsNumeric(txtTate.Text) Or Not IsNumeric(txtCornerR.Text) _
            Or Not IsNumeric(TextApproach.Text) Or Not IsNumeric(txtDia.Text) _
            Or Not IsNumeric(txtD.Text) Or Not IsNumeric(txtFeed.Text) Or Not IsNumeric(txtSpeed.Text) _
            Or Not IsNumeric(txtPitch.Text) Or Not IsNumeric(txtD2.Text) _
            Or Not IsNumeric(txtFeed2.Text) Or Not IsNumeric(txtSpeed2.Text) Or Not IsNumeric(txtKaisu.Text) Then
            If English = True Then
                MsgBox("There is a non-numeric value. Input numbers only.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。数値を入力してください。", , "エラー！")
            End If
            Return False
        End If

        ' The tool radius is derived here. For example, a diameter of 10 gives CutR 5.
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
        Nokoshi = txtD.Text
        Feed = txtFeed.Text
        Speed = txtSpeed.Text
        ' Feed and speed must both be strictly positive. The Nokoshi value read just above is not
        ' range-checked.
        If Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' The second diameter is copied from the first and shown in LblDia2, so CutR2 always
        ' equals CutR. The later paired checks therefore differ only by Nokoshi versus Nokoshi2.
        CutterD2 = CutterD
        LblDia2.Text = CutterD2
        CutR2 = CutterD2 / 2

        ' Kaisu must be strictly positive.
        Kaisu = txtKaisu.Text
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If
        Nokoshi2 = txtD2.Text
        Feed2 = txtFeed2.Text
        Speed2 = txtSpeed2.Text
        If Feed2 <= 0 Or Speed2 <= 0 Then
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        ' Zero is accepted for RapidZ and ZFchange; only negative values are rejected.
        RapidZ = txtZrapid.Text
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

        ' The approach length must strictly exceed radius plus remainder for both passes. With
        ' diameter 10 and remainder 0.2 the limit is 5.2: an AprR of 5.2 fails and 6 passes.
        AprR = TextApproach.Text
        If AprR <= CutR + Nokoshi Or AprR <= CutR2 + Nokoshi2 Then
            If English = True Then
                MsgBox("Approach Length is less than Cutter R + Remainder.", , "Error!")
            Else
                MsgBox("アプローチ距離が、工具半径＋側面残し量より、小さいです。", , "エラー！")
            End If
            Return False
        End If

        ' Yoko, Tate and CornerR must each be strictly positive before the relative checks that
        ' follow.
        Yoko = txtYoko.Text
        Tate = txtTate.Text
        CornerR = txtCornerR.Text
        If Yoko <= 0 Or Tate <= 0 Or CornerR <= 0 Then
            If English = True Then
                MsgBox("Width or Length or Corner R is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("横幅、縦幅、コーナーＲが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' Yoko must be strictly greater than CornerR. For example, Yoko 8 with CornerR 8 is
        ' rejected.
        If Yoko <= CornerR Then
            If English = True Then
                MsgBox("Length is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("横幅が０か、マイナス値になります。", , "エラー！")
            End If
            Return False
        End If
        ' Tate must exceed two corner radii. Tate 20 with CornerR 10 leaves 0 and is rejected,
        ' while CornerR 9 leaves 2 and passes.
        If Tate - CornerR * 2 <= 0 Then
            If English = True Then
                MsgBox("Width is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("縦幅が０か、マイナス値になります。", , "エラー！")
            End If
            Return False
        End If
        ' AprR may equal half of Tate but not exceed it. With Tate 20, an AprR of 10 passes and
        ' 10.5 fails.
        If Tate / 2 < AprR Then
            If English = True Then
                MsgBox("Approach length is over than 1/2 Width.", , "Error!")
            Else
                MsgBox("アプローチ長さが縦幅の半分より大きい。", , "エラー！")
            End If
            Return False
        End If
        ' Unlike the approach check, equality passes here, so CornerR may be exactly radius plus
        ' remainder.
        If CornerR < CutR + Nokoshi Or CornerR < CutR2 + Nokoshi2 Then
            If English = True Then
                MsgBox("Corner Radius is less than Cutter R + Remainder.", , "Error!")
            Else
                MsgBox("コーナーＲが、工具半径＋側面残し量より、小さいです。", , "エラー！")
            End If
            Return False
        End If

        ' Only RoughH is range-checked. FinishH is stored with whatever numeric value was entered.
        RoughH = txtRH.Text
        FinishH = txtFH.Text
        If RoughH <= 0 Then
            If English = True Then
                MsgBox("Rough Depth is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り深さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If


        ' SimaFlag is reset on every call and set only when ist is 1 and the pocket is large
        ' enough. With diameter 10, that needs Tate above 21 and Yoko above 16. Cancelling
        ' Dialog4kaku aborts with False.
        SimaFlag = 0
        If ist = 1 Then
            If Tate > CutterD * 2 + 1 And Yoko > CutterD * 1.5 + 1 Then
                SimaFlag = 1
                If Dialog4kaku.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    If English = True Then
                        MsgBox("Cancel the NC Data Making.", , "Warning!")
                    Else
                        MsgBox("ＮＣデータの作成を中止します。", , "警告！")
                    End If
                    Return False
                End If
            End If
        End If


        ' Radio buttons map to integer flags. DataUnit is 1 or 2 for the two named buttons and 3
        ' for any other selection.
        If RdoBtnYes.Checked Then
            G92 = 1
        Else
            G92 = 0
        End If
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
        If rbnRapid.Checked = True Then
            ReturnHeight = 1
        Else
            ReturnHeight = 0
        End If

        ' A directory and all three file names are required. Each path is the directory, a
        ' backslash and a file name.
        If txtDir.Text = "" Or txtFile.Text = "" _
            Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFile3.Text

        ' Rows are counted from the top until the first row whose four cells are all zero. Num
        ' ends as the number of rows before that row, or every row if none is all zero.
        Num = 0
        Num2 = DataGridView1.RowCount

        For i As Integer = 0 To Num2 - 1
            Xv = DataGridView1(0, i).Value
            Yv = DataGridView1(1, i).Value
            Zv = DataGridView1(2, i).Value
            Av = DataGridView1(3, i).Value
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
            Num = Num + 1
        Next

        ' With no usable rows, Num is forced to 1 so that one row is still processed. The notice
        ' about this appears only when ist is 1.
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
        ' True is returned only when every check has passed and all fields above have been
        ' assigned.
        Return True

    End Function

End Class
