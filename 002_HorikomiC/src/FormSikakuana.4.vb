' Writes a roughing toolpath for a rectangular pocket with rounded corners as G-code lines to the
' shared writer swr. Every X and Y is the point Xv, Yv plus an offset, formatted to three
' decimals. Each Z step approaches along an optional arc, ramps to the step depth while moving to
' the first side, and traces four sides with G03 corner arcs when the corner radius exceeds CutR.
' It can then cut inner outlines from tateAry, yokoAry and CornerAry at the same depth. Kakudo is
' called with each outline's sizes before that outline's moves, which read the shared arrays xy1
' to xy11 and cnt1 to cnt5. With DeepMode 1 the depth is split into layers of DepthPich, each with
' its own approach, exit and retract; otherwise all Pitch steps run down to RoughH in one
' sequence.
Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    Private Sub SikakuAra()
        Try
            ' The tool is first placed over Xv, Yv, and the approach and exit moves of each pass
            ' start and end there.
            swr.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            ' depth is the current step below Zv. Starting it at Pitch puts the first cut one
            ' Pitch down rather than at Zv itself.
            Dim depth As Double = Pitch
            Dim sunPich As Double
            ' ko is the floor of the current layer in layered mode, starting one DepthPich below
            ' Zv.
            Dim ko As Double = DepthPich
            Dim chr As Integer
            ' HenkoZ is where each layer's plunge ends: Zv for the first layer, then the previous
            ' layer's floor.
            Dim HenkoZ As Double = Zv
            Dim mode As Integer = DeepMode
            ' When the first layer would already reach RoughH, layering adds nothing, so the
            ' single-sequence branch is used; for example, DepthPich 10 and RoughH 8 give mode 0.
            If DeepMode = 1 And ko >= RoughH Then
                mode = 0
            End If
            If mode = 1 Then
                ' ko and depth are depths below Zv, counted positive downward; every Z written is
                ' Zv minus a depth.
                Do While ko <= RoughH
                    ' depth is not reset between layers, so each layer continues one Pitch below
                    ' the previous layer's floor. The cap makes a layer thinner than Pitch get a
                    ' single step at its floor.
                    If depth > ko Then depth = ko
                    ' The rapid stops ZFchange above HenkoZ, and the last ZFchange is fed with
                    ' G01. With ZFchange zero or negative, the rapid goes straight to HenkoZ and
                    ' no feed line is written.
                    If ZFchange > 0 Then sunPich = HenkoZ + ZFchange Else sunPich = HenkoZ
                    swr.WriteLine("G00Z" & Format(sunPich, "0.000"))
                    If ZFchange > 0 Then
                        swr.WriteLine("G01Z" & Format(HenkoZ, "0.000"))
                    End If

                    ' Nokoshi is taken off both sides of each dimension but only once off the
                    ' radius. Tate 50, Yoko 30, CornerR 5 and Nokoshi 0.5 give T 49, Y 29 and Cr
                    ' 4.5.
                    Dim T As Double = Tate - (Nokoshi * 2)
                    Dim Y As Double = Yoko - (Nokoshi * 2)
                    Dim Cr As Double = CornerR - Nokoshi
                    ' Flag 1 is used only before the approach; the lines below read xy1, xy2 and
                    ' cnt1 after this call.
                    Call Kakudo(T, Y, Cr, CutR, 1)
                    swr.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                    If AprR > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "I" & Format(cnt1(1) - xy1(1), "0.000") & "J" & Format(cnt1(2) - xy1(2), "0.000"))
                    End If
                    ' Jumping to the test skips the depth update, so the first pass runs at the
                    ' starting depth and not one Pitch deeper.
                    GoTo KA

