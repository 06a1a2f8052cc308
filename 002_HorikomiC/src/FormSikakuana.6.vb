' Loads a form's saved settings and grid data from two text files beside the executable, then
' handles three buttons that each show a plot dialog for one output file. Shikaku.ini is read
' strictly by position into text boxes, integer mode flags, radio buttons and the DwellStr list.
' ShikakuData.ini supplies the grid rows. When English is set, the label texts are switched. Each
' button handler runs the same steps in order: analysis(0), an existence check on FilePath,
' FilePath2 or FilePath3, ZukeiPlot with a mode number, and ncplotC on that file, before opening
' FormGraphCircle modally.
Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form


    'フォームロード
    Private Sub FormSikakuana_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Reader starts as Nothing so the Finally block can tell whether either file was actually
        ' opened.
        Dim Reader As System.IO.StreamReader = Nothing
        Dim buf As String
        Dim Num As Integer
        Dim wcol() As String

        ' VB identifiers ignore case, so Curdr and curdr are the same variable, and both files are
        ' looked up in the executable's folder.
        Curdr = Application.StartupPath

        Try
            ' Every ReadLine fills the next setting in a fixed order, so the file must list values
            ' in exactly this sequence; one missing or extra line shifts every later value into
            ' the wrong field.
            If System.IO.File.Exists(curdr & "\Shikaku.ini") = True Then
                Reader = New System.IO.StreamReader(curdr & "\Shikaku.ini")
                txtDia.Text = Reader.ReadLine
                txtD.Text = Reader.ReadLine
                txtPitch.Text = Reader.ReadLine
                txtFeed.Text = Reader.ReadLine
                txtSpeed.Text = Reader.ReadLine
                txtD2.Text = Reader.ReadLine
                txtKaisu.Text = Reader.ReadLine
                txtFeed2.Text = Reader.ReadLine
                txtSpeed2.Text = Reader.ReadLine
                txtZrapid.Text = Reader.ReadLine
                txtRr.Text = Reader.ReadLine
                txtZFchange.Text = Reader.ReadLine
                txtRH.Text = Reader.ReadLine
                txtFH.Text = Reader.ReadLine
                txtYoko.Text = Reader.ReadLine
                txtTate.Text = Reader.ReadLine
                txtCornerR.Text = Reader.ReadLine
                ' These three lines are integer codes that choose radio buttons below. For
                ' example, a DataUnit of 2 selects rbnUnit1000, while 0, 3 or any value other than
                ' 1 or 2 selects rbnUnit100.
                G92 = CInt(Reader.ReadLine)
                DataUnit = CInt(Reader.ReadLine)
                NCflag = CInt(Reader.ReadLine)

                ' Only the value 1 selects Yes; every other number selects No.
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

                ' The folder and the three file names come after the three flag lines and before
                ' the depth settings.
                txtDir.Text = Reader.ReadLine
                txtFile.Text = Reader.ReadLine
                txtFile2.Text = Reader.ReadLine
                txtFile3.Text = Reader.ReadLine

                DeepMode = CInt(Reader.ReadLine)
                ZUpFlag = CInt(Reader.ReadLine)
                DwellFlag = CInt(Reader.ReadLine)

                ' BtnSet is enabled only when DeepMode is 1, which keeps the button in step with
                ' the chosen radio button.
                If DeepMode = 1 Then
                    RbnDeepYes.Checked = True
                    BtnSet.Enabled = True
                Else
                    RbnDeepNo.Checked = True
                    BtnSet.Enabled = False
                End If

                DepthPich = CDbl(Reader.ReadLine)
                Zup = CDbl(Reader.ReadLine)

                ' ListCount gives how many DwellStr lines follow. For example, 3 reads the next
                ' three lines into DwellStr(1) to DwellStr(3), because filling starts at index 1.
                ' A count of 0 or less reads nothing.
                ListCount = CInt(Reader.ReadLine)

                For Num = 1 To ListCount
                    DwellStr(Num) = CStr(Reader.ReadLine)
                Next Num

                Reader.Close()
            End If
            ' Each line holds at least four space-separated numbers for grid columns 0 to 3. For
            ' example, "10 20 5 45" adds a row with 10, 20, 5 and 45.
            If System.IO.File.Exists(curdr & "\ShikakuData.ini") = True Then
                Reader = New System.IO.StreamReader(curdr & "\ShikakuData.ini")
                ' Num is reused as the index of the row just added, so it must restart at 0 here.
                Num = 0
                Do
                    buf = Reader.ReadLine

                    ' ReadLine gives Nothing only at end of file. A blank line is an empty string,
                    ' so it does not end the loop, and its single split field makes wcol(1) fail
                    ' and jumps to Catch.
                    If buf Is Nothing Then
                        Exit Do
                    End If
                    ' The split uses single spaces, so two spaces in a row produce an empty field,
                    ' and CDbl on it throws into Catch.
                    wcol = buf.Split(" "c)

                    DataGridView1.Rows.Add()

                    DataGridView1.Item(0, Num).Value = CDbl(wcol(0))
                    DataGridView1.Item(1, Num).Value = CDbl(wcol(1))
                    DataGridView1.Item(2, Num).Value = CDbl(wcol(2))
                    DataGridView1.Item(3, Num).Value = CDbl(wcol(3))

                    Num = Num + 1
                Loop
                Reader.Close()
            End If

            ' The English texts are inside the Try, so a read error in either file skips them and
            ' leaves the designer texts in place. Only column 3's grid header is renamed.
            If English = True Then
                'Formタイトル
                Me.Text = "RECTANGLE (TOOL CENTER)"

                'Label
                Label1.Text = "RECTANGLE"
                Label6.Text = "  (TOOL CENTER) "
                Label19.Text = "Height of Rapid Move"
                Label3.Text = "Approach Radius"

                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"
                Label37.Text = "Roughing Height(+)"
                Label38.Text = "Finish Height(+)"
                Label33.Text = "Width"
                Label34.Text = "Length"
                Label35.Text = "Corner R"
                Label36.Text = "Angle"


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

                'RadioButton
                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"
                Label4.Text = "When No D Point"
                rbnNC.Text = "NC Data"
                rbnNoNC.Text = "Others"

                'Button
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

                Label43.Text = "Cut Deep Cycle"
                RbnDeepNo.Text = "No"
                RbnDeepYes.Text = "Yes"


                BtnSet.Text = "SET"


                DataGridView1.Columns(3).HeaderText = "Angle"
            End If
        Catch ex As System.Exception
            ' One Catch covers both files, so the message names both. A failure in Shikaku.ini
            ' also skips reading ShikakuData.ini.
            If English = True Then
                MsgBox(curdr & "\Shikaku.ini or \ShikakuData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(curdr & "\Shikaku.iniまたは、\ShikakuData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        Finally
            ' This closes a reader left open when an exception happened in the middle of a read.
            ' On the normal path the reader is already closed, and closing a StreamReader again
            ' has no effect.
            If Reader IsNot Nothing Then
                Reader.Close()
            End If
        End Try

    End Sub


    'NCグラフボタン(荒取り)
    Private Sub BtnDisp_Click(sender As System.Object, e As System.EventArgs) Handles BtnDisp.Click
        ' Using disposes the dialog on every exit path, including each early Exit Sub before the
        ' dialog is shown.
        Using cDisp As New FormGraphCircle


        ' When analysis(0) returns False, the handler stops without showing any message of its
        ' own.
        If analysis(0) = False Then
            Exit Sub
        End If

        If System.IO.File.Exists(FilePath) = False Then
            '存在しないとき
            If English Then
                MessageBox.Show("There is no Roughing file.", "Confirmation")
            Else
                MessageBox.Show("荒取りファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        '図形データプロット
        ZukeiPlot(1)

        'ＮＣファイル作成(原点)
        If ncplotC(FilePath) = 1 Then
            ' This branch is reached only when ncplotC returns 1; any other return value goes on
            ' to show the dialog.
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        ' ShowDialog blocks until the plot window is closed, and the form is then disposed by End
        ' Using.
        cDisp.ShowDialog()
        End Using

    End Sub
    'NCグラフボタン(仕上げ)
    Private Sub BtnDisp2_Click(sender As System.Object, e As System.EventArgs) Handles BtnDisp2.Click
        Using cDisp As New FormGraphCircle


        If analysis(0) = False Then
            Exit Sub
        End If

        ' This handler differs from the roughing handler only in checking and plotting FilePath2
        ' and in passing 2 to ZukeiPlot.
        If System.IO.File.Exists(FilePath2) = False Then
            '存在しないとき
            If English Then
                MessageBox.Show("There is no Finish File.", "Confirmation")
            Else
                MessageBox.Show("仕上げファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        '図形データプロット
        ZukeiPlot(2)

        'ＮＣファイル作成(原点)
        If ncplotC(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        cDisp.ShowDialog()
        End Using
    End Sub

    '確認
    Private Sub btnKakunin_Click(sender As System.Object, e As System.EventArgs) Handles btnKakunin.Click
        Using cDisp As New FormGraphCircle


        If analysis(0) = False Then
            Exit Sub
        End If

        ' This handler checks and plots FilePath3 but passes 1 to ZukeiPlot, the same mode as the
        ' roughing handler.
        If System.IO.File.Exists(FilePath3) = False Then
            '存在しないとき
            If English Then
                MessageBox.Show("There is no Confirmation File.", "Confirmation")
            Else
                MessageBox.Show("確認ファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        '図形データプロット
        ZukeiPlot(1)

        'ＮＣファイル作成(原点)
        If ncplotC(FilePath3) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If

        ' The dialog appears only after analysis, the file check and ncplotC have all passed.
        cDisp.ShowDialog()
        End Using
    End Sub


End Class
