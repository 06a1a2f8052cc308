' Builds and edits a table of cuts held in DataGridView1, where columns 0 to 7 feed Xv, Yv, Zv,
' Av, Wv, Hv, Rv and Fv, and turns it into an outline file and points in Area1. Rows arrive by
' importing a file through GetData or by typing values that overwrite whole columns.
' btnInputZ_Click also sets Num, the count of leading rows that ZukeiPlot writes, so it has to run
' before ZukeiPlot. The edit buttons build FilePath, FilePath2 and FilePath3 from the directory
' box and open them in UseEditor. The time buttons check FilePath or FilePath2 with GetNcTime and
' show the result in FormNcTime.
Imports System.IO

Partial Public Class FormKey2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes each of the first Num grid rows twice to File9 under Curdr and to Area1: once at Z
    ''' and once at the depth AftZ. Each record is a code line and then a data line, and the file ends
    ''' with -9999. A flag of 1 takes the depth from the R column; any other flag takes it from the
    ''' F column.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal CutA As Double, ByVal flag As Integer)
        ' The StreamWriter is created before the Try, and it replaces any existing File9 in Curdr
        ' on each call.
        Ssw = New StreamWriter(Curdr & "\File9")
        Try

        ' Area1 is cleared so that it holds only the points of this run.
        Area1.clear()
        For i As Integer = 0 To Num - 1
            Xv = DataGridView1(0, i).Value
            Yv = DataGridView1(1, i).Value
            Zv = DataGridView1(2, i).Value
            Av = DataGridView1(3, i).Value
            Wv = DataGridView1(4, i).Value
            Hv = DataGridView1(5, i).Value
            Rv = DataGridView1(6, i).Value
            Fv = DataGridView1(7, i).Value

            ' The row values are copied into the shared fields Angle, Yoko, Tate and CornerR.
            ' CornerR is half the height, so a height of 10 gives 5.
            Angle = Av
            Yoko = Wv
            Tate = Hv
            CornerR = Hv / 2

            Dim AftZ As Double
            If flag = 1 Then
                ' For example, a Z of 0 and an R of 3 give an AftZ of -3.
                AftZ = Zv - Rv
            Else
                ' Any flag other than 1, including 0, subtracts F. A Z of 0 and an F of 2 give an
                ' AftZ of -2.
                AftZ = Zv - Fv
            End If

            ' Record 1014 holds the row's X, Y and Z, then CutA and a fixed 1.0.
            Ssw.WriteLine("1014")
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & CutA & " 1.0")

            ' Kakudo is called with height, width, corner radius and 0 before any xy or cnt value
            ' below is read, so this order must stay.
            Kakudo(Tate, Yoko, CornerR, 0)

            ' The Area1 points shift the xy3, xy6, xy7 and xy10 offsets by CutA. X goes down for 3
            ' and 6 and up for 7 and 10. Y goes up for 3 and 10 and down for 6 and 7. For example,
            ' an xy3 of (-5, 5) with a CutA of 1 becomes (-6, 6).
            Area1.pnt(Xv + xy3(1) - CutA, Yv + xy3(2) + CutA, Zv)
            Area1.pnt(Xv + xy6(1) - CutA, Yv + xy6(2) - CutA, Zv)
            Area1.pnt(Xv + xy7(1) + CutA, Yv + xy7(2) - CutA, Zv)
            Area1.pnt(Xv + xy10(1) + CutA, Yv + xy10(2) + CutA, Zv)

            ' The file records use the offsets without CutA. The two 1011 records join xy10 to xy3
            ' and xy6 to xy7.
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv)


            ' Each -9988 record gives a centre (cnt2 or cnt4 added to X and Y), CornerR, a
            ' constant 3 and then two points. The cnt2 record pairs xy3 with xy6, and the cnt4
            ' record pairs xy7 with xy10.
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv)

            'CutAdd
            Area1.pnt(Xv + xy3(1) - CutA, Yv + xy3(2) + CutA, AftZ)
            ' This is the same widened outline at depth AftZ.
            Area1.pnt(Xv + xy6(1) - CutA, Yv + xy6(2) - CutA, AftZ)
            Area1.pnt(Xv + xy7(1) + CutA, Yv + xy7(2) - CutA, AftZ)
            Area1.pnt(Xv + xy10(1) + CutA, Yv + xy10(2) + CutA, AftZ)

            ' The four records repeat at AftZ, so each row gives nine records (eighteen lines). A
            ' Num of 2 writes 36 lines before the terminator.
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & AftZ & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & AftZ)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & AftZ & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & AftZ)


            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & AftZ & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & AftZ)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & AftZ & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & AftZ)
        Next

        ' -9999 is written once after the loop, so a Num of 0 still leaves a File9 that holds only
        ' this line.
        Ssw.WriteLine("-9999")
        Finally
            ' Finally releases the file handle when a grid read or Kakudo throws. With no Catch,
            ' the exception still reaches the caller.
            Ssw.Close()
        End Try
    End Sub

    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        If TextZ.Text = "" And TextA.Text = "" And TextW.Text = "" And TextH.Text = "" And _
         TextR.Text = "" And TextF.Text = "" Then
            If English = True Then
                MsgBox("There is no Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("入力する値がありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        ' A blank box is allowed and leaves its column unchanged. Only filled boxes must pass
        ' IsNumeric.
        If (TextZ.Text <> "" And Not IsNumeric(TextZ.Text)) Or (TextA.Text <> "" And Not IsNumeric(TextA.Text)) Or _
         (TextW.Text <> "" And Not IsNumeric(TextW.Text)) Or (TextH.Text <> "" And Not IsNumeric(TextH.Text)) Or _
         (TextR.Text <> "" And Not IsNumeric(TextR.Text)) Or (TextF.Text <> "" And Not IsNumeric(TextF.Text)) Then
            If English = True Then
                MsgBox("The value is not a number.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        ' Num counts rows up to the first one whose X, Y, Z, width and height are all 0. Angle, R
        ' and F are not checked. Grid rows 0 and 1 with data and row 2 all zero give a Num of 2.
        Num = 0
        Num2 = DataGridView1.RowCount

        For i As Integer = 0 To Num2 - 1
            Xv = DataGridView1(0, i).Value
            Yv = DataGridView1(1, i).Value
            Zv = DataGridView1(2, i).Value
            Av = DataGridView1(3, i).Value
            Wv = DataGridView1(4, i).Value
            Hv = DataGridView1(5, i).Value
            Rv = DataGridView1(6, i).Value
            Fv = DataGridView1(7, i).Value

            ' Exit For stops the count, so rows after the first all-zero row are never counted
            ' even if they hold data.
            If Xv = 0 And Yv = 0 And Zv = 0 And _
             Wv = 0 And Hv = 0 Then Exit For

            Num = Num + 1
        Next
        If Num = 0 Then
            If English = True Then
                MsgBox("There is no Cutting data.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        If English = True Then
            MsgBox("Data is " & Num & " Lines.")
        Else
            MsgBox("データは " & Num & " 行です。")
        End If

        Dim dd As Double
        ' Only the first Num rows are overwritten. With a Num of 3 and only TextZ set to 5, rows 0
        ' to 2 get a Z of 5 and keep every other column.
        For i As Integer = 0 To Num - 1
            If TextZ.Text <> "" Then
                dd = CDbl(TextZ.Text)
                DataGridView1(2, i).Value = dd
            End If
            If TextA.Text <> "" Then
                dd = CDbl(TextA.Text)
                DataGridView1(3, i).Value = dd
            End If
            If TextW.Text <> "" Then
                dd = CDbl(TextW.Text)
                DataGridView1(4, i).Value = dd
            End If
            If TextH.Text <> "" Then
                dd = CDbl(TextH.Text)
                DataGridView1(5, i).Value = dd
            End If
            If TextR.Text <> "" Then
                dd = CDbl(TextR.Text)
                DataGridView1(6, i).Value = dd
            End If
            If TextF.Text <> "" Then
                dd = CDbl(TextF.Text)
                DataGridView1(7, i).Value = dd
            End If
        Next
    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Try
            ' DataUnit 1, 2 or 3 picks a Unit of 1, 0.001 or 0.1 / 10 = 0.01, which is passed to
            ' GetData with NCflag.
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

            ' Cancel leaves the grid unchanged, but DataUnit and NCflag have already been set from
            ' the radio buttons.
            If OpenFileDialog1.ShowDialog = DialogResult.Cancel Then Exit Sub
            Dim fname As String = OpenFileDialog1.FileName

            Dim Unit As Double
            If DataUnit = 2 Then
                Unit = 0.001
            ElseIf DataUnit = 3 Then
                Unit = 0.1 / 10
            Else
                Unit = 1
            End If

            Ssr = New StreamReader(fname)

            Dim p(8) As Double
            Dim s As String
            ' cnt starts at RowCount - 1, and each accepted line adds a row and then fills row
            ' cnt. With a RowCount of 1, the first imported values go into row 0. cnt0 keeps the
            ' start for the count message.
            Dim cnt As Integer = DataGridView1.RowCount - 1
            Dim cnt0 As Integer = cnt
            Do
                s = Ssr.ReadLine
                If s Is Nothing Then
                    Exit Do
                End If

                ' Only lines for which GetData returns True add a row. p(1) to p(8) map to columns
                ' 0 to 7, and p(0) is not used here.
                If GetData(Unit, NCflag, s, 8, p) = True Then
                    DataGridView1.Rows.Add()

                    DataGridView1(0, cnt).Value = p(1)
                    DataGridView1(1, cnt).Value = p(2)
                    DataGridView1(2, cnt).Value = p(3)
                    DataGridView1(3, cnt).Value = p(4)
                    DataGridView1(4, cnt).Value = p(5)
                    DataGridView1(5, cnt).Value = p(6)
                    DataGridView1(6, cnt).Value = p(7)
                    DataGridView1(7, cnt).Value = p(8)

                    cnt = cnt + 1
                End If
            Loop Until s Is Nothing

            Ssr.Close()
            If English = True Then
                ' cnt - cnt0 counts only the rows added by this import.
                MsgBox(cnt - cnt0 & " lines are read.")
            Else
                MsgBox(cnt - cnt0 & " 件読み込みました。")
            End If

        Catch ex As Exception
            ' Any exception is shown as a message. Rows added before the failure stay in the grid.
            MsgBox(ex.Message)
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Num is not reset here, so ZukeiPlot still sees the last count until btnInputZ_Click runs
        ' again.
        DataGridView1.Rows.Clear()
    End Sub

    ''' <summary>
    ''' The cell's own colours are saved in OrgColorB and OrgColorF before the highlight.
    ''' CellEndEdit restores them. The cell comes from CurrentCellAddress rather than e.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim col, row As Integer

        col = DataGridView1.CurrentCellAddress.X
        row = DataGridView1.CurrentCellAddress.Y

        OrgColorB = DataGridView1(col, row).Style.BackColor
        OrgColorF = DataGridView1(col, row).Style.ForeColor

        DataGridView1(col, row).Style.BackColor = Color.Aqua
        DataGridView1(col, row).Style.ForeColor = Color.DarkBlue
    End Sub

    ''' <summary>
    ''' The restore reads the same single pair of fields, so it undoes the highlight of the cell
    ''' whose edit just began.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim col, row As Integer

        col = DataGridView1.CurrentCellAddress.X
        row = DataGridView1.CurrentCellAddress.Y

        DataGridView1(col, row).Style.BackColor = OrgColorB
        DataGridView1(col, row).Style.ForeColor = OrgColorF
    End Sub

    ''' <summary>
    ''' A row is inserted above the current cell, with "0" in the first column and the other cells
    ''' left empty.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim i As Integer = DataGridView1.CurrentCell.RowIndex
        Dim a As Object = "0"
        Dim v() As Object = {a}
        DataGridView1.Rows.Insert(i, v)
    End Sub

    ''' <summary>
    ''' The path is the directory and the name joined with a backslash. It is wrapped in quotes so
    ''' spaces survive, and UseEditor is started through Shell with window style 1 (normal,
    ''' focused).
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        Shell(UseEditor & " " & """" & FilePath3 & """" & " ", 1)
    End Sub

    ''' <summary>
    ''' In this file, FilePath is assigned only here, and BtnTimeA_Click checks it.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFile.Text
        Shell(UseEditor & " " & """" & FilePath & """" & " ", 1)
    End Sub

    ''' <summary>
    ''' In this file, FilePath2 is assigned only here, and BtnTimeS_Click checks it.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        Shell(UseEditor & " " & """" & FilePath2 & """" & " ", 1)
    End Sub

    ''' <summary>
    ''' Using disposes FormNcTime1 on every exit, including each early Exit Sub. The steps run in
    ''' order: a False from analysis(0) stops everything, then the file must exist, then Pmd(3) is
    ''' set from RapidZ before GetNcTime. A result of 1 from GetNcTime stops before the dialog.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Using FormNcTime1 As New FormNcTime
        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Pmd(3) = RapidZ

        If GetNcTime(FilePath) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        FormNcTime1.LblFile.Text = txtFile.Text
        FormNcTime1.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' These steps match BtnTimeA_Click, but they use the finish file in FilePath2 and label the
    ''' dialog with txtFile2.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Using FormNcTime1 As New FormNcTime
        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Pmd(3) = RapidZ

        If GetNcTime(FilePath2) = 1 Then
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If

        FormNcTime1.LblFile.Text = txtFile2.Text
        FormNcTime1.ShowDialog()
        End Using
    End Sub
End Class
