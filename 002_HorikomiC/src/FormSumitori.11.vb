' Builds a corner cutting path for one of four rectangle corners and writes it as line and arc
' records to Ssw. Also handles the form's grid of X, Y, Z, A cutting rows: loading rows from a
' file through GetData, overwriting the Z and A columns, clearing and inserting rows, highlighting
' a cell while it is edited, and opening files in an external editor. CornerType4P reads shared
' fields (Yoko2, Tate2, CornerR, PreToolR, Apr2, Extend, Space, Xv, Yv, Zv, zvw) and needs Ssw to
' be open before it is called. btnInputZ_Click overwrites Xv, Yv, Zv, Av, Num and Num2 while it
' scans the grid, and both btnRead_Click and btnEditR_Click set FilePath.
Option Explicit On
Option Strict On
Imports System.IO

Partial Public Class FormSumitori
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' DataNo picks the corner: 1 is (+Yoko2, -Tate2), 2 is (+Yoko2, +Tate2), 3 is (-Yoko2, +Tate2)
    ''' and 4 is (-Yoko2, -Tate2). Any other value leaves every point at zero, but the records are
    ''' still written. Points 1 to 11 are filled and index 0 is unused. "1011" records carry a start
    ''' point and an end point. "-9988" records carry a center, a radius, the value 3, a start point
    ''' and an end point.
    ''' </summary>
    Private Sub CornerType4P(ByVal DataNo As Integer)

        ' Sizing the arrays as zs4 * 3 - 1 gives indices 0..11, which holds points 1 to 11.
        Const zs4 = 4  'data number = 4
        Dim x1(zs4 * 3 - 1) As Double
        Dim y1(zs4 * 3 - 1) As Double
        Dim Myr As Double
        Dim g1 As Integer
        Dim Corner2 As Double

        ' Corner2 is the larger of 2 * CornerR and PreToolR. For example, CornerR = 5 with
        ' PreToolR = 8 gives 10, while PreToolR = 12 gives 12.
        Corner2 = 2 * CornerR
        If PreToolR > Corner2 Then
            Corner2 = PreToolR
        End If

        ' Vij is the offset on both axes from point 2 to point 3, and from point 11 to point 10.
        ' It is 0 when Apr2 = 0, so those points then coincide.
        Vij = Apr2 / Root2  'VIJ DATA

        ' Worked example: Yoko2 = 50, Tate2 = 30, CornerR = 5, PreToolR = 8, Extend = 2, Space = 3
        ' and Apr2 = 0. This gives point 4 = (38,-30), 5 = (40,-30), 6 = (40,-33), 8 = (45,-33), 7
        ' = (50,-33) and 9 = (50,-18).
        If DataNo = 1 Then
            x1(1) = Yoko2 - Corner2
            y1(1) = -Tate2 + Corner2
            ' Point 2 sits Extend further along the bottom edge than point 1. With Apr2 = 0 it
            ' keeps point 1's height; otherwise it sits Apr2 above the edge, so it is Apr2 from
            ' point 4.
            x1(2) = x1(1) - Extend
            If Apr2 = 0 Then
                y1(2) = y1(1)  'EXTEND DATA
            Else
                y1(2) = -Tate2 + Apr2
            End If

            x1(3) = x1(2) - Vij
            y1(3) = y1(2) - Vij
            x1(4) = x1(2)
            y1(4) = -Tate2

            ' Points 9, 10 and 11 mirror points 4, 3 and 2 on the other edge of the corner. Point
            ' 9 lies on x = Yoko2, Corner2 + Extend up from the corner, and point 11 is the center
            ' of the leaving arc.
            x1(9) = Yoko2
            y1(9) = -Tate2 + Corner2 + Extend
            If Apr2 = 0 Then
                x1(11) = x1(1)  'EXTEND DATA
            Else
                x1(11) = Yoko2 - Apr2
            End If
            y1(11) = y1(9)
            x1(10) = x1(11) + Vij
            y1(10) = y1(11) + Vij

            ' Points 5 and 6 are 2 * CornerR in from the corner, and points 6 and 7 lie Space
            ' beyond the edge. Point 8 is midway between 6 and 7, so it is the center of an arc of
            ' radius CornerR through both.
            x1(5) = Yoko2 - 2 * CornerR
            y1(5) = y1(4)

            x1(6) = x1(5)
            y1(6) = -Tate2 - Space

            x1(7) = x1(9)
            y1(7) = y1(6)

            x1(8) = Yoko2 - CornerR
            y1(8) = y1(6)


            '----- DataNo=2
        ElseIf DataNo = 2 Then
            ' Here the path starts on the right edge and ends on the top edge. Points 5, 6 and 7
            ' lie Space above the top edge, and point 7, midway between 5 and 6, is the arc
            ' center.
            x1(1) = Yoko2 - Corner2
            y1(1) = Tate2 - Corner2

            If Apr2 = 0 Then
                x1(2) = x1(1)
            Else
                x1(2) = Yoko2 - Apr2
            End If
            y1(2) = y1(1) - Extend

            x1(3) = x1(2) + Vij
            y1(3) = y1(2) - Vij

            x1(4) = Yoko2
            y1(4) = y1(2)

            x1(9) = Yoko2 - Corner2 - Extend
            y1(9) = Tate2
            x1(11) = x1(9)
            If Apr2 = 0 Then
                y1(11) = y1(1)
            Else
                y1(11) = Tate2 - Apr2
            End If
            x1(10) = x1(11) - Vij
            y1(10) = y1(11) + Vij

            x1(5) = x1(4)
            y1(5) = Tate2 + Space

            x1(6) = Yoko2 - 2 * CornerR
            y1(6) = y1(5)

            x1(7) = Yoko2 - CornerR
            y1(7) = y1(5)

            x1(8) = x1(6)  'Yoko - 2 * CornerR
            y1(8) = y1(9)

            '----- DATA NO=3
        ElseIf DataNo = 3 Then
            ' Every point here is the DataNo 1 point with both coordinates negated, so corners 1
            ' and 3 share one output branch below.
            x1(1) = -Yoko2 + Corner2
            y1(1) = Tate2 - Corner2

            x1(2) = x1(1) + Extend
            If Apr2 = 0 Then
                y1(2) = y1(1)
            Else
                y1(2) = Tate2 - Apr2
            End If
            x1(3) = x1(2) + Vij
            y1(3) = y1(2) + Vij

            x1(4) = x1(2)
            y1(4) = Tate2

            x1(9) = -Yoko2
            y1(9) = Tate2 - Corner2 - Extend
            If Apr2 = 0 Then
                x1(11) = x1(1)
            Else
                x1(11) = -Yoko2 + Apr2
            End If
            y1(11) = y1(9)
            x1(10) = x1(11) - Vij
            y1(10) = y1(11) - Vij

            x1(5) = -Yoko2 + 2 * CornerR
            y1(5) = y1(4)

            x1(6) = x1(5)
            y1(6) = Tate2 + Space

            x1(7) = x1(9)
            y1(7) = y1(6)

            x1(8) = -Yoko2 + CornerR
            y1(8) = y1(6)

            '----- DATA NO==4
        ElseIf DataNo = 4 Then
            ' Every point here is the DataNo 2 point with both coordinates negated, so corners 2
            ' and 4 share the other output branch.
            x1(1) = -Yoko2 + Corner2
            y1(1) = -Tate2 + Corner2

            If Apr2 = 0 Then
                x1(2) = x1(1)
            Else
                x1(2) = -Yoko2 + Apr2
            End If
            y1(2) = y1(1) + Extend

            x1(3) = x1(2) - Vij
            y1(3) = y1(2) + Vij

            x1(4) = -Yoko2
            y1(4) = y1(2)

            x1(9) = -Yoko2 + Corner2 + Extend
            y1(9) = -Tate2
            x1(11) = x1(9)
            If Apr2 = 0 Then
                y1(11) = y1(1)
            Else
                y1(11) = -Tate2 + Apr2
            End If
            x1(10) = x1(11) + Vij
            y1(10) = y1(11) - Vij

            x1(5) = x1(4)
            y1(5) = -Tate2 - Space

            x1(6) = -Yoko2 + 2 * CornerR
            y1(6) = y1(5)

            x1(7) = -Yoko2 + CornerR
            y1(7) = y1(5)

            x1(8) = x1(6)
            y1(8) = y1(9)
        End If

        '------------ kaiten hencho
        Myr = 0.0#
        ' Each of points 1 to 11 is passed through gorot2 with Myr = 0 before output; index 0 is
        ' skipped.
        For g1 = 1 To zs4 * 3 - 1
            gorot2(x1(g1), y1(g1), Myr)
        Next

        ' The approach arc is written only when Apr2 > 0: center at point 2, radius Apr2, from
        ' point 3 to point 4, at depth Zv. In each field + binds before &, so Xv or Yv is added
        ' first and the sum is then formatted as text in the current culture.
        If Apr2 > 0 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + x1(2) & " " & Yv + y1(2) & " " & Apr2 & " " & 3 & " " & Xv + x1(3) & " " & Yv + y1(3) & " " & Zv & " " & Xv + x1(4) & " " & Yv + y1(4) & " " & Zv)
        End If
        Ssw.WriteLine("1011") ' L
        ' This line runs along the edge from point 4 to point 5.
        Ssw.WriteLine(Xv + x1(4) & " " & Yv + y1(4) & " " & Zv & " " & Xv + x1(5) & " " & Yv + y1(5) & " " & Zv)

        ' The record order keeps each end point equal to the next start point. Corners 1 and 3 go
        ' 5 to 6 to 7 with the arc centered at 8, then to 9. Corners 2 and 4 go 5 to 6 with the
        ' arc centered at 7, then 6 to 8 to 9.
        If DataNo = 1 Or DataNo = 3 Then
            Ssw.WriteLine("1011") 'G2m
            Ssw.WriteLine(Xv + x1(5) & " " & Yv + y1(5) & " " & Zv & " " & Xv + x1(6) & " " & Yv + y1(6) & " " & Zv)
            Ssw.WriteLine("-9988") 'C
            Ssw.WriteLine(Xv + x1(8) & " " & Yv + y1(8) & " " & CornerR & " " & 3 & " " & Xv + x1(6) & " " & Yv + y1(6) & " " & Zv & " " & Xv + x1(7) & " " & Yv + y1(7) & " " & Zv)
            Ssw.WriteLine("1011") 'G2m
            Ssw.WriteLine(Xv + x1(7) & " " & Yv + y1(7) & " " & Zv & " " & Xv + x1(9) & " " & Yv + y1(9) & " " & Zv)
        Else
            Ssw.WriteLine("-9988") 'C
            Ssw.WriteLine(Xv + x1(7) & " " & Yv + y1(7) & " " & CornerR & " " & 3 & " " & Xv + x1(5) & " " & Yv + y1(5) & " " & Zv & " " & Xv + x1(6) & " " & Yv + y1(6) & " " & Zv)
            Ssw.WriteLine("1011") 'G2m
            Ssw.WriteLine(Xv + x1(6) & " " & Yv + y1(6) & " " & Zv & " " & Xv + x1(8) & " " & Yv + y1(8) & " " & Zv)
            Ssw.WriteLine("1011") 'G2m
            Ssw.WriteLine(Xv + x1(8) & " " & Yv + y1(8) & " " & Zv & " " & Xv + x1(9) & " " & Yv + y1(9) & " " & Zv)
        End If

        If Apr2 > 0 Then
            Ssw.WriteLine("-9988")
            ' The leaving arc is centered at point 11 with radius Apr2 and runs from point 9 to
            ' point 10.
            Ssw.WriteLine(Xv + x1(11) & " " & Yv + y1(11) & " " & Apr2 & " " & 3 & " " & Xv + x1(9) & " " & Yv + y1(9) & " " & Zv & " " & Xv + x1(10) & " " & Yv + y1(10) & " " & Zv)
        End If

        ' The whole sequence repeats with zvw in place of Zv, and every other field is the same.
        ' Any change to one pass must also be made to the other.
        If Apr2 > 0 Then
            Ssw.WriteLine("-9988") 'C
            Ssw.WriteLine(Xv + x1(2) & " " & Yv + y1(2) & " " & Apr2 & " " & 3 & " " & Xv + x1(3) & " " & Yv + y1(3) & " " & zvw & " " & Xv + x1(4) & " " & Yv + y1(4) & " " & zvw)
        End If
        Ssw.WriteLine("1011") ' L
        Ssw.WriteLine(Xv + x1(4) & " " & Yv + y1(4) & " " & zvw & " " & Xv + x1(5) & " " & Yv + y1(5) & " " & zvw)
        If DataNo = 1 Or DataNo = 3 Then
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + x1(5) & " " & Yv + y1(5) & " " & zvw & " " & Xv + x1(6) & " " & Yv + y1(6) & " " & zvw)
            Ssw.WriteLine("-9988") 'C
            Ssw.WriteLine(Xv + x1(8) & " " & Yv + y1(8) & " " & CornerR & " " & 3 & " " & Xv + x1(6) & " " & Yv + y1(6) & " " & zvw & " " & Xv + x1(7) & " " & Yv + y1(7) & " " & zvw)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + x1(7) & " " & Yv + y1(7) & " " & zvw & " " & Xv + x1(9) & " " & Yv + y1(9) & " " & zvw)
        Else
            Ssw.WriteLine("-9988") 'C
            Ssw.WriteLine(Xv + x1(7) & " " & Yv + y1(7) & " " & CornerR & " " & 3 & " " & Xv + x1(5) & " " & Yv + y1(5) & " " & zvw & " " & Xv + x1(6) & " " & Yv + y1(6) & " " & zvw)
            Ssw.WriteLine("1011") 'G2m
            Ssw.WriteLine(Xv + x1(6) & " " & Yv + y1(6) & " " & zvw & " " & Xv + x1(8) & " " & Yv + y1(8) & " " & zvw)
            Ssw.WriteLine("1011") 'G2m
            Ssw.WriteLine(Xv + x1(8) & " " & Yv + y1(8) & " " & zvw & " " & Xv + x1(9) & " " & Yv + y1(9) & " " & zvw)
        End If

        If Apr2 > 0 Then
            Ssw.WriteLine("-9988") ' C
            Ssw.WriteLine(Xv + x1(11) & " " & Yv + y1(11) & " " & Apr2 & " " & 3 & " " & Xv + x1(9) & " " & Yv + y1(9) & " " & zvw & " " & Xv + x1(10) & " " & Yv + y1(10) & " " & zvw)
        End If

    End Sub

    ''' <summary>
    ''' Writes TextZ into column 2 and TextA into column 3 of the leading data rows. A blank box
    ''' leaves its column unchanged.
    ''' </summary>
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        Dim LineCnt As Integer
        Dim Num6 As Double
        Dim Num7 As Double

        Try
        ' Empty boxes are the only input checked here. Non-numeric text makes CDbl throw, and the
        ' Catch below reports it.
        If TextZ.Text = "" And TextA.Text = "" Then
            If English Then
                MsgBox("There is no Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("入力する値がありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        If TextZ.Text <> "" Then
            Num6 = CDbl(TextZ.Text)
        End If
        If TextA.Text <> "" Then
            Num7 = CDbl(TextA.Text)
        End If

        ' The count stops at the first row whose four cells all convert to 0, and blank cells
        ' convert to 0 as well. For rows (10,5,-1,0), (20,5,-1,0), (0,0,0,0), (30,5,-1,0), Num is
        ' 2 and the fourth row is never updated.
        Num = 0
        Num2 = DataGridView1.RowCount
        'データがある事を確認　　
        For LineCnt = 0 To Num2 - 1
            Xv = CDbl(DataGridView1(0, LineCnt).Value)
            Yv = CDbl(DataGridView1(1, LineCnt).Value)
            Zv = CDbl(DataGridView1(2, LineCnt).Value)
            'add 2018.01.11
            Av = CDbl(DataGridView1(3, LineCnt).Value)

            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next

        'データ無しの時はエラー
        If Num = 0 Then
            If English Then
                MsgBox("There is no Cutting data.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削データがありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        If English Then
            MsgBox("Data is " & Num & " Lines.")
        Else
            MsgBox("データは " & Num & " 行です。")
        End If

        ' Only rows 0 to Num - 1 are overwritten.
        For LineCnt = 0 To Num - 1
            If TextZ.Text <> "" Then
                DataGridView1(2, LineCnt).Value = Num6
            End If
            If TextA.Text <> "" Then
                DataGridView1(3, LineCnt).Value = Num7
            End If
        Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim InData As String
        Dim Msg As String 'add 2014.2.3
        Dim XYZA(4) As Double

        Try 'add 2014.2.3
            '//単位確認
            If rbnUnit1.Checked Then
                DataUnit = 1
            ElseIf rbnUnit1000.Checked Then
                DataUnit = 2
            Else
                DataUnit = 3
            End If
            '//NC ONLY
            If rbnNC.Checked Then
                NCflag = 1
            Else
                NCflag = 0
            End If

            '//ファイルを開く
            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then
                Exit Sub
            End If
            ' FilePath is the same field that btnEditR_Click sets.
            FilePath = OpenFileDialog1.FileName
            '//読込開始
            Dim i As Integer ' 記事のカウント　　
            Dim Unit As Double = 0.0#
            ' Unit is passed to GetData and is 1, 1/1000 or 1/100, depending on DataUnit.
            If DataUnit = 2 Then
                Unit = 1 / 1000
            ElseIf DataUnit = 3 Then
                Unit = 1 / 100
            Else
                Unit = 1
            End If
            Ssr = New StreamReader(FilePath)
            ' i starts at RowCount - 1. That index is where Rows.Add places the new row when the
            ' grid keeps a trailing entry row for new input.
            i = DataGridView1.RowCount - 1
            Dim StartRow As Integer = i
            Do
                InData = Ssr.ReadLine
                If InData Is Nothing Then Exit Do
                '警告!掘込みE,掘込みCが読めない　　注意すること。
                If GetData(Unit, NCflag, InData, 4, XYZA) = False Then Continue Do
                ' All-zero rows are skipped because btnInputZ_Click treats such a row as the end
                ' of the data.
                If XYZA(1) = 0 And XYZA(2) = 0 And XYZA(3) = 0 And XYZA(4) = 0 Then Continue Do
                '追記
                DataGridView1.Rows.Add()
                DataGridView1(0, i).Value = XYZA(1)
                DataGridView1(1, i).Value = XYZA(2)
                DataGridView1(2, i).Value = XYZA(3)
                DataGridView1(3, i).Value = XYZA(4)
                i = i + 1
            Loop While Not InData Is Nothing

            Ssr.Close()
            If English Then
                ' i is a row index, so the rows that were already in the grid before the read
                ' are taken off.
                MsgBox((i - StartRow) & " lines are read.")
            Else
                MsgBox((i - StartRow) & " 件読み込みました。")
            End If
        Catch ex As Exception
            Msg = ex.Message
            MsgBox(Msg)
            ' Ssr is a shared field, so it is closed here as well; otherwise a failed read would
            ' leave the file open.
            If Ssr IsNot Nothing Then
                Ssr.Close()
            End If
        End Try

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' After this, btnInputZ_Click finds no cutting data.
        DataGridView1.Rows.Clear()
    End Sub

    Private Sub txtDia_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDia.TextChanged
        ' The label mirrors the diameter text on every change.
        LblDia2.Text = txtDia.Text
    End Sub

    '------- Dgrids1 Cell Change Backcolor Aqua
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' OrgColorB and OrgColorF hold the colors of one cell at a time. CellEndEdit restores them
        ' to whichever cell is current, so this relies on the current cell not changing during the
        ' edit.
        Dim xx As Integer
        Dim yy As Integer
        xx = DataGridView1.CurrentCellAddress.X
        yy = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1(xx, yy).Style.BackColor
        OrgColorF = DataGridView1(xx, yy).Style.ForeColor
        DataGridView1(xx, yy).Style.BackColor = Color.Aqua
        DataGridView1(xx, yy).Style.ForeColor = Color.DarkBlue
    End Sub
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim xx As Integer
        Dim yy As Integer
        xx = DataGridView1.CurrentCellAddress.X
        yy = DataGridView1.CurrentCellAddress.Y
        DataGridView1(xx, yy).Style.BackColor = OrgColorB
        DataGridView1(xx, yy).Style.ForeColor = OrgColorF
    End Sub
    '-----------------------------

    '------- Data Insert 
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim rowindex As Integer
        Dim initROW As Object
        ' The current row and all rows below it move down one. The new row has "0" in its first
        ' cell and blanks elsewhere, so it converts to all zeros and ends btnInputZ_Click's row
        ' count.
        rowindex = DataGridView1.CurrentCell.RowIndex

        initROW = "0"
        DataGridView1.Rows.Insert(rowindex, initROW)
    End Sub

    ''' <summary>
    ''' The three editor handlers differ only in the file box and the field they set: txtFile3 sets
    ''' FilePath3, txtFile sets FilePath and txtFile2 sets FilePath2. The path is quoted so that a
    ''' path with spaces reaches UseEditor as one argument.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the " & _
                       "Directory & FileName.", _
                       MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", _
                       MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        Shell(UseEditor & " " & ControlChars.Quote & _
              FilePath3 & ControlChars.Quote & " ", AppWinStyle.NormalFocus)

    End Sub

    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the " & _
                       "Directory & FileName.", _
                       MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", _
                       MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        ' This overwrites FilePath, the same field btnRead_Click sets from the open dialog.
        FilePath = txtDir.Text & "\" & txtFile.Text
        Shell(UseEditor & " " & ControlChars.Quote & _
              FilePath & ControlChars.Quote & " ", AppWinStyle.NormalFocus)

    End Sub

    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the " & _
                       "Directory & FileName.", _
                       MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", _
                       MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        Shell(UseEditor & " " & ControlChars.Quote & _
              FilePath2 & ControlChars.Quote & " ", AppWinStyle.NormalFocus)

    End Sub

End Class
