' Restores the saved inputs of a rectangle (tool center) machining form from two text files in the
' program folder, and opens a graph dialog for the roughing, finish or confirmation output file.
' Load reads Shikaku2.ini line by line in a fixed order into text boxes, radio buttons and shared
' variables, then fills the grid from ShikakuData2.ini with nine space-separated numbers per line.
' The three display buttons follow one sequence: analysis(0) must return True, the chosen file
' must exist, ZukeiPlot2 sets the figure, and ncplotC must not return 1 before the dialog is
' shown.
Imports Microsoft.VisualBasic.ControlChars
Imports System.IO

'長方形(道具の真ん中) form

Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    Private Sub FormSikakuana2_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Both ini files are looked up in the executable's folder, so settings follow the
        ' installation rather than the current working directory.
        Curdr = Application.StartupPath
        Try
            If File.Exists(Curdr & "\Shikaku2.ini") Then
                ' Lines are positional: each ReadLine takes the next line, so the first twelve
                ' lines go to text boxes in this order and any inserted or missing line shifts
                ' every later value.
                Using iniReader As StreamReader = New StreamReader((Curdr & "\Shikaku2.ini"))
                Me.txtDia.Text = iniReader.ReadLine
                Me.txtD.Text = iniReader.ReadLine
                Me.txtPitch.Text = iniReader.ReadLine
                Me.txtFeed.Text = iniReader.ReadLine
                Me.txtSpeed.Text = iniReader.ReadLine
                Me.txtD2.Text = iniReader.ReadLine
                Me.txtKaisu.Text = iniReader.ReadLine
                Me.txtFeed2.Text = iniReader.ReadLine
                Me.txtSpeed2.Text = iniReader.ReadLine
                Me.txtZrapid.Text = iniReader.ReadLine
                Me.txtRr.Text = iniReader.ReadLine
                Me.txtZFchange.Text = iniReader.ReadLine

                ' These three lines are stored in shared variables and then compared with 1 to set
                ' the matching radio buttons.
                G92 = iniReader.ReadLine
                DataUnit = iniReader.ReadLine
                NCflag = iniReader.ReadLine
                If (G92 = 1) Then
                    Me.RdoBtnYes.Checked = True
                Else
                    Me.RdoBtnNo.Checked = True
                End If
                ' DataUnit 1 selects rbnUnit1 and 2 selects rbnUnit1000; any other value, e.g. 0
                ' or 3, falls through to rbnUnit100.
                If (DataUnit = 1) Then
                    Me.rbnUnit1.Checked = True
                ElseIf (DataUnit = 2) Then
                    Me.rbnUnit1000.Checked = True
                Else
                    Me.rbnUnit100.Checked = True
                End If
                If (NCflag = 1) Then
                    Me.rbnNC.Checked = True
                Else
                    Me.rbnNoNC.Checked = True
                End If

                Me.txtDir.Text = iniReader.ReadLine
                Me.txtFile.Text = iniReader.ReadLine
                Me.txtFile2.Text = iniReader.ReadLine
                Me.txtFile3.Text = iniReader.ReadLine

                DeepMode = iniReader.ReadLine
                ZUpFlag = iniReader.ReadLine
                DwellFlag = iniReader.ReadLine

                ' BtnSet is usable only while DeepMode is 1, so the depth-cycle settings can be
                ' opened only when that mode is on.
                If DeepMode = 1 Then
                    RbnDeepYes.Checked = True
                    BtnSet.Enabled = True
                Else
                    RbnDeepNo.Checked = True
                    BtnSet.Enabled = False
                End If

                ' ListCount decides how many more lines follow; with ListCount 3 the lines go to
                ' DwellStr(1), DwellStr(2) and DwellStr(3), and with 0 the loop body never runs.
                DepthPich = iniReader.ReadLine
                Zup = iniReader.ReadLine
                ListCount = iniReader.ReadLine

                Dim i As Integer
                For i = 1 To ListCount
                    DwellStr(i) = iniReader.ReadLine
                Next i

                iniReader.Close()
                End Using
            End If

            If File.Exists(Curdr & "\ShikakuData2.ini") Then

                Using lis As StreamReader = New StreamReader((Curdr & "\ShikakuData2.ini"))
                ' Cnt is the index of the row just added by this loop, starting at 0.
                Dim Cnt As Integer = 0
                Dim bufDatas As String
                Dim Datas As String()

                ' The loop ends only when ReadLine returns Nothing at end of file.
                While (1)
                    bufDatas = lis.ReadLine()
                    If (bufDatas Is Nothing) Then Exit While

                    ' Fields are split on single spaces, so a line needs at least nine fields that
                    ' CDbl can convert; a short line or a doubled space throws and jumps to the
                    ' Catch block, leaving the rows added so far in the grid.
                    Datas = bufDatas.Split(" "c)

                    DataGridView1.Rows.Add()

                    Me.DataGridView1(0, Cnt).Value = CDbl(Datas(0))
                    Me.DataGridView1(1, Cnt).Value = CDbl(Datas(1))
                    Me.DataGridView1(2, Cnt).Value = CDbl(Datas(2))
                    Me.DataGridView1(3, Cnt).Value = CDbl(Datas(3))
                    Me.DataGridView1(4, Cnt).Value = CDbl(Datas(4))
                    Me.DataGridView1(5, Cnt).Value = CDbl(Datas(5))
                    Me.DataGridView1(6, Cnt).Value = CDbl(Datas(6))
                    Me.DataGridView1(7, Cnt).Value = CDbl(Datas(7))
                    Me.DataGridView1(8, Cnt).Value = CDbl(Datas(8))

                    Cnt += 1
                End While
                lis.Close()
                End Using
            End If


            ' The English texts are applied inside the Try, so an error while reading either file
            ' skips this block and leaves the designer labels in place.
            If English = True Then

                Me.Text = "RECTANGLE2 (TOOL CENTER)"
                Label1.Text = "RECTANGLE2"
                Label12.Text = "  (TOOL CENTER) "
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
                Label26.Text = "Remainder :"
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
                Label43.Text = "Cut Deep Cycle"
                RbnDeepNo.Text = "No"
                RbnDeepYes.Text = "Yes"
                BtnSet.Text = "SET"
                ' Only headers 3 to 8 are renamed; the first three column headers stay as
                ' designed.
                DataGridView1.Columns(3).HeaderText = "Angle A"
                DataGridView1.Columns(4).HeaderText = "Width W"
                DataGridView1.Columns(5).HeaderText = "Length H"
                DataGridView1.Columns(6).HeaderText = "CornerR"
                DataGridView1.Columns(7).HeaderText = "RoughZ E"
                DataGridView1.Columns(8).HeaderText = "FinishZ F"
            End If
        Catch ex As Exception
            ' Any failure above stops loading at that point; controls already filled keep their
            ' values and the message names both files since either may be the cause.
            If English = True Then
                MsgBox(Curdr & "\Shikaku2.ini or \ShikakuData2.ini can't read." & CrLf & ex.Message)
            Else
                MsgBox(Curdr & "\Shikaku2.iniまたは、\ShikakuData2.iniファイルが読めません。" & CrLf & ex.Message)
            End If

        End Try
    End Sub

    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click  '荒取り
        ' The graph form is created before the checks, and Using disposes it on every early Exit
        ' Sub as well as after the dialog closes.
        Using Form7 As New FormGraphCircle

        'データ解析
        If analysis(0) = False Then Exit Sub

        ' The roughing file path is checked only after analysis(0) has returned True.
        If File.Exists(FilePath) = False Then
            If English = True Then
                MessageBox.Show("There is no Roughing file.", "Confirmation")
            Else
                MessageBox.Show("荒取りファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        '図形設定（読み込んだデータを元に加工ファイルを作成)
        ZukeiPlot2(1) 'データ解析より前
        ' A return value of 1 from ncplotC is treated as an error, so the dialog is not shown.
        If ncplotC(FilePath) = 1 Then
            '読み込み
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        ' ShowDialog blocks until the graph form is closed.
        Form7.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Same sequence as the roughing button, but with FilePath2 and figure mode 2.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click  '仕上げ
        Using Form7 As New FormGraphCircle

        'データ解析
        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath2) = False Then
            If English = True Then
                MessageBox.Show("There is no Finish File.", "Confirmation")
            Else
                MessageBox.Show("仕上げファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        '図形設定（読み込んだデータを元に加工ファイルを作成)
        ZukeiPlot2(2) 'データ解析より前
        If ncplotC(FilePath2) = 1 Then
            '読み込み
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        Form7.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Same sequence for the confirmation file FilePath3, using figure mode 1 as the roughing
    ''' button does.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Using Form7 As New FormGraphCircle

        'データ解析
        If analysis(0) = False Then Exit Sub

        If File.Exists(FilePath3) = False Then
            If English = True Then
                MessageBox.Show("There is no Confirmation File.", "Confirmation")
            Else
                MessageBox.Show("確認ファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        '図形設定（読み込んだデータを元に加工ファイルを作成)
        ZukeiPlot2(1) 'データ解析より前
        ' A return value of 1 here again stops before the dialog is shown.
        If ncplotC(FilePath3) = 1 Then
            '読み込み
            If English = True Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        Form7.ShowDialog()
        End Using
    End Sub

End Class
