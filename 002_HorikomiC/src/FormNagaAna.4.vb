' Writes G-code text for an oblong contour and saves and restores the form's inputs between
' sessions. NagaSiage writes repeated contour passes to swf, and NagaCheck writes a single
' confirmation pass to swc. Both rapid to Xv, Yv and call Kakudo for a contour size. They then
' read the shared points xy1–xy11 and centers cnt1–cnt4 as they stand after that call, so each
' Kakudo call must come right before the moves that use it. FormNagaAna_Load restores the text
' boxes and grid rows from two files beside the executable, FormClosing writes them back in the
' same order, and BtnDisp_Click plots the roughing file.
Imports System.IO

Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form

    Private Sub NagaSiage()
        '荒取り
        Try
            Dim Knt, i As Integer
            Dim ZFz As Double
            Dim Zt1, Zt2 As Double
            ' Zt1 is the finish depth and Zt2 the roughing depth, both measured down from Zv; e.g.
            ' Zv=0, FinishH=2, RoughH=0.5 gives Zt1=-2 and Zt2=-0.5.
            Zt1 = Zv - FinishH
            Zt2 = Zv - RoughH
            swf.WriteLine("G00X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            ' The rapid descent stops ZFchange above Zv only when ZFchange is positive; zero or a
            ' negative value rapids straight to Zv.
            If ZFchange > 0 Then
                ZFz = Zv + ZFchange
            Else
                ZFz = Zv
            End If
            swf.WriteLine("G00Z" + Format(ZFz, "0.000"))
            ' The straight feed plunge goes to the higher of the two depths. With the example
            ' above it stops at -0.5, and the first move to the contour carries it on to -2; when
            ' Zt1 is higher or equal, the plunge goes straight to finish depth.
            If Zt2 > Zt1 Then
                swf.WriteLine("G01Z" + Format(Zt2, "0.000"))
            Else
                swf.WriteLine("G01Z" + Format(Zt1, "0.000"))
            End If

            Dim txx, tyy, tcc As Double
            ' The contour size is the outer size less the stock on each side, and the corner value
            ' is half of that first dimension; e.g. Tate=20, Nokoshi2=0.5 gives txx=19 and
            ' tcc=9.5.
            txx = Tate - Nokoshi2 * 2
            tyy = Yoko - Nokoshi2 * 2
            tcc = txx / 2
            ' Every move written below reads xy and cnt values as they stand after this call, so
            ' this call must come before them.
            Kakudo(txx, tyy, tcc, CutR2, 1)
            If AprR > CutR2 Then
                ' When the plunge stopped short at Zt2, this move also descends to Zt1, so the
                ' final depth is reached while moving rather than by a straight plunge.
                If Zt2 > Zt1 Then
                    swf.WriteLine("G01X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000") + "Z" + Format(Zt1, "0.000"))
                Else
                    swf.WriteLine("G01X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000"))
                End If
                swf.WriteLine("G03X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000") + "I" + Format(cnt1(1) - xy1(1), "0.000") + "J" + Format(cnt1(2) - xy1(2), "0.000"))
            Else
                If Zt2 > Zt1 Then
                    swf.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000") + "Z" + Format(Zt1, "0.000"))
                Else
                    swf.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                End If
            End If
            ' movf gets xy2 and xy22 after the outer contour's Kakudo call, before any inner
            ' contour calls Kakudo again.
            movf(3, xy2, xy22)
            ' Every pass writes the same coordinates at the same depth, so Kaisu only sets how
            ' many times the outer contour is traced. With Kaisu=0, no pass is written and the
            ' tool stays at xy2.
            For Knt = 1 To Kaisu
                swf.WriteLine("(-- " + Format(Knt, "0") + " TIMES --)")
                swf.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                ' Corner arcs are written only when the corner value exceeds the tool radius; at
                ' or below it, xy3 to xy7 and xy7 back to xy2 are joined by straight moves only.
                ' Each arc's I, J is taken from its own start point: xy3 for cnt2, xy7 for cnt4.
                If tcc > CutR2 Then
                    swf.WriteLine("G03X" + Format(Xv + xy6(1), "0.000") + "Y" + Format(Yv + xy6(2), "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
                End If
                swf.WriteLine("G01X" + Format(Xv + xy7(1), "0.000") + "Y" + Format(Yv + xy7(2), "0.000"))
                If tcc > CutR2 Then
                    swf.WriteLine("G03X" + Format(Xv + xy10(1), "0.000") + "Y" + Format(Yv + xy10(2), "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
                End If
                ' Closing back to xy2 leaves the tool at the contour start, where the next pass
                ' and the exit arc both begin.
                swf.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
            Next
            ' Inner contours are cut only when both flags equal 1. Sizes come from indexes 2 to
            ' Honsu, so none are cut when Honsu is below 2, and the arrays must hold Honsu+1
            ' entries when CenFlag is 1.
            If SimaFlag = 1 And TeimenSiage = 1 Then
                swf.WriteLine("(-- INNER --)")
                For i = 2 To Honsu
                    txx = tateAry(i)
                    tyy = yokoAry(i)
                    tcc = CornerAry(i)
                    ' Each inner contour gets points from its own size and flag 0, and the moves
                    ' below use those instead of the outer contour's.
                    Kakudo(txx, tyy, tcc, CutR2, 0)
                    ' No retract is written between contours, so each is reached by a feed move at
                    ' cutting depth.
                    swf.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                    swf.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                    If tcc > CutR2 Then
                        swf.WriteLine("G03X" + Format(Xv + xy6(1), "0.000") + "Y" + Format(Yv + xy6(2), "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
                    End If
                    swf.WriteLine("G01X" + Format(Xv + xy7(1), "0.000") + "Y" + Format(Yv + xy7(2), "0.000"))
                    If tcc > CutR2 Then
                        swf.WriteLine("G03X" + Format(Xv + xy10(1), "0.000") + "Y" + Format(Yv + xy10(2), "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
                    End If
                    swf.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                Next
                ' The center entry is cut as one straight stroke from xy3 to xy10, with no arcs.
                If CenFlag = 1 Then
                    txx = tateAry(Honsu + 1)
                    tyy = yokoAry(Honsu + 1)
                    tcc = CornerAry(Honsu + 1)
                    Kakudo(txx, tyy, tcc, CutR2, 0)
                    swf.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                    swf.WriteLine("G01X" + Format(Xv + xy10(1), "0.000") + "Y" + Format(Yv + xy10(2), "0.000"))
                End If
            Else
                ' Without inner contours, the tool leaves along a G03 arc from xy2 to xy11 about
                ' cnt1 and then returns to the hole center. The inner branch instead ends wherever
                ' its last move left the tool.
                If AprR > CutR2 Then
                    swf.WriteLine("G03X" + Format(Xv + xy11(1), "0.000") + "Y" + Format(Yv + xy11(2), "0.000") + "I" + Format(cnt1(1) - xy2(1), "0.000") + "J" + Format(cnt1(2) - xy2(2), "0.000"))
                End If
                swf.WriteLine("G01X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            End If
            ' Every completed path ends with a rapid retract to RapidZ.
            swf.WriteLine("G00Z" + Format(RapidZ, "0.000"))
        Catch ex As Exception    'エラー時の処理
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a single confirmation pass to swc at height Zv, using Nokoshi and CutR instead of
    ''' Nokoshi2 and CutR2, with the same contour sequence as NagaSiage.
    ''' </summary>
    Private Sub NagaCheck()
        '確認加工
        Try
            swc.WriteLine("G00X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            Dim ZFz As Double
            If ZFchange > 0 Then
                ZFz = Zv + ZFchange
            Else
                ZFz = Zv
            End If
            swc.WriteLine("G00Z" + Format(ZFz, "0.000"))
            ' The feed descent goes to Zv itself, not below it. M01 then writes an optional stop,
            ' and M03 starts the spindle before any horizontal move.
            swc.WriteLine("G01Z" + Format(Zv, "0.000"))
            swc.WriteLine("M01")
            swc.WriteLine("M03")

            Dim i As Integer
            Dim txx, tyy, tcc As Double
            ' Same size rule as NagaSiage but with Nokoshi; e.g. Tate=20, Nokoshi=1 gives txx=18
            ' and tcc=9.
            txx = Tate - Nokoshi * 2
            tyy = Yoko - Nokoshi * 2
            tcc = txx / 2
            Kakudo(txx, tyy, tcc, CutR, 1)
            If AprR > CutR Then
                swc.WriteLine("G01X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000"))
                swc.WriteLine("G03X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000") + "I" + Format(cnt1(1) - xy1(1), "0.000") + "J" + Format(cnt1(2) - xy1(2), "0.000"))
            Else
                swc.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
            End If
            swc.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
            If tcc > CutR Then
                swc.WriteLine("G03X" + Format(Xv + xy6(1), "0.000") + "Y" + Format(Yv + xy6(2), "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
            End If
            swc.WriteLine("G01X" + Format(Xv + xy7(1), "0.000") + "Y" + Format(Yv + xy7(2), "0.000"))
            If tcc > CutR Then
                swc.WriteLine("G03X" + Format(Xv + xy10(1), "0.000") + "Y" + Format(Yv + xy10(2), "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
            End If
            swc.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
            ' movf gets xy2 with both xy22 and xy33 here, and gets xy2 with xy33 again after each
            ' inner contour. Below, the tool moves to xy33 after the center stroke and to xy22
            ' before the exit arc.
            movf(3, xy2, xy22)
            movf(3, xy2, xy33)


            ' Here the inner contours depend on SimaKakou, where NagaSiage tests TeimenSiage.
            If SimaFlag = 1 And SimaKakou = 1 Then
                swc.WriteLine("(-- INNER --)")
                For i = 2 To Honsu
                    txx = tateAry(i)
                    tyy = yokoAry(i)
                    tcc = CornerAry(i)
                    Kakudo(txx, tyy, tcc, CutR, 0)
                    swc.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                    swc.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                    If tcc > CutR Then
                        swc.WriteLine("G03X" + Format(Xv + xy6(1), "0.000") + "Y" + Format(Yv + xy6(2), "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
                    End If
                    swc.WriteLine("G01X" + Format(Xv + xy7(1), "0.000") + "Y" + Format(Yv + xy7(2), "0.000"))
                    If tcc > CutR Then
                        swc.WriteLine("G03X" + Format(Xv + xy10(1), "0.000") + "Y" + Format(Yv + xy10(2), "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
                    End If
                    swc.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                    movf(3, xy2, xy33)
                Next

                If CenFlag = 1 Then
                    txx = tateAry(Honsu + 1)
                    tyy = yokoAry(Honsu + 1)
                    tcc = CornerAry(Honsu + 1)
                    Kakudo(txx, tyy, tcc, CutR, 0)
                    swc.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                    swc.WriteLine("G01X" + Format(Xv + xy10(1), "0.000") + "Y" + Format(Yv + xy10(2), "0.000"))
                    ' After the center stroke, the tool moves to xy33 at cutting depth without
                    ' retracting.
                    swc.WriteLine("G01X" + Format(Xv + xy33(1), "0.000") + "Y" + Format(Yv + xy33(2), "0.000"))
                End If
                ' This move to xy22 is written inside the inner branch only; without inner
                ' contours, the tool is already at the outer xy2.
                swc.WriteLine("G01X" + Format(Xv + xy22(1), "0.000") + "Y" + Format(Yv + xy22(2), "0.000"))
            End If

            ' Kakudo runs again on the outer size because inner contours may have called it with
            ' other sizes, and the exit arc reads xy2, xy11 and cnt1 for the outer contour.
            txx = Tate - Nokoshi * 2
            tyy = Yoko - Nokoshi * 2
            tcc = txx / 2
            Kakudo(txx, tyy, tcc, CutR, 0)
            If AprR > CutR Then
                swc.WriteLine("G03X" + Format(Xv + xy11(1), "0.000") + "Y" + Format(Yv + xy11(2), "0.000") + "I" + Format(cnt1(1) - xy2(1), "0.000") + "J" + Format(cnt1(2) - xy2(2), "0.000"))
            End If
            swc.WriteLine("G01X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            swc.WriteLine("G00Z" + Format(RapidZ, "0.000"))
        Catch ex As Exception    '例外が発生したときの処理
            MsgBox(ex.Message)  'エラーメッセージを表示
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens on the folder currently typed in txtDir, and the text box changes only
        ' when OK is pressed.
        FolderBrowserDialog1.SelectedPath = txtDir.Text '選択されるフォルダ
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Settings and grid rows are saved on every close, whether through Cancel or the window
    ''' itself.
    ''' </summary>
    Private Sub FormNagaAna_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' The settings file is read back by position, so these lines must stay in the same
            ' order as the reads in FormNagaAna_Load.
            Dim swd As StreamWriter = New StreamWriter(Curdr + "\Nagaana.ini")
            swd.WriteLine(txtDia.Text)
            swd.WriteLine(txtD.Text)
            swd.WriteLine(txtPitch.Text)
            swd.WriteLine(txtFeed.Text)
            swd.WriteLine(txtSpeed.Text)
            swd.WriteLine(txtD2.Text)
            swd.WriteLine(txtKaisu.Text)
            swd.WriteLine(txtFeed2.Text)
            swd.WriteLine(txtSpeed2.Text)
            swd.WriteLine(txtZrapid.Text)
            swd.WriteLine(txtRr.Text)
            swd.WriteLine(txtZFchange.Text)
            swd.WriteLine(txtRH.Text)
            swd.WriteLine(txtFH.Text)
            swd.WriteLine(txtYoko.Text)
            swd.WriteLine(txtTate.Text)
            ' Option choices are saved as digits: G92 as 1 or 0, the unit as 1 for rbnUnit1, 2 for
            ' rbnUnit1000 and 3 otherwise, and the NC choice as 1 or 0.
            If RdoBtnYes.Checked = True Then
                swd.WriteLine("1")
            Else
                swd.WriteLine("0")
            End If
            If rbnUnit1.Checked = True Then
                swd.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                swd.WriteLine("2")
            Else
                swd.WriteLine("3")
            End If
            If rbnNC.Checked = True Then
                swd.WriteLine("1")
            Else
                swd.WriteLine("0")
            End If
            swd.WriteLine(txtDir.Text)
            swd.WriteLine(txtFile.Text)
            swd.WriteLine(txtFile2.Text)
            swd.WriteLine(txtFile3.Text)
            swd.Close()

            Dim k As Integer
            ' Each row is written as four values separated by single spaces, the format
            ' FormNagaAna_Load splits on.
            Using sw As StreamWriter = New StreamWriter(Curdr + "\NagaanaData.ini")
            ' The loop stores into the shared Xv, Yv, Zv, Av and Num2 fields, so closing
            ' overwrites whatever they held.
            Num2 = DataGridView1.RowCount
            For k = 0 To Num2 - 1
                Xv = DataGridView1(0, k).Value
                Yv = DataGridView1(1, k).Value
                Zv = DataGridView1(2, k).Value
                Av = DataGridView1(3, k).Value
                ' Writing stops at the first row whose four values are all zero. An empty cell
                ' converts to 0, so a blank row such as the grid's new-row line ends the file, and
                ' later rows are not saved.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
                sw.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next
            sw.Close()
            End Using

        Catch ex As Exception    '例外が発生したときの処理
            ' A write failure is only reported; the close is not cancelled, so the form still
            ' closes.
            If English Then
                MsgBox(Curdr & "Nagaana.ini or NagaanaData.ini file is can't Write." & vbCrLf & ex.Message, , "Error!") 'エラーメッセージを表示
            Else
                MsgBox(Curdr & "Nagaana.ini または、NagaanaData.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！") 'エラーメッセージを表示
            End If
        End Try
    End Sub

    Private Sub FormNagaAna_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Curdr is set here from the executable's folder, and the closing handler builds its paths
        ' from it.
        Curdr = Application.StartupPath
        Try
            If System.IO.File.Exists(Curdr + "\Nagaana.ini") Then
                ' Lines are read in the order FormClosing writes them; once the file runs out,
                ' ReadLine returns Nothing and later boxes are left empty.
                Using sr As StreamReader = New StreamReader(Curdr + "\Nagaana.ini")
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
                txtRr.Text = sr.ReadLine
                txtZFchange.Text = sr.ReadLine
                txtRH.Text = sr.ReadLine
                txtFH.Text = sr.ReadLine
                txtYoko.Text = sr.ReadLine
                txtTate.Text = sr.ReadLine
                G92 = sr.ReadLine
                DataUnit = sr.ReadLine
                NCflag = sr.ReadLine
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                ' Code 1 selects rbnUnit1 and 2 selects rbnUnit1000; any other value, including
                ' the 3 that FormClosing writes, selects rbnUnit100.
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

            ' Each line is split on single spaces into four numbers. A line with fewer fields or a
            ' non-numeric value throws, so later lines are not loaded.
            If System.IO.File.Exists(Curdr + "\NagaanaData.ini") Then
                Dim st As String
                Dim lst() As String
                Dim k As Integer
                Using sr As StreamReader = New StreamReader(Curdr + "\NagaanaData.ini")
                k = 0
                Do
                    st = sr.ReadLine
                    If st Is Nothing Then Exit Do
                    lst = st.Split(CType(" ", Char))
                    ' k counts rows added from the file and is the row index for the new cells,
                    ' starting at 0.
                    DataGridView1.Rows.Add()
                    DataGridView1(0, k).Value = CDbl(lst(0))
                    DataGridView1(1, k).Value = CDbl(lst(1))
                    DataGridView1(2, k).Value = CDbl(lst(2))
                    DataGridView1(3, k).Value = CDbl(lst(3))
                    k = k + 1
                Loop
                sr.Close()
                End Using
            End If

            ' The English captions are set inside the same Try, so a read failure above skips them
            ' and the form keeps its default captions.
            If English = True Then
                Me.Text = "LONG HOLE (TOOL CENTER)"
                Label1.Text = "LONG HOLE (TOOL CENTER)"
                Label19.Text = "Height of Rapid Move"
                Label6.Text = "Z Down"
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

        Catch ex As Exception    '例外が発生したときの処理
            If English Then
                MsgBox(Curdr & "\Nagaana.ini or \NagaanaData.ini can't read." & vbCrLf & ex.Message) 'エラーメッセージを表示
            Else
                MsgBox(Curdr & "\Nagaana.iniまたは、\NagaanaData.iniファイルが読めません。" & vbCrLf & ex.Message) 'エラーメッセージを表示
            End If
        End Try

    End Sub

    ''' <summary>
    ''' The plot window opens only when analysis(0) returns True, the file at FilePath exists and
    ''' ncplotC does not return 1; otherwise a message or nothing is shown.
    ''' </summary>
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click

        ' The Using block disposes the graph form on every exit, including the early Exit Sub
        ' paths.
        Using fg As FormGraphCircle = New FormGraphCircle

        If analysis(0) Then
            If Not System.IO.File.Exists(FilePath) Then
                If English Then
                    MessageBox.Show("There is no Roughing file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            ' ZukeiPlot(1) runs before ncplotC reads FilePath, and a result of 1 from ncplotC
            ' counts as an error.
            ZukeiPlot(1)
            If ncplotC(FilePath) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If

            fg.ShowDialog()
        End If
        End Using

    End Sub

End Class
