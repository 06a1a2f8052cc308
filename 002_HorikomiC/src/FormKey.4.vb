' Generates the check toolpath for a keyway-shaped pocket, keeps the form's settings and
' coordinate table between sessions, and opens plot windows for the roughing, finish and
' confirmation NC files. NagaCheck writes G-code lines to swc, starting from the shared position
' Xv, Yv, Zv, and uses the xy and cnt point arrays that it reads after calling Kakudo.
' FormKey_Load restores text boxes, option buttons and the grid from two ini files in the startup
' folder, and FormKey_FormClosing writes them back in the same order. Each of the three display
' handlers runs analysis(0) first, checks that its file exists, calls ZukeiPlot and then ncplotC,
' and shows FormGraphCircle only when ncplotC does not return 1.
Imports System.IO
Imports HorikomiC_UserMath.UseSub


Partial Public Class FormKey
    Inherits System.Windows.Forms.Form

    Private Sub NagaCheck()
        Try
            ' Rapid to the pocket centre at Xv, Yv. Every coordinate is written with three
            ' decimals, so 12.3456 becomes 12.346.
            swc.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            Dim Zd As Double
            ' When ZFchange is positive, the rapid stops that far above Zv and the rest of the way
            ' is fed: Zv = -2 with ZFchange = 1 rapids to -1, then feeds to -2. Otherwise the
            ' rapid goes straight to Zv, and the following G01 repeats the same height.
            If ZFchange > 0 Then
                Zd = Zv + ZFchange
            Else
                Zd = Zv
            End If
            swc.WriteLine("G00Z" & Format(Zd, "0.000"))
            swc.WriteLine("G01Z" & Format(Zv, "0.000"))
            swc.WriteLine("M01")
            swc.WriteLine("M03")
            Dim TateZ As Double
            Dim YokoZ As Double
            ' The usable length and width shrink by the stock left on both sides: Tate = 20 and
            ' Nokoshi = 0.5 give TateZ = 19, so kd = 9.5.
            TateZ = Tate - Nokoshi * 2 : YokoZ = Yoko - Nokoshi * 2
            Dim kd As Double
            kd = TateZ / 2
            ' Kakudo receives the reduced sizes, the half-width and the cutter radius before the
            ' moves below read xy1 to xy11 and the centres cnt1, cnt2 and cnt4, so this call stays
            ' ahead of them.
            Kakudo(TateZ, YokoZ, kd, CutR)

            If AprR > CutR Then
                swc.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                swc.WriteLine("G03X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "I" & Format(cnt1(1) - xy1(1), "0.000") & "J" & Format(cnt1(2) - xy1(2), "0.000"))
            Else
                swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
            End If
            swc.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
            ' Corner arcs are output only when half the reduced width is larger than the cutter
            ' radius. With kd = 9.5 and CutR = 5 they are written; with CutR = 10 the path goes
            ' straight from xy3 to xy7.
            If kd > CutR Then
                swc.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
            End If
            swc.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
            If kd > CutR Then
                swc.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
            End If
            ' The outline closes back at xy2, where the entry reached it, before the matching exit
            ' arc around cnt1 ends at xy11.
            swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
            If AprR > CutR Then
                swc.WriteLine("G03X" & Format(Xv + xy11(1), "0.000") & "Y" & Format(Yv + xy11(2), "0.000") & "I" & Format(cnt1(1) - xy2(1), "0.000") & "J" & Format(cnt1(2) - xy2(2), "0.000"))
            End If
            ' The tool returns to the centre and rapids up to RapidZ. An exception shows its
            ' message and leaves whatever lines were already written to swc.
            swc.WriteLine("G01X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Opening at the current txtDir path lets the dialog start at the last chosen folder; any
        ' result other than OK leaves txtDir unchanged.
        FolderBrowserDialog1.SelectedPath = txtDir.Text  '前に選択されたフォルダ
        'ダイアログを表示する
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'OKボタンがクリックされたとき
            'txtDirに選択されたフォルダ名を表示する
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, which saves the settings.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The line order here must match the read order in FormKey_Load exactly. Adding a field
    ''' means changing both.
    ''' </summary>
    Private Sub FormKey_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Curdr is the startup path set in FormKey_Load, so both ini files live beside the
            ' executable.
            Dim sw As New System.IO.StreamWriter(Curdr & "\Keymizo.ini")
            sw.WriteLine(txtDia.Text)
            sw.WriteLine(txtD.Text)
            sw.WriteLine(txtPitch.Text)
            sw.WriteLine(txtFeed.Text)
            sw.WriteLine(txtSpeed.Text)
            sw.WriteLine(txtDia2.Text)
            sw.WriteLine(txtD2.Text)
            sw.WriteLine(txtKaisu.Text)
            sw.WriteLine(txtFeed2.Text)
            sw.WriteLine(txtSpeed2.Text)

            sw.WriteLine(txtZrapid.Text)
            sw.WriteLine(txtRr.Text)
            sw.WriteLine(txtZFchange.Text)
            sw.WriteLine(txtRH.Text)
            sw.WriteLine(txtFH.Text)
            sw.WriteLine(txtYoko.Text)
            sw.WriteLine(txtTate.Text)
            ' The three option groups are stored as codes: G92 yes=1 and no=0; rbnUnit1=1,
            ' rbnUnit1000=2, anything else=3 (restored as rbnUnit100); NC data=1 and others=0.
            If RdoBtnYes.Checked Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            If rbnUnit1.Checked Then
                sw.WriteLine("1")
            ElseIf rbnUnit1000.Checked Then
                sw.WriteLine("2")
            Else
                sw.WriteLine("3")
            End If
            If rbnNC.Checked Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            sw.WriteLine(txtDir.Text)
            sw.WriteLine(txtFile.Text)
            sw.WriteLine(txtFile2.Text)
            sw.WriteLine(txtFile3.Text)
            sw.Close()

            ' Each row is written as four space-separated numbers, the format that FormKey_Load
            ' splits on a single space.
            Using sw1 As New StreamWriter(Curdr & "\KeymizoData.ini")
            Num2 = DataGridView1.RowCount
            For i As Integer = 0 To Num2 - 1
                ' Each cell value passes through the non-local Xv, Yv, Zv and Av, so after closing
                ' they hold the last row read. Blank cells convert to 0.
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                ' A row with all four values zero ends the list, so no rows after it are saved; an
                ' empty row at the end stops the loop the same way.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                    Exit For
                End If
                sw1.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next
            sw1.Close()
            End Using
        Catch ex As Exception
            ' One message covers both files. An error while writing Keymizo.ini skips
            ' KeymizoData.ini entirely.
            If English Then
                MsgBox(Curdr & "Keymizo.ini or KeymizoData.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "Keymizo.ini または、KeymizoData.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub

    Private Sub FormKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'カレントディレクトリ

        Curdr = System.Windows.Forms.Application.StartupPath

        Try
            ' Each file is optional. A missing file leaves the designer values and an empty grid.
            If File.Exists(Curdr & "\Keymizo.ini") = True Then
                Using sr As New StreamReader(Curdr & "\Keymizo.ini")
                txtDia.Text = sr.ReadLine()
                txtD.Text = sr.ReadLine()
                txtPitch.Text = sr.ReadLine()
                txtFeed.Text = sr.ReadLine()
                txtSpeed.Text = sr.ReadLine()
                txtDia2.Text = sr.ReadLine()
                txtD2.Text = sr.ReadLine()
                txtKaisu.Text = sr.ReadLine()
                txtFeed2.Text = sr.ReadLine()
                txtSpeed2.Text = sr.ReadLine()

                txtZrapid.Text = sr.ReadLine()
                txtRr.Text = sr.ReadLine()
                txtZFchange.Text = sr.ReadLine()
                txtRH.Text = sr.ReadLine()
                txtFH.Text = sr.ReadLine()
                txtYoko.Text = sr.ReadLine()
                txtTate.Text = sr.ReadLine()
                ' These three codes are the ones written at close. A non-numeric line throws and
                ' jumps to the catch, which leaves the later fields unread and skips the English
                ' labels below.
                G92 = CInt(sr.ReadLine())
                DataUnit = CInt(sr.ReadLine())
                NCflag = CInt(sr.ReadLine())
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                ' Any unit code other than 1 or 2 selects rbnUnit100, matching the 3 written for
                ' that button.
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
                txtDir.Text = sr.ReadLine()
                txtFile.Text = sr.ReadLine()
                txtFile2.Text = sr.ReadLine()
                txtFile3.Text = sr.ReadLine()

                sr.Close()
                End Using
            End If
            If File.Exists(Curdr & "\KeymizoData.ini") = True Then
                Using sr As New StreamReader(Curdr & "\KeymizoData.ini")
                Dim ln2 As String
                Dim i As Integer
                Dim b() As String
                i = 0
                ' Reading stops at end of file. Each line needs four space-separated numbers;
                ' otherwise the index into b or CDbl throws, and the rest of the file is skipped.
                Do
                    ln2 = sr.ReadLine()
                    If ln2 Is Nothing Then
                        Exit Do
                    End If
                    b = ln2.Split(" "c)
                    ' i counts the rows added from 0, so it addresses the row just appended as
                    ' long as the grid started empty.
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, i).Value = CDbl(b(0))
                    DataGridView1.Item(1, i).Value = CDbl(b(1))
                    DataGridView1.Item(2, i).Value = CDbl(b(2))
                    DataGridView1.Item(3, i).Value = CDbl(b(3))
                    i = i + 1
                Loop
                sr.Close()
                End Using
            End If
            ' Only the English setting replaces the label texts, button texts and the angle column
            ' header; otherwise the designer texts stay.
            If English Then
                Me.Text = "KEYWAY (TOOL CENTER)"
                Label1.Text = "KEYWAY (TOOL CENTER)"
                Label19.Text = "Height of Rapid Move"
                Label3.Text = "Approach Radius"
                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"
                Label37.Text = "Roughing Height(+)"
                Label38.Text = "Finish Height(+)"
                Label33.Text = "Width"
                Label34.Text = "Length"
                Label36.Text = "Angle"
                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Remainder:"
                Label39.Text = "Cut Deep Rate :"
                Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"
                Label23.Text = "FINISH TOOL"
                Label29.Text = "Diameter :"
                Label26.Text = "Remainder:"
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
            End If
        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "\Keymizo.ini or \KeymizoData.ini can't read." & vbCr & vbLf & ex.Message)
            Else
                MsgBox(Curdr & "\Keymizo.iniまたは、\KeymizoData.iniファイルが読めません。" & vbCr & vbLf & ex.Message)
            End If
        End Try
    End Sub

    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Using frm As New FormGraphCircle
        ' Nothing happens unless analysis(0) returns True, and FilePath is checked only after
        ' that.
        If analysis(0) = True Then   ' Falseの場合は中断
            If Not File.Exists(FilePath) Then
                If English Then
                    MessageBox.Show("There is no Roughing file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
NextN1:
            ' ZukeiPlot runs with the roughing cutter radius and mode 1 before ncplotC parses the
            ' file with the same radius. A return of 1 means an error, and no window is shown.
            ZukeiPlot(CutR, 1)
            If ncplotC(FilePath, CutR) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
            Else
                frm.ShowDialog()
            End If
        End If
        End Using
    End Sub


    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Using frm As New FormGraphCircle
        ' Follows the same flow as the roughing display, but with FilePath2, the finish radius
        ' CutR2 and mode 2.
        If analysis(0) = True Then   ' Falseの場合は中断
            If Not File.Exists(FilePath2) Then
                If English Then
                    MessageBox.Show("There is no Finish File.", "Confirmation")
                Else
                    MessageBox.Show("仕上げファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
NextN1:
            ZukeiPlot(CutR2, 2)
            If ncplotC(FilePath2, CutR2) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
            Else
                frm.ShowDialog()
            End If
        End If
        End Using
    End Sub


    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Using frm As New FormGraphCircle
        ' The confirmation plot uses FilePath3 with the roughing radius CutR and mode 1, as the
        ' roughing display does. Exit Sub inside Using still disposes the form.
        If analysis(0) = True Then   ' Falseの場合は中断
            If Not File.Exists(FilePath3) Then
                If English Then
                    MessageBox.Show("There is no Confirmation File.", "Confirmation")
                Else
                    MessageBox.Show("確認ファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
NextN1:
            ZukeiPlot(CutR, 1)
            If ncplotC(FilePath3, CutR) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
            Else
                frm.ShowDialog()
            End If
        End If
        End Using
    End Sub


End Class