DA:
                    ' A comment line in the output marks the Z level of each step.
                    swr.WriteLine("(--- Z " & Format(Zv - depth, "0.000") & " ---)")

                    ' The outer outline is recomputed on every step because the inner outlines of
                    ' the previous step left their own values in the shared arrays.
                    T = Tate - (Nokoshi * 2)
                    Y = Yoko - (Nokoshi * 2)
                    Cr = CornerR - Nokoshi
                    Call Kakudo(T, Y, Cr, CutR, 0)
                    ' X, Y and Z change together here, so the tool descends to the new depth while
                    ' travelling to the first side instead of plunging straight down.
                    swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000") & "Z" & Format(Zv - depth, "0.000"))
                    ' Corner arcs are written only when the radius is larger than CutR; otherwise
                    ' only the straight moves are written.
                    If Cr > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
                    End If

                    swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                    If Cr > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt3(1) - xy5(1), "0.000") & "J" & Format(cnt3(2) - xy5(2), "0.000"))
                    End If
                    swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                    If Cr > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & "Y" & Format(Yv + xy8(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                    End If

                    swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & "Y" & Format(Yv + xy9(2), "0.000"))
                    If Cr > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt5(1) - xy9(1), "0.000") & "J" & Format(cnt5(2) - xy9(2), "0.000"))
                    End If

                    swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))

                    ' movf is given xy2 with xy22 and xy33 before the inner outlines make Kakudo
                    ' recompute xy2. The inner block's last moves go to xy33 and then xy22.
                    call movf(3, xy2, xy22)
                    call movf(3, xy2, xy33)


                    ' Inner outlines are cut at the current step depth only when both flags are 1.
                    If SimaFlag = 1 And SimaKakou = 1 Then

                        swr.WriteLine("(-- INNER --)")
                        ' Index 1 is the outer outline just cut, so rings start at 2, and a Honsu
                        ' below 2 cuts no ring. The array sizes are used as given, with no Nokoshi
                        ' taken off.
                        For chr = 2 To Honsu

                            T = tateAry(chr)
                            Y = yokoAry(chr)
                            Cr = CornerAry(chr)
                            Call Kakudo(T, Y, Cr, CutR, 0)

                            ' Each ring begins with a feed from where the previous outline ended
                            ' to its own xy2. No Z is written, so the tool stays at the current
                            ' depth.
                            swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))

                            If Cr > CutR Then
                                swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
                            End If
                            swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))

                            If Cr > CutR Then
                                swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt3(1) - xy5(1), "0.000") & "J" & Format(cnt3(2) - xy5(2), "0.000"))
                            End If
                            swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))

                            If Cr > CutR Then
                                swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & "Y" & Format(Yv + xy8(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                            End If

                            swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & "Y" & Format(Yv + xy9(2), "0.000"))

                            If Cr > CutR Then
                                swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt5(1) - xy9(1), "0.000") & "J" & Format(cnt5(2) - xy9(2), "0.000"))
                            End If
                            swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                            ' After each ring, xy33 is passed to movf with that ring's xy2, and
                            ' the centre block returns to xy33.
                            call movf(3, xy2, xy33)


                        Next

                        ' The entry at Honsu + 1 gets one straight line from xy4 to xy8 instead of
                        ' a closed outline. The tool then goes back to xy33 and on to xy22.
                        If CenFlag = 1 Then
                            T = tateAry(Honsu + 1)
                            Y = yokoAry(Honsu + 1)
                            Cr = CornerAry(Honsu + 1)
                            Call Kakudo(T, Y, Cr, CutR, 0)

                            swr.WriteLine("G01X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + xy8(1), "0.000") & "Y" & Format(Yv + xy8(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + xy33(1), "0.000") & "Y" & Format(Yv + xy33(2), "0.000"))
                        End If

                        swr.WriteLine("G01X" & Format(Xv + xy22(1), "0.000") & "Y" & Format(Yv + xy22(2), "0.000"))

                    End If

                    ' The exact equality test works because the Else branch assigns ko itself.
                    ' With Pitch 2 and ko 5, steps run at 2 and 4, then depth is set to 5. On the
                    ' next update ko = depth pushes depth past ko, which ends the step loop.
                    If ko - depth > Pitch Then
                        depth += Pitch
                    ElseIf ko = depth Then
                        depth += Pitch
                    Else
                        depth = ko
                    End If
' Steps repeat while depth has not passed ko. Because of the cap and the update above, the last
' step is always exactly at ko.
KA:
                    If depth <= ko Then GoTo DA
                    ' Kakudo is called again because the inner outlines replaced the outer points.
                    ' The finishing pass has no Z on its first move, so it runs at the floor just
                    ' cut.
                    swr.WriteLine("(-- LAST --)")
                    T = Tate - (Nokoshi * 2)
                    Y = Yoko - (Nokoshi * 2)
                    Cr = CornerR - Nokoshi
                    Call Kakudo(T, Y, Cr, CutR, 0)
                    swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                    If Cr > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
                    End If
                    swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                    If Cr > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt3(1) - xy5(1), "0.000") & "J" & Format(cnt3(2) - xy5(2), "0.000"))
                    End If
                    swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                    If Cr > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & "Y" & Format(Yv + xy8(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                    End If
                    swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & "Y" & Format(Yv + xy9(2), "0.000"))
                    If Cr > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt5(1) - xy9(1), "0.000") & "J" & Format(cnt5(2) - xy9(2), "0.000"))
                    End If
                    swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    ' When SimaFlag is 1 but SimaKakou is not 1, no inner outlines were cut, and
                    ' the tool is fed up to Zv before the exit arc.
                    If SimaKakou <> 1 And SimaFlag = 1 Then
                        swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                    End If

                    If AprR > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy11(1), "0.000") & "Y" & Format(Yv + xy11(2), "0.000") & "I" & Format(cnt1(1) - xy2(1), "0.000") & "J" & Format(cnt1(2) - xy2(2), "0.000"))
                    End If

                    swr.WriteLine("G01X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

                    ' The retract and dwell lines are written only between layers, since the last
                    ' layer always has ko equal to RoughH. After that layer, the rapid after the
                    ' branch does the lift.
                    If ko < RoughH Then
                        swr.WriteLine("(-- INTERVAL --)")
                        ' ZUpFlag 1 lifts the tool to Zup above Zv; any other value lifts it to
                        ' RapidZ.
                        If ZUpFlag = 1 Then
                            swr.WriteLine("G00Z" & Format(Zv + Zup, "0.000"))
                        Else
                            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                        End If

                        If DwellFlag = 1 Then
                            ' DwellStr entries 1 to ListCount are written into the program exactly
                            ' as they are.
                            For chr = 1 To ListCount
                                swr.WriteLine(DwellStr(chr))
                            Next
                        End If
                    End If

                    ' Lowering HenkoZ by DepthPich makes the next plunge end at this layer's
                    ' floor. This stays exact because ko is clamped to RoughH only in the last
                    ' layer.
                    HenkoZ = HenkoZ - DepthPich
                    ' ko follows the same pattern as depth. DepthPich 3 and RoughH 7 give layers
                    ' ending at 3, 6 and 7; ko then becomes 10 and the loop ends.
                    If RoughH - ko > DepthPich Then
                        ko += DepthPich
                    ElseIf ko = RoughH Then
                        ko += DepthPich
                    Else
                        ko = RoughH
                    End If
                Loop

            Else
                ' In the single sequence the approach always ends at Zv, and RoughH takes the
                ' place of ko below.
                If ZFchange > 0 Then sunPich = Zv + ZFchange Else sunPich = Zv
                ' Capping depth at RoughH gives a pocket shallower than Pitch one step at RoughH.
                If depth > RoughH Then depth = RoughH

                swr.WriteLine("G00Z" & Format(sunPich, "0.000"))
                If ZFchange > 0 Then
                    swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                End If

                Dim T As Double = Tate - (Nokoshi * 2)
                Dim Y As Double = Yoko - (Nokoshi * 2)
                Dim Cr As Double = CornerR - Nokoshi
                ' As in the layered branch, flag 1 is used before the approach points xy1, xy2 and
                ' cnt1 are read.
                Call Kakudo(T, Y, Cr, CutR, 1)
                swr.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                If AprR > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "I" & Format(cnt1(1) - xy1(1), "0.000") & "J" & Format(cnt1(2) - xy1(2), "0.000"))
                End If
                GoTo KAA

