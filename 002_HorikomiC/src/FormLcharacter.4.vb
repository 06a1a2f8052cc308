' Handles the L SLOT form: on load it restores the last settings from Lslot.ini and the point list
' from LslotData.ini into the text boxes, radio buttons and DataGridView1, and switches the
' captions to English when English is set. The grid rows (X, Y, Z, angle) are the shared input.
' btnRead appends rows parsed from a chosen file, and btnInputZ overwrites Z or angle and sets
' Num. ZukeiPlot then reads the first Num rows to write the slot outline into File9. The three
' display buttons each run analysis(0), write that outline and plot one output file in a
' FormGraphCircle dialog, while the edit buttons open output files in UseEditor.
Imports System.IO

Partial Public Class FormLcharacter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores the form from two files in the startup folder, and each file is read only when it
    ''' exists. Both reads and the English relabelling share one Try, so a bad line in either file
    ''' shows the error box and also leaves the captions untranslated.
    ''' </summary>
    Private Sub FormLcharacter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Curdr is the folder that holds both settings files and the File9 plot file.
        Curdr = Application.StartupPath

        Dim sr As StreamReader = Nothing
        Try
            If File.Exists(Curdr & "\Lslot.ini") Then

                'ファイルが存在している

                'ファイルから1行ずつ読み込む
                'ファイルを開く
                sr = New StreamReader(Curdr & "\Lslot.ini")
                ' Lslot.ini is positional: 17 text values, then four integer flags, then four path
                ' values, one per line. Adding or removing a line shifts every value after it.
                txtDia.Text = sr.ReadLine
                txtD.Text = sr.ReadLine
                txtPitch.Text = sr.ReadLine
                txtFeed.Text = sr.ReadLine
                txtSpeed.Text = sr.ReadLine
                txtD2.Text = sr.ReadLine
                txtKaisu.Text = sr.ReadLine
                txtFeed2.Text = sr.ReadLine
                txtSpeed2.Text = sr.ReadLine
                txtZrapid.Text = sr.ReadLine
                txtZFchange.Text = sr.ReadLine
                txtRH.Text = sr.ReadLine
                txtFH.Text = sr.ReadLine
                txtYoko.Text = sr.ReadLine
                txtTate.Text = sr.ReadLine
                txtCornerR.Text = sr.ReadLine
                txtAppr.Text = sr.ReadLine

                ' CInt throws on non-numeric text, which lands in the Catch and stops the rest of
                ' the load.
                G92 = CInt(sr.ReadLine)
                DataUnit = CInt(sr.ReadLine)
                NCflag = CInt(sr.ReadLine)
                ReturnHeight = CInt(sr.ReadLine)
                ' Only 1 selects Yes; any other stored value selects No.
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

                ' DataUnit 1 and 2 pick their own buttons, and every other value falls to
                ' rbnUnit100. btnRead maps the same buttons back to 1, 2 and 3.
                If DataUnit = 1 Then
                    rbnUnit1.Checked = True
                ElseIf DataUnit = 2 Then
                    rbnUnit1000.Checked = True
                Else
                    rbnUnit100.Checked = True
                End If

                If NCflag = 1 Then
                    rbnNC.Checked = True
                Else
                    rbnNoNC.Checked = True
                End If

                If ReturnHeight = 1 Then
                    rbnRapid.Checked = True
                Else
                    rbnSame.Checked = True
                End If

                txtDir.Text = sr.ReadLine
                txtFile.Text = sr.ReadLine
                txtFile2.Text = sr.ReadLine
                txtFile3.Text = sr.ReadLine

                'ファイルを閉じる
                sr.Close()

            End If

            ' LslotData.ini holds one grid row per line as four numbers separated by single
            ' spaces, e.g. "10 5 -2 45" fills X 10, Y 5, Z -2 and angle 45.
            If File.Exists(Curdr & "\LslotData.ini") Then

                'ファイルが存在している

                'ファイルから1行ずつ読み込む
                'ファイルを開く
                sr = New StreamReader(Curdr & "\LslotData.ini")

                Dim s As String
                Dim ii As Integer
                Dim st() As String

                ii = 0
                While True
                    s = sr.ReadLine
                    If s Is Nothing Then Exit While

                    ' Splitting on one space means two spaces in a row leave an empty field, and
                    ' CDbl of that throws. A line with fewer than four fields throws on the index.
                    st = s.Split(" "c)

                    ' ii counts the rows added so far and doubles as the index of the new row,
                    ' since the grid holds no data rows when the form loads.
                    DataGridView1.Rows.Add()

                    DataGridView1.Item(0, ii).Value = CDbl(st(0))
                    DataGridView1.Item(1, ii).Value = CDbl(st(1))
                    DataGridView1.Item(2, ii).Value = CDbl(st(2))
                    DataGridView1.Item(3, ii).Value = CDbl(st(3))

                    ii = ii + 1
                End While

                'ファイルを閉じる
                sr.Close()

            End If

            ' Captions stay as designed unless English is set, and column 3 is the only grid
            ' header changed.
            If English Then

                Me.Text = "L SLOT (TOOL CENTER)"
                Label1.Text = "L SLOT"
                Label44.Text = "(TOOL CENTER)"
                Label19.Text = "Height of Rapid Move"
                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"
                Label37.Text = "Roughing Depth(+)"
                Label38.Text = "Finish Depth(+)"
                Label33.Text = "Width"
                Label34.Text = "Length"
                Label35.Text = "Corner R"
                Label36.Text = "Angle"
                Label45.Text = "Approach"
                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Remainder :"
                Label39.Text = "Cut Deep Rate :"
                Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"
                Label23.Text = "FINISH TOOL"
                Label29.Text = "Diameter :"
                Label26.Text = "Remainder :"
                Label25.Text = "Cut Times :"
                Label24.Text = "Times"
                Label32.Text = "Feed Rate :"
                Label28.Text = "Spindle Speed :"
                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"
                Label47.Text = "Return H"
                rbnRapid.Text = "Rapid H"
                rbnSame.Text = "Same H"
                Label4.Text = "When No D Point"
                rbnNC.Text = "NC Data"
                rbnNoNC.Text = "Others"
                btnRead.Text = "Add Read Data"
                btnWrite.Text = "Write Data"
                btnClear.Text = "Clear Data"
                btnInsert.Text = "Insert Line"
                btnInputZ.Text = "Input Value"
                btnSelect.Text = "SELECT"
                Label17.Text = "Write Folder"
                Label42.Text = "Comfirm File Name"
                Label16.Text = "Roughing Fie Name"
                Label15.Text = "Finish File Name"
                btnEditC.Text = "EDIT"
                btnEditR.Text = "EDIT"
                btnEditF.Text = "EDIT"
                BtnTimeA.Text = "TIME"
                BtnTimeS.Text = "TIME"
                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"
                BtnDisp.Text = "ROUGHING"
                BtnDisp2.Text = "FINISH"
                btnKakunin.Text = "CONFIRM"

                DataGridView1.Columns(3).HeaderText = "Angle"

            End If

        Catch ex As Exception
            ' sr may still be open when a line fails to parse, so it is closed here before the
            ' message.
            If sr IsNot Nothing Then sr.Close()
            If English Then
                MsgBox(Curdr & "\Lslot.ini or \LslotData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\Lslot.iniまたは、\LslotData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Plots the roughing output. analysis(0) must succeed and FilePath must exist; then
    ''' ZukeiPlot(1) writes the outline before ncplotC reads FilePath. The Using block disposes the
    ''' dialog form on every early Exit Sub as well as after ShowDialog.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click

        Using FormG As New FormGraphCircle

        ' A False result stops here, and this handler shows no message.
        If analysis(0) = False Then
            Exit Sub
        End If

        'ファイルが存在していない
        If Not File.Exists(FilePath) Then
            If English Then
                MessageBox.Show("There is no Roughing file.", "Confirmation")
            Else
                MessageBox.Show("荒取りファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        ' ZukeiPlot runs before ncplotC, so File9 is rewritten from the current grid each time a
        ' plot is requested.
        Call ZukeiPlot(1)

        ' A result of 1 from ncplotC is treated as an error, and the dialog is not shown.
        If ncplotC(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If

            Exit Sub
        End If

        FormG.ShowDialog()

        End Using
    End Sub

    ''' <summary>
    ''' Same sequence as BtnDisp_Click for FilePath2, except that ZukeiPlot(2) places the second
    ''' outline at the finish depth.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click

        Using FormG As New FormGraphCircle

        If analysis(0) = False Then
            Exit Sub
        End If

        'ファイルが存在していない
        If Not File.Exists(FilePath2) Then
            If English Then
                MessageBox.Show("There is no Finish File.", "Confirmation")
            Else
                MessageBox.Show("仕上げファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Call ZukeiPlot(2)

        If ncplotC(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If

            Exit Sub
        End If

        FormG.ShowDialog()

        End Using
    End Sub

    ''' <summary>
    ''' Same sequence for FilePath3. It uses ZukeiPlot(1), so the lower outline sits at the roughing
    ''' depth, not the finish depth.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click

        Using FormG As New FormGraphCircle

        If analysis(0) = False Then
            Exit Sub
        End If

        'ファイルが存在していない
        If Not File.Exists(FilePath3) Then
            If English Then
                MessageBox.Show("There is no Confirmation File.", "Confirmation")
            Else
                MessageBox.Show("確認ファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        Call ZukeiPlot(1)

        If ncplotC(FilePath3) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If

            Exit Sub
        End If

        FormG.ShowDialog()

        End Using
    End Sub

    ''' <summary>
    ''' Writes the slot outline for the first Num grid rows into Curdr\File9 as records, each a code
    ''' line followed by a data line, and ends with -9999. flag 1 offsets the lower outline by
    ''' RoughH; any other value offsets it by FinishH. Num is form state set elsewhere, e.g. by
    ''' btnInputZ_Click, and must not exceed the grid's row count.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)

        Dim i As Integer
        Dim Zsagari As Double

        ' Ssw is the shared writer field. The Finally closes it even if a grid value fails to
        ' convert.
        Ssw = New StreamWriter(Curdr & "\File9")
        Try
        ' Area1 is cleared so that points from a previous plot do not carry over.
        Area1.clear()

        YokoX = Yoko
        TateX = Tate
        For i = 0 To Num - 1
            Xv = DataGridView1.Item(0, i).Value
            Yv = DataGridView1.Item(1, i).Value
            Zv = DataGridView1.Item(2, i).Value
            Av = DataGridView1.Item(3, i).Value
            ' Angle takes the row's column 3 value before Kakudo is called for that row.
            Angle = Av
            ' Worked example: Zv = 0 with RoughH = 3 gives Zsagari = -3, so each row is outlined
            ' at Z 0 and again at Z -3.
            If flag = 1 Then
                Zsagari = Zv - RoughH
            Else
                Zsagari = Zv - FinishH
            End If

            ' Each row starts with two 1014 records at the same X, Y, Z. The first has 5 in the
            ' fourth field and the second has 3.
            Ssw.WriteLine("1014")
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & 5 & " 1.0")
            Ssw.WriteLine("1014")
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & 3 & " 1.0")

            ' xy1 to xy5 and cnt1 are read right after this call as offsets from the row's X and
            ' Y, so the call must run for every row before any of them is used.
            Call Kakudo(Tate, Yoko, CornerR, 0) '座標変換

            ' Three points per level go to Area1: xy1 shifted up by CutR, xy2 shifted down by
            ' CutR, and cnt1 shifted down by CutterD on both axes.
            Area1.pnt(Xv + xy1(1) + CutR, Yv + xy1(2) + CutR, Zv)
            Area1.pnt(Xv + xy2(1) - CutR, Yv + xy2(2) - CutR, Zv)
            Area1.pnt(Xv + cnt1(1) - CutterD, Yv + cnt1(2) - CutterD, Zv)
            ' The outline is two 1011 line records, xy2 to xy3 and xy4 to xy5, joined by a -9988
            ' record. Its data line gives the centre cnt1, the radius CornerR, a 3, and the end
            ' points xy3 and xy4.
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy2(1) & " " & Yv + xy2(2) & " " & Zv & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zv & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zv)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt1(1) & " " & Yv + cnt1(2) & " " & CornerR & " " & 3 & " " & _
                   Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv & " " & Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zv)

            ' The same three points and records are repeated at Zsagari for the lower outline.
            Area1.pnt(Xv + xy1(1) + CutR, Yv + xy1(2) + CutR, Zsagari)
            Area1.pnt(Xv + xy2(1) - CutR, Yv + xy2(2) - CutR, Zsagari)
            Area1.pnt(Xv + cnt1(1) - CutterD, Yv + cnt1(2) - CutterD, Zsagari)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy2(1) & " " & Yv + xy2(2) & " " & Zsagari & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zsagari)
            Ssw.WriteLine("1011")
            Ssw.WriteLine(Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zsagari & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zsagari)
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt1(1) & " " & Yv + cnt1(2) & " " & CornerR & " " & 3 & " " & _
                   Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zsagari & " " & Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zsagari)
        Next i

        ' -9999 marks the end of the record list.
        Ssw.WriteLine("-9999")
        Finally
            Ssw.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Sets Z (column 2) and/or angle (column 3) on the leading data rows, and an empty box leaves
    ''' that column unchanged. It also sets Num to the count of those rows, which ZukeiPlot later
    ''' uses.
    ''' </summary>
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click

        ' At least one of TextZ and TextA must hold text.
        If TextZ.Text = "" And TextA.Text = "" Then
            If English Then
                MsgBox("There is no Value.", , "Error!")
            Else
                MsgBox("入力する値がありません。", , "エラー！")
            End If
            Exit Sub
        End If

        Dim sz As Double
        Dim sa As Double

        ' Both values are converted before any cell changes, so a bad entry leaves the grid as it
        ' was.
        Try
            If Not TextZ.Text = "" Then
                sz = CDbl(TextZ.Text)
            End If

            If Not TextA.Text = "" Then
                sa = CDbl(TextA.Text)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        Dim i As Integer

        'スタートとエンドの番号を取得
        Num = 0
        Num2 = DataGridView1.RowCount() '行数

        ' Counting stops at the first row whose four values are all zero. For rows (10,0,-2,0),
        ' (20,0,-2,0), (0,0,0,0), (30,0,-2,0), Num is 2 and the fourth row is left out.
        For i = 0 To Num2 - 1
            Xv = DataGridView1.Item(0, i).Value
            Yv = DataGridView1.Item(1, i).Value
            Zv = DataGridView1.Item(2, i).Value
            Av = DataGridView1.Item(3, i).Value
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next i

        If Num = 0 Then
            If English Then
                MsgBox("There is no Cutting data.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Exit Sub
        End If

        If English Then
            MsgBox("Data is " & Num & " Lines.")
        Else
            MsgBox("データは " & Num & " 行です。")
        End If

        ' Only rows 0 to Num - 1 are changed, so rows after the all-zero row keep their values.
        For i = 0 To Num - 1
            If Not TextZ.Text = "" Then
                DataGridView1.Item(2, i).Value = sz
            End If

            If Not TextA.Text = "" Then
                DataGridView1.Item(3, i).Value = sa
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Appends rows read from a user-chosen file to the end of the grid. The unit and NC radio
    ''' buttons are stored in DataUnit and NCflag first, and GetData receives the scale and NCflag
    ''' for each line.
    ''' </summary>
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

        Dim FilePathR As String
        Dim sline As String
        Dim Xdata(4) As Double

        Try

            ' rbnUnit1 gives 1, rbnUnit1000 gives 2 and anything else gives 3, matching the values
            ' the load reads from Lslot.ini.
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

            'ファイル選択ボタンが押された時
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            FilePathR = OpenFileDialog1.FileName


            'ファイルのオープン
            Dim Unit1 As Double
            ' DataUnit 2 gives a scale of 0.001 and 3 gives 0.01; any other value passes 1.0 to
            ' GetData.
            If DataUnit = 2 Then
                Unit1 = 0.001
            ElseIf DataUnit = 3 Then
                Unit1 = 0.01
            Else
                Unit1 = 1.0
            End If

            Dim j As Integer

            Ssr = New StreamReader(FilePathR)
            ' j starts at RowCount - 1, the index a new row takes when the grid keeps its blank
            ' entry row at the end. j0 keeps the start so the number of added rows can be
            ' reported.
            j = DataGridView1.RowCount() - 1 '行数
            Dim j0 As Integer = j

            Do
                sline = Ssr.ReadLine()
                If sline Is Nothing Then
                    Exit Do
                End If
                ' GetData fills Xdata(1) to Xdata(4) for X, Y, Z and angle, and Xdata(0) is not
                ' read. Lines for which it returns False are skipped.
                If GetData(Unit1, NCflag, sline, 4, Xdata) = True Then
                    ' A line whose four values are all zero is dropped. This keeps the all-zero
                    ' end marker that btnInputZ_Click counts up to out of the appended data.
                    If Not (Xdata(1) = 0 And Xdata(2) = 0 And Xdata(3) = 0 And Xdata(4) = 0) Then
                        DataGridView1.Rows.Add()
                        DataGridView1.Item(0, j).Value = Xdata(1)
                        DataGridView1.Item(1, j).Value = Xdata(2)
                        DataGridView1.Item(2, j).Value = Xdata(3)
                        DataGridView1.Item(3, j).Value = Xdata(4)
                        j = j + 1
                    End If
                End If
            Loop Until sline Is Nothing

            Ssr.Close()

            If English Then
                MsgBox((j - j0) & " lines are read.")
            Else
                MsgBox((j - j0) & " 件読み込みました。")
            End If

        Catch ex As Exception
            ' Ssr is closed on failure too, and rows added before the error stay in the grid.
            MsgBox(ex.Message) 'エラーメッセージ
            If Ssr IsNot Nothing Then Ssr.Close()

        End Try

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' Removes every row; nothing is written to LslotData.ini here.
        DataGridView1.Rows.Clear()

    End Sub

    Private Sub txtDia_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDia.TextChanged
        ' LblDia2 mirrors the roughing diameter as it is typed.
        LblDia2.Text = txtDia.Text
    End Sub

    ''' <summary>
    ''' Saves the cell's own colours in OrgColorB and OrgColorF before highlighting, so CellEndEdit
    ''' can put them back. The pair depends on one edit at a time.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim Colum As Integer = DataGridView1.CurrentCellAddress.X
        Dim Row As Integer = DataGridView1.CurrentCellAddress.Y

        OrgColorB = DataGridView1.Item(Colum, Row).Style.BackColor
        OrgColorF = DataGridView1.Item(Colum, Row).Style.ForeColor
        'セルの背景色を変更する
        DataGridView1.Item(Colum, Row).Style.BackColor = Color.Aqua
        DataGridView1.Item(Colum, Row).Style.ForeColor = Color.DarkBlue
    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' Restores the colours saved when editing began, taking the current cell as the one just
        ' edited.
        Dim Colum As Integer = DataGridView1.CurrentCellAddress.X
        Dim Row As Integer = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(Colum, Row).Style.BackColor = OrgColorB
        DataGridView1.Item(Colum, Row).Style.ForeColor = OrgColorF
    End Sub

    ''' <summary>
    ''' Inserts a row above the current row with "0" in its first column. There must be a current
    ''' cell, since CurrentCell.RowIndex is read directly.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim intRowPos As Integer
        Dim ShiftR As Object

        intRowPos = DataGridView1.CurrentCell.RowIndex
        ShiftR = "0"
        DataGridView1.Rows.Insert(intRowPos, ShiftR)

    End Sub

    ''' <summary>
    ''' Opens the confirm file in UseEditor, and both the folder and the file name must be filled
    ''' in.
    ''' </summary>
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click

        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' FilePath3 is stored here and is the same path btnKakunin_Click checks.
        FilePath3 = txtDir.Text & "\" & txtFile3.Text

        Dim buf As String
        ' The path is wrapped in quotes so that a folder or file name with spaces reaches the
        ' editor as one argument.
        buf = UseEditor & " " & """" & FilePath3 & """" & " "
        Shell(buf, AppWinStyle.NormalFocus)

    End Sub

    ''' <summary>
    ''' Opens the roughing file the same way. FilePath is set here and read by BtnDisp_Click.
    ''' </summary>
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click

        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        FilePath = txtDir.Text & "\" & txtFile.Text

        Dim buf As String
        buf = UseEditor & " " & """" & FilePath & """" & " "
        Shell(buf, AppWinStyle.NormalFocus)

    End Sub

End Class
