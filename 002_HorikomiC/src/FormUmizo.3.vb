' Writes NC programs for an outline that rises along one straight edge, runs along a side, turns
' round a rounded end and comes back, as three streams: roughing (swr), finishing (swf) and a
' check run (swc). HonsuCalc must run before any output routine, because it sets YokoX, which they
' all use. When SimaKakou is 1 it also fills tateAry, yokoAry and CornerAry with nested inner
' rings and sets Honsu and CenFlag. For each ring, the output routines call Kakudo to lay out the
' shared points xy1 to xy6 and cnt1, then print them offset by Xv and Yv. When the form closes it
' saves its settings and the grid rows to two ini files.
Partial Public Class FormUmizo
    Inherits System.Windows.Forms.Form

    Private Sub HonsuCalc(ByVal NokosiR As Double)
        ' YokoX is always set, even when ring splitting is off, so the output routines can rely on
        ' it after this call.
        YokoX = Yoko + CutR + NokosiR
        If SimaKakou <> 1 Then Exit Sub
        Dim j As Integer
        Dim TateWork As Double
        TateWork = Tate
        ' The ring count is the whole number of StdHaba widths in Tate, but never less than 1. If
        ' the even width that results is over MaxHaba, one more ring is added. Example: Tate=20,
        ' StdHaba=3, MaxHaba=4 gives Fix(6.667)=6 and a width of 3.333, which is within MaxHaba.
        Honsu = Fix(TateWork / StdHaba)
        If Honsu = 0 Then Honsu = 1
        Dim HabaV As Double = TateWork / Honsu
        If HabaV > MaxHaba Then
            Honsu = Honsu + 1
            HabaV = TateWork / Honsu
        End If
        ' Each ring takes a width from both sides, so the count is halved. An odd count leaves one
        ' centre strip, marked by CenFlag. With the example above, 6 gives CenFlag=0 and Honsu=3.
        CenFlag = Honsu Mod 2
        Honsu = Fix(Honsu / 2)
        Dim CornerV As Double
        Dim YokoV As Double
        Dim TateV As Double
        TateV = Tate
        YokoV = YokoX
        CornerV = TateV / 2
        ' Entry 1 is the full outline. Each later entry shrinks the height and length by 2*HabaV
        ' and the corner by HabaV. Example: 20, 13.333 and 6.667 in height; 10, 6.667 and 3.333 in
        ' corner.
        For j = 1 To Honsu
            If j = 1 Then
                tateAry(j) = TateV
                yokoAry(j) = YokoV
                CornerAry(j) = CornerV
            Else
                TateV = TateV - HabaV * 2
                YokoV = YokoV - HabaV * 2
                CornerV = CornerV - HabaV
                tateAry(j) = TateV
                yokoAry(j) = YokoV
                CornerAry(j) = CornerV
            End If
        Next
        ' The centre strip is stored one past the last ring with zero height and corner, so Kakudo
        ' reduces it to a line. Example: Tate=10, StdHaba=3 gives 3 rings, so Honsu=1 and
        ' CenFlag=1, and entry 2 gets a length of YokoX-6.667.
        If CenFlag = 1 Then
            tateAry(Honsu + 1) = 0
            yokoAry(Honsu + 1) = YokoV - (HabaV * 2)
            CornerAry(Honsu + 1) = 0
        End If
    End Sub

    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double)
        Dim ia(6) As Integer
        Dim sita(6) As Double
        ia(1) = 1
        ia(2) = 0
        sita(1) = Angle
        ' rot3dp is set up with Angle here, and every point below then goes through gorot, so all
        ' outputs share that setting.
        rot3dp(ia, sita)

        Dim yx, corner As Double
        bxy(1) = 0
        bxy(2) = 0
        bxy(3) = 0

        ' Points are built about a centre shifted by yx along X. For the outer outline,
        ' yx-x2+corner works out to 0: with YokoA=YokoX-2*Nokoshi and Cr=CornerR-Nokoshi, the
        ' Nokoshi, CutA and CornerR terms cancel. So xy3 and xy4 sit on the arc centre cnt1's X
        ' before gorot.
        yx = YokoX / 2 - CornerR
        corner = CornerA - CutA
        ' Offsets that would go negative on small inner rings are clamped to 0, so those rings
        ' collapse to lines instead of folding over.
        If corner < 0 Then corner = 0
        Dim y2 As Double
        y2 = TateA / 2 - CutA
        If y2 < 0 Then y2 = 0
        Dim x2 As Double
        x2 = YokoA / 2 - CutA
        If x2 < 0 Then x2 = 0
        ' xy1 and xy6 are the entry and exit on the open edge, at CornerR-AprR either side of the
        ' axis. xy2 to xy5 are the corners of the inset outline.
        xy1(1) = yx + x2
        xy1(2) = CornerR - AprR
        gorot(xy1)

        xy2(1) = yx + x2
        xy2(2) = y2
        gorot(xy2)

        xy3(1) = yx - x2 + corner
        xy3(2) = y2
        gorot(xy3)

        xy4(1) = yx - x2 + corner
        xy4(2) = -y2
        gorot(xy4)

        xy5(1) = yx + x2
        xy5(2) = -y2
        gorot(xy5)

        xy6(1) = yx + x2
        xy6(2) = AprR - CornerR
        gorot(xy6)
        cnt1(1) = 0
        cnt1(2) = 0
        gorot(cnt1)

    End Sub


    Private Sub NagaAra() 'ソースへ長方形荒出力
        Dim LL As Double
        Dim LL2 As Double
        Dim Cr, ZP As Double
        Try
            Dim TateA As Double
            Dim YokoA As Double
            TateA = Tate - Nokoshi * 2
            YokoA = YokoX - Nokoshi * 2
            Cr = CornerR - Nokoshi
            Call Kakudo(TateA, YokoA, Cr, CutR)
            ' Kakudo is called once before the loop only to get the entry point xy1 for the first
            ' approach.
            swr.WriteLine("G00X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
            ' When ZFchange is positive, the rapid stops ZFchange above Zv and the rest of the way
            ' down is a feed move.
            If ZFchange > 0 Then ZP = Zv + ZFchange Else ZP = Zv
            swr.WriteLine("G00Z" & Format(ZP, "0.000"))
            If ZFchange > 0 Then swr.WriteLine("G01Z" & Format(Zv, "0.000"))

            ' Depths step by Pitch, and the last step is cut short so RoughH is hit exactly.
            ' Example: RoughH=5, Pitch=2 cuts at 2, 4 and 5. After 5, LL equals RoughH, so it
            ' grows to 7 and the loop ends.
            LL = Math.Min(Pitch, RoughH)
            Dim i As Integer
            Dim PassFlag As Integer = 0
            ' Pitch must be above zero or LL never grows. If RoughH is below Pitch one pass is
            ' written, at RoughH.
            While LL <= RoughH
                TateA = Tate - Nokoshi * 2
                YokoA = YokoX - Nokoshi * 2
                Cr = CornerR - Nokoshi
                Call Kakudo(TateA, YokoA, Cr, CutR)
                ' From the second pass on, the tool goes back to xy1. With ReturnHeight 1 it lifts
                ' to RapidZ, rapids over, drops to 10 above the last depth LL2, and feeds down.
                ' Otherwise it feeds straight across.
                If PassFlag = 1 Then
                    If ReturnHeight = 1 Then
                        swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                        swr.WriteLine("G00X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                        swr.WriteLine("G00Z" & Format(LL2 + 10, "0.000"))
                        swr.WriteLine("G01Z" & Format(LL2, "0.000"))
                    Else
                        swr.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                    End If
                End If
                swr.WriteLine("(--- Z " & Format(Zv - LL, "0.000") & " ---)")
                ' The step down to the new depth is spread along the move from xy1 to xy2 rather
                ' than plunged.
                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "Z" & Format(Zv - LL, "0.000"))
                LL2 = Zv - LL
                swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                ' The arc is written only while the corner is larger than the cut offset.
                ' Otherwise the path runs straight from xy3 to xy5.
                If Cr > CutR Then swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
                swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                swr.WriteLine("G01X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000"))
                PassFlag = 1
                If SimaFlag = 1 And SimaKakou = 1 Then
                    swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    swr.WriteLine("(-- INNER --)")
                    ' Ring 1 is the outer outline just cut, so inner rings start at 2. Each inner
                    ' ring is closed back to its own xy2.
                    For i = 2 To Honsu
                        TateA = tateAry(i)
                        YokoA = yokoAry(i)
                        Cr = CornerAry(i)
                        Call Kakudo(TateA, YokoA, Cr, CutR)
                        'SIMAROUGHOUTPUT
                        swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                        If Cr > CutR Then swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    Next
                    ' The centre strip has zero height, so xy2 and xy4 lie on the axis, and a
                    ' single line clears it.
                    If CenFlag = 1 Then
                        TateA = tateAry(Honsu + 1)
                        YokoA = yokoAry(Honsu + 1)
                        Cr = CornerAry(Honsu + 1)
                        Call Kakudo(TateA, YokoA, Cr, CutR)
                        swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000"))
                    End If
                End If

                If RoughH - LL > Pitch Then
                    LL = LL + Pitch
                ElseIf RoughH = LL Then
                    LL = LL + Pitch
                Else
                    LL = RoughH
                End If
            End While

            ' Without inner rings, the outer outline is closed back through xy2 to the entry point
            ' before retracting.
            If SimaFlag <> 1 Or SimaKakou <> 1 Then
                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                swr.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
            End If
            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        Catch skep As Exception
            ' On an error the message is shown and whatever was already written to swr stays in
            ' the stream.
            MsgBox(skep.Message)
        End Try
    End Sub

    Private Sub NagaSiage() 'ソースへ仕上出力
        Try
            Dim h As Integer
            Dim i As Integer
            Dim TateA As Double
            Dim YokoA As Double
            ' Finishing uses its own stock amount Nokoshi2 and offset CutR2. All Kaisu passes run
            ' at one depth, Zv-FinishH, and none are written if Kaisu is below 1.
            TateA = Tate - Nokoshi2 * 2
            YokoA = YokoX - Nokoshi2 * 2
            Dim Cr As Double
            Dim LL As Double
            Dim ZP As Double
            Cr = CornerR - Nokoshi2

            Call Kakudo(TateA, YokoA, Cr, CutR2)
            LL = Zv - FinishH
            swf.WriteLine("G00X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
            If ZFchange > 0 Then ZP = Zv + ZFchange Else ZP = Zv
            swf.WriteLine("G00Z" & Format(ZP, "0.000"))
            swf.WriteLine("G01Z" & Format(LL, "0.000"))
            For h = 1 To Kaisu
                swf.WriteLine("(-- " & Format(h, "0") & " TIMES --)")
                swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                If Cr > CutR2 Then swf.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                swf.WriteLine("G01X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000"))
            Next

            ' Inner rings here depend on TeimenSiage, not SimaKakou. They reuse the ring sizes
            ' from HonsuCalc, which do not include Nokoshi2.
            If SimaFlag = 1 And TeimenSiage = 1 Then
                swf.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                swf.WriteLine("(-- INNER --)")
                For i = 2 To Honsu
                    TateA = tateAry(i)
                    YokoA = yokoAry(i)
                    Cr = CornerAry(i)
                    Call Kakudo(TateA, YokoA, Cr, CutR2)
                    swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    swf.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                    If Cr > CutR2 Then swf.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
                    swf.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                    swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                Next
                If CenFlag = 1 Then
                    TateA = tateAry(Honsu + 1)
                    YokoA = yokoAry(Honsu + 1)
                    Cr = CornerAry(Honsu + 1)
                    Call Kakudo(TateA, YokoA, Cr, CutR2)
                    swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    swf.WriteLine("G01X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000"))
                End If
            End If

            swf.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch skep As Exception
            MsgBox(skep.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The check run traces the roughing outline once at the top height Zv, with no depth passes,
    ''' so the path can be checked before cutting.
    ''' </summary>
    Private Sub NagaCheck()
        Try
            Dim TateA As Double
            Dim YokoA As Double
            TateA = Tate - Nokoshi * 2
            YokoA = YokoX - Nokoshi * 2
            Dim Cr As Double
            Dim ZP As Double
            Cr = CornerR - Nokoshi
            Call Kakudo(TateA, YokoA, Cr, CutR)
            swc.WriteLine("G00X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
            ' movf is given xy1 and xy22 while xy1 still holds the outer entry point. Later Kakudo
            ' calls for inner rings replace xy1, and xy22 is what the return move at the end uses.
            movf(3, xy1, xy22)
            If ZFchange > 0 Then ZP = Zv + ZFchange Else ZP = Zv
            swc.WriteLine("G00Z" & Format(ZP, "0.000"))
            If ZFchange > 0 Then swc.WriteLine("G01Z" & Format(Zv, "0.000"))
            ' M01 and M03 are written after the approach and before any cutting move.
            swc.WriteLine("M01")
            swc.WriteLine("M03")
            swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
            If Cr > CutR Then swc.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
            swc.WriteLine("G01X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000"))

            If SimaFlag = 1 And SimaKakou = 1 Then
                swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                swc.WriteLine("(-- INNER --)")
                Dim i As Integer
                For i = 2 To Honsu
                    TateA = tateAry(i)
                    YokoA = yokoAry(i)
                    Cr = CornerAry(i)
                    Call Kakudo(TateA, YokoA, Cr, CutR)
                    swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    swc.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                    If Cr > CutR Then swc.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
                    swc.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                    swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                Next
                If CenFlag = 1 Then
                    TateA = tateAry(Honsu + 1)
                    YokoA = yokoAry(Honsu + 1)
                    Cr = CornerAry(Honsu + 1)
                    Call Kakudo(TateA, YokoA, Cr, CutR)
                    swc.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    swc.WriteLine("G01X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000"))
                End If
            End If

            ' With ReturnHeight 0 the tool feeds back to the saved entry point before the final
            ' rapid to RapidZ.
            If ReturnHeight = 0 Then swc.WriteLine("G01X" & Format(Xv + xy22(1), "0.000") & "Y" & Format(Yv + xy22(2), "0.000"))
            swc.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        Catch skep As Exception
            MsgBox(skep.Message)
        End Try
    End Sub


    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        ' The dialog opens at the folder already in txtDir, and the box changes only if the user
        ' confirms with OK.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        ' FolderBrowserダイアログを表示する
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            ' テキストボックスにフォルダ名を表示する
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormUmizo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim s As System.IO.StreamWriter = Nothing
        Try
            Dim ii As Integer
            ' Settings are written one per line in a fixed order. Any reader of Umizo.ini must
            ' take the lines in this same order.
            s = New System.IO.StreamWriter(Curdr & "\Umizo.ini")
            s.WriteLine(txtDia.Text)
            s.WriteLine(txtD.Text)
            s.WriteLine(txtPitch.Text)
            s.WriteLine(txtFeed.Text)
            s.WriteLine(txtSpeed.Text)
            s.WriteLine(txtD2.Text)
            s.WriteLine(txtKaisu.Text)
            s.WriteLine(txtFeed2.Text)
            s.WriteLine(txtSpeed2.Text)

            s.WriteLine(txtZrapid.Text)
            s.WriteLine(txtRr.Text)
            s.WriteLine(txtZFchange.Text)
            s.WriteLine(txtRH.Text)
            s.WriteLine(txtFH.Text)
            s.WriteLine(txtYoko.Text)
            s.WriteLine(txtTate.Text)
            If RdoBtnYes.Checked = True Then
                s.WriteLine("1")
            Else
                s.WriteLine("0")
            End If

            ' The unit choice is stored as 1, 2 or 3. 3 covers every case where neither rbnUnit1
            ' nor rbnUnit1000 is checked.
            If rbnUnit1.Checked = True Then
                s.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                s.WriteLine("2")
            Else
                s.WriteLine("3")
            End If

            If rbnNC.Checked = True Then
                s.WriteLine("1")
            Else
                s.WriteLine("0")
            End If
            If rbnRapid.Checked = True Then
                s.WriteLine("1")
            Else
                s.WriteLine("0")
            End If
            s.WriteLine(txtDir.Text)
            s.WriteLine(txtFile.Text)
            s.WriteLine(txtFile2.Text)
            s.WriteLine(txtFile3.Text)
            s.Close()

            s = New System.IO.StreamWriter(Curdr & "\UmizoData.ini")

            ' Grid rows are written as space-separated X Y Z A until the first all-zero row, which
            ' ends the list. This loop reuses the shared Xv, Yv, Zv and Av fields, so closing
            ' overwrites them.
            Num2 = DataGridView1.RowCount
            For ii = 0 To Num2 - 1
                Xv = DataGridView1.Item(0, ii).Value
                Yv = DataGridView1.Item(1, ii).Value
                Zv = DataGridView1.Item(2, ii).Value
                Av = DataGridView1.Item(3, ii).Value
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                    Exit For
                End If
                s.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next
            s.Close()

        Catch sk As Exception
            ' The writer is closed so the file is released. e.Cancel is never set, so the form
            ' still closes after the error message in the language chosen by English.
            If s IsNot Nothing Then s.Close()
            If English = True Then
                MsgBox(Curdr & "Umizo.ini or UmizoData.ini file is can't Write." & vbNewLine & sk.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "Umizo.ini または、UmizoData.iniファイルが書き込めません。" & vbNewLine & sk.Message, MsgBoxStyle.OkOnly, "エラー！")

            End If

        End Try


    End Sub

End Class
