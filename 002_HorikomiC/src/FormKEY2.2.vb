' Checks the form's machining inputs and copies them into shared variables for later steps. The
' single function first rejects blank or non-numeric text boxes, then converts each value and
' range-checks it. It reads the option buttons into flags and joins one directory with three file
' names into paths. Finally it scans the grid rows, checking each shape against the tool sizes. On
' the first failure it shows an English or Japanese message and returns False, leaving values
' assigned before that point changed, so callers should use the shared values only after True.
Option Explicit On

Partial Public Class FormKey2
    Inherits System.Windows.Forms.Form

    Private Function analysis(ByVal ist As Integer) As Boolean

        Dim Row As Integer

        ' Or evaluates every operand, so all thirteen boxes are tested on each call; txtRr must be
        ' filled here even though its value is never range-checked later.
        If txtZrapid.Text = "" Or txtRr.Text = "" Or txtZFchange.Text = "" Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or txtDia2.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank, except light blue blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        ElseIf Not IsNumeric(txtZrapid.Text) Or Not IsNumeric(txtRr.Text) Or Not IsNumeric(txtZFchange.Text) Or Not IsNumeric(txtDia.Text) Or Not IsNumeric(txtD.Text) Or Not IsNumeric(txtFeed.Text) Or Not IsNumeric(txtSpeed.Text) Or Not IsNumeric(txtPitch.Text) Or Not IsNumeric(txtDia2.Text) Or Not IsNumeric(txtD2.Text) Or Not IsNumeric(txtFeed2.Text) Or Not IsNumeric(txtSpeed2.Text) Or Not IsNumeric(txtKaisu.Text) Then
            If English Then
                MsgBox("There is a non-numeric value. Input numbers only.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値以外のデータがあります。数値を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Return False
        Else
            ' Each value is assigned and checked in turn, so an error on a later field still
            ' leaves the earlier shared values updated.
            CutterD = txtDia.Text
            If CutterD <= 0 Then
                If English Then
                    MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If
            ' The radius feeds the corner check in the row loop; for example, a diameter of 10
            ' gives CutR = 5.
            CutR = CutterD / 2
            Pitch = txtPitch.Text
            If Pitch <= 0 Then
                If English Then
                    MsgBox("Cutting Deep Rate is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("切込ピッチが０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If
            ' Nokoshi gets no range check, so zero or negative values pass.
            Nokoshi = txtD.Text
            Feed = txtFeed.Text
            Speed = txtSpeed.Text
            If Feed <= 0 Or Speed <= 0 Then
                If English Then
                    MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If
            CutterD2 = txtDia2.Text
            If CutterD2 <= 0 Then
                If English Then
                    MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If
            CutR2 = CutterD2 / 2
            ' Kaisu must be above zero; a value such as 0.5 passes this test before any conversion
            ' its type may apply.
            Kaisu = txtKaisu.Text
            If Kaisu <= 0 Then
                If English Then
                    MsgBox("Cutting Times is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("切削回数が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If
            Nokoshi2 = txtD2.Text
            Feed2 = txtFeed2.Text
            Speed2 = txtSpeed2.Text
            If Feed2 <= 0 Or Speed2 <= 0 Then
                If English Then
                    MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If

            RapidZ = txtZrapid.Text

            ' Zero is allowed here and for ZFchange; only negatives are rejected.
            If RapidZ < 0 Then
                If English Then
                    MsgBox("Hight of Rapid Move is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("早送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If
            ZFchange = txtZFchange.Text
            If ZFchange < 0 Then
                If English Then
                    MsgBox("Cutting Feed Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("切削送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If

            ' AprR is taken as entered, with no sign or zero check.
            AprR = txtRr.Text

            If RdoBtnYes.Checked = True Then
                G92 = 1
            Else
                G92 = 0
            End If

            ' DataUnit is 1 or 2 for the two named buttons and 3 whenever neither is checked.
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

            ' File names are checked only after all numeric inputs pass, so numeric errors are
            ' reported first.
            If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
                If English Then
                    MessageBox.Show("There is no Holder or File name.", "Error!")
                Else
                    MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
                End If
                Return False
            End If

            ' The paths are plain concatenations with a backslash; nothing here checks that the
            ' directory exists.
            FilePath = txtDir.Text & "\" & txtFile.Text
            FilePath2 = txtDir.Text & "\" & txtFile2.Text
            FilePath3 = txtDir.Text & "\" & txtFile3.Text

            ' Num counts rows that pass every check; Num2 is the grid's full row count used as the
            ' scan limit.
            Num = 0
            Num2 = DataGridView1.RowCount()

            For Row = 0 To Num2 - 1

                ' Cells are read by column position 0 to 7, so reordering the grid's columns
                ' changes which value lands in each variable.
                Xv = Me.DataGridView1.Item(0, Row).Value
                Yv = Me.DataGridView1.Item(1, Row).Value
                Zv = Me.DataGridView1.Item(2, Row).Value
                Av = Me.DataGridView1.Item(3, Row).Value
                Wv = Me.DataGridView1.Item(4, Row).Value
                Hv = Me.DataGridView1.Item(5, Row).Value
                Rv = Me.DataGridView1.Item(6, Row).Value
                Fv = Me.DataGridView1.Item(7, Row).Value

                ' A row whose Xv, Yv, Zv, Wv and Hv are all zero ends the scan (Av is ignored), so
                ' rows after it are neither checked nor counted.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And Hv = 0 Then
                    Exit For
                End If

                If Wv <= 0 Or Hv <= 0 Then
                    If English Then
                        MsgBox("Width or Length is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("横幅、縦幅に０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
                ' Equal values are rejected too; Wv = 20 with Hv = 20 gives 0 and fails.
                If Wv - Hv <= 0 Then
                    If English Then
                        MsgBox("Width Line is less than Length Line.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("横幅が縦幅より短いです。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
                ' Rv and Fv must both be above zero.
                If Rv <= 0 Or Fv <= 0 Then
                    If English Then
                        MsgBox("Rough Height or Finish Height is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("荒取り高さか、仕上げ高さが０か、マイナス値です。", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If
                ' The tool radius plus Nokoshi must fit within half of Hv for both tools. With Hv
                ' = 20, CornerR is 10. CutR 5 plus Nokoshi 6 gives 11 and fails. Nokoshi 5 gives
                ' exactly 10 and passes, because the test is strictly greater.
                CornerR = Hv / 2
                If CutR + Nokoshi > CornerR Or CutR2 + Nokoshi2 > CornerR Then
                    If English Then
                        MsgBox("Cutter Radius is bigger than Corner Radius.", MsgBoxStyle.OkOnly, "Error!")
                    Else
                        MsgBox("工具がコーナーＲに入りません。 ", MsgBoxStyle.OkOnly, "エラー！")
                    End If
                    Return False
                End If

                ' Reached only after every check on the row passes, so Num equals the number of
                ' rows scanned before the stop row.
                Num = Num + 1
            Next Row
            ' Num stays 0 when the grid is empty or its first row is the all-zero stop row.
            If Num = 0 Then
                If English Then
                    MsgBox("There is no data for cutting.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return False
            End If
            ' Only ist = 1 reports the row count; any other value validates silently.
            If ist = 1 Then
                If English Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")
                End If
            End If
        End If
        ' Reached only when every input and every scanned row passed.
        Return True

    End Function 'input and analysis file

End Class
