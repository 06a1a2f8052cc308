' Event handlers and a plotting routine for a form whose grid holds one point per row as X, Y, Z
' and angle columns. Rows come in through btnRead_Click, can be edited in place or bulk-set by
' btnInputZ_Click, and go out through btnWrite_Click. btnInputZ_Click also counts the data rows
' into the shared Num, and ZukeiPlot then walks that many rows to draw on Area1 and write File9. A
' row of four zeros marks the end of the data for counting and saving. The editor buttons and
' btnRead_Click set the shared FilePath and FilePath2, which the timing buttons then check and
' pass to GetNcTime.
Imports System.IO
Partial Public Class FormKey
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the outline at each of the first Num rows twice: once at the row's Z, and once at Z
    ''' lowered by RoughH (flag = 1) or by FinishH (any other flag). Each copy goes both to Area1 as
    ''' points and to File9 under Curdr as records. CutA widens only the Area1 points and is written
    ''' into each row's 1014 record; the 1011 and -9988 records use the unwidened offsets.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal CutA As Double, ByVal flag As Integer)
        Dim i As Integer

        ' File9 is recreated on every call, so records from an earlier plot are replaced, not
        ' appended.
        Ssw = New StreamWriter(Curdr & "\File9")
        Try


        Area1.clear()

        ' Num must already hold the count of data rows; rows past it, including an all-zero
        ' terminator, are never read.
        For i = 0 To Num - 1                '加工パスを順に読む
            Xv = DataGridView1(0, i).Value
            Yv = DataGridView1(1, i).Value
            Zv = DataGridView1(2, i).Value
            Av = DataGridView1(3, i).Value
            ' Kakudo takes no angle argument, so setting Angle from this row first is what lets
            ' the recalculation below see this row's value.
            Angle = Av
            ' The two branches differ only in which height is subtracted and in the Z of the 1014
            ' record (Zv for roughing, AftZ for finishing), so an edit to one usually needs the
            ' same edit in the other.
            If flag = 1 Then
                Dim AftZ As Double
                ' Example: Zv = 10 and RoughH = 2 give AftZ = 8, so the second copy of the outline
                ' sits 2 below the first.
                AftZ = Zv - RoughH
                Ssw.WriteLine("1014")     '' 荒取ＨØＷ
                Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & CutA & " " & "1.0")
                ' xy3, xy6, xy7, xy10, cnt2 and cnt4 are all read only after this call; moving it
                ' lower would mix this row's position with the previous row's offsets.
                Kakudo(Tate, Yoko, CornerR, 0)               '' 角度の値が変わっているので再計算
                ' Each corner is pushed CutA further in X and Y, with signs set per corner: xy3
                ' (−,+), xy6 (−,−), xy7 (+,−), xy10 (+,+). With CutA = 0.5, xy3 = (−3, 2), Xv = 10
                ' and Yv = 5, the point lands at (6.5, 7.5).
                Area1.pnt(Xv + xy3(1) - CutA, Yv + xy3(2) + CutA, Zv)
                Area1.pnt(Xv + xy6(1) - CutA, Yv + xy6(2) - CutA, Zv)
                Area1.pnt(Xv + xy7(1) + CutA, Yv + xy7(2) - CutA, Zv)
                Area1.pnt(Xv + xy10(1) + CutA, Yv + xy10(2) + CutA, Zv)
                Ssw.WriteLine("1011")
                ' A 1011 record holds two points as X Y Z X Y Z; this one goes from the xy10
                ' corner to the xy3 corner, the next from xy6 to xy7.
                Ssw.WriteLine((Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & Zv & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & Zv)
                Ssw.WriteLine("1011")
                Ssw.WriteLine((Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & Zv & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & Zv)
                Ssw.WriteLine("-9988")      '' 追加データ
                ' A -9988 record lists the point at the cnt2 or cnt4 offset, CornerR, the constant
                ' 3, then two points. The cnt2 record spans xy3 to xy6 and the cnt4 record spans
                ' xy7 to xy10, so with the two 1011 records every pair of neighbouring corners is
                ' linked.
                Ssw.WriteLine((Xv + cnt2(1)) & " " & (Yv + cnt2(2)) & " " & CornerR & " " & "3" & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & Zv & " " & (Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & Zv)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine((Xv + cnt4(1)) & " " & (Yv + cnt4(2)) & " " & CornerR & " " & "3" & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & Zv & " " & (Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & Zv)
                ' The same four widened corners are repeated at AftZ, giving the lowered copy.
                Area1.pnt(Xv + xy3(1) - CutA, Yv + xy3(2) + CutA, AftZ)
                Area1.pnt(Xv + xy6(1) - CutA, Yv + xy6(2) - CutA, AftZ)
                Area1.pnt(Xv + xy7(1) + CutA, Yv + xy7(2) - CutA, AftZ)
                Area1.pnt(Xv + xy10(1) + CutA, Yv + xy10(2) + CutA, AftZ)
                Ssw.WriteLine("1011")
                Ssw.WriteLine((Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & AftZ & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & AftZ)
                Ssw.WriteLine("1011")
                Ssw.WriteLine((Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & AftZ & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & AftZ)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine((Xv + cnt2(1)) & " " & (Yv + cnt2(2)) & " " & CornerR & " " & "3" & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & AftZ & " " & (Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & AftZ)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine((Xv + cnt4(1)) & " " & (Yv + cnt4(2)) & " " & CornerR & " " & "3" & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & AftZ & " " & (Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & AftZ)
            Else
                Dim AftZ As Double
                AftZ = Zv - FinishH
                Ssw.WriteLine("1014")     '' 仕上ＨØＷ
                ' Unlike the roughing branch, this record carries AftZ rather than Zv.
                Ssw.WriteLine(Xv & " " & Yv & " " & AftZ & " " & CutA & " " & "1.0")
                Kakudo(Tate, Yoko, CornerR, 0)               '' 角度の値が変わっているので再計算
                Area1.pnt(Xv + xy3(1) - CutA, Yv + xy3(2) + CutA, Zv)
                Area1.pnt(Xv + xy6(1) - CutA, Yv + xy6(2) - CutA, Zv)
                Area1.pnt(Xv + xy7(1) + CutA, Yv + xy7(2) - CutA, Zv)
                Area1.pnt(Xv + xy10(1) + CutA, Yv + xy10(2) + CutA, Zv)
                Ssw.WriteLine("1011")
                Ssw.WriteLine((Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & Zv & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & Zv)
                Ssw.WriteLine("1011")
                Ssw.WriteLine((Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & Zv & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & Zv)
                Ssw.WriteLine("-9988")      '' 追加データ
                Ssw.WriteLine((Xv + cnt2(1)) & " " & (Yv + cnt2(2)) & " " & CornerR & " " & "3" & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & Zv & " " & (Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & Zv)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine((Xv + cnt4(1)) & " " & (Yv + cnt4(2)) & " " & CornerR & " " & "3" & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & Zv & " " & (Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & Zv)
                Area1.pnt(Xv + xy3(1) - CutA, Yv + xy3(2) + CutA, AftZ)
                Area1.pnt(Xv + xy6(1) - CutA, Yv + xy6(2) - CutA, AftZ)
                Area1.pnt(Xv + xy7(1) + CutA, Yv + xy7(2) - CutA, AftZ)
                Area1.pnt(Xv + xy10(1) + CutA, Yv + xy10(2) + CutA, AftZ)
                Ssw.WriteLine("1011")
                Ssw.WriteLine((Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & AftZ & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & AftZ)
                Ssw.WriteLine("1011")
                Ssw.WriteLine((Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & AftZ & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & AftZ)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine((Xv + cnt2(1)) & " " & (Yv + cnt2(2)) & " " & CornerR & " " & "3" & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & AftZ & " " & (Xv + xy6(1)) & " " & (Yv + xy6(2)) & " " & AftZ)
                Ssw.WriteLine("-9988")
                Ssw.WriteLine((Xv + cnt4(1)) & " " & (Yv + cnt4(2)) & " " & CornerR & " " & "3" & " " & (Xv + xy7(1)) & " " & (Yv + xy7(2)) & " " & AftZ & " " & (Xv + xy10(1)) & " " & (Yv + xy10(2)) & " " & AftZ)
            End If
        Next i

        ' -9999 closes the record list. It is written once after all rows, so with Num = 0 File9
        ' holds only this line.
        Ssw.WriteLine("-9999")
        Finally
            ' Runs even if reading or converting a grid cell fails mid-loop, so the records
            ' written so far are flushed and the file is released.
            Ssw.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites the Z column, the angle column, or both, on every data row with the values from
    ''' TextZ and TextA; an empty box leaves its column as it was. It also recounts the data rows
    ''' into the shared Num that ZukeiPlot relies on.
    ''' </summary>
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        Dim i As Integer
        Dim NewZ As Double
        Dim NewA As Double

        ' At least one box must hold text; a single empty box is allowed and means that column is
        ' kept.
        If TextZ.Text = "" And TextA.Text = "" Then
            If English Then
                MsgBox("There is no Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("入力する値がありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        ' Every non-empty box must be numeric, so bad text is turned away before the implicit
        ' string-to-Double conversions below.
        If (TextZ.Text <> "" And Not IsNumeric(TextZ.Text)) Or (TextA.Text <> "" And Not IsNumeric(TextA.Text)) Then
            If English Then
                MsgBox("The value is not a number.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        If TextZ.Text <> "" Then
            NewZ = TextZ.Text
        End If

        If TextA.Text <> "" Then
            NewA = TextA.Text
        End If

        ' Counting stops at the first row whose four values are all zero, so that row and all rows
        ' after it fall outside the data. Example: rows (1,2,3,0), (4,5,6,0), (0,0,0,0), (7,8,9,0)
        ' give Num = 2.
        Num = 0
        Num2 = DataGridView1.RowCount
        For i = 0 To Num2 - 1                '切削パスを順に読む
            Xv = DataGridView1(0, i).Value
            Yv = DataGridView1(1, i).Value
            Zv = DataGridView1(2, i).Value
            Av = DataGridView1(3, i).Value
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next i
        ' With Num = 0 the grid is left untouched, and Num stays 0 for any later plot.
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
        ' Only the counted rows change; the zero row that ended the count keeps its values and
        ' still marks the end of the data.
        For i = 0 To Num - 1                '切削パスを順に読む
            If TextZ.Text <> "" Then
                DataGridView1(2, i).Value = NewZ
            End If
            If TextA.Text <> "" Then
                DataGridView1(3, i).Value = NewA
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Appends rows parsed from a chosen file after those already in the grid, without clearing it
    ''' first.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim CurLine As String
        Dim Data(4) As Double
        Dim k As Integer
        Dim k0 As Integer
        Dim Uf As Double

        '**************************************************
        '* NC DATA の読み込み
        '**************************************************
        Try
            ' The unit buttons give DataUnit 1, 2 or 3, which then selects Uf = 1, 0.001 or 0.01
            ' for GetData. When neither of the first two is checked, the unit falls through to 3.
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

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                ' FilePath is shared, so loading a file here also changes which file
                ' BtnTimeA_Click checks and times.
                FilePath = OpenFileDialog1.FileName
            End If

            If DataUnit = 2 Then
                Uf = 0.001
            ElseIf DataUnit = 3 Then
                Uf = 0.01
            Else
                Uf = 1
            End If

            Ssr = New StreamReader(FilePath)
            ' k starts at the last row index, and each Rows.Add is followed by filling row k, so
            ' values are expected to land in the row just added. Example: RowCount 3 gives k = 2;
            ' after two accepted lines k = 4, and the message reports k - k0 = 2.
            k = DataGridView1.RowCount - 1
            k0 = k
            Do
                CurLine = Ssr.ReadLine         '' ファイルの読み込み
                If CurLine Is Nothing Then Exit Do             '' 終端
                ' GetData fills Data(1) to Data(4), and lines for which it returns False are
                ' skipped; Data(0) is not read here.
                If GetData(Uf, NCflag, CurLine, 4, Data) Then
                    ' All-zero lines are dropped because a row of four zeros would end the data
                    ' for btnInputZ_Click and btnWrite_Click.
                    If Data(1) = 0 And Data(2) = 0 And Data(3) = 0 And Data(4) = 0 Then Continue Do
                    DataGridView1.Rows.Add()
                    DataGridView1(0, k).Value = Data(1)
                    DataGridView1(1, k).Value = Data(2)
                    DataGridView1(2, k).Value = Data(3)
                    DataGridView1(3, k).Value = Data(4)
                    k = k + 1
                End If
            Loop
            Ssr.Close()
            If English Then
                MsgBox((k - k0) & " lines are read.")
            Else
                MsgBox((k - k0) & " 件読み込みました。")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Closes the reader when reading or parsing fails partway; rows added before the
            ' failure stay in the grid.
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        '********************************************
        '* クリア 
        '********************************************
        DataGridView1.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Stores the cell's colors in the shared OrgColorB and OrgColorF before highlighting it, and
    ''' CellEndEdit restores them. The cell comes from CurrentCellAddress, not from e.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim X As Integer
        Dim Y As Integer

        X = DataGridView1.CurrentCellAddress.X
        Y = DataGridView1.CurrentCellAddress.Y
        OrgColorB = DataGridView1(X, Y).Style.BackColor     ''  オリジナル色保存
        OrgColorF = DataGridView1(X, Y).Style.ForeColor
        DataGridView1(X, Y).Style.BackColor = Color.Aqua    '' 色を変える
        DataGridView1(X, Y).Style.ForeColor = Color.DarkBlue
    End Sub

    ''' <summary>
    ''' Only one color pair is stored, so the restore always uses the colors saved by the most
    ''' recent begin-edit.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        '**********************************************************************
        '* 色を戻す
        '**********************************************************************
        Dim X As Integer
        Dim Y As Integer

        X = DataGridView1.CurrentCellAddress.X
        Y = DataGridView1.CurrentCellAddress.Y
        DataGridView1(X, Y).Style.BackColor = OrgColorB
        DataGridView1(X, Y).Style.ForeColor = OrgColorF
    End Sub

    ''' <summary>
    ''' Inserts a row at the current row's index, pushing that row and all later ones down; the
    ''' single value "0" fills only the first column. Example: with the cursor on row 3, the new row
    ''' becomes row 3 and the old row 3 moves to row 4.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim kk As Integer
        Dim datx As Object

        kk = DataGridView1.CurrentCell.RowIndex
        datx = "0"
        DataGridView1.Rows.Insert(kk, datx)
    End Sub

    ''' <summary>
    ''' Opens txtFile3 under txtDir in UseEditor. Chr(34) wraps the path in double quotes so that a
    ''' path with spaces reaches the editor as one argument.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        '*******************************************************
        '* エディタ
        '*******************************************************
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        Dim ret As Integer
        ret = Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Same steps as btnEditC_Click, but for txtFile. It sets the shared FilePath that
    ''' BtnTimeA_Click checks, replacing any path left there by btnRead_Click.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        '*******************************************************
        '* エディタ
        '*******************************************************
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath = txtDir.Text & "\" & txtFile.Text
        Dim ret As Integer
        ret = Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Same steps for txtFile2, setting FilePath2, the file BtnTimeS_Click checks.
    ''' </summary>
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        '*******************************************************
        '* エディタ
        '*******************************************************
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        Dim ret As Integer
        ret = Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Times the file in FilePath. analysis(0) must succeed and the file must exist before Pmd(3)
    ''' is set from RapidZ and GetNcTime runs; a return of 1 stops before the result form is shown.
    ''' Using disposes that form on every early Exit Sub as well as after the dialog closes.
    ''' </summary>
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Using FormNcTime As New FormNcTime

        If analysis(0) = False Then Exit Sub
        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        ' The label shows the text of txtFile, not FilePath itself.
        FormNcTime.LblFile.Text = txtFile.Text
        FormNcTime.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Same steps as BtnTimeA_Click, applied to FilePath2 and txtFile2.
    ''' </summary>
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Using FormNcTime As New FormNcTime

        If analysis(0) = False Then Exit Sub
        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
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

    ''' <summary>
    ''' Saves one line per row as X Y Z A separated by single spaces, stopping at the first all-zero
    ''' row. Example: rows (1,2,3,0) then (0,0,0,0) write the single line "1 2 3 0".
    ''' </summary>
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim Swt As StreamWriter = Nothing
        Dim i As Integer

        Try
            ' The dialog is primed with the name KeyData; cancelling writes nothing.
            SaveFileDialog1.FileName = "KeyData"
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Swt = New StreamWriter(SaveFileDialog1.FileName)  'ファイルストリーム生成
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1           '' 行数分
                Xv = DataGridView1(0, i).Value
                Yv = DataGridView1(1, i).Value
                Zv = DataGridView1(2, i).Value
                Av = DataGridView1(3, i).Value
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
                Swt.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next
            Swt.Close()                             '' 出力ファイル閉じる
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Closes the writer only if the failure came after it was opened; lines written before
            ' the error are flushed to the file.
            If Swt IsNot Nothing Then Swt.Close()
        End Try
    End Sub
End Class
