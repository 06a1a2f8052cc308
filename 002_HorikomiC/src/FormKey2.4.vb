' Generates NC text for a keyway: a finishing path written to swf and a single check pass written
' to swc, from shared position, size and tool values. The form also saves and restores its
' settings and the keyway table between sessions, and plots the roughing, finishing or
' confirmation file on request. The two path writers first call Kakudo, then read the xy and cnt
' arrays it leaves in shared state, all offsets from the keyway point (Xv, Yv). FormKey2_Load and
' FormKey2_FormClosing share a fixed line layout in Keymizo2.ini and a space-separated row layout
' in KeymizoData2.ini.
Partial Public Class FormKey2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the finishing contour for the current row to swf, repeated Kaisu times at one depth.
    ''' The contour size is the keyway size minus Nokoshi2 on each side, and the finishing radius
    ''' CutR2 decides whether corners and approach are arcs or straight moves.
    ''' </summary>
    Private Sub NagaSiage()
        Try
            Dim j As Integer
            Dim ZZ As Double
            ' Two candidate depths below Zv; the shallower one is fed to first, so the approach
            ' move can carry the tool down the rest of the way. Example: Zv=0, FinishH=10,
            ' RoughH=8 gives Zyou=-10 and Zyou2=-8.
            Dim Zyou As Double = Zv - FinishH
            Dim Zyou2 As Double = Zv - RoughH
            swf.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            ' A positive ZFchange makes the rapid stop short of Zv so the final drop is fed.
            ' Example: Zv=-5, ZFchange=2 gives ZZ=-3; zero or negative rapids straight to Zv.
            If ZFchange > 0 Then
                ZZ = Zv + ZFchange
            Else
                ZZ = Zv
            End If
            swf.WriteLine("G00Z" & Format(ZZ, "0.000"))
            If Zyou2 > Zyou Then
                swf.WriteLine("G01Z" & Format(Zyou2, "0.000"))
            Else
                swf.WriteLine("G01Z" & Format(Zyou, "0.000"))
            End If

            ' Removes the leftover stock from both sides. Example: Tate=20, Nokoshi2=0.5 gives
            ' TateM=19 and RR=9.5.
            Dim TateM As Double = Tate - (Nokoshi2 * 2)
            Dim YokoM As Double = Yoko - (Nokoshi2 * 2)
            Dim RR As Double = TateM / 2

            ' Kakudo must run before any xy or cnt array is read below, because those arrays are
            ' overwritten per call and per tool radius.
            Call Kakudo(TateM, YokoM, RR, CutR2)
            ' With an approach radius larger than the tool radius, the tool goes to xy1 and then
            ' arcs counterclockwise onto the contour at xy2. Otherwise it moves straight to xy2.
            ' When a ramp is needed, the remaining descent to Zyou happens on that first G01.
            If AprR > CutR2 Then
                If Zyou2 > Zyou Then
                    swf.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000") & "Z" & Format(Zyou, "0.000"))
                Else
                    swf.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                End If
                swf.WriteLine("G03X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "I" & Format(cnt1(1) - xy1(1), "0.000") & "J" & Format(cnt1(2) - xy1(2), "0.000"))
            Else
                If Zyou2 > Zyou Then
                    swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "Z" & Format(Zyou, "0.000"))
                Else
                    swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                End If
            End If

            ' Each pass traces the same closed contour from xy2 back to xy2 at the same Z, with a
            ' numbered comment line written into the NC output. When Kaisu is zero or less, only
            ' the approach, exit and retract are written.
            For j = 1 To Kaisu
                swf.WriteLine("(-- " & Format(j, "0") & " TIMES --)")
                swf.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                ' The end arcs are written only when half the contour width exceeds the tool
                ' radius. Otherwise the G01 moves alone join the straight sides.
                If RR > CutR2 Then
                    swf.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
                End If
                swf.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                If RR > CutR2 Then
                    swf.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                End If
                swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
            Next

            ' Mirrors the approach: an arc about the same centre cnt1 leaves the contour from xy2
            ' to xy11, then a straight move returns to the keyway point before the rapid retract.
            If AprR > CutR2 Then
                swf.WriteLine("G03X" & Format(Xv + xy11(1), "0.000") & "Y" & Format(Yv + xy11(2), "0.000") & "I" & Format(cnt1(1) - xy2(1), "0.000") & "J" & Format(cnt1(2) - xy2(2), "0.000"))
            End If
            swf.WriteLine("G01X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            swf.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes one check pass to swc along the roughing-size contour (Nokoshi and CutR instead of
    ''' Nokoshi2 and CutR2), fed to Zv with no staged depth. M01 and M03 are written once the tool
    ''' is at depth, before any XY cutting move.
    ''' </summary>
    Private Sub NagaCheck()
        Try
            swc.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            Dim ZZ As Double
            If ZFchange > 0 Then
                ZZ = Zv + ZFchange
            Else
                ZZ = Zv
            End If
            swc.WriteLine("G00Z" & Format(ZZ, "0.000"))
            swc.WriteLine("G01Z" & Format(Zv, "0.000"))
            swc.WriteLine("M01")
            swc.WriteLine("M03")

            Dim TateM As Double = Tate - (Nokoshi * 2)
            Dim YokoM As Double = Yoko - (Nokoshi * 2)
            Dim RR As Double = TateM / 2

            ' Same Kakudo call as in NagaSiage but with roughing values, so the shared arrays now
            ' describe the larger contour.
            Call Kakudo(TateM, YokoM, RR, CutR)
            If AprR > CutR Then
                swc.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                swc.WriteLine("G03X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "I" & Format(cnt1(1) - xy1(1), "0.000") & "J" & Format(cnt1(2) - xy1(2), "0.000"))
            Else
                swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
            End If
            swc.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
            If RR > CutR Then
                swc.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
            End If
            swc.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
            If RR > CutR Then
                swc.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
            End If
            swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
            If AprR > CutR Then
                swc.WriteLine("G03X" & Format(Xv + xy11(1), "0.000") & "Y" & Format(Yv + xy11(2), "0.000") & "I" & Format(cnt1(1) - xy2(1), "0.000") & "J" & Format(cnt1(2) - xy2(2), "0.000"))
            End If
            swc.WriteLine("G01X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Starts the folder dialog at the folder already typed, and keeps the text unchanged if
        ' the dialog is cancelled.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormKey2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim i As Integer
            ' Line order must match the read order in FormKey2_Load exactly: thirteen text
            ' fields, three flags, then four paths. The file is overwritten on every close.
            Dim sr As New System.IO.StreamWriter(Curdr & "\Keymizo2.ini")
            sr.WriteLine(txtDia.Text)
            sr.WriteLine(txtD.Text)
            sr.WriteLine(txtPitch.Text)
            sr.WriteLine(txtFeed.Text)
            sr.WriteLine(txtSpeed.Text)
            sr.WriteLine(txtDia2.Text)
            sr.WriteLine(txtD2.Text)
            sr.WriteLine(txtKaisu.Text)
            sr.WriteLine(txtFeed2.Text)
            sr.WriteLine(txtSpeed2.Text)
            sr.WriteLine(txtZrapid.Text)
            sr.WriteLine(txtRr.Text)
            sr.WriteLine(txtZFchange.Text)
            ' Radio choices are stored as numbers that FormKey2_Load decodes. The unit group
            ' writes 1 for rbnUnit1, 2 for rbnUnit1000, and 3 for anything else, which Load maps
            ' back to rbnUnit100.
            If RdoBtnYes.Checked Then
                sr.WriteLine("1")
            Else
                sr.WriteLine("0")
            End If
            If rbnUnit1.Checked Then
                sr.WriteLine("1")
            ElseIf rbnUnit1000.Checked Then
                sr.WriteLine("2")
            Else
                sr.WriteLine("3")
            End If
            If rbnNC.Checked Then
                sr.WriteLine("1")
            Else
                sr.WriteLine("0")
            End If

            sr.WriteLine(txtDir.Text)
            sr.WriteLine(txtFile.Text)
            sr.WriteLine(txtFile2.Text)
            sr.WriteLine(txtFile3.Text)
            sr.Close()

            ' Rows are collected first and written afterwards. Reading a row fills the shared Xv
            ' through Fv as a side effect.
            Dim rowLines As New System.Collections.Generic.List(Of String)
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                Wv = DataGridView1.Item(4, i).Value
                Hv = DataGridView1.Item(5, i).Value
                Rv = DataGridView1.Item(6, i).Value
                Fv = DataGridView1.Item(7, i).Value

                ' The first row whose X, Y, Z, width and height are all zero ends the table, and
                ' nothing after it is saved. Angle, rough Z and finish Z are not part of this
                ' test.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And Hv = 0 Then
                    Exit For
                End If

                ' One row per line, eight values separated by single spaces in column order. This
                ' is the layout that FormKey2_Load splits on a space.
                rowLines.Add(CStr(Xv) & " " & CStr(Yv) & " " & CStr(Zv) & " " & CStr(Av) & " " & CStr(Wv) & " " & CStr(Hv) & " " & CStr(Rv) & " " & CStr(Fv))
            Next
            Using sr2 As New System.IO.StreamWriter(Curdr & "\KeymizoData2.ini")
                For Each rowLine As String In rowLines
                    sr2.WriteLine(rowLine)
                Next
                sr2.Close()
            End Using
        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "Keymizo2.ini or KeymizoData2.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "Keymizo2.ini または、KeymizoData2.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try

    End Sub

    Private Sub FormKey2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set before the Try so the same folder is used by FormClosing even if reading fails.
        Curdr = Application.StartupPath
        Try
            Dim i As Integer
            If System.IO.File.Exists(Curdr & "\Keymizo2.ini") Then
                Using sr As New System.IO.StreamReader(Curdr & "\Keymizo2.ini")
                txtDia.Text = sr.ReadLine
                txtD.Text = sr.ReadLine
                txtPitch.Text = sr.ReadLine
                txtFeed.Text = sr.ReadLine
                txtSpeed.Text = sr.ReadLine()
                txtDia2.Text = sr.ReadLine
                txtD2.Text = sr.ReadLine
                txtKaisu.Text = sr.ReadLine
                txtFeed2.Text = sr.ReadLine
                txtSpeed2.Text = sr.ReadLine()
                txtZrapid.Text = sr.ReadLine
                txtRr.Text = sr.ReadLine
                txtZFchange.Text = sr.ReadLine
                ' The three flags are converted with CInt. A non-numeric line throws, which jumps
                ' to the Catch and skips the remaining paths and the English captions.
                G92 = CInt(sr.ReadLine())
                DataUnit = CInt(sr.ReadLine())
                NCflag = CInt(sr.ReadLine())
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If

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

                txtDir.Text = sr.ReadLine
                txtFile.Text = sr.ReadLine
                txtFile2.Text = sr.ReadLine
                txtFile3.Text = sr.ReadLine
                sr.Close()
                End Using
            End If

            ' Each line is split on a space and needs at least eight numeric fields. A shorter or
            ' non-numeric line throws, leaving only the rows read before it in the grid.
            If System.IO.File.Exists(Curdr & "\KeymizoData2.ini") Then
                Using sr2 As New System.IO.StreamReader(Curdr & "\KeymizoData2.ini")
                Dim buf As String
                Dim csvData() As String
                i = 0
                Do
                    buf = sr2.ReadLine
                    If buf Is Nothing Then
                        Exit Do
                    End If
                    csvData = buf.Split(" ")
                    ' Rows are appended in file order, so row i is the one just added, provided
                    ' the grid holds no data rows before loading.
                    DataGridView1.Rows.Add()
                    DataGridView1(0, i).Value = CDbl(csvData(0))
                    DataGridView1(1, i).Value = CDbl(csvData(1))
                    DataGridView1(2, i).Value = CDbl(csvData(2))
                    DataGridView1(3, i).Value = CDbl(csvData(3))
                    DataGridView1(4, i).Value = CDbl(csvData(4))
                    DataGridView1(5, i).Value = CDbl(csvData(5))
                    DataGridView1(6, i).Value = CDbl(csvData(6))
                    DataGridView1(7, i).Value = CDbl(csvData(7))
                    i = i + 1
                Loop
                sr2.Close()
                End Using
            End If

            ' Captions are replaced only for English; otherwise the designer's text stays. The
            ' first three grid column headers are left unchanged.
            If English Then
                Me.Text = "KEYWAY2 (Tool Center)"
                Label1.Text = "KEYWAY2"
                Label11.Text = "  (TOOL CENTER)"
                Label19.Text = "Height of Rapid Move"
                Label3.Text = "Approach Radius"
                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"
                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Remainder :"
                Label39.Text = "Cut Deep Rate :"
                Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"
                Label23.Text = "FINISH TOOL"
                Label29.Text = "Diameter :"
                Label26.Text = "Remaiander :"
                Label25.Text = "Cut Times :"
                Label24.Text = "Times"
                Label32.Text = "Feed Rate :"
                Label28.Text = "Spindle Speed :"
                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"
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
                Label35.Text = "Comfirm File Name"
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
                DataGridView1.Columns(4).HeaderText = "Width"
                DataGridView1.Columns(5).HeaderText = "Height"
                DataGridView1.Columns(6).HeaderText = "RoughZ"
                DataGridView1.Columns(7).HeaderText = "FinishZ"
            End If

        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "\Keymizo2.ini or \KeymizoData2.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\Keymizo2.iniまたは、\KeymizoData2.iniファイルが読めません。" & vbCrLf & ex.Message)

            End If
        End Try
    End Sub

    ''' <summary>
    ''' Plots the roughing file: analysis(0) must succeed, the file must exist, and a return of 1
    ''' from ncplotC means nothing is shown. The Using block disposes the plot form on every early
    ''' Exit Sub as well.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Using Dsp As FormGraphCircle = New FormGraphCircle
        Dim rtn As Integer

        If analysis(0) = False Then Exit Sub

        If System.IO.File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing file.", "Confirmation")
            Else
                MessageBox.Show("荒取りファイル名が存在しません。", "確認")
            End If
            Exit Sub
        Else
            ' ZukeiPlot runs before ncplotC with the same radius, CutR here and mode 1.
            Call ZukeiPlot(CutR, 1)
            rtn = ncplotC(FilePath, CutR)
            If rtn = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
        End If

        Dsp.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Same flow as BtnDisp_Click for the finishing file, using CutR2 and mode 2 so the plot
    ''' matches the finishing tool.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Using Dsp As FormGraphCircle = New FormGraphCircle
        Dim rtn As Integer

        If analysis(0) = False Then Exit Sub

        If System.IO.File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish File.", "Confirmation")
            Else
                MessageBox.Show("仕上げファイル名が存在しません。", "確認")
            End If
            Exit Sub
        Else
            Call ZukeiPlot(CutR2, 2)
            rtn = ncplotC(FilePath2, CutR2)
            If rtn = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
        End If

        Dsp.ShowDialog()

        End Using
    End Sub

    ''' <summary>
    ''' Plots the confirmation file with the roughing radius and mode 1, matching NagaCheck, which
    ''' builds its contour from CutR.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Using Dsp As FormGraphCircle = New FormGraphCircle
        Dim rtn As Integer

        If analysis(0) = False Then Exit Sub

        If System.IO.File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Confirmation File.", "Confirmation")
            Else
                MessageBox.Show("確認ファイル名が存在しません。", "確認")
            End If
            Exit Sub
        Else
            Call ZukeiPlot(CutR, 1)
            rtn = ncplotC(FilePath3, CutR)
            If rtn = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
        End If

        Dsp.ShowDialog()
        End Using
    End Sub


End Class
