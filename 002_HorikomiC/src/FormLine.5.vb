' Loads, edits, saves and traces rows of X, Y, Z and angle values held in DataGridView1, and
' writes an outline trace of them to File9 under Curdr. btnInputZ_Click and btnWrite_Click stop at
' the first row whose four values are all zero. btnInputZ_Click also stores the row count in Num,
' which ZukeiPlot relies on. The editor buttons set FilePath and FilePath2, which the time buttons
' check before calling GetNcTime. Cell edits swap in highlight colours and restore the saved ones
' when editing ends.
Imports System.IO
Imports System.Management

Partial Public Class FormLine
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------
    Private Sub ZukeiPlot(ByVal flag As Integer)
        ' The writer is opened before the Try, so a failure to create File9 never reaches the
        ' Finally; once it is open, it is closed even if a row fails to convert. Rows 0 to Num-1
        ' are traced, so Num must already hold the data row count that btnInputZ_Click sets.
        Ssw = New StreamWriter(Curdr + "\File9")
        Try
        Area1.clear() 'Draw Erase
        Dim Kabe As Integer
        Dim No As Integer = 1
        Dim Zp As Double
        AprR2 = CDbl(Tate)
        For Cnt As Integer = 0 To Num - 1
            Xv = CDbl(DataGridView1(0, Cnt).Value)
            Yv = CDbl(DataGridView1(1, Cnt).Value)
            Zv = CDbl(DataGridView1(2, Cnt).Value)
            Av = CDbl(DataGridView1(3, Cnt).Value)
            Angle = Av
            ' Zp is the lower height of the second outline: with flag 1 it sits RoughH below the
            ' row's Z, otherwise FinishH below; for Zv 10 and RoughH 2, Zp is 8.
            If flag = 1 Then Zp = Zv - RoughH Else Zp = Zv - FinishH
            ' Each 1014 marker is followed by one line of five values: the row's X, Y and Z, then
            ' 5.0 or 3.0, then 1.0, so every row gets two such records.
            Ssw.WriteLine("1014")
            Ssw.WriteLine(CStr(Xv) + " " + CStr(Yv) + " " + CStr(Zv) + " " + CStr(5.0) + " 1.0")
            Ssw.WriteLine("1014")
            Ssw.WriteLine(CStr(Xv) + " " + CStr(Yv) + " " + CStr(Zv) + " " + CStr(3.0) + " 1.0")
            ' The Kabe loop runs exactly once. Angle is set from the row before Kakudo(0, No, 0)
            ' is called, and the corner offsets xy1 to xy4 are read right after it.
            For Kabe = 1 To 1
                Kakudo(0, No, 0)
                ' Points sent to Area1 are shifted by CutR with a sign per corner: corner 1 gets
                ' -CutR in X and +CutR in Y, corner 2 -/-, corner 3 +/- and corner 4 +/+. The
                ' File9 lines below use the unshifted corners.
                Area1.pnt(Xv + xy1(1) - CutR, Yv + xy1(2) + CutR, Zv)
                Area1.pnt(Xv + xy2(1) - CutR, Yv + xy2(2) - CutR, Zv)
                Area1.pnt(Xv + xy3(1) + CutR, Yv + xy3(2) - CutR, Zv)
                Area1.pnt(Xv + xy4(1) + CutR, Yv + xy4(2) + CutR, Zv)
                ' Each 1011 marker is followed by one edge as two X Y Z endpoints; the four edges
                ' run from corner 1 to 2, 2 to 3, 3 to 4 and back to 1, closing the outline at
                ' height Zv.
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Xv + xy1(1)) + " " + CStr(Yv + xy1(2)) + " " + CStr(Zv) + " " + CStr(Xv + xy2(1)) + " " + CStr(Yv + xy2(2)) + " " + CStr(Zv))
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Xv + xy2(1)) + " " + CStr(Yv + xy2(2)) + " " + CStr(Zv) + " " + CStr(Xv + xy3(1)) + " " + CStr(Yv + xy3(2)) + " " + CStr(Zv))
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Xv + xy3(1)) + " " + CStr(Yv + xy3(2)) + " " + CStr(Zv) + " " + CStr(Xv + xy4(1)) + " " + CStr(Yv + xy4(2)) + " " + CStr(Zv))
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Xv + xy4(1)) + " " + CStr(Yv + xy4(2)) + " " + CStr(Zv) + " " + CStr(Xv + xy1(1)) + " " + CStr(Yv + xy1(2)) + " " + CStr(Zv))

                ' The same four corners and closed edge loop are repeated at the lower height Zp.
                Area1.pnt(Xv + xy1(1) - CutR, Yv + xy1(2) + CutR, Zp)
                Area1.pnt(Xv + xy2(1) - CutR, Yv + xy2(2) - CutR, Zp)
                Area1.pnt(Xv + xy3(1) + CutR, Yv + xy3(2) - CutR, Zp)
                Area1.pnt(Xv + xy4(1) + CutR, Yv + xy4(2) + CutR, Zp)
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Xv + xy1(1)) + " " + CStr(Yv + xy1(2)) + " " + CStr(Zp) + " " + CStr(Xv + xy2(1)) + " " + CStr(Yv + xy2(2)) + " " + CStr(Zp))
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Xv + xy2(1)) + " " + CStr(Yv + xy2(2)) + " " + CStr(Zp) + " " + CStr(Xv + xy3(1)) + " " + CStr(Yv + xy3(2)) + " " + CStr(Zp))
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Xv + xy3(1)) + " " + CStr(Yv + xy3(2)) + " " + CStr(Zp) + " " + CStr(Xv + xy4(1)) + " " + CStr(Yv + xy4(2)) + " " + CStr(Zp))
                Ssw.WriteLine("1011")
                Ssw.WriteLine(CStr(Xv + xy4(1)) + " " + CStr(Yv + xy4(2)) + " " + CStr(Zp) + " " + CStr(Xv + xy1(1)) + " " + CStr(Yv + xy1(2)) + " " + CStr(Zp))
            Next Kabe
        Next Cnt
        ' -9999 ends the record list after the last row.
        Ssw.WriteLine("-9999")
        Finally
        Ssw.Close()
        End Try
    End Sub
    '全入力
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        Dim Cnt As Integer
        Dim MenV, AngleV As Double

        ' The handler stops only when both boxes are empty; one filled box is enough to go on.
        If TextZ.Text = "" And TextA.Text = "" Then
            If English Then
                MsgBox("There is no Value.", , "Error!")
            Else
                MsgBox("入力する値がありません。", , "エラー！")
            End If
            Exit Sub
        End If

        ' Both texts are converted before any grid change, so one bad number leaves the grid
        ' untouched.
        Try
            If TextZ.Text <> "" Then MenV = CDbl(TextZ.Text)
            If TextA.Text <> "" Then AngleV = CDbl(TextA.Text)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' Counts data rows into Num. An empty cell converts to 0, so the first all-zero row,
        ' including an empty trailing row, ends the count, and rows after it are ignored here and
        ' in ZukeiPlot.
        Num = 0
        Num2 = DataGridView1.RowCount
        For Cnt = 0 To Num2 - 1
            Xv = CDbl(DataGridView1(0, Cnt).Value)
            Yv = CDbl(DataGridView1(1, Cnt).Value)
            Zv = CDbl(DataGridView1(2, Cnt).Value)
            Av = CDbl(DataGridView1(3, Cnt).Value)
            If Xv = 0.0 And Yv = 0.0 And Zv = 0.0 And Av = 0.0 Then Exit For
            Num = Num + 1
        Next Cnt
        If Num = 0 Then
            If English Then
                MsgBox("There is no Cutting data.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Exit Sub
        End If
        If English Then
            MsgBox("Data is " + CStr(Num) + " Lines.")
        Else
            MsgBox("データは " + CStr(Num) + " 行です。")
        End If

        ' Only the columns whose box was filled are overwritten. For example, with only TextA set,
        ' column 3 of rows 0 to Num-1 takes AngleV and the Z values stay as they were.
        For Cnt = 0 To Num - 1
            If TextZ.Text <> "" Then DataGridView1(2, Cnt).Value = MenV
            If TextA.Text <> "" Then DataGridView1(3, Cnt).Value = AngleV
        Next Cnt
    End Sub
    '読込
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim fname As String
        Dim srbuf As String
        Dim WorkData(4) As Double, WkCnt As Integer
        Dim Base As Double

        Try
            ' DataUnit 1, 2 and 3 map to Base 1.0, 0.001 and 0.01 below, and Base is passed to
            ' GetData with each line.
            If rbnUnit1.Checked Then
                DataUnit = 1
            ElseIf rbnUnit1000.Checked Then
                DataUnit = 2
            Else
                DataUnit = 3
            End If

            If rbnNC.Checked Then NCflag = 1 Else NCflag = 0
            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub

            fname = OpenFileDialog1.FileName

            If DataUnit = 2 Then
                Base = 0.001
            ElseIf DataUnit = 3 Then
                Base = 0.01
            Else
                Base = 1.0
            End If

            Ssr = New StreamReader(fname)
            ' WkCnt starts at the last existing row index. Each accepted line first appends a row
            ' and then writes at WkCnt: with one empty row, WkCnt is 0, Add makes two rows, row 0
            ' is filled and the last row stays empty.
            WkCnt = DataGridView1.RowCount - 1
            Dim WkCnt0 As Integer = WkCnt
            While True
                srbuf = Ssr.ReadLine()
                If srbuf Is Nothing Then Exit While
                If GetData(Base, NCflag, srbuf, 4, WorkData) = True Then
                    ' All-zero results are skipped because btnInputZ_Click and btnWrite_Click stop
                    ' at the first all-zero row, which would hide any data after it.
                    If WorkData(1) = 0 And WorkData(2) = 0 And WorkData(3) = 0 And WorkData(4) = 0 Then Continue While
                    DataGridView1.Rows.Add()
                    DataGridView1(0, WkCnt).Value = WorkData(1)
                    DataGridView1(1, WkCnt).Value = WorkData(2)
                    DataGridView1(2, WkCnt).Value = WorkData(3)
                    DataGridView1(3, WkCnt).Value = WorkData(4)
                    WkCnt = WkCnt + 1
                End If
            End While
            Ssr.Close()
            If English Then
                ' WkCnt includes rows that were in the grid before loading, so WkCnt0 is taken
                ' off.
                MsgBox(CStr(WkCnt - WkCnt0) + " lines are read.")
            Else
                MsgBox(CStr(WkCnt - WkCnt0) + " 件読み込みました。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Ssr is a shared field, so the reader is closed here too when a read or conversion
            ' fails part way; rows already added stay in the grid.
            If Ssr IsNot Nothing Then Ssr.Close()
            Exit Sub
        End Try
    End Sub
    '読込クリア
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Removes every row, loaded or typed; Num keeps its old value until btnInputZ_Click counts
        ' again.
        DataGridView1.Rows.Clear()
    End Sub
    'txtDia.Text 変更
    Private Sub txtDia_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDia.TextChanged
        LblDia2.Text = txtDia.Text
    End Sub
    '-----------------------------------------------------
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit

        Dim X As Integer = DataGridView1.CurrentCellAddress.X
        Dim Y As Integer = DataGridView1.CurrentCellAddress.Y

        ' The cell's own colours are kept in OrgColorB and OrgColorF so CellEndEdit can put them
        ' back. Both handlers find the cell through CurrentCellAddress rather than the event
        ' arguments.
        OrgColorB = DataGridView1(X, Y).Style.BackColor
        OrgColorF = DataGridView1(X, Y).Style.ForeColor

        DataGridView1(X, Y).Style.BackColor = Color.Aqua
        DataGridView1(X, Y).Style.ForeColor = Color.DarkBlue

    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        Dim X As Integer = DataGridView1.CurrentCellAddress.X
        Dim Y As Integer = DataGridView1.CurrentCellAddress.Y

        DataGridView1(X, Y).Style.BackColor = OrgColorB
        DataGridView1(X, Y).Style.ForeColor = OrgColorF

    End Sub
    '挿入
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim Q As Integer
        Dim Code As Object
        ' Inserts a row above the current row with column 0 set to "0". Its other cells are empty
        ' and read as 0, so until it is filled in, the new row counts as all zero and ends the
        ' scans in btnInputZ_Click and btnWrite_Click.
        Q = DataGridView1.CurrentCell.RowIndex
        Code = "0"
        DataGridView1.Rows.Insert(Q, Code)
    End Sub

    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click

        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' Sets FilePath3 and opens it in UseEditor. The path is quoted so that spaces survive, and
        ' Shell returns without waiting for the editor to close.
        FilePath3 = txtDir.Text + "\" + txtFile3.Text
        Call Shell(UseEditor + " """ + FilePath3 + """ ", AppWinStyle.NormalFocus)

    End Sub
    '荒取
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click

        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' Works like btnEditC_Click but uses txtFile; the FilePath set here is the file
        ' BtnTimeA_Click later checks.
        FilePath = txtDir.Text + "\" + txtFile.Text
        Call Shell(UseEditor + " """ + FilePath + """ ", AppWinStyle.NormalFocus)

    End Sub
    '仕上
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click

        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' Works like btnEditC_Click but uses txtFile2; the FilePath2 set here is the file
        ' BtnTimeS_Click later checks.
        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        Call Shell(UseEditor + " """ + FilePath2 + """ ", AppWinStyle.NormalFocus)

    End Sub
    '時間管理
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Using FormNcTime As New FormNcTime
        Dim stTime As Double
        ' analysis(0) must succeed first. Pmd(3) is set to RapidZ before GetNcTime, and a return
        ' of 1 counts as failure, so the time dialog is shown only on success; Using disposes the
        ' dialog on every exit path.
        If analysis(0) = False Then Exit Sub
        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ
        stTime = GetNcTime(FilePath)
        If stTime = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        FormNcTime.LblFile.Text = txtFile.Text
        FormNcTime.ShowDialog()
        End Using
    End Sub

    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Using FormNcTime As New FormNcTime
        Dim stTime As Double

        ' Same sequence as BtnTimeA_Click, but for the finish file FilePath2 and the label from
        ' txtFile2.
        If analysis(0) = False Then Exit Sub
        If System.IO.File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ
        stTime = GetNcTime(FilePath2)
        If stTime = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        FormNcTime.LblFile.Text = txtFile2.Text
        FormNcTime.ShowDialog()
        End Using
    End Sub
    '書出
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim Cnt As Integer
        Try
            SaveFileDialog1.FileName = "KonojiData"
            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub
            ' Writes one line per row, four values separated by spaces, and stops at the first
            ' all-zero row, the same end rule btnInputZ_Click uses. A conversion error still
            ' closes the file through Using and shows the message.
            Using sw As StreamWriter = New StreamWriter(SaveFileDialog1.FileName)
            Num2 = DataGridView1.RowCount
            For Cnt = 0 To Num2 - 1
                Xv = CDbl(DataGridView1(0, Cnt).Value)
                Yv = CDbl(DataGridView1(1, Cnt).Value)
                Zv = CDbl(DataGridView1(2, Cnt).Value)
                Av = CDbl(DataGridView1(3, Cnt).Value)
                If Xv = 0.0 And Yv = 0.0 And Zv = 0.0 And Av = 0.0 Then Exit For
                sw.WriteLine(CStr(Xv) + " " + CStr(Yv) + " " + CStr(Zv) + " " + CStr(Av))
            Next Cnt
            sw.Close()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
    End Sub
End Class
