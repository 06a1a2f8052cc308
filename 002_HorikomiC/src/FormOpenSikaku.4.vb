' Generates G-code for a rectangular contour, labelled "OPEN RECTANGLE (TOOL CENTER)" in English,
' with optional rounded corners, inner contours and a centre line, and writes it to the finishing
' writer swf and the confirmation writer swc. Both generators call Kakudo, which fills the shared
' point arrays xy1..xy8 and the arc centres cnt1 and cnt2, and then write moves offset by Xv and
' Yv. Every later call to Kakudo overwrites those points, so each block of motion lines must come
' right after the call it depends on. Form settings and the point grid go to Konoji.ini and
' KonojiData.ini in the startup folder on close and are read back in the same line order on load.
' The three display buttons each check that an NC file exists and parse it with ncplotC before
' they show the plot form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Public Class FormOpenSikaku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the finishing contour to swf, which must already be open because nothing here opens
    ''' or closes it. The outer contour shrinks by the finish remainder Nokoshi2. For example, Tate
    ''' 50, YokoX 30 and CornerR 5 with Nokoshi2 0.2 give 49.6, 29.6 and 4.8. An exception shows its
    ''' message and stops the output, which leaves a partial program in swf.
    ''' </summary>
    Private Sub SikakuSiage()

        Try
            Dim K As Integer
            Dim l As Integer
            Dim tateLen As Double
            Dim yoko As Double
            Dim corner As Double

            tateLen = Tate - Nokoshi2 * 2
            yoko = YokoX - Nokoshi2 * 2
            ' Each length loses one remainder on each side, so it loses two in all, while the
            ' corner radius loses only one.
            corner = CornerR - Nokoshi2
            Kakudo(tateLen, yoko, corner, CutR2)
            '次走査
            Dim ZZv As Double
            Dim ZZv2 As Double

            ' ZZv is the cutting height: Zv lowered by FinishH. For example, Zv 0 with FinishH 0.5
            ' cuts at -0.5.
            ZZv = Zv - FinishH
            swf.WriteLine("G00X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
            ' With a positive ZFchange the tool rapids only to that height above Zv and then feeds
            ' down. With zero or a negative value it rapids to Zv and then feeds to ZZv.
            If ZFchange > 0 Then
                ZZv2 = Zv + ZFchange
            Else
                ZZv2 = Zv
            End If
            swf.WriteLine("G00Z" & Format(ZZv2, "0.000"))
            swf.WriteLine("G01Z" & Format(ZZv, "0.000"))
            ' All Kaisu passes trace the same path at the same height. Each pass ends at xy8, and
            ' the next one begins with a feed to xy2. A Kaisu below 1 writes no pass, and the tool
            ' goes on from the plunge point.
            For K = 1 To Kaisu
                swf.WriteLine("(-- " & Format(K, "0") & " TIMES --)")
                swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                If corner > CutR2 Then
                    swf.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
                End If
                swf.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                ' The second corner works the same way, with the centre cnt2 measured from the
                ' arc's start at xy5.
                If corner > CutR2 Then
                    swf.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy5(1), "0.000") & "J" & Format(cnt2(2) - xy5(2), "0.000"))
                End If
                swf.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                '次走査点
                swf.WriteLine("G01X" & Format(Xv + xy8(1), "0.000") & "Y" & Format(Yv + xy8(2), "0.000"))
            Next K

            ' Inner contours are cut only when both SimaFlag and TeimenSiage are 1.
            If SimaFlag = 1 And TeimenSiage = 1 Then

                ' xy1 here still holds the outer contour's start, because Kakudo has not yet been
                ' called for the inner contours.
                swf.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                swf.WriteLine("(-- INNER --)")
                ' Entries 2 to Honsu are passed to Kakudo as they stand, without the Nokoshi2
                ' offset used for the outer contour. With Honsu below 2 the loop writes nothing.
                For l = 2 To Honsu
                    tateLen = tateAry(l)
                    yoko = yokoAry(l)
                    corner = CornerAry(l)
                    Kakudo(tateLen, yoko, corner, CutR2)
                    swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    swf.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                    If corner > CutR2 Then
                        swf.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
                    End If
                    swf.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                    If corner > CutR2 Then
                        swf.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy5(1), "0.000") & "J" & Format(cnt2(2) - xy5(2), "0.000"))
                    End If
                    swf.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                    ' Each inner contour closes by going back to its own xy2, not on to xy8, so
                    ' the next contour begins from there.
                    swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                Next l
                ' Entry Honsu+1 produces only one straight feed from xy2 to xy5, with no arcs. The
                ' arrays therefore need Honsu+1 entries whenever CenFlag is 1.
                If CenFlag = 1 Then
                    tateLen = tateAry(Honsu + 1)
                    yoko = yokoAry(Honsu + 1)
                    corner = CornerAry(Honsu + 1)
                    Kakudo(tateLen, yoko, corner, CutR2)
                    swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    swf.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                End If
            End If
            ' The retract to RapidZ is written only if no exception occurred earlier.
            swf.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub
    ''' <summary>
    ''' Writes the confirmation program to swc using the roughing remainder Nokoshi and tool radius
    ''' CutR. It makes one pass at Zv itself, with no FinishH offset and no Kaisu repeats. After the
    ''' descent it inserts an optional stop (M01) and a spindle start (M03) before the first cutting
    ''' move.
    ''' </summary>
    Private Sub SikakuCheck()
        Try
            Dim l As Integer
            Dim tateLen As Double
            Dim yoko As Double
            Dim corner As Double
            tateLen = Tate - Nokoshi * 2
            yoko = YokoX - Nokoshi * 2
            corner = CornerR - Nokoshi
            Kakudo(tateLen, yoko, corner, CutR)
            swc.WriteLine("G00X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
            ' movf fills xy22 from xy1 while xy1 still holds the outer start point. xy22 is read
            ' only at the end, as the exit point when ReturnHeight is 0.
            movf(3, xy1, xy22)
            Dim ZZv As Double
            ' Unlike SikakuSiage, a ZFchange that is not positive means a rapid straight to Zv
            ' with no feed move down.
            If ZFchange > 0 Then
                ZZv = Zv + ZFchange
            Else
                ZZv = Zv
            End If
            swc.WriteLine("G00Z" & Format(ZZv, "0.000"))
            If ZFchange > 0 Then
                swc.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If
            swc.WriteLine("M01")
            swc.WriteLine("M03")
            swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
            If corner > CutR Then
                swc.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
            End If
            swc.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
            If corner > CutR Then
                swc.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy5(1), "0.000") & "J" & Format(cnt2(2) - xy5(2), "0.000"))
            End If
            swc.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + xy8(1), "0.000") & "Y" & Format(Yv + xy8(2), "0.000"))
            '内側加工
            If SimaFlag = 1 And SimaKakou = 1 Then
                swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                swc.WriteLine("(-- INNER --)")
                For l = 2 To Honsu
                    tateLen = tateAry(l)
                    yoko = yokoAry(l)
                    corner = CornerAry(l)
                    Kakudo(tateLen, yoko, corner, CutR)

                    ' Each Kakudo call replaces the shared points, so these lines must stay below
                    ' the call for the same entry.
                    swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    swc.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                    If corner > CutR Then
                        swc.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
                    End If
                    swc.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                    If corner > CutR Then
                        swc.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy5(1), "0.000") & "J" & Format(cnt2(2) - xy5(2), "0.000"))
                    End If
                    swc.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                    swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                Next l
                ' This is the same single centre-line feed as in the finishing pass, using entry
                ' Honsu+1 with CutR.
                If CenFlag = 1 Then
                    tateLen = tateAry(Honsu + 1)
                    yoko = yokoAry(Honsu + 1)
                    corner = CornerAry(Honsu + 1)
                    Kakudo(tateLen, yoko, corner, CutR)
                    swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    swc.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                End If
            End If
            ' ReturnHeight 0, shown as rbnSame, feeds to xy22 at cutting height before the
            ' retract. Any other value retracts straight from the last point.
            If ReturnHeight = 0 Then
                swc.WriteLine("G01X" & Format(Xv + xy22(1), "0.000") & "Y" & Format(Yv + xy22(2), "0.000"))
            End If
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the folder currently typed. Cancelling leaves txtDir unchanged.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormClosing, so Cancel still saves the settings and the grid.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saves the form's settings and the coordinate grid so that FormOpenSikaku_Load can restore
    ''' them next time. Any failure in either file shows one combined message.
    ''' </summary>
    Private Sub FormOpenSikaku_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            Dim i As Integer
            Dim buf As String
            ' The write order here is the read order in FormOpenSikaku_Load: fourteen tool and height
            ' fields, Yoko, Tate, CornerR, four option flags, then the folder and three file
            ' names, 25 lines in all. Adding or moving a field means changing both places.
            Dim op As New StreamWriter(Curdr & "\Konoji.ini")
            buf = txtDia.Text
            op.WriteLine(buf)
            buf = txtD.Text
            op.WriteLine(buf)
            buf = txtPitch.Text
            op.WriteLine(buf)
            buf = txtFeed.Text
            op.WriteLine(buf)
            buf = txtSpeed.Text
            op.WriteLine(buf)
            buf = txtD2.Text
            op.WriteLine(buf)
            buf = txtKaisu.Text
            op.WriteLine(buf)
            buf = txtFeed2.Text
            op.WriteLine(buf)
            buf = txtSpeed2.Text
            op.WriteLine(buf)
            buf = txtZrapid.Text
            op.WriteLine(buf)
            buf = TextApproach.Text
            op.WriteLine(buf)
            buf = txtZFchange.Text
            op.WriteLine(buf)
            buf = txtRH.Text
            op.WriteLine(buf)
            buf = txtFH.Text
            op.WriteLine(buf)

            buf = txtYoko.Text
            op.WriteLine(buf)
            buf = txtTate.Text
            op.WriteLine(buf)
            buf = txtCornerR.Text

            op.WriteLine(buf)
            ' The four option flags are written as digits that Load compares with 1.
            If RdoBtnYes.Checked Then
                buf = "1"
            Else
                buf = "0"
            End If

            op.WriteLine(buf)
            ' Units are written as 1, 2 or 3. Load maps any value other than 1 or 2 to rbnUnit100,
            ' so 3 stands for that button.
            If rbnUnit1.Checked Then
                buf = "1"
            ElseIf rbnUnit1000.Checked Then
                buf = "2"
            Else
                buf = "3"
            End If
            op.WriteLine(buf)
            If rbnNC.Checked Then
                buf = "1"
            Else
                buf = "0"
            End If
            op.WriteLine(buf)
            ' A 1 here becomes rbnRapid on load, and SikakuCheck then skips the xy22 exit move.
            If rbnRapid.Checked Then
                buf = "1"
            Else
                buf = "0"
            End If
            op.WriteLine(buf)


            buf = txtDir.Text

            op.WriteLine(buf)
            buf = txtFile.Text

            op.WriteLine(buf)
            buf = txtFile2.Text

            op.WriteLine(buf)
            buf = txtFile3.Text

            op.WriteLine(buf)
            op.Close()
            Using op2 As New StreamWriter(Curdr & "\KonojiData.ini")
            ' Num2 and Xv, Yv, Zv and Av are shared fields reused as scratch, so closing
            ' overwrites whatever they held.
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                ' The first row whose four values are all zero ends the list, and no row below it
                ' is saved.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                    Exit For
                End If

                ' This writes four values separated by single spaces, which Load splits back
                ' apart.
                op2.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next i
            op2.Close()
            End Using
        Catch ex As Exception
            If English Then
                MsgBox(Curdr & "Konoji.ini or KonojiData.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "Konoji.ini または、KonojiData.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If

        End Try

    End Sub
    ''' <summary>
    ''' Curdr is set before the Try, so both ini paths and the later save use the startup folder
    ''' even if reading fails.
    ''' </summary>
    Private Sub FormOpenSikaku_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Curdr = Application.StartupPath
        Try
            Dim i As Integer
            Dim buf As String
            ' Without Konoji.ini the controls keep their designer values.
            If File.Exists(Curdr & "\Konoji.ini") Then
                Using op As New StreamReader(Curdr & "\Konoji.ini")
                buf = op.ReadLine()
                txtDia.Text = buf
                buf = op.ReadLine()
                txtD.Text = buf
                buf = op.ReadLine()
                txtPitch.Text = buf

                buf = op.ReadLine
                txtFeed.Text = buf
                buf = op.ReadLine
                txtSpeed.Text = buf
                buf = op.ReadLine
                txtD2.Text = buf
                buf = op.ReadLine
                txtKaisu.Text = buf
                buf = op.ReadLine
                txtFeed2.Text = buf
                buf = op.ReadLine
                txtSpeed2.Text = buf
                buf = op.ReadLine
                txtZrapid.Text = buf
                buf = op.ReadLine
                TextApproach.Text = buf
                buf = op.ReadLine
                txtZFchange.Text = buf
                buf = op.ReadLine
                txtRH.Text = buf
                buf = op.ReadLine
                txtFH.Text = buf

                buf = op.ReadLine
                txtYoko.Text = buf
                buf = op.ReadLine
                txtTate.Text = buf
                buf = op.ReadLine
                txtCornerR.Text = buf
                ' These four flags are read as text and compared with 1 by implicit conversion,
                ' which Option Strict Off allows.
                buf = op.ReadLine
                G92 = buf
                buf = op.ReadLine()
                DataUnit = buf
                buf = op.ReadLine()
                NCflag = buf
                buf = op.ReadLine()
                ReturnHeight = buf
                If G92 = 1 Then

                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                ' Value 2 selects rbnUnit1000 and any value other than 1 or 2 selects rbnUnit100,
                ' matching the 1, 2, 3 codes written on close.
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

                ' The folder and three file names are the last four lines. A shorter file leaves
                ' the remaining boxes with whatever ReadLine returns at end of file.
                buf = op.ReadLine

                txtDir.Text = buf

                buf = op.ReadLine

                txtFile.Text = buf

                buf = op.ReadLine

                txtFile2.Text = buf

                buf = op.ReadLine

                txtFile3.Text = buf
                op.Close()
                End Using
            End If
            ' Each line needs at least four space-separated numbers. A shorter or non-numeric line
            ' throws to the Catch, and the rows read before it stay in the grid.
            If File.Exists(Curdr & "\KonojiData.ini") Then
                Using op2 As New StreamReader(Curdr & "\KonojiData.ini")
                Dim buffer As String
                Dim data As String()
                i = 0
                Do
                    buffer = op2.ReadLine
                    If buffer Is Nothing Then
                        Exit Do
                    End If
                    data = buffer.Split(" "c)
                    ' i follows the index of the row just added, which holds only while the grid
                    ' starts with no data rows.
                    DataGridView1.Rows.Add()
                    DataGridView1.Item(0, i).Value = CDbl(data(0))
                    DataGridView1.Item(1, i).Value = CDbl(data(1))
                    DataGridView1.Item(2, i).Value = CDbl(data(2))
                    DataGridView1.Item(3, i).Value = CDbl(data(3))
                    i += 1

                Loop
                op2.Close()
                End Using
            End If
            ' The English texts are applied only after both files are read. A read error skips
            ' this block and leaves the designer's Japanese labels.
            If English Then
                Me.Text = "OPEN RECTANGLE (TOOL CENTER)"
                Label1.Text = "OPEN RECTANGLE"
                Label44.Text = "(TOOL CENTER)"
                Label19.Text = "Height of Rapid Move"
                Label3.Text = "Approach length"
                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"
                Label37.Text = "Roughing Depth(+)"
                Label38.Text = "Finish Depth(+)"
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
            ' One message covers both files, so it does not say which file failed.
            If English Then
                MsgBox(Curdr & "\Konoji.ini or \KonojiData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\Konoji.iniまたは、\KonojiData.iniファイルが読めません。" & vbCrLf & ex.Message)

            End If
        End Try

    End Sub

    ''' <summary>
    ''' Shows the roughing file. The plot form is created first, and Using disposes of it on every
    ''' early exit. A False from analysis(0) ends the handler without a message here.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        Using Form As New FormGraphCircle

        If analysis(0) = False Then Exit Sub
        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing file.", "Confirmation")
            Else
                MessageBox.Show("荒取りファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' ZukeiPlot runs before ncplotC parses the file. A result of 1 from ncplotC means a parse
        ' error, and the form is then not shown.
        Call ZukeiPlot(1)
        If ncplotC(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If
        Form.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' This is the same sequence for the finishing file FilePath2, with ZukeiPlot given 2.
    ''' </summary>
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Using Form As New FormGraphCircle

        If analysis(0) = False Then Exit Sub
        If File.Exists(FilePath2) = False Then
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
        Form.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' This is the same sequence for the confirmation file FilePath3. It passes ZukeiPlot 1, the
    ''' same argument as the roughing view.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Using Form As New FormGraphCircle

        If analysis(0) = False Then Exit Sub
        If File.Exists(FilePath3) = False Then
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
        Form.ShowDialog()
        End Using
    End Sub

End Class
