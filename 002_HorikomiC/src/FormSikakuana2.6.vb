' Generates G-code for a square pocket and saves the form's settings. SikakuSiage writes the
' finishing path to swf, and SikakuCheck writes a one-pass outline path to swc. Both call Kakudo
' and then read the shared point arrays xy1–xy11 and centers cnt1–cnt5, adding the pocket center
' Xv, Yv to each point, so every Kakudo call replaces the geometry that the following lines emit.
' Inner contours come from tateAry, yokoAry and CornerAry at indices 2 to Honsu, and index Honsu +
' 1 holds an optional center element. On closing, the form writes its settings and grid rows to
' two ini files in Curdr in a fixed line order.
Imports System.IO

Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the finishing toolpath for one pocket centered at Xv, Yv. It goes down to finish
    ''' depth, runs the offset outer contour Kaisu times, and then either cuts the inner contours or
    ''' leaves along the exit arc. It ends with a rapid retract to RapidZ.
    ''' </summary>
    Private Sub SikakuSiage()
        Try
            Dim tmpz As Double, tmpzf As Double
            Dim i As Integer, kk As Integer

            ' Depths are measured down from Zv. For example, Zv = 0, FinishH = 10 and RoughH = 8
            ' give tmpz = -10 and tmpzf = -8.
            tmpz = Zv - FinishH
            tmpzf = Zv - RoughH

            swf.WriteLine("G00X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            ' A positive ZFchange makes the rapid stop that far above Zv, so the rest of the way
            ' down is a feed move.
            If ZFchange > 0 Then
                swf.WriteLine("G00Z" + Format(Zv + ZFchange, "0.000"))
            Else
                swf.WriteLine("G00Z" + Format(Zv, "0.000"))
            End If
            ' When the rough depth is shallower than the finish depth (-8 > -10 in the example),
            ' the tool feeds only to the rough floor here. The last step down to tmpz happens
            ' during the move to xy1.
            If tmpzf > tmpz Then
                swf.WriteLine("G01Z" + Format(tmpzf, "0.000"))
            Else
                swf.WriteLine("G01Z" + Format(tmpz, "0.000"))
            End If

            Dim tmptate As Double
            Dim tmpyoko As Double
            Dim tmpcrnr As Double
            ' The finish allowance Nokoshi2 is taken off both sides and off the corner radius. For
            ' example, Tate 50, Yoko 30, CornerR 5 and Nokoshi2 0.5 give 49, 29 and 4.5.
            tmptate = Tate - (Nokoshi2 * 2)
            tmpyoko = Yoko - (Nokoshi2 * 2)
            tmpcrnr = (CornerR - Nokoshi2)
            ' Kakudo must run before the lines below, because they read the xy and cnt arrays that
            ' this call fills for the outer contour.
            Kakudo(tmptate, tmpyoko, tmpcrnr, CutR2, 1)

            ' In the shallower-rough case, this line ramps to tmpz while it moves out to xy1, so
            ' the tool does not plunge straight to the finish floor.
            If tmpzf > tmpz Then
                swf.WriteLine("G01X" + Format(xy1(1) + Xv, "0.000") + "Y" + Format(xy1(2) + Yv, "0.000") + "Z" + Format(tmpz, "0.000"))
            Else
                swf.WriteLine("G01X" + Format(xy1(1) + Xv, "0.000") + "Y" + Format(xy1(2) + Yv, "0.000"))
            End If
            If AprR > CutR2 Then
                swf.WriteLine("G03X" + Format(xy2(1) + Xv, "0.000") + "Y" + Format(xy2(2) + Yv, "0.000") + "I" + Format(cnt1(1) - xy1(1), "0.000") + "J" + Format(cnt1(2) - xy1(2), "0.000"))
            End If
            ' movf is called here with xy2 and xy22, while xy2 still holds the outer start point.
            Call movf(3, xy2, xy22)

            Dim kaisu2 As Integer

            ' Each pass traces the same contour at the same depth. With Kaisu = 0 the loop does
            ' not run, so no contour is cut.
            For kaisu2 = 1 To Kaisu
                swf.WriteLine("(-- " + Format(kaisu2, "0") + " " + "TIMES" + " --)")
                swf.WriteLine("G01X" + Format(xy3(1) + Xv, "0.000") + "Y" + Format(xy3(2) + Yv, "0.000"))
                ' A corner arc is only output when the offset corner radius exceeds the tool
                ' radius. With tmpcrnr 4.5 and CutR2 3 the arc is cut; with tmpcrnr 2 it is
                ' skipped and the next G01 goes on to the next side.
                If (tmpcrnr > CutR2) Then
                    swf.WriteLine("G03X" + Format(xy4(1) + Xv, "0.000") + "Y" + Format(xy4(2) + Yv, "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
                End If
                swf.WriteLine("G01X" + Format(xy5(1) + Xv, "0.000") + "Y" + Format(xy5(2) + Yv, "0.000"))
                If (tmpcrnr > CutR2) Then
                    swf.WriteLine("G03X" + Format(xy6(1) + Xv, "0.000") + "Y" + Format(xy6(2) + Yv, "0.000") + "I" + Format(cnt3(1) - xy5(1), "0.000") + "J" + Format(cnt3(2) - xy5(2), "0.000"))
                End If
                swf.WriteLine("G01X" + Format(xy7(1) + Xv, "0.000") + "Y" + Format(xy7(2) + Yv, "0.000"))
                If (tmpcrnr > CutR2) Then
                    swf.WriteLine("G03X" + Format(xy8(1) + Xv, "0.000") + "Y" + Format(xy8(2) + Yv, "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
                End If
                swf.WriteLine("G01X" + Format(xy9(1) + Xv, "0.000") + "Y" + Format(xy9(2) + Yv, "0.000"))
                If (tmpcrnr > CutR2) Then
                    swf.WriteLine("G03X" + Format(xy10(1) + Xv, "0.000") + "Y" + Format(xy10(2) + Yv, "0.000") + "I" + Format(cnt5(1) - xy9(1), "0.000") + "J" + Format(cnt5(2) - xy9(2), "0.000"))
                End If
                ' Returning to xy2 closes the loop, so the next pass and the inner contours start
                ' from the same point.
                swf.WriteLine("G01X" + Format(xy2(1) + Xv, "0.000") + "Y" + Format(xy2(2) + Yv, "0.000"))
            Next kaisu2

            ' Inner contours are only finished when both SimaFlag and TeimenSiage are 1. Otherwise
            ' the tool leaves along the exit arc.
            If SimaFlag = 1 And TeimenSiage = 1 Then
                swf.WriteLine("(-- INNER --)")
                ' Index 1 of the arrays is not used here because the outer contour was cut from
                ' Tate, Yoko and CornerR. With Honsu below 2 the loop does not run.
                For kk = 2 To Honsu
                    tmptate = tateAry(kk)
                    tmpyoko = yokoAry(kk)
                    tmpcrnr = CornerAry(kk)
                    ' This call replaces xy2–xy10 and cnt2–cnt5 with the points of inner contour
                    ' kk, at the same tool radius and depth.
                    Kakudo(tmptate, tmpyoko, tmpcrnr, CutR2, 0)  '<<<<<<<<<<--變更.97.02.18 Ver1.40 ----------------------
                    ' The feed move from the previous contour's end to this contour's xy2 stays at
                    ' the floor depth, with no retract.
                    swf.WriteLine("G01X" + Format(xy2(1) + Xv, "0.000") + "Y" + Format(xy2(2) + Yv, "0.000"))
                    swf.WriteLine("G01X" + Format(xy3(1) + Xv, "0.000") + "Y" + Format(xy3(2) + Yv, "0.000"))
                    If (tmpcrnr > CutR2) Then
                        swf.WriteLine("G03X" + Format(xy4(1) + Xv, "0.000") + "Y" + Format(xy4(2) + Yv, "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
                    End If
                    swf.WriteLine("G01X" + Format(xy5(1) + Xv, "0.000") + "Y" + Format(xy5(2) + Yv, "0.000"))
                    If (tmpcrnr > CutR2) Then
                        swf.WriteLine("G03X" + Format(xy6(1) + Xv, "0.000") + "Y" + Format(xy6(2) + Yv, "0.000") + "I" + Format(cnt3(1) - xy5(1), "0.000") + "J" + Format(cnt3(2) - xy5(2), "0.000"))
                    End If
                    swf.WriteLine("G01X" + Format(xy7(1) + Xv, "0.000") + "Y" + Format(xy7(2) + Yv, "0.000"))
                    If (tmpcrnr > CutR2) Then
                        swf.WriteLine("G03X" + Format(xy8(1) + Xv, "0.000") + "Y" + Format(xy8(2) + Yv, "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
                    End If
                    swf.WriteLine("G01X" + Format(xy9(1) + Xv, "0.000") + "Y" + Format(xy9(2) + Yv, "0.000"))
                    If (tmpcrnr > CutR2) Then
                        swf.WriteLine("G03X" + Format(xy10(1) + Xv, "0.000") + "Y" + Format(xy10(2) + Yv, "0.000") + "I" + Format(cnt5(1) - xy9(1), "0.000") + "J" + Format(cnt5(2) - xy9(2), "0.000"))
                    End If
                    swf.WriteLine("G01X" + Format(xy2(1) + Xv, "0.000") + "Y" + Format(xy2(2) + Yv, "0.000"))
                Next kk

                ' The center element at index Honsu + 1 is cut as a single straight stroke from
                ' xy4 to xy8, with no loop around it.
                If CenFlag = 1 Then '<<<<<------中心追加 97.02.17 Ver.1.30 Start ------------------------------------------------
                    tmptate = tateAry(Honsu + 1)
                    tmpyoko = yokoAry(Honsu + 1)
                    tmpcrnr = CornerAry(Honsu + 1)
                    Kakudo(tmptate, tmpyoko, tmpcrnr, CutR2, 0)
                    swf.WriteLine("G01X" + Format(xy4(1) + Xv, "0.000") + "Y" + Format(xy4(2) + Yv, "0.000"))
                    swf.WriteLine("G01X" + Format(xy8(1) + Xv, "0.000") + "Y" + Format(xy8(2) + Yv, "0.000"))
                End If  ' --------------------------------------------------- End 97.02.17 Ver.1.30 -----------------------------------
            Else
                If AprR > CutR2 Then
                    swf.WriteLine("G03X" + Format(xy11(1) + Xv, "0.000") + "Y" + Format(xy11(2) + Yv, "0.000") + "I" + Format(cnt1(1) - xy2(1), "0.000") + "J" + Format(cnt1(2) - xy2(2), "0.000"))
                End If
                ' Feeding back to Xv, Yv moves the tool off the wall before the retract.
                swf.WriteLine("G01X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            End If
            ' Both branches end with this rapid retract to RapidZ.
            swf.WriteLine("G00Z" + Format(RapidZ, "0.000"))

        Catch ex As Exception
            ' An exception only shows its message; the lines already written to swf stay in the
            ' output.
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Writes a check path to swc. It traces the rough-offset outer contour once at height Zv,
    ''' optionally adds the inner contours, and then leaves along the exit arc. No depth is taken
    ''' off Zv, so the shape is traced at the start height.
    ''' </summary>
    Private Sub SikakuCheck()
        Try
            Dim tmpz As Double, tmpzf As Double
            Dim kk As Integer
            swc.WriteLine("G00X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            If ZFchange > 0 Then
                swc.WriteLine("G00Z" + Format(Zv + ZFchange, "0.000"))
            Else
                swc.WriteLine("G00Z" + Format(Zv, "0.000"))
            End If
            ' The feed stops at Zv itself, unlike SikakuSiage, which subtracts FinishH or RoughH.
            swc.WriteLine("G01Z" + Format(Zv, "0.000"))
            ' M01 is an optional stop, and M03 starts the spindle clockwise, before any XY motion.
            swc.WriteLine("M01")
            swc.WriteLine("M03")
            Dim tmptate As Double
            Dim tmpyoko As Double
            Dim tmpcrnr As Double
            ' This path uses the rough allowance Nokoshi and the tool radius CutR, not Nokoshi2
            ' and CutR2.
            tmptate = Tate - (Nokoshi * 2)
            tmpyoko = Yoko - (Nokoshi * 2)
            tmpcrnr = (CornerR - Nokoshi)
            Kakudo(tmptate, tmpyoko, tmpcrnr, CutR, 1)
            swc.WriteLine("G01X" + Format(xy1(1) + Xv, "0.000") + "Y" + Format(xy1(2) + Yv, "0.000"))
            If AprR > CutR Then
                swc.WriteLine("G03X" + Format(xy2(1) + Xv, "0.000") + "Y" + Format(xy2(2) + Yv, "0.000") + "I" + Format(cnt1(1) - xy1(1), "0.000") + "J" + Format(cnt1(2) - xy1(2), "0.000"))
            End If
            swc.WriteLine("G01X" + Format(xy3(1) + Xv, "0.000") + "Y" + Format(xy3(2) + Yv, "0.000"))
            If tmpcrnr > CutR Then
                swc.WriteLine("G03X" + Format(xy4(1) + Xv, "0.000") + "Y" + Format(xy4(2) + Yv, "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
            End If
            swc.WriteLine("G01X" + Format(xy5(1) + Xv, "0.000") + "Y" + Format(xy5(2) + Yv, "0.000"))
            If tmpcrnr > CutR Then
                swc.WriteLine("G03X" + Format(xy6(1) + Xv, "0.000") + "Y" + Format(xy6(2) + Yv, "0.000") + "I" + Format(cnt3(1) - xy5(1), "0.000") + "J" + Format(cnt3(2) - xy5(2), "0.000"))
            End If
            swc.WriteLine("G01X" + Format(xy7(1) + Xv, "0.000") + "Y" + Format(xy7(2) + Yv, "0.000"))
            If tmpcrnr > CutR Then
                swc.WriteLine("G03X" + Format(xy8(1) + Xv, "0.000") + "Y" + Format(xy8(2) + Yv, "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
            End If
            swc.WriteLine("G01X" + Format(xy9(1) + Xv, "0.000") + "Y" + Format(xy9(2) + Yv, "0.000"))
            If tmpcrnr > CutR Then
                swc.WriteLine("G03X" + Format(xy10(1) + Xv, "0.000") + "Y" + Format(xy10(2) + Yv, "0.000") + "I" + Format(cnt5(1) - xy9(1), "0.000") + "J" + Format(cnt5(2) - xy9(2), "0.000"))
            End If
            swc.WriteLine("G01X" + Format(xy2(1) + Xv, "0.000") + "Y" + Format(xy2(2) + Yv, "0.000"))
            ' The outer start point xy2 is passed to movf twice, once with xy22 and once with
            ' xy33. The code later moves back to xy22 and xy33 as return points.
            Call movf(3, xy2, xy22)
            Call movf(3, xy2, xy33)
            ' Inner contours are added only when both SimaFlag and SimaKakou are 1.
            If SimaFlag = 1 And SimaKakou = 1 Then
                swc.WriteLine("(-- INNER --)")
                For kk = 2 To Honsu
                    tmptate = tateAry(kk)
                    tmpyoko = yokoAry(kk)
                    tmpcrnr = CornerAry(kk)
                    Kakudo(tmptate, tmpyoko, tmpcrnr, CutR, 0)
                    swc.WriteLine("G01X" + Format(xy2(1) + Xv, "0.000") + "Y" + Format(xy2(2) + Yv, "0.000"))
                    swc.WriteLine("G01X" + Format(xy3(1) + Xv, "0.000") + "Y" + Format(xy3(2) + Yv, "0.000"))
                    If tmpcrnr > CutR Then
                        swc.WriteLine("G03X" + Format(xy4(1) + Xv, "0.000") + "Y" + Format(xy4(2) + Yv, "0.000") + "I" + Format(cnt2(1) - xy3(1), "0.000") + "J" + Format(cnt2(2) - xy3(2), "0.000"))
                    End If
                    swc.WriteLine("G01X" + Format(xy5(1) + Xv, "0.000") + "Y" + Format(xy5(2) + Yv, "0.000"))
                    If (tmpcrnr > CutR) Then
                        swc.WriteLine("G03X" + Format(xy6(1) + Xv, "0.000") + "Y" + Format(xy6(2) + Yv, "0.000") + "I" + Format(cnt3(1) - xy5(1), "0.000") + "J" + Format(cnt3(2) - xy5(2), "0.000"))
                    End If
                    swc.WriteLine("G01X" + Format(xy7(1) + Xv, "0.000") + "Y" + Format(xy7(2) + Yv, "0.000"))
                    If (tmpcrnr > CutR) Then
                        swc.WriteLine("G03X" + Format(xy8(1) + Xv, "0.000") + "Y" + Format(xy8(2) + Yv, "0.000") + "I" + Format(cnt4(1) - xy7(1), "0.000") + "J" + Format(cnt4(2) - xy7(2), "0.000"))
                    End If
                    swc.WriteLine("G01X" + Format(xy9(1) + Xv, "0.000") + "Y" + Format(xy9(2) + Yv, "0.000"))
                    If (tmpcrnr > CutR) Then
                        swc.WriteLine("G03X" + Format(xy10(1) + Xv, "0.000") + "Y" + Format(xy10(2) + Yv, "0.000") + "I" + Format(cnt5(1) - xy9(1), "0.000") + "J" + Format(cnt5(2) - xy9(2), "0.000"))
                    End If
                    swc.WriteLine("G01X" + Format(xy2(1) + Xv, "0.000") + "Y" + Format(xy2(2) + Yv, "0.000"))
                    ' After each inner contour, movf is called again with xy33, so the center
                    ' stroke below returns to a point tied to the last contour that was traced.
                    Call movf(3, xy2, xy33)
                Next kk
                If CenFlag = 1 Then
                    tmptate = tateAry(Honsu + 1)
                    tmpyoko = yokoAry(Honsu + 1)
                    tmpcrnr = CornerAry(Honsu + 1)
                    Kakudo(tmptate, tmpyoko, tmpcrnr, CutR, 0)
                    swc.WriteLine("G01X" + Format(xy4(1) + Xv, "0.000") + "Y" + Format(xy4(2) + Yv, "0.000"))
                    swc.WriteLine("G01X" + Format(xy8(1) + Xv, "0.000") + "Y" + Format(xy8(2) + Yv, "0.000"))
                    ' After the center stroke from xy4 to xy8, the tool goes back to xy33 instead
                    ' of stopping at the center.
                    swc.WriteLine("G01X" + Format(xy33(1) + Xv, "0.000") + "Y" + Format(xy33(2) + Yv, "0.000"))
                End If
                ' Returns to xy22, the outer contour's start point, so the exit arc below starts
                ' where the outer geometry expects.
                swc.WriteLine("G01X" + Format(xy22(1) + Xv, "0.000") + "Y" + Format(xy22(2) + Yv, "0.000"))
            End If
            ' The outer geometry is computed again because the inner Kakudo calls overwrote xy2,
            ' xy11 and cnt1. Without this step, the exit arc would use the last inner contour's
            ' points.
            tmptate = Tate - (Nokoshi * 2)
            tmpyoko = Yoko - (Nokoshi * 2)
            tmpcrnr = CornerR - Nokoshi
            Kakudo(tmptate, tmpyoko, tmpcrnr, CutR, 0)
            If AprR > CutR Then
                swc.WriteLine("G03X" + Format(xy11(1) + Xv, "0.000") + "Y" + Format(xy11(2) + Yv, "0.000") + "I" + Format(cnt1(1) - xy2(1), "0.000") + "J" + Format(cnt1(2) - xy2(2), "0.000"))
            End If
            swc.WriteLine("G01X" + Format(Xv, "0.000") + "Y" + Format(Yv, "0.000"))
            swc.WriteLine("G00Z" + Format(RapidZ, "0.000"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog opens at the folder in txtDir, and txtDir is only updated when the user confirms
    ''' with OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If (FolderBrowserDialog1.ShowDialog() = DialogResult.OK) Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Saves all settings and grid rows when the form closes. Both writes share one Catch, so an
    ''' error shows one message and the form still closes.
    ''' </summary>
    Private Sub FormSikakuana2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            Dim fs As StreamWriter
            ' The line position in Shikaku2.ini defines each value, so the order of the WriteLine
            ' calls below is the file format. Adding or moving a line shifts every value after it.
            fs = New StreamWriter(Curdr & "\Shikaku2.ini")
            fs.WriteLine(txtDia.Text)
            fs.WriteLine(txtD.Text)
            fs.WriteLine(txtPitch.Text)
            fs.WriteLine(txtFeed.Text)
            fs.WriteLine(txtSpeed.Text)
            fs.WriteLine(txtD2.Text)
            fs.WriteLine(txtKaisu.Text)
            fs.WriteLine(txtFeed2.Text)
            fs.WriteLine(txtSpeed2.Text)
            fs.WriteLine(txtZrapid.Text)
            fs.WriteLine(txtRr.Text)
            fs.WriteLine(txtZFchange.Text)

            ' Radio-button choices are stored as codes: 1 or 0 for yes and no, and 1, 2 or 3 for
            ' the three unit buttons.
            If RdoBtnYes.Checked = True Then '1997.06.29 teimensiage
                fs.WriteLine("1")
            Else
                fs.WriteLine("0")
            End If
            If rbnUnit1.Checked Then
                fs.WriteLine("1")
            ElseIf rbnUnit1000.Checked Then
                fs.WriteLine("2")
            Else
                fs.WriteLine("3")
            End If
            If rbnNC.Checked Then
                fs.WriteLine("1") '1998.11.25
            Else
                fs.WriteLine("0") '1998.11.25
            End If

            fs.WriteLine(txtDir.Text)

            fs.WriteLine(txtFile.Text)
            fs.WriteLine(txtFile2.Text)
            fs.WriteLine(txtFile3.Text)
            If RbnDeepYes.Checked Then   '<<<<<-  dwell----------------------------------
                fs.WriteLine("1")
            Else
                fs.WriteLine("0")
            End If
            ' These four values are written with ToString, so they follow the current culture's
            ' number format.
            fs.WriteLine(ZUpFlag.ToString)
            fs.WriteLine(DwellFlag.ToString)
            fs.WriteLine(DepthPich.ToString)
            fs.WriteLine(Zup.ToString)
            ' The count is written before the entries. Entries 1 to ListCount of DwellStr follow,
            ' and a count of 0 writes none.
            fs.WriteLine(ListCount.ToString)
            Dim jj As Integer
            For jj = 1 To ListCount
                fs.WriteLine(DwellStr(jj))
            Next
            fs.Close()

            Dim fs2 As StreamWriter
            ' Grid rows go to a separate file, one space-separated line per row.
            fs2 = New StreamWriter(Curdr & "\ShikakuData2.ini")
            Try
            ' Each row is read into the form-level fields Xv to Fv, so after closing they hold the
            ' values of the last row read, not the values used for the last G-code output.
            Num2 = DataGridView1.RowCount
            For i As Integer = 0 To Num2 - 1
                Xv = CDbl(DataGridView1.Item(0, i).Value)
                Yv = CDbl(DataGridView1.Item(1, i).Value)
                Zv = CDbl(DataGridView1.Item(2, i).Value)
                Av = CDbl(DataGridView1.Item(3, i).Value)
                Wv = CDbl(DataGridView1.Item(4, i).Value)
                Hv = CDbl(DataGridView1.Item(5, i).Value)
                Rv = CDbl(DataGridView1.Item(6, i).Value)
                Ev = CDbl(DataGridView1.Item(7, i).Value)
                Fv = CDbl(DataGridView1.Item(8, i).Value)
                ' Writing stops at the first row where X, Y, Z, W and H are all zero, and A, R, E
                ' and F are not checked. The grid's empty new row has Nothing in its cells, which
                ' CDbl turns into 0, so it ends the list. A non-numeric cell throws instead, and
                ' the rows written before it remain in the file.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And Hv = 0 Then
                    Exit For
                End If
                ' Values are written in column order X Y Z A W H R E F, joined with single spaces.
                fs2.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av & " " & Wv & " " & Hv & " " & Rv & " " & Ev & " " & Fv)
            Next
            Finally
                ' The Finally closes fs2 even when a CDbl conversion fails, before the outer Catch
                ' shows the message.
                fs2.Close()
            End Try

        Catch ex As Exception
            ' The English flag chooses which language the error message is shown in.
            If English = True Then
                MsgBox(Curdr + "Shikaku2.ini or ShikakuData2.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr + "Shikaku2.ini または、ShikakuData2.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try
    End Sub
End Class
