' Builds and edits the table of pocket rows (columns X, Y, Z and angle), writes a preview geometry
' file from it, and opens or times the generated NC files. btnRead_Click loads rows from a text
' file, and btnInputZ_Click counts the rows up to the first all-zero row into Num and can fill Z
' and angle into them. ZukeiPlot then writes File9 under Curdr for rows 0 to Num - 1, so
' btnInputZ_Click must have run since the last change to the table. The three edit buttons build
' FilePath3, FilePath and FilePath2. The two time buttons read FilePath and FilePath2, so an edit
' button has to be pressed before its time button.
Option Strict Off
Imports System.IO
Imports HorikomiC_UserMath.UserMath
Partial Public Class FormOpenSikaku
    Inherits System.Windows.Forms.Form

    '     ==================================================================================
    '
    '       + ----------------------------------------+
    '       [ 1 ] 矩形ポケット（荒取り＆仕上げ）
    '       + ----------------------------------------+
    '             プレビュー & ＮＣデータ作成
    '
    '     ==================================================================================
    ' ----------------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------------
    ' ----------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------
    '     Ｚ貼り付け図形の描画
    '----------------------------------------------------------------------------------
    Private Sub ZukeiPlot(flag As Integer)
        Dim Zlow As Double
        '       ----------------------
        Ssw = New StreamWriter(Curdr + "\File9")
        ' The writer is opened before Try, so Finally closes File9 whenever the loop throws. The
        ' exception is not caught here and reaches the caller. In that case the closing -9999 line
        ' is not written. Each call overwrites File9 because the StreamWriter is created without
        ' append.
        Try
        ' Called once, before any pnt call in the loop below.
        Area1.clear()
        ' Yoko is copied to YokoX before any row is handled. Yoko is also passed to Kakudo for
        ' every row.
        YokoX = Yoko
        '       ----------------------
        For i = 0 To Num - 1
            '       ----------------------
            Xv = DataGridView1.Item(0, i).Value
            ' Cells are converted implicitly because Option Strict is Off. An empty or non-numeric
            ' cell can throw here, and the Finally block still closes the file.
            Yv = DataGridView1.Item(1, i).Value
            Zv = DataGridView1.Item(2, i).Value
            Av = DataGridView1.Item(3, i).Value
            ' Angle is set from the row before Kakudo is called, and the outlines below are built
            ' from xy2 to xy7, cnt1 and cnt2 after that call, so keep this order.
            Angle = Av

            '       ----------------------
            If flag = 1 Then
                ' Zlow is the lower outline level. Example: Zv = 10 with RoughH = 2 gives 8. Flag
                ' 1 takes the roughing height and any other value takes the finishing height.
                Zlow = Zv - RoughH
            Else
                ' Example: Zv = 10 with FinishH = 0.5 gives Zlow = 9.5. Both outline levels below
                ' use the same Kakudo result, so they differ only in Z.
                Zlow = Zv - FinishH
            End If
            ' Each row starts with two 1014 records at the row's point (Xv, Yv, Zv). They differ
            ' only in the fourth field, 5 then 3, and both end in 1.0.
            Ssw.WriteLine("1014")
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & 5 & " 1.0")
            Ssw.WriteLine("1014")
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & 3 & " 1.0")
            '       ----------------------
            Kakudo(Tate, Yoko, CornerR, 0.0)
            '       ----------------------
            Area1.pnt(Xv + cnt1(1) - CutterD, Yv + cnt1(2) + CutterD, Zv)
            ' Four points per level go to Area1. The cnt1 and cnt2 points are shifted by CutterD
            ' and the xy2 and xy7 points by CutR. Example: Xv = 100, cnt1(1) = 20 and CutterD = 6
            ' give x = 114. The same four offsets are repeated at Zlow further down.
            Area1.pnt(Xv + cnt2(1) - CutterD, Yv + cnt2(2) - CutterD, Zv)
            Area1.pnt(Xv + xy2(1) + CutR, Yv + xy2(2) + CutR, Zv)
            Area1.pnt(Xv + xy7(1) + CutR, Yv + xy7(2) - CutR, Zv)
            '       ----------------------
            Ssw.WriteLine("1011")
            ' Three 1011 records follow, each holding two points offset by the row's X and Y: xy2
            ' to xy3, xy4 to xy5, and xy6 to xy7, all at Zv.
            Ssw.WriteLine(Xv + xy2(1) & " " & Yv + xy2(2) & " " & Zv & " " & _
                        Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zv & " " & _
                        Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv & " " & _
                        Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv)
            '       ----------------------
            Ssw.WriteLine("-9988")
            ' Each -9988 record holds the cnt1 or cnt2 point (without Z), CornerR and 3, followed
            ' by two points. The cnt1 record joins xy3, the end of the first 1011 record, to xy4,
            ' the start of the second. The cnt2 record joins xy5 to xy6. With the segments, this
            ' chains xy2 through xy7 in order.
            Ssw.WriteLine(Xv + cnt1(1) & " " & Yv + cnt1(2) & " " & CornerR & " " & 3 & " " & _
                        Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv & " " & _
                        Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zv)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & _
                        Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zv & " " & _
                        Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv)
            '       ----------------------
            Area1.pnt(Xv + cnt1(1) - CutterD, Yv + cnt1(2) + CutterD, Zlow)
            ' Same offsets as at Zv, at the lower level.
            Area1.pnt(Xv + cnt2(1) - CutterD, Yv + cnt2(2) - CutterD, Zlow)
            Area1.pnt(Xv + xy2(1) + CutR, Yv + xy2(2) + CutR, Zlow)
            Area1.pnt(Xv + xy7(1) + CutR, Yv + xy7(2) - CutR, Zlow)
            '       ----------------------
            Ssw.WriteLine("1011")
            ' The top outline is repeated at Zlow, with segments and corner records in the same
            ' order.
            Ssw.WriteLine(Xv + xy2(1) & " " & Yv + xy2(2) & " " & Zlow & " " & _
                        Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zlow)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zlow & " " & _
                        Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zlow)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zlow & " " & _
                        Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zlow)
            '       ----------------------
            Ssw.WriteLine("-9988")
            ' Same cnt1 and cnt2 records as at Zv, with the end points at Zlow.
            Ssw.WriteLine(Xv + cnt1(1) & " " & Yv + cnt1(2) & " " & CornerR & " " & 3 & " " & _
                        Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zlow & " " & _
                        Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zlow)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & _
                        Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zlow & " " & _
                        Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zlow)
        Next i
        '       ----------------------
        Ssw.WriteLine("-9999")
        Finally
            ' Runs on both normal and failing exits, so File9 is never left open by this method.
            Ssw.Close()
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------------
    '       Ｚ値・切削速度 一括入力
    '-------------------------------------------------------------------------------------------------
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        Dim in1 As Double
        Dim in2 As Double
        Dim ii As Integer
        ' The handler stops only when both boxes are empty. Either box alone is enough to
        ' continue.
        If TextZ.Text = "" And TextA.Text = "" Then
            If English Then
                MsgBox("There is no Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("入力する値がありません。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        '       ----------------------
        Try
        ' CDbl throws on text that is not a number. The Catch below shows the message and returns
        ' before any cell is changed.
        If TextZ.Text <> "" Then in1 = CDbl(TextZ.Text)
        If TextA.Text <> "" Then in2 = CDbl(TextA.Text)
        ' Num is shared with ZukeiPlot, which loops over rows 0 to Num - 1, so this handler also
        ' sets how many rows get drawn.
        Num = 0
        ' RowCount is the upper limit of the scan, and the first all-zero row ends it earlier.
        Num2 = DataGridView1.RowCount
        For ii = 0 To Num2 - 1
            '       ----------------------
            Xv = DataGridView1.Item(0, ii).Value
            Yv = DataGridView1.Item(1, ii).Value
            Zv = DataGridView1.Item(2, ii).Value
            Av = DataGridView1.Item(3, ii).Value
            '       ----------------------
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
            Num = Num + 1
        Next ii
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        '       ----------------------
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
        '       ----------------------
        For ii = 0 To Num - 1
            '       ----------------------
            If TextZ.Text <> "" Then DataGridView1.Item(2, ii).Value = in1
            ' Only the first Num rows are written. A box left empty keeps that column's existing
            ' values.
            If TextA.Text <> "" Then DataGridView1.Item(3, ii).Value = in2
        Next ii
    End Sub
    '-------------------------------------------------------------------------------------------------
    '       指定ファイルの読み込み
    '-------------------------------------------------------------------------------------------------
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim file As String
        Dim rtn As String
        ' Indexes 0 to 4, matching the count of 4 passed to GetData plus the unused index 0.
        Dim Access(4) As Double
        Dim k As Integer
        Dim k0 As Integer
        Dim unit1 As Double
        '       ----------------------
        Try
            '       ----------------------
            If rbnUnit1.Checked = True Then
                ' The radio buttons set DataUnit to 1, 2 or 3, which picks unit1 = 1, 0.001 or
                ' 0.01 below. unit1 is passed to GetData for every line.
                DataUnit = 1
            ElseIf rbnUnit1000.Checked = True Then
                DataUnit = 2
            Else
                DataUnit = 3
            End If
            '       ----------------------
            If rbnNC.Checked = True Then
                ' NCflag is 1 only when rbnNC is checked and is passed on to GetData for every
                ' line.
                NCflag = 1
            Else
                NCflag = 0
            End If
            '       ----------------------
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            file = OpenFileDialog1.FileName
            '       ----------------------
            If DataUnit = 2 Then
                unit1 = 0.001
            ElseIf DataUnit = 3 Then
                unit1 = 0.01
            Else
                unit1 = 1
            End If
            '       ----------------------
            Ssr = New StreamReader(file)
            ' Each added row is filled at index k, which starts at RowCount - 1 before the first
            ' Rows.Add.
            k = DataGridView1.RowCount - 1
            ' k0 keeps the starting index so that the message can report only the rows added by
            ' this read.
            k0 = k
            '       ----------------------
            Do
                rtn = Ssr.ReadLine
                ' The loop leaves here at end of file. The Loop While test below repeats the same
                ' condition.
                If rtn Is Nothing Then Exit Do
                ' GetData fills Access(1) to Access(4). Access(0) is not read.
                If GetData(unit1, NCflag, rtn, 4, Access) = True Then
                    '       ----------------------
                    If Not (Access(1) = 0 And Access(2) = 0 And Access(3) = 0 And Access(4) = 0) Then
                        ' Lines whose four values are all zero are skipped. An all-zero row would
                        ' otherwise end the row count in btnInputZ_Click early.
                        DataGridView1.Rows.Add()
                        DataGridView1.Item(0, k).Value = Access(1)
                        DataGridView1.Item(1, k).Value = Access(2)
                        DataGridView1.Item(2, k).Value = Access(3)
                        DataGridView1.Item(3, k).Value = Access(4)
                        k = k + 1
                    End If
                End If
                '       ----------------------
            Loop While (rtn IsNot Nothing)
            ' Reached only when the read finishes. On an exception, the Catch closes the reader
            ' instead.
            Ssr.Close()
            '       ----------------------
            If English Then
                ' k ends one past the last added row, so k - k0 counts only the rows added by
                ' this read.
                MsgBox((k - k0) & " lines are read.")
            Else
                MsgBox((k - k0) & " 件読み込みました。")
            End If
            '       ----------------------
        Catch myExcept As Exception
            MsgBox(myExcept.Message)
            ' Ssr is a form-level reader, so it is checked for Nothing before closing. A failure
            ' before the reader is created then shows only the message.
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------------
    '       クリア
    '-------------------------------------------------------------------------------------------------
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Only the rows are cleared. Num keeps its last count until btnInputZ_Click recounts, and
        ' ZukeiPlot loops to Num - 1.
        DataGridView1.Rows.Clear()
    End Sub
    '-------------------------------------------------------------------------------------------------
    '       工具径ラベル
    '-------------------------------------------------------------------------------------------------
    Private Sub txtDia_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDia.TextChanged
        ' The label repeats the diameter text as it is typed. The text is not checked or converted
        ' here.
        LblDia2.Text = txtDia.Text
    End Sub
    '-------------------------------------------------------------------------------------------------
    '       表示文字色  CellBeginEdit  CellEndEdit
    '-------------------------------------------------------------------------------------------------
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        '       ----------------------
        Dim iX As Integer = 0   ' 列番号
        Dim iY As Integer = 0   ' 行番号
        '       ----------------------
        iX = DataGridView1.CurrentCellAddress.X
        iY = DataGridView1.CurrentCellAddress.Y
        ' One saved colour pair is kept for the whole form. It is restored in CellEndEdit, so it
        ' relies on BeginEdit and EndEdit coming in pairs for the same cell.
        OrgColorB = DataGridView1.Item(iX, iY).Style.BackColor
        OrgColorF = DataGridView1.Item(iX, iY).Style.ForeColor
        ' The edit colours replace the saved ones until CellEndEdit writes OrgColorB and OrgColorF
        ' back.
        DataGridView1.Item(iX, iY).Style.BackColor = Color.Aqua
        DataGridView1.Item(iX, iY).Style.ForeColor = Color.DarkBlue
    End Sub
    '-------------------------------------------------------------------------------------------------
    '       表示文字色  CellBeginEdit  CellEndEdit
    '-------------------------------------------------------------------------------------------------
    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        '       ----------------------
        Dim iX As Integer = 0   ' 列番号
        Dim iY As Integer = 0   ' 行番号
        '       ----------------------
        iX = DataGridView1.CurrentCellAddress.X
        iY = DataGridView1.CurrentCellAddress.Y
        ' The colours are restored to the cell at CurrentCellAddress, not the cell in the event
        ' arguments.
        DataGridView1.Item(iX, iY).Style.BackColor = OrgColorB
        DataGridView1.Item(iX, iY).Style.ForeColor = OrgColorF
    End Sub
    '-------------------------------------------------------------------------------------------------
    '   行の挿入
    '-------------------------------------------------------------------------------------------------
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        With DataGridView1
            ' Rows.Insert at the current index places the new row above the current one and moves
            ' the current row down by one.
            Dim lRow = .CurrentCell.RowIndex  ' 現在の行番号
            Dim str As String = "0"
            ' The new row has "0" in its first cell and the rest empty, so it reads as all zeros
            ' and ends the row count in btnInputZ_Click until it is filled in. A current cell must
            ' exist.
            .Rows.Insert(lRow, str)
        End With
    End Sub
    '-------------------------------------------------------------------------------------------------
    '        センターＮＣプログラムを表示するボタンを押された時に呼ばれる
    '-------------------------------------------------------------------------------------------------
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        '       ----------------------
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        FilePath3 = txtDir.Text + "\" + txtFile3.Text
        ' Shell starts UseEditor with the quoted path and returns without waiting for the editor
        ' to close.
        Shell(UseEditor & " """ & FilePath3 & """ ", AppWinStyle.NormalFocus)
    End Sub
    '-------------------------------------------------------------------------------------------------
    '        荒取りＮＣプログラムを表示するボタンを押された時に呼ばれる
    '-------------------------------------------------------------------------------------------------
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        '       ----------------------
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        ' This is where FilePath is assigned for BtnTimeA_Click. The path is quoted in the command
        ' line so that folders with spaces open.
        FilePath = txtDir.Text + "\" + txtFile.Text
        Shell(UseEditor & " """ & FilePath & """ ", AppWinStyle.NormalFocus)
    End Sub
    '-------------------------------------------------------------------------------------------------
    '        仕上げＮＣプログラムを表示するボタンを押された時に呼ばれる
    '-------------------------------------------------------------------------------------------------
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        '       ----------------------
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        ' This is where FilePath2 is assigned for BtnTimeS_Click.
        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        Shell(UseEditor & " """ & FilePath2 & """ ", AppWinStyle.NormalFocus)
    End Sub
    '-------------------------------------------------------------------------------------------------
    '        TimeEstimation  １
    '-------------------------------------------------------------------------------------------------
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        '       ----------------------
        Using FormNC1 As New FormNcTime()
        '       ----------------------
        If analysis(0) = False Then Exit Sub
        ' FilePath keeps its last assigned value, for example from btnEditR_Click. It is not
        ' rebuilt from txtDir and txtFile here.
        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' Pmd(3) is reset to RapidZ before each estimate, so both time buttons start from the same
        ' value.
        Pmd(3) = RapidZ
        ' A return value of 1 stops the estimate, and the result form is not shown.
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        ' The label shows the current txtFile text. This can differ from the file that was timed
        ' if the box was edited after FilePath was last set.
        FormNC1.LblFile.Text = txtFile.Text
        FormNC1.ShowDialog()
        End Using
    End Sub
    '-------------------------------------------------------------------------------------------------
    '        TimeEstimation  １
    '-------------------------------------------------------------------------------------------------
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        '       ----------------------
        Using FormNC1 As New FormNcTime()
        '       ----------------------
        If analysis(0) = False Then Exit Sub
        ' FilePath2 keeps its last assigned value, for example from btnEditF_Click. It is not
        ' rebuilt from txtDir and txtFile2 here.
        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' Same reset as in BtnTimeA_Click, so the finishing estimate does not depend on a roughing
        ' estimate done earlier.
        Pmd(3) = RapidZ
        ' A return value of 1 stops here, as in BtnTimeA_Click. Any other value goes on to show
        ' the result form.
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        ' As in BtnTimeA_Click, the label text comes from txtFile2 and not from FilePath2.
        FormNC1.LblFile.Text = txtFile2.Text
        FormNC1.ShowDialog()
        End Using
    End Sub
End Class