AA:
                ' This step body is the same as the layered one, with RoughH as the floor.
                swr.WriteLine("(--- Z " & Format(Zv - depth, "0.000") & " ---)")
                T = Tate - (Nokoshi * 2)
                Y = Yoko - (Nokoshi * 2)
                Cr = CornerR - Nokoshi

                Call Kakudo(T, Y, Cr, CutR, 0)

                ' The ramp to the step depth happens on this first move, as in the layered branch.
                swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000") & "Z" & Format(Zv - depth, "0.000"))
                If Cr > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
                End If
                swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                If Cr > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt3(1) - xy5(1), "0.000") & "J" & Format(cnt3(2) - xy5(2), "0.000"))
                End If
                swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                If Cr > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & "Y" & Format(Yv + xy8(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                End If
                swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & "Y" & Format(Yv + xy9(2), "0.000"))
                If Cr > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt5(1) - xy9(1), "0.000") & "J" & Format(cnt5(2) - xy9(2), "0.000"))
                End If
                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))

                ' The outer start is passed to movf before any inner ring makes Kakudo recompute
                ' xy2.
                call movf(3, xy2, xy22)
                call movf(3, xy2, xy33)


                If SimaFlag = 1 And SimaKakou = 1 Then

                    swr.WriteLine("(-- INNER --)")
                    ' Rings 2 to Honsu are cut at the current depth with their own corner test.
                    For chr = 2 To Honsu

                        T = tateAry(chr)
                        Y = yokoAry(chr)
                        Cr = CornerAry(chr)
                        Call Kakudo(T, Y, Cr, CutR, 0)

                        swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))


                        If Cr > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
                        End If
                        swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))

                        If Cr > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt3(1) - xy5(1), "0.000") & "J" & Format(cnt3(2) - xy5(2), "0.000"))
                        End If
                        swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))

                        If Cr > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & "Y" & Format(Yv + xy8(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                        End If

                        swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & "Y" & Format(Yv + xy9(2), "0.000"))

                        If Cr > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt5(1) - xy9(1), "0.000") & "J" & Format(cnt5(2) - xy9(2), "0.000"))
                        End If
                        swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                        call movf(3, xy2, xy33)

                    Next

                    ' The centre line runs from xy4 to xy8 only when CenFlag is 1.
                    If CenFlag = 1 Then
                        T = tateAry(Honsu + 1)
                        Y = yokoAry(Honsu + 1)
                        Cr = CornerAry(Honsu + 1)
                        Call Kakudo(T, Y, Cr, CutR, 0)

                        swr.WriteLine("G01X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy8(1), "0.000") & "Y" & Format(Yv + xy8(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy33(1), "0.000") & "Y" & Format(Yv + xy33(2), "0.000"))
                    End If

                    ' Every inner pass ends back at the outer outline's start point.
                    swr.WriteLine("G01X" & Format(Xv + xy22(1), "0.000") & "Y" & Format(Yv + xy22(2), "0.000"))

                End If

                ' With Pitch 2 and RoughH 6, steps run at 2 and 4. Because 6 minus 4 is not more
                ' than 2, depth becomes 6, and the next update takes it to 8, which ends the loop.
                If RoughH - depth > Pitch Then
                    depth += Pitch
                ElseIf RoughH = depth Then
                    depth += Pitch
                Else
                    depth = RoughH
                End If

KAA:

                ' Looping back while depth is at most RoughH makes the last step land exactly on
                ' RoughH.
                If depth <= RoughH Then GoTo AA

                ' The finishing pass repeats the outer outline at RoughH after recomputing its
                ' points.
                swr.WriteLine("(-- LAST --)")

                T = Tate - (Nokoshi * 2)
                Y = Yoko - (Nokoshi * 2)
                Cr = CornerR - Nokoshi
                Call Kakudo(T, Y, Cr, CutR, 0)

                swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                If Cr > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))

                End If
                swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                If Cr > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt3(1) - xy5(1), "0.000") & "J" & Format(cnt3(2) - xy5(2), "0.000"))
                End If
                swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                If Cr > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & "Y" & Format(Yv + xy8(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                End If
                swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & "Y" & Format(Yv + xy9(2), "0.000"))
                If Cr > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt5(1) - xy9(1), "0.000") & "J" & Format(cnt5(2) - xy9(2), "0.000"))
                End If
                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))

                ' Without inner outlines under SimaFlag 1, the tool is fed up to Zv before leaving
                ' the wall.
                If SimaKakou <> 1 And SimaFlag = 1 Then
                    swr.WriteLine("G01Z" & Format(Zv, "0.000"))
                End If

                ' The exit arc mirrors the approach, starting at xy2 and centred on cnt1.
                If AprR > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy11(1), "0.000") & "Y" & Format(Yv + xy11(2), "0.000") & "I" & Format(cnt1(1) - xy2(1), "0.000") & "J" & Format(cnt1(2) - xy2(2), "0.000"))
                End If

                swr.WriteLine("G01X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            End If

            ' Both branches end with this rapid to RapidZ. It is the only retract after the last
            ' layer or after a single sequence.
            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        Catch ex As Exception
            ' Any exception is shown in a message box and the method returns normally, so the
            ' lines already written stay in swr and the closing rapid is not written.
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
