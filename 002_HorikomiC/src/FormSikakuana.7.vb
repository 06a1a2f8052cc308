' Manages the form's cutting-data grid, where each row holds X, Y, Z and an angle in columns 0 to
' 3, and turns that grid into a shape file. Rows are read from a text file by btnRead_Click and
' can be edited in the grid. btnInputZ_Click fills a common Z or angle into the leading rows and
' sets Num to the number of rows before the first all-zero row. ZukeiPlot loops over those Num
' rows, so Num must be set before it runs, and for each row it writes an outline at Z and again at
' a lower depth to File9 under Curdr, plotting points on Area1. The other handlers clear or insert
' rows, highlight the cell being edited, copy the diameter text into a label and open the chosen
' file in an external editor.
Imports System.Math
Imports System.IO
Imports System.Text.Encoding
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each row, writes a 1014 record with the position and CutR, then a closed outline at Zv
    ''' and again at zz. Each outline is four straight records (1011, start and end point) and four
    ''' corner records (-9988, centre, CornerR, 3, start and end point). The pieces join end to end:
    ''' xy3 to xy4 corner, xy4 to xy5 line, xy5 to xy6 corner and so on, ending with the xy10 to xy3
    ''' line. Exceptions are not caught here and reach the caller after the writer is closed.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)
        Ssw = New StreamWriter(Curdr & "\File9")
        Try
        Area1.clear()
        Dim i As Integer
        Dim zz As Double
        For i = 0 To Num - 1
            Xv = DataGridView1.Item(0, i).Value
            Yv = DataGridView1.Item(1, i).Value
            Zv = DataGridView1.Item(2, i).Value
            Av = DataGridView1.Item(3, i).Value
            Angle = Av

            ' A flag of 1 lowers the second outline by RoughH, and any other value lowers it by
            ' FinishH; with Zv = 0 and RoughH = 5, zz is -5.
            If flag = 1 Then
                zz = Zv - RoughH
            Else
                zz = Zv - FinishH
            End If

            Ssw.WriteLine("1014")
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & CutR & " 1.0")

            ' The xy3 to xy10 and cnt2 to cnt5 values read after this call are offsets from the
            ' row position, each added to Xv or Yv.
            Call Kakudo(Tate, Yoko, CornerR, 0, 0)

            ' Four points shifted by CutR in X and Y from the outline's extreme offsets are
            ' plotted on Area1 at Zv, and the same four are repeated at zz below.
            Area1.pnt(Xv + xy4(1) - CutR, Yv + xy3(2) + CutR, Zv)
            Area1.pnt(Xv + xy5(1) - CutR, Yv + xy6(2) - CutR, Zv)
            Area1.pnt(Xv + xy8(1) + CutR, Yv + xy7(2) - CutR, Zv)
            Area1.pnt(Xv + xy9(1) + CutR, Yv + xy10(2) + CutR, Zv)

            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & Zv & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy4(1)) & " " & (Yv + xy4(2)) & " " & Zv & " " & (Xv + xy5(1)) & " " & (Yv + xy5(2)) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & Zv & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy8(1)) & " " & (Yv + xy8(2)) & " " & Zv & " " & (Xv + xy9(1)) & " " & (Yv + xy9(2)) & " " & Zv)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine((Xv + cnt2(1)) & " " & (Yv + cnt2(2)) & " " & CornerR & " " & 3 & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & Zv & " " & (Xv + xy4(1)) & " " & (Yv + xy4(2)) & " " & Zv)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine((Xv + cnt3(1)) & " " & (Yv + cnt3(2)) & " " & CornerR & " " & 3 & " " & (Xv + xy5(1)) & " " & (Yv + xy5(2)) & " " & Zv & " " & (Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & Zv)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine((Xv + cnt4(1)) & " " & (Yv + cnt4(2)) & " " & CornerR & " " & 3 & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & Zv & " " & (Xv + xy8(1)) & " " & (Yv + xy8(2)) & " " & Zv)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine((Xv + cnt5(1)) & " " & (Yv + cnt5(2)) & " " & CornerR & " " & 3 & " " & (Xv + xy9(1)) & " " & (Yv + xy9(2)) & " " & Zv & " " & (Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & Zv)


            Area1.pnt(Xv + xy4(1) - CutR, Yv + xy3(2) + CutR, zz)
            Area1.pnt(Xv + xy5(1) - CutR, Yv + xy6(2) - CutR, zz)
            Area1.pnt(Xv + xy8(1) + CutR, Yv + xy7(2) - CutR, zz)
            Area1.pnt(Xv + xy9(1) + CutR, Yv + xy10(2) + CutR, zz)

            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & zz & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & zz)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy4(1)) & " " & (Yv + xy4(2)) & " " & zz & " " & (Xv + xy5(1)) & " " & (Yv + xy5(2)) & " " & zz)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & zz & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & zz)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy8(1)) & " " & (Yv + xy8(2)) & " " & zz & " " & (Xv + xy9(1)) & " " & (Yv + xy9(2)) & " " & zz)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine((Xv + cnt2(1)) & " " & (Yv + cnt2(2)) & " " & CornerR & " " & 3 & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & zz & " " & (Xv + xy4(1)) & " " & (Yv + xy4(2)) & " " & zz)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine((Xv + cnt3(1)) & " " & (Yv + cnt3(2)) & " " & CornerR & " " & 3 & " " & (Xv + xy5(1)) & " " & (Yv + xy5(2)) & " " & zz & " " & (Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & zz)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine((Xv + cnt4(1)) & " " & (Yv + cnt4(2)) & " " & CornerR & " " & 3 & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & zz & " " & (Xv + xy8(1)) & " " & (Yv + xy8(2)) & " " & zz)

            Ssw.WriteLine("-9988")
            Ssw.WriteLine((Xv + cnt5(1)) & " " & (Yv + cnt5(2)) & " " & CornerR & " " & 3 & " " & (Xv + xy9(1)) & " " & (Yv + xy9(2)) & " " & zz & " " & (Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & zz)

        Next

        ' -9999 marks the end of the data and is written after all rows, even when Num is 0.
        Ssw.WriteLine("-9999")
        Finally
            ' Closing in Finally flushes and releases File9 even if a grid value fails to convert
            ' part way through the rows.
            Ssw.Close()
        End Try
    End Sub

    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        ' With both fields empty there is nothing to apply, so the handler stops before reading or
        ' changing the grid.
        If TextZ.Text = "" And TextA.Text = "" Then
            If English = True Then
                MsgBox("There is no Value.", , "Error!")
            Else
                MsgBox("入力する値がありません。", , "エラー！")
            End If
            Exit Sub
        End If


        Dim i As Integer
        Dim Z1, A1 As Double
        ' Text in either field that is not numeric, or a grid value that cannot convert, raises an
        ' exception that is shown and ends the handler.
        Try
            If TextZ.Text <> "" Then
                Z1 = TextZ.Text
            End If
            If TextA.Text <> "" Then
                A1 = TextA.Text
            End If

        ' Num counts rows from the top up to, but not including, the first row whose four values
        ' are all zero; rows after it are neither counted nor changed, and Num stays as the row
        ' count ZukeiPlot uses.
        Num = 0
        Num2 = DataGridView1.RowCount
        For i = 0 To Num2 - 1
            Xv = DataGridView1.Item(0, i).Value
            Yv = DataGridView1.Item(1, i).Value
            Zv = DataGridView1.Item(2, i).Value
            Av = DataGridView1.Item(3, i).Value
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        If Num = 0 Then
            If English = True Then
                MsgBox("There is no Cutting data.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Exit Sub
        End If

        If English = True Then
            MsgBox("Data is " & Num & " Lines.")
        Else
            MsgBox("データは " & Num & " 行です。")
        End If

        ' Only fields that were filled in are written, so with TextZ = -3 and TextA empty, every
        ' counted row gets Z = -3 and keeps its angle.
        For i = 0 To Num - 1
            If TextZ.Text <> "" Then DataGridView1.Item(2, i).Value = Z1
            If TextA.Text <> "" Then DataGridView1.Item(3, i).Value = A1
        Next

    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim FilePath, buf As String
        Dim w(4) As Double
        Try
            ' DataUnit 1, 2 and 3 select a factor w2 of 1, 0.001 or 0.01, which is passed to
            ' GetData together with NCflag.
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
            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            FilePath = OpenFileDialog1.FileName

            Dim c, c0 As Integer
            Dim w2 As Double
            If DataUnit = 2 Then
                w2 = 0.001
            ElseIf DataUnit = 3 Then
                w2 = 0.01
            Else
                w2 = 1
            End If
            Ssr = New StreamReader(FilePath)
            ' Writing starts at RowCount - 1 and a row is added before each write, so row c exists
            ' when its cells are set; c0 keeps the starting point for the count shown below.
            c = DataGridView1.RowCount - 1
            c0 = c
            Do
                buf = Ssr.ReadLine()
                If buf Is Nothing Then Exit Do
                ' Only lines for which GetData returns True are used, with w(1) to w(4) taken as
                ' X, Y, Z and angle; w(0) is not used.
                If GetData(w2, NCflag, buf, 4, w) = True Then
                    ' Skipping all-zero lines keeps them out of the grid, where such a row would
                    ' end the count in btnInputZ_Click.
                    If w(1) = 0 And w(2) = 0 And w(3) = 0 And w(4) = 0 Then
                        Continue Do
                    End If
                    DataGridView1.Rows.Add()

                    DataGridView1.Item(0, c).Value = w(1)
                    DataGridView1.Item(1, c).Value = w(2)
                    DataGridView1.Item(2, c).Value = w(3)
                    DataGridView1.Item(3, c).Value = w(4)

                    c = c + 1
                End If
            Loop Until buf Is Nothing
            Ssr.Close()

            ' c also includes the rows that were already in the grid, so c0 is taken off to give
            ' the number of lines read.
            If English = True Then
                MsgBox((c - c0) & " lines are read.")
            Else
                MsgBox((c - c0) & " 件読み込みました。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' The reader is closed here as well because the error may come before the Close above
            ' is reached.
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Every row is removed, so a later read appends to an empty grid.
        DataGridView1.Rows.Clear()
    End Sub

    Private Sub txtDia_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDia.TextChanged
        LblDia2.Text = txtDia.Text
    End Sub

    ''' <summary>
    ''' The cell's colours are saved in the shared OrgColorB and OrgColorF before it is highlighted;
    ''' only one pair is kept, so CellEndEdit restores whatever the most recent begin-edit saved.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim i, j As Integer
        i = Me.DataGridView1.CurrentCellAddress.X
        j = Me.DataGridView1.CurrentCellAddress.Y

        OrgColorB = Me.DataGridView1.Item(i, j).Style.BackColor    ' 現在色の確保
        OrgColorF = Me.DataGridView1.Item(i, j).Style.ForeColor   ' 現在色の確保
        Me.DataGridView1.Item(i, j).Style.BackColor = Color.Aqua  ' カレントセルの色変更
        Me.DataGridView1.Item(i, j).Style.ForeColor = Color.DarkBlue  ' カレントセルの色変更
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim i, j As Integer
        i = Me.DataGridView1.CurrentCellAddress.X
        j = Me.DataGridView1.CurrentCellAddress.Y

        Me.DataGridView1.Item(i, j).Style.BackColor = OrgColorB   ' 現在色に戻す
        Me.DataGridView1.Item(i, j).Style.ForeColor = OrgColorF   ' 現在色に戻す
    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim Rnum As Integer
        Dim tt As Object
        ' The new row goes in at the current row's index, pushing that row down, with "0" in its
        ' first cell; a current cell must exist.
        Rnum = DataGridView1.CurrentCell.RowIndex
        tt = "0"
        DataGridView1.Rows.Insert(Rnum, tt)

    End Sub

    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        Dim strExeCommand As String
        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        ' Double quotes are removed from the path and the path is wrapped in quotes, so a path
        ' with spaces reaches UseEditor as one argument; Shell starts the editor and returns
        ' without waiting for it.
        strExeCommand = UseEditor & " " & Chr(34) & FilePath3.Replace(Chr(34), "") & Chr(34) & " "
        Shell(strExeCommand, AppWinStyle.NormalFocus)
    End Sub
End Class
