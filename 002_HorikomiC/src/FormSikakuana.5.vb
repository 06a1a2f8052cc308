' Writes G-code for a rectangular pocket with corner radii, and saves the form's settings when it
' closes. SikakuSiage writes finishing laps to swf, and SikakuCheck writes a single check path to
' swc. Both take the centre from Xv, Yv and Zv. Both call Kakudo, which fills the shared point
' arrays xy1–xy11 and arc centres cnt1–cnt5 for one size, so every move must come after the Kakudo
' call for the contour it traces. Every coordinate written is the centre plus a point offset, with
' three decimals. Neither method opens or closes its writer; the caller owns both.
Option Explicit On
Imports System.IO
Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves to the centre, plunges, and approaches the contour shrunk by Nokoshi2 on each side. It
    ''' traces that contour Kaisu times, then either traces the inner contours or leaves along the
    ''' exit arc, and retracts to RapidZ. If any exception occurs, only its message is shown, and no
    ''' further lines are written.
    ''' </summary>
    Private Sub SikakuSiage()
        Try
            Dim siage, J As Integer
            Dim Ztmp As Double
            Dim Zsiagez, Zsiage2 As Double
            ' Both depths are measured down from Zv. With Zv=0, FinishH=0.1 and RoughH=0.05,
            ' Zsiagez is -0.1 and Zsiage2 is -0.05.
            Zsiagez = Zv - FinishH
            Zsiage2 = Zv - RoughH
            swf.WriteLine("G00" + "X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            ' A positive ZFchange stops the rapid move that far above Zv, so the last stretch is a
            ' feed move. With Zv=-5 and ZFchange=2, the rapid goes to Z-3.000. Zero or a negative
            ' value rapids straight to Zv.
            If ZFchange > 0 Then
                Ztmp = Zv + ZFchange
            Else
                Ztmp = Zv
            End If
            swf.WriteLine("G00" + "Z" + Format(Ztmp, "0.000"))
            ' The first feed plunge goes to the higher of the two depths. In the example above,
            ' that is Z-0.050.
            If Zsiage2 > Zsiagez Then
                swf.WriteLine("G01" + "Z" + Format(Zsiage2, "0.000"))
            Else
                swf.WriteLine("G01" + "Z" + Format(Zsiagez, "0.000"))
            End If

            Dim Tate2, Yoko2, CornerR2 As Double
            ' Each side loses the stock allowance twice and the corner radius loses it once.
            ' Tate=50, Yoko=30, CornerR=5 and Nokoshi2=0.2 give 49.6, 29.6 and 4.8.
            Tate2 = Tate - (Nokoshi2 * 2)
            Yoko2 = Yoko - (Nokoshi2 * 2)
            CornerR2 = CornerR - Nokoshi2
            ' Kakudo has to run here because every xy and cnt array used below comes from this
            ' call.
            Kakudo(Tate2, Yoko2, CornerR2, CutR2, 1)
            ' When the plunge stopped at the shallower Zsiage2, the move to xy1 also descends to
            ' Zsiagez, so the remaining depth is cut while travelling.
            If Zsiage2 > Zsiagez Then
                swf.WriteLine("G01" + "X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000") + "Z" + Format(Zsiagez, "0.000"))
            Else
                swf.WriteLine("G01" + "X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000"))
            End If
            If AprR > CutR2 Then
                swf.WriteLine("G03" + "X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000") + "I" + Format(cnt1(1) - xy1(1), "0.000") + "J" + Format(cnt1(2) - xy1(2), "0.000"))
            End If
            movf(3, xy2, xy22)

            ' Each lap retraces the same contour at the same depth and is labelled with a comment
            ' line. If Kaisu is below 1, no lap is written.
            For siage = 1 To Kaisu
                swf.WriteLine("(-- " + Format(siage, "0") + " TIMES --)")
                swf.WriteLine("G01" + "X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                ' A corner arc is written only when the offset corner radius exceeds the cutter
                ' radius. Otherwise the two straight moves meet at a sharp corner.
                If CornerR2 > CutR2 Then
                    swf.WriteLine("G03" + "X" + Format(Xv + xy4(1), "0.000") + "Y" + Format(Yv + xy4(2), "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
                End If
                swf.WriteLine("G01" + "X" + Format(Xv + xy5(1), "0.000") + "Y" + Format(Yv + xy5(2), "0.000"))
                If CornerR2 > CutR2 Then
                    swf.WriteLine("G03" + "X" + Format(Xv + xy6(1), "0.000") + "Y" + Format(Yv + xy6(2), "0.000") + "I" + Format(cnt3(1) - xy5(1), "0.000") + "J" + Format(cnt3(2) - xy5(2), "0.000"))
                End If
                swf.WriteLine("G01" + "X" + Format(Xv + xy7(1), "0.000") + "Y" + Format(Yv + xy7(2), "0.000"))
                If CornerR2 > CutR2 Then
                    swf.WriteLine("G03" + "X" + Format(Xv + xy8(1), "0.000") + "Y" + Format(Yv + xy8(2), "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
                End If
                swf.WriteLine("G01" + "X" + Format(Xv + xy9(1), "0.000") + "Y" + Format(Yv + xy9(2), "0.000"))
                If CornerR2 > CutR2 Then
                    swf.WriteLine("G03" + "X" + Format(Xv + xy10(1), "0.000") + "Y" + Format(Yv + xy10(2), "0.000") + "I" + Format(cnt5(1) - xy9(1), "0.000") + "J" + Format(cnt5(2) - xy9(2), "0.000"))
                End If
                ' Every lap ends at xy2, where it began, so the next lap and the exit arc both
                ' start from the same point.
                swf.WriteLine("G01" + "X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
            Next

            ' VB's And evaluates both flags; both must equal 1 for the inner contours to be
            ' written.
            If SimaFlag = 1 And TeimenSiage = 1 Then
                swf.WriteLine("(-- INNER --)")
                ' Inner sizes are read from index 2 up to Honsu, so index 1 is not read here. If
                ' Honsu is below 2, no inner contour is written.
                For J = 2 To Honsu
                    Tate2 = tateAry(J)
                    Yoko2 = yokoAry(J)
                    CornerR2 = CornerAry(J)
                    ' This call overwrites the shared arrays with the inner size, so the outer
                    ' contour's points are no longer available after it.
                    Kakudo(Tate2, Yoko2, CornerR2, CutR2, 0)
                    ' Each inner contour is entered by a straight move to its own xy2 and closes
                    ' back there.
                    swf.WriteLine("G01" + "X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                    swf.WriteLine("G01" + "X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                    If CornerR2 > CutR2 Then
                        swf.WriteLine("G03" + "X" + Format(Xv + xy4(1), "0.000") + "Y" + Format(Yv + xy4(2), "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
                    End If
                    swf.WriteLine("G01" + "X" + Format(Xv + xy5(1), "0.000") + "Y" + Format(Yv + xy5(2), "0.000"))
                    If CornerR2 > CutR2 Then
                        swf.WriteLine("G03" + "X" + Format(Xv + xy6(1), "0.000") + "Y" + Format(Yv + xy6(2), "0.000") + "I" + Format(cnt3(1) - xy5(1), "0.000") + "J" + Format(cnt3(2) - xy5(2), "0.000"))
                    End If
                    swf.WriteLine("G01" + "X" + Format(Xv + xy7(1), "0.000") + "Y" + Format(Yv + xy7(2), "0.000"))
                    If CornerR2 > CutR2 Then
                        swf.WriteLine("G03" + "X" + Format(Xv + xy8(1), "0.000") + "Y" + Format(Yv + xy8(2), "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
                    End If
                    swf.WriteLine("G01" + "X" + Format(Xv + xy9(1), "0.000") + "Y" + Format(Yv + xy9(2), "0.000"))
                    If CornerR2 > CutR2 Then
                        swf.WriteLine("G03" + "X" + Format(Xv + xy10(1), "0.000") + "Y" + Format(Yv + xy10(2), "0.000") + "I" + Format(cnt5(1) - xy9(1), "0.000") + "J" + Format(cnt5(2) - xy9(2), "0.000"))
                    End If
                    swf.WriteLine("G01" + "X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                Next
                ' The entry at Honsu+1 is cut as two straight moves through xy4 and xy8 of that
                ' size, not as a closed contour.
                If CenFlag = 1 Then
                    Tate2 = tateAry(Honsu + 1)
                    Yoko2 = yokoAry(Honsu + 1)
                    CornerR2 = CornerAry(Honsu + 1)
                    Kakudo(Tate2, Yoko2, CornerR2, CutR2, 0)
                    swf.WriteLine("G01" + "X" + Format(Xv + xy4(1), "0.000") + "Y" + Format(Yv + xy4(2), "0.000"))
                    swf.WriteLine("G01" + "X" + Format(Xv + xy8(1), "0.000") + "Y" + Format(Yv + xy8(2), "0.000"))
                End If
            Else
                ' The exit arc runs from xy2 to xy11 around cnt1, and is written only under the
                ' same AprR test as the approach arc.
                If AprR > CutR2 Then
                    swf.WriteLine("G03" + "X" + Format(Xv + xy11(1), "0.000") + "Y" + Format(Yv + xy11(2), "0.000") + "I" + Format(cnt1(1) - xy2(1), "0.000") + "J" + Format(cnt1(2) - xy2(2), "0.000"))
                End If
                swf.WriteLine("G01" + "X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            End If
            ' When the inner branch ran, the retract happens wherever the last inner move ended.
            ' The exit arc and the return to the centre belong only to the Else branch.
            swf.WriteLine("G00" + "Z" + Format(RapidZ, "0.000"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes one check pass to swc. It uses Nokoshi and CutR, feeds straight to Zv, and writes M01
    ''' then M03 before moving. It traces the outer contour once, then the inner contours if
    ''' SimaKakou is set, and leaves through the exit arc to the centre.
    ''' </summary>
    Private Sub SikakuCheck()
        Try
            Dim Zsimaz As Double
            swc.WriteLine("G00" + "X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            If ZFchange > 0 Then
                Zsimaz = Zv + ZFchange
            Else
                Zsimaz = Zv
            End If
            swc.WriteLine("G00" + "Z" + Format(Zsimaz, "0.000"))
            swc.WriteLine("G01" + "Z" + Format(Zv, "0.000"))
            swc.WriteLine("M01")
            swc.WriteLine("M03")
            Dim J As Integer
            Dim Tate2, Yoko2, CornerR2 As Double
            ' This pass uses Nokoshi and CutR rather than Nokoshi2 and CutR2, so its contour can
            ' differ in size from the finishing laps.
            Tate2 = Tate - (Nokoshi * 2)
            Yoko2 = Yoko - (Nokoshi * 2)
            CornerR2 = CornerR - Nokoshi
            Kakudo(Tate2, Yoko2, CornerR2, CutR, 1)
            swc.WriteLine("G01" + "X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000"))
            If AprR > CutR Then
                swc.WriteLine("G03" + "X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000") + "I" + Format(cnt1(1) - xy1(1), "0.000") + "J" + Format(cnt1(2) - xy1(2), "0.000"))
            End If
            swc.WriteLine("G01" + "X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
            If CornerR2 > CutR Then
                swc.WriteLine("G03" + "X" + Format(Xv + xy4(1), "0.000") + "Y" + Format(Yv + xy4(2), "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
            End If
            swc.WriteLine("G01" + "X" + Format(Xv + xy5(1), "0.000") + "Y" + Format(Yv + xy5(2), "0.000"))
            If CornerR2 > CutR Then
                swc.WriteLine("G03" + "X" + Format(Xv + xy6(1), "0.000") + "Y" + Format(Yv + xy6(2), "0.000") + "I" + Format(cnt3(1) - xy5(1), "0.000") + "J" + Format(cnt3(2) - xy5(2), "0.000"))
            End If
            swc.WriteLine("G01" + "X" + Format(Xv + xy7(1), "0.000") + "Y" + Format(Yv + xy7(2), "0.000"))
            If CornerR2 > CutR Then
                swc.WriteLine("G03" + "X" + Format(Xv + xy8(1), "0.000") + "Y" + Format(Yv + xy8(2), "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
            End If
            swc.WriteLine("G01" + "X" + Format(Xv + xy9(1), "0.000") + "Y" + Format(Yv + xy9(2), "0.000"))
            If CornerR2 > CutR Then
                swc.WriteLine("G03" + "X" + Format(Xv + xy10(1), "0.000") + "Y" + Format(Yv + xy10(2), "0.000") + "I" + Format(cnt5(1) - xy9(1), "0.000") + "J" + Format(cnt5(2) - xy9(2), "0.000"))
            End If
            swc.WriteLine("G01" + "X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
            ' xy2 of the outer contour is handed to movf together with xy22 and xy33 before any
            ' inner Kakudo call replaces the arrays. The final return move reads xy22.
            movf(3, xy2, xy22)
            movf(3, xy2, xy33)
            If SimaFlag = 1 And SimaKakou = 1 Then
                swc.WriteLine("(-- INNER --)")
                For J = 2 To Honsu
                    Tate2 = tateAry(J)
                    Yoko2 = yokoAry(J)
                    CornerR2 = CornerAry(J)
                    Kakudo(Tate2, Yoko2, CornerR2, CutR, 0)
                    swc.WriteLine("G01" + "X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                    swc.WriteLine("G01" + "X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                    If CornerR2 > CutR Then
                        swc.WriteLine("G03" + "X" + Format(Xv + xy4(1), "0.000") + "Y" + Format(Yv + xy4(2), "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
                    End If
                    swc.WriteLine("G01" + "X" + Format(Xv + xy5(1), "0.000") + "Y" + Format(Yv + xy5(2), "0.000"))
                    If CornerR2 > CutR Then
                        swc.WriteLine("G03" + "X" + Format(Xv + xy6(1), "0.000") + "Y" + Format(Yv + xy6(2), "0.000") + "I" + Format(cnt3(1) - xy5(1), "0.000") + "J" + Format(cnt3(2) - xy5(2), "0.000"))
                    End If
                    swc.WriteLine("G01" + "X" + Format(Xv + xy7(1), "0.000") + "Y" + Format(Yv + xy7(2), "0.000"))

                    If CornerR2 > CutR Then
                        swc.WriteLine("G03" + "X" + Format(Xv + xy8(1), "0.000") + "Y" + Format(Yv + xy8(2), "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
                    End If
                    swc.WriteLine("G01" + "X" + Format(Xv + xy9(1), "0.000") + "Y" + Format(Yv + xy9(2), "0.000"))
                    If CornerR2 > CutR Then
                        swc.WriteLine("G03" + "X" + Format(Xv + xy10(1), "0.000") + "Y" + Format(Yv + xy10(2), "0.000") + "I" + Format(cnt5(1) - xy9(1), "0.000") + "J" + Format(cnt5(2) - xy9(2), "0.000"))
                    End If
                    swc.WriteLine("G01" + "X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                    movf(3, xy2, xy33)
                Next
                If CenFlag = 1 Then
                    Tate2 = tateAry(Honsu + 1)
                    Yoko2 = yokoAry(Honsu + 1)
                    CornerR2 = CornerAry(Honsu + 1)
                    Kakudo(Tate2, Yoko2, CornerR2, CutR, 0)
                    swc.WriteLine("G01" + "X" + Format(Xv + xy4(1), "0.000") + "Y" + Format(Yv + xy4(2), "0.000"))
                    swc.WriteLine("G01" + "X" + Format(Xv + xy8(1), "0.000") + "Y" + Format(Yv + xy8(2), "0.000"))
                    swc.WriteLine("G01" + "X" + Format(Xv + xy33(1), "0.000") + "Y" + Format(Yv + xy33(2), "0.000"))
                End If
                ' After the inner work, the tool returns to xy22.
                swc.WriteLine("G01" + "X" + Format(Xv + xy22(1), "0.000") + "Y" + Format(Yv + xy22(2), "0.000"))
            End If
            ' Kakudo is called again for the outer size because the inner calls overwrote xy11,
            ' cnt1 and xy2. Without this call, the exit arc would use the last inner contour's
            ' points.
            Tate2 = Tate - (Nokoshi * 2)
            Yoko2 = Yoko - (Nokoshi * 2)
            CornerR2 = CornerR - Nokoshi
            Kakudo(Tate2, Yoko2, CornerR2, CutR, 0)
            If AprR > CutR Then
                swc.WriteLine("G03" + "X" + Format(Xv + xy11(1), "0.000") + "Y" + Format(Yv + xy11(2), "0.000") + "I" + Format(cnt1(1) - xy2(1), "0.000") + "J" + Format(cnt1(2) - xy2(2), "0.000"))
            End If
            swc.WriteLine("G01" + "X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            swc.WriteLine("G00" + "Z" + Format(RapidZ, "0.000"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The dialog opens at the current folder text, and txtDir changes only when the user confirms
    ''' with OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If (FolderBrowserDialog1.ShowDialog() = DialogResult.OK) Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saves every setting to Shikaku.ini and the coordinate grid to ShikakuData.ini in Curdr. The
    ''' handler never sets e.Cancel, so the form closes even when writing fails.
    ''' </summary>
    Private Sub FormSikakuana_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim i As Integer
        Try
            ' One value is written per line, and the line order is the file layout, so any reader
            ' of this file must use the same order.
            Dim sw As New StreamWriter(Curdr & "\Shikaku.ini")
            sw.WriteLine(txtDia.Text)
            sw.WriteLine(txtD.Text)
            sw.WriteLine(txtPitch.Text)
            sw.WriteLine(txtFeed.Text)
            sw.WriteLine(txtSpeed.Text)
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
            sw.WriteLine(txtCornerR.Text)
            ' Option buttons are stored as codes. The units group writes 1, 2 or 3, and the others
            ' write 1 or 0.
            If RdoBtnYes.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            If rbnUnit1.Checked = True Then
                sw.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                sw.WriteLine("2")
            Else
                sw.WriteLine("3")
            End If
            If rbnNC.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            sw.WriteLine(txtDir.Text)
            sw.WriteLine(txtFile.Text)
            sw.WriteLine(txtFile2.Text)
            sw.WriteLine(txtFile3.Text)
            If RbnDeepYes.Checked = True Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
            sw.WriteLine(ZUpFlag.ToString)
            sw.WriteLine(DwellFlag.ToString)
            sw.WriteLine(DepthPich.ToString)
            sw.WriteLine(Zup.ToString)
            ' The count is written before the entries so that a reader knows how many dwell lines
            ' follow. DwellStr is read from index 1 through ListCount.
            sw.WriteLine(ListCount.ToString)
            For i = 1 To ListCount
                sw.WriteLine(DwellStr(i))
            Next

            sw.Close()

            ' Each saved row holds X, Y, Z and A separated by single spaces. The loop reuses the
            ' shared fields Xv, Yv, Zv, Av and Num2, so their values change on close.
            Using sw2 As New StreamWriter(Curdr & "\ShikakuData.ini")
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                Xv = CDbl(DataGridView1.Item(0, i).Value)
                Yv = CDbl(DataGridView1.Item(1, i).Value)
                Zv = CDbl(DataGridView1.Item(2, i).Value)
                Av = CDbl(DataGridView1.Item(3, i).Value)
                ' The first row whose four values are all zero ends the save. That row and every
                ' row after it are not written.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                    Exit For
                End If
                sw2.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next
            End Using
        Catch ex As Exception
            ' The message language follows the English flag. Curdr is joined directly to the file
            ' name in the message text.
            If English Then
                MsgBox(Curdr & "Shikaku.ini or ShikakuData.ini file is can't Write." & vbCrLf & ex.Message, , "Error!")
            Else
                MsgBox(Curdr & "Shikaku.ini または、ShikakuData.iniファイルが書き込めません。" & vbCrLf & ex.Message, , "エラー！")
            End If
        End Try
    End Sub

End Class
