' Generates G-code for roughing a rectangular pocket with rounded corners around the
' work-coordinate centre Xv, Yv, and writes every block to the shared writer swr. Depth is cut in
' Pitch steps. When DeepMode is 1 and DepthPich is less than RoughH, the total depth RoughH is
' split into segments of DepthPich; each segment re-enters from its own approach height, with an
' optional retract and dwell between segments. At each depth Kakudo fills the shared point arrays
' xy1–xy11 and centre arrays cnt1–cnt5, and the following lines read them back as offsets from Xv,
' Yv to emit G01 moves and G03 corner arcs, so each Kakudo call must precede the lines that read
' those arrays. Optional inner rectangles from tateAry, yokoAry and CornerAry, and a centre pass,
' are cut at each depth, and the routine ends with a rapid retract to RapidZ.
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    '**********************************
    '*  角穴ワーク座標系　ラップ開始 *
    '**********************************
    Private Sub SikakuAra()
        ' Any exception ends generation and is shown in a message box; lines already written to
        ' swr are not removed by this routine.
        Try

            ' Rapid move over the pocket centre first; every later X/Y coordinate is Xv, Yv plus
            ' an offset taken from Kakudo's arrays.
            swr.WriteLine("G00X" & Format(Xv, "0.000") & _
                          "Y" & Format(Yv, "0.000"))

            ' ZF1 is a cut depth measured below Zv, not an absolute Z; each lap cuts at Zv - ZF1.
            ' In segmented mode it is not reset between segments, so the next segment continues
            ' from where the previous one stopped.
            Dim ZF1 As Double = Pitch                  '開始時　Ｚ深さ　１回（Ｚピッチ）
            Dim ZF2 As Double                          '次回より　Ｚ深さ（Ｚピッチ)
            ' maxZ is the bottom depth of the current segment, measured below Zv; it starts at one
            ' DepthPich and grows by DepthPich per segment up to RoughH.
            Dim maxZ As Double = DepthPich             '最大深さ（デフォルトピッチ）
            ' ZZ is the absolute Z where the current segment's entry starts; it drops by DepthPich
            ' after each segment, so later segments enter lower down instead of at Zv.
            Dim ZZ As Double = Zv                      'Ｚ基準値
            Dim DeepMd As Integer = DeepMode           '奥行き分割方法

            ' When one segment would already reach the full depth, segmenting gains nothing, so
            ' only the local DeepMd switches to the single routine and the DeepMode field is left
            ' unchanged. Example: DepthPich 5 and RoughH 3 give DeepMd 0.
            If DeepMode = 1 And maxZ >= RoughH Then   '奥行き分割　デフォルトピッチ＞奥行き
                DeepMd = 0                            'ひとつのルーチン
            End If

            Dim i As Integer, j As Integer
            Dim wTate As Double, wYoko As Double, R As Double

            ' Segmented path. Example with Pitch 0.3, DepthPich 1.0 and RoughH 2.5: segment one
            ' cuts at 0.3, 0.6, 0.9, 1.0; segment two at 1.3, 1.6, 1.9, 2.0; segment three at 2.3,
            ' 2.5, and then the outer loop ends.
            If DeepMd = 1 Then                         '複数のルーチン

                ' The loop ends only after the segment that reached exactly RoughH, because the
                ' update at the bottom of the loop then pushes maxZ one DepthPich past RoughH.
                Do While maxZ <= RoughH

                    ' Clamps the carried-over depth so that the first lap of a segment never goes
                    ' below the segment bottom, for example when Pitch exceeds DepthPich.
                    If ZF1 > maxZ Then ZF1 = maxZ

                    ' With ZFchange positive, the tool rapids to ZFchange above ZZ and then feeds
                    ' down to ZZ; otherwise it rapids straight to ZZ.
                    If ZFchange > 0 Then               'ワーク座標　Ｆ値
                        ZF2 = ZZ + ZFchange
                    Else
                        ZF2 = ZZ
                    End If

                    swr.WriteLine("G00Z" & Format(ZF2, "0.000"))
                    If ZFchange > 0 Then
                        swr.WriteLine("G01Z" & Format(ZZ, "0.000"))        'IK
                    End If

                    ' The finish allowance Nokoshi is left on every wall, so width and height
                    ' shrink by twice Nokoshi and the corner radius by Nokoshi once. Example: Tate
                    ' 20, Yoko 12, CornerR 3 and Nokoshi 0.5 give 19, 11 and 2.5.
                    wTate = ((Tate - (Nokoshi * 2)))
                    wYoko = ((Yoko - (Nokoshi * 2)))
                    R = ((CornerR - Nokoshi))
                    ' Called with last argument 1 before the approach lines, which read xy1, xy2
                    ' and cnt1 right after it.
                    Kakudo(wTate, wYoko, R, CutR, 1)

                    ' Feeds at the current ZZ height to the approach start point.
                    swr.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & _
                                  "Y" & Format(Yv + xy1(2), "0.000"))   '開始点
                    ' The approach arc is written only when AprR exceeds the tool radius CutR;
                    ' otherwise the next move goes from xy1 straight to xy3.
                    If AprR > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy2(1), "0.000") & _
                                      "Y" & Format(Yv + xy2(2), "0.000") & _
                                  "I" & Format(cnt1(1) - xy1(1), "0.000") & _
                                  "J" & Format(cnt1(2) - xy1(2), "0.000"))   'IK
                    End If

                    ' One lap per depth step; the step logic at the end of this loop makes the
                    ' last lap of the segment sit exactly at maxZ.
                    Do While ZF1 <= maxZ
                        ' Writes the current depth as a parenthesised G-code comment, using the
                        ' same Zv - ZF1 value that the next move cuts to.
                        swr.WriteLine("(--- Z " & Format(Zv - ZF1, "0.000") & " ---)")

                        wTate = ((Tate - (Nokoshi * 2)))
                        wYoko = ((Yoko - (Nokoshi * 2)))
                        R = ((CornerR - Nokoshi))
                        ' Recomputed with last argument 0 on every lap, because the
                        ' inner-rectangle passes below call Kakudo with other sizes and overwrite
                        ' the shared arrays.
                        Kakudo(wTate, wYoko, R, CutR, 0)
                        ' The Z descent is combined with the first XY move, so each new depth is
                        ' reached while travelling along the contour to xy3 rather than by a
                        ' vertical plunge.
                        swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & _
                                      "Y" & Format(Yv + xy3(2), "0.000") & _
                                      "Z" & Format(Zv - ZF1, "0.000"))      '底Down
                        ' Corner arcs are written only when the reduced corner radius R is larger
                        ' than CutR; otherwise the G01 lines alone join the points.
                        If R > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & _
                                          "Y" & Format(Yv + xy4(2), "0.000") & _
                                  "I" & Format(cnt2(1) - xy3(1), "0.000") & _
                                  "J" & Format(cnt2(2) - xy3(2), "0.000"))       'IK
                        End If

                        swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & _
                                      "Y" & Format(Yv + xy5(2), "0.000"))    'M
                        If R > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & _
                                          "Y" & Format(Yv + xy6(2), "0.000") & _
                                  "I" & Format(cnt3(1) - xy5(1), "0.000") & _
                                  "J" & Format(cnt3(2) - xy5(2), "0.000"))        'IK
                        End If

                        swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & _
                                      "Y" & Format(Yv + xy7(2), "0.000"))    'S
                        If R > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & _
                                          "Y" & Format(Yv + xy8(2), "0.000") & _
                                  "I" & Format(cnt4(1) - xy7(1), "0.000") & _
                                  "J" & Format(cnt4(2) - xy7(2), "0.000"))         'IK
                        End If

                        swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & _
                                      "Y" & Format(Yv + xy9(2), "0.000"))    'SW
                        If R > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & _
                                          "Y" & Format(Yv + xy10(2), "0.000") & _
                                  "I" & Format(cnt5(1) - xy9(1), "0.000") & _
                                  "J" & Format(cnt5(2) - xy9(2), "0.000"))           'IK
                        End If

                        ' Closes the lap at xy2, the same point the approach arc ended at, so the
                        ' next depth step or the inner passes start from there.
                        swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & _
                                      "Y" & Format(Yv + xy2(2), "0.000"))    '終点

                        ' xy22 keeps this outer end point for the return move after the inner
                        ' passes, since the inner Kakudo calls replace xy2.
                        movf(3, xy2, xy22)                    '終点を保存
                        ' xy33 follows the end point of the most recently finished contour; it is
                        ' refreshed after each inner rectangle and used as the last stop of the
                        ' centre pass.
                        movf(3, xy2, xy33)                    '振り向き

                        ' Inner rectangles are cut at this same depth only when both SimaFlag and
                        ' SimaKakou are 1.
                        If SimaFlag = 1 And SimaKakou = 1 Then                     '向き合い 内側
                            swr.WriteLine("(-- INNER --)")

                            ' Index 1 is not used here. The loop starts at 2 and does nothing when
                            ' Honsu is below 2. Each inner rectangle takes its size and corner
                            ' radius directly from the arrays, with no Nokoshi deduction.
                            For i = 2 To Honsu
                                wTate = ((tateAry(i)))
                                wYoko = ((yokoAry(i)))
                                R = ((CornerAry(i)))
                                Kakudo(wTate, wYoko, R, CutR, 0)
                                ' Straight link from the previous contour's end to this
                                ' rectangle's xy2, as set by the Kakudo call just above, before
                                ' tracing the same point sequence as the outer lap.
                                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & _
                                              "Y" & Format(Yv + xy2(2), "0.000"))
                                swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & _
                                              "Y" & Format(Yv + xy3(2), "0.000"))
                                If R > CutR Then
                                    swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & _
                                                  "Y" & Format(Yv + xy4(2), "0.000") & _
                                  "I" & Format(cnt2(1) - xy3(1), "0.000") & _
                                  "J" & Format(cnt2(2) - xy3(2), "0.000"))
                                End If

                                swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & _
                                              "Y" & Format(Yv + xy5(2), "0.000"))
                                If R > CutR Then
                                    swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & _
                                                  "Y" & Format(Yv + xy6(2), "0.000") & _
                                  "I" & Format(cnt3(1) - xy5(1), "0.000") & _
                                  "J" & Format(cnt3(2) - xy5(2), "0.000"))
                                End If

                                swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & _
                                              "Y" & Format(Yv + xy7(2), "0.000"))
                                If R > CutR Then
                                    swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & _
                                                  "Y" & Format(Yv + xy8(2), "0.000") & _
                                  "I" & Format(cnt4(1) - xy7(1), "0.000") & _
                                  "J" & Format(cnt4(2) - xy7(2), "0.000"))
                                End If

                                swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & _
                                              "Y" & Format(Yv + xy9(2), "0.000"))
                                If R > CutR Then
                                    swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & _
                                                  "Y" & Format(Yv + xy10(2), "0.000") & _
                                  "I" & Format(cnt5(1) - xy9(1), "0.000") & _
                                  "J" & Format(cnt5(2) - xy9(2), "0.000"))
                                End If

                                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & _
                                              "Y" & Format(Yv + xy2(2), "0.000"))
                                ' Records this rectangle's end point so that the centre pass can
                                ' finish on it.
                                movf(3, xy2, xy33)

                            Next


                            ' The centre pass uses entry Honsu + 1 of the arrays, so they must
                            ' hold that many items when CenFlag is 1. It moves to xy4, then xy8,
                            ' then back to xy33, the end point saved before this Kakudo call
                            ' replaced xy2.
                            If CenFlag = 1 Then                                'センター加工
                                wTate = ((tateAry(Honsu + 1)))
                                wYoko = ((yokoAry(Honsu + 1)))
                                R = ((CornerAry(Honsu + 1)))
                                Kakudo(wTate, wYoko, R, CutR, 0)
                                swr.WriteLine("G01X" & Format(Xv + xy4(1), "0.000") & _
                                              "Y" & Format(Yv + xy4(2), "0.000"))
                                swr.WriteLine("G01X" & Format(Xv + xy8(1), "0.000") & _
                                              "Y" & Format(Yv + xy8(2), "0.000"))
                                swr.WriteLine("G01X" & Format(Xv + xy33(1), "0.000") & _
                                              "Y" & Format(Yv + xy33(2), "0.000"))
                            End If

                            ' Returns to the outer contour's end point so that the depth step
                            ' continues from where the outer lap closed.
                            swr.WriteLine("G01X" & Format(Xv + xy22(1), "0.000") & _
                                          "Y" & Format(Yv + xy22(2), "0.000"))
                        End If

                        ' Depth update: while more than one Pitch remains, ZF1 steps by Pitch;
                        ' otherwise it snaps to maxZ so the final lap lands on the bottom. Once
                        ' ZF1 equals maxZ, one more Pitch takes it past maxZ and ends the loop;
                        ' the equality holds because the last branch assigns maxZ exactly.
                        ' Example: maxZ 1.0 and ZF1 0.9 give 1.0, then 1.3.
                        If maxZ - ZF1 > Pitch Then                    'ピッチずつプラス
                            ZF1 += Pitch
                        ElseIf maxZ = ZF1 Then
                            ZF1 += Pitch
                        Else
                            ZF1 = maxZ
                        End If

                    Loop

                    ' After the depth loop, one more lap of the outer contour is cut at the
                    ' segment bottom with no Z word, so the tool stays at the last depth; when
                    ' inner passes ran, this re-cuts the outer wall after them.
                    swr.WriteLine("(-- LAST --)")

                    wTate = ((Tate - (Nokoshi * 2)))
                    wYoko = ((Yoko - (Nokoshi * 2)))
                    R = ((CornerR - Nokoshi))
                    ' Recomputed because the inner or centre passes may have left other
                    ' rectangles' points in the shared arrays.
                    Kakudo(wTate, wYoko, R, CutR, 0)
                    ' Moves to xy3 in XY only, because the tool is already at the segment bottom.
                    swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & _
                                  "Y" & Format(Yv + xy3(2), "0.000"))      '底
                    If R > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & _
                                          "Y" & Format(Yv + xy4(2), "0.000") & _
                                  "I" & Format(cnt2(1) - xy3(1), "0.000") & _
                                  "J" & Format(cnt2(2) - xy3(2), "0.000"))       'IK
                    End If

                    swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & _
                                  "Y" & Format(Yv + xy5(2), "0.000"))     'M
                    If R > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & _
                                          "Y" & Format(Yv + xy6(2), "0.000") & _
                                  "I" & Format(cnt3(1) - xy5(1), "0.000") & _
                                  "J" & Format(cnt3(2) - xy5(2), "0.000"))     'IK
                    End If

                    swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & _
                                  "Y" & Format(Yv + xy7(2), "0.000"))    'S
                    If R > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & _
                                          "Y" & Format(Yv + xy8(2), "0.000") & _
                                  "I" & Format(cnt4(1) - xy7(1), "0.000") & _
                                  "J" & Format(cnt4(2) - xy7(2), "0.000"))     'IK
                    End If

                    swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & _
                                  "Y" & Format(Yv + xy9(2), "0.000"))    'SW
                    If R > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & _
                                          "Y" & Format(Yv + xy10(2), "0.000") & _
                                  "I" & Format(cnt5(1) - xy9(1), "0.000") & _
                                  "J" & Format(cnt5(2) - xy9(2), "0.000"))     'IK
                    End If


                    swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & _
                                  "Y" & Format(Yv + xy2(2), "0.000"))     '終点

                    ' When inner rectangles are enabled but SimaKakou is not 1, the tool feeds up
                    ' to Zv here, before the exit arc and the move back to the centre.
                    If SimaKakou <> 1 And SimaFlag = 1 Then
                        swr.WriteLine("G01Z" & Format(Zv, "0.000"))         '終点
                    End If


                    ' Exit arc from xy2 to xy11 around cnt1, as left by Kakudo; like the approach
                    ' arc, it is skipped unless AprR exceeds CutR.
                    If AprR > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy11(1), "0.000") & _
                                      "Y" & Format(Yv + xy11(2), "0.000") & _
                                  "I" & Format(cnt1(1) - xy2(1), "0.000") & _
                                  "J" & Format(cnt1(2) - xy2(2), "0.000"))       'IK
                    End If

                    ' Back to the pocket centre, so the next segment's approach again starts from
                    ' Xv, Yv.
                    swr.WriteLine("G01X" & Format(Xv, "0.000") & _
                                      "Y" & Format(Yv, "0.000"))


                    ' Retract and dwell happen only between segments. On the last segment maxZ
                    ' equals RoughH, so nothing is written here and the final retract after the
                    ' branch takes over.
                    If maxZ < RoughH Then

                        swr.WriteLine("(-- INTERVAL --)")

                        ' Retract height is Zup above Zv when ZUpFlag is 1, otherwise the absolute
                        ' height RapidZ.
                        If ZUpFlag = 1 Then                      'Ｚ移動量追加　（閉口）
                            swr.WriteLine("G00Z" & Format(Zv + Zup, "0.000"))
                        Else
                            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                        End If

                        If DwellFlag = 1 Then                  'ドゥエル
                            ' Writes DwellStr entries 1 to ListCount unchanged, so DwellStr must
                            ' be indexable up to ListCount.
                            For j = 1 To ListCount
                                swr.WriteLine(DwellStr(j))
                            Next
                        End If

                    End If


                    ' Lowers the entry height by one DepthPich for the next segment; after the
                    ' last segment ZZ is no longer read.
                    ZZ -= DepthPich

                    ' Same stepping rule as for ZF1. While more than DepthPich remains, maxZ grows
                    ' by DepthPich; otherwise it clamps to RoughH. Once maxZ equals RoughH, it
                    ' steps past it so the outer loop ends. Example: RoughH 2.5 and maxZ 2.0 give
                    ' 2.5, then 3.5.
                    If RoughH - maxZ > DepthPich Then                    'ピッチずつプラス
                        maxZ += DepthPich
                    ElseIf maxZ = RoughH Then
                        maxZ += DepthPich
                    Else
                        maxZ = RoughH
                    End If

                Loop

            Else

                ' Single routine: the same lap sequence as one segment, but the depth runs from
                ' Pitch to RoughH in one pass and the entry height is always Zv.
                If ZFchange > 0 Then               'ワーク座標　Ｆ値
                    ZF2 = Zv + ZFchange
                Else
                    ZF2 = Zv
                End If

                swr.WriteLine("G00Z" & Format(ZF2, "0.000"))
                If ZFchange > 0 Then
                    swr.WriteLine("G01Z" & Format(Zv, "0.000"))        'IK
                End If

                wTate = ((Tate - (Nokoshi * 2)))
                wYoko = ((Yoko - (Nokoshi * 2)))
                R = ((CornerR - Nokoshi))
                ' Last argument 1 again prepares the approach points xy1, xy2 and cnt1 read by the
                ' next lines.
                Kakudo(wTate, wYoko, R, CutR, 1)


                swr.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & _
                              "Y" & Format(Yv + xy1(2), "0.000"))   '開始点
                If AprR > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy2(1), "0.000") & _
                                  "Y" & Format(Yv + xy2(2), "0.000") & _
                                  "I" & Format(cnt1(1) - xy1(1), "0.000") & _
                                  "J" & Format(cnt1(2) - xy1(2), "0.000"))   'IK
                End If


                ' If one Pitch is already deeper than RoughH, a single lap is cut at RoughH.
                ' Example: Pitch 4 and RoughH 3 give one lap at Zv - 3.
                If ZF1 > RoughH Then ZF1 = RoughH
                Do While ZF1 <= RoughH
                    swr.WriteLine("(--- Z " & Format(Zv - ZF1, "0.000") & " ---)")

                    wTate = ((Tate - (Nokoshi * 2)))
                    wYoko = ((Yoko - (Nokoshi * 2)))
                    R = ((CornerR - Nokoshi))
                    Kakudo(wTate, wYoko, R, CutR, 0)
                    swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & _
                                  "Y" & Format(Yv + xy3(2), "0.000") & _
                                  "Z" & Format(Zv - ZF1, "0.000"))      '底Down
                    If R > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & _
                                          "Y" & Format(Yv + xy4(2), "0.000") & _
                                  "I" & Format(cnt2(1) - xy3(1), "0.000") & _
                                  "J" & Format(cnt2(2) - xy3(2), "0.000"))       'IK
                    End If

                    swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & _
                                  "Y" & Format(Yv + xy5(2), "0.000"))    'M
                    If R > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & _
                                          "Y" & Format(Yv + xy6(2), "0.000") & _
                                  "I" & Format(cnt3(1) - xy5(1), "0.000") & _
                                  "J" & Format(cnt3(2) - xy5(2), "0.000"))       'IK
                    End If

                    swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & _
                                  "Y" & Format(Yv + xy7(2), "0.000"))    'S
                    If R > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & _
                                          "Y" & Format(Yv + xy8(2), "0.000") & _
                                  "I" & Format(cnt4(1) - xy7(1), "0.000") & _
                                  "J" & Format(cnt4(2) - xy7(2), "0.000"))       'IK
                    End If

                    swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & _
                                  "Y" & Format(Yv + xy9(2), "0.000"))    'SW
                    If R > CutR Then
                        swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & _
                                          "Y" & Format(Yv + xy10(2), "0.000") & _
                                  "I" & Format(cnt5(1) - xy9(1), "0.000") & _
                                  "J" & Format(cnt5(2) - xy9(2), "0.000"))       'IK
                    End If

                    swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & _
                                  "Y" & Format(Yv + xy2(2), "0.000"))    '終点

                    movf(3, xy2, xy22)                    '終点を保存
                    movf(3, xy2, xy33)                    '振り向き

                    ' Same inner-rectangle and centre-pass sequence as in the segmented branch,
                    ' cut at the current depth.
                    If SimaFlag = 1 And SimaKakou = 1 Then                     '向き合い 内側
                        swr.WriteLine("(-- INNER --)")

                        For i = 2 To Honsu
                            wTate = ((tateAry(i)))
                            wYoko = ((yokoAry(i)))
                            R = ((CornerAry(i)))
                            Kakudo(wTate, wYoko, R, CutR, 0)
                            swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & _
                                          "Y" & Format(Yv + xy2(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & _
                                          "Y" & Format(Yv + xy3(2), "0.000"))
                            If R > CutR Then
                                swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & _
                                              "Y" & Format(Yv + xy4(2), "0.000") & _
                              "I" & Format(cnt2(1) - xy3(1), "0.000") & _
                              "J" & Format(cnt2(2) - xy3(2), "0.000"))
                            End If

                            swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & _
                                          "Y" & Format(Yv + xy5(2), "0.000"))
                            If R > CutR Then
                                swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & _
                                              "Y" & Format(Yv + xy6(2), "0.000") & _
                              "I" & Format(cnt3(1) - xy5(1), "0.000") & _
                              "J" & Format(cnt3(2) - xy5(2), "0.000"))
                            End If

                            swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & _
                                          "Y" & Format(Yv + xy7(2), "0.000"))
                            If R > CutR Then
                                swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & _
                                              "Y" & Format(Yv + xy8(2), "0.000") & _
                              "I" & Format(cnt4(1) - xy7(1), "0.000") & _
                              "J" & Format(cnt4(2) - xy7(2), "0.000"))
                            End If

                            swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & _
                                          "Y" & Format(Yv + xy9(2), "0.000"))
                            If R > CutR Then
                                swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & _
                                              "Y" & Format(Yv + xy10(2), "0.000") & _
                              "I" & Format(cnt5(1) - xy9(1), "0.000") & _
                              "J" & Format(cnt5(2) - xy9(2), "0.000"))
                            End If

                            swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & _
                                          "Y" & Format(Yv + xy2(2), "0.000"))
                            movf(3, xy2, xy33)

                        Next


                        If CenFlag = 1 Then                                'センター加工
                            wTate = ((tateAry(Honsu + 1)))
                            wYoko = ((yokoAry(Honsu + 1)))
                            R = ((CornerAry(Honsu + 1)))
                            Kakudo(wTate, wYoko, R, CutR, 0)
                            swr.WriteLine("G01X" & Format(Xv + xy4(1), "0.000") & _
                                          "Y" & Format(Yv + xy4(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + xy8(1), "0.000") & _
                                          "Y" & Format(Yv + xy8(2), "0.000"))
                            swr.WriteLine("G01X" & Format(Xv + xy33(1), "0.000") & _
                                          "Y" & Format(Yv + xy33(2), "0.000"))
                        End If

                        swr.WriteLine("G01X" & Format(Xv + xy22(1), "0.000") & _
                                      "Y" & Format(Yv + xy22(2), "0.000"))
                    End If

                    ' Example with RoughH 1.0 and Pitch 0.4: laps are cut at 0.4, 0.8 and 1.0;
                    ' after 1.0, ZF1 becomes 1.4 and the loop stops.
                    If RoughH - ZF1 > Pitch Then                    'ピッチずつプラス
                        ZF1 += Pitch
                    ElseIf RoughH = ZF1 Then
                        ZF1 += Pitch
                    Else
                        ZF1 = RoughH
                    End If

                Loop

                ' Extra lap at RoughH with no Z change, matching the finish lap of the segmented
                ' branch.
                swr.WriteLine("(-- LAST --)")

                wTate = ((Tate - (Nokoshi * 2)))
                wYoko = ((Yoko - (Nokoshi * 2)))
                R = ((CornerR - Nokoshi))
                ' Reloads the outer contour points, since the inner and centre passes may have
                ' overwritten the arrays.
                Kakudo(wTate, wYoko, R, CutR, 0)
                swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & _
                              "Y" & Format(Yv + xy3(2), "0.000"))      '底
                If R > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & _
                                      "Y" & Format(Yv + xy4(2), "0.000") & _
                                  "I" & Format(cnt2(1) - xy3(1), "0.000") & _
                                  "J" & Format(cnt2(2) - xy3(2), "0.000"))       'IK
                End If

                swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & _
                              "Y" & Format(Yv + xy5(2), "0.000"))     'M
                If R > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & _
                                      "Y" & Format(Yv + xy6(2), "0.000") & _
                                  "I" & Format(cnt3(1) - xy5(1), "0.000") & _
                                  "J" & Format(cnt3(2) - xy5(2), "0.000"))     'IK
                End If

                swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & _
                              "Y" & Format(Yv + xy7(2), "0.000"))    'S
                If R > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy8(1), "0.000") & _
                                      "Y" & Format(Yv + xy8(2), "0.000") & _
                                  "I" & Format(cnt4(1) - xy7(1), "0.000") & _
                                  "J" & Format(cnt4(2) - xy7(2), "0.000"))     'IK
                End If

                swr.WriteLine("G01X" & Format(Xv + xy9(1), "0.000") & _
                              "Y" & Format(Yv + xy9(2), "0.000"))    'SW
                If R > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & _
                                      "Y" & Format(Yv + xy10(2), "0.000") & _
                                  "I" & Format(cnt5(1) - xy9(1), "0.000") & _
                                  "J" & Format(cnt5(2) - xy9(2), "0.000"))     'IK
                End If

                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & _
                              "Y" & Format(Yv + xy2(2), "0.000"))     '終点

                If SimaKakou <> 1 And SimaFlag = 1 Then
                    swr.WriteLine("G01Z" & Format(Zv, "0.000"))         '終点
                End If

                If AprR > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy11(1), "0.000") & _
                                      "Y" & Format(Yv + xy11(2), "0.000") & _
                                  "I" & Format(cnt1(1) - xy2(1), "0.000") & _
                                  "J" & Format(cnt1(2) - xy2(2), "0.000"))       'IK
                End If

                ' Ends at the pocket centre before the final retract.
                swr.WriteLine("G01X" & Format(Xv, "0.000") & _
                                  "Y" & Format(Yv, "0.000"))

            End If

            ' Final rapid to the absolute height RapidZ, written after either branch; ZUpFlag does
            ' not affect this move.
            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))


        Catch ex As Exception
            ' The exception is not rethrown, so execution returns normally to the caller after the
            ' message is shown.
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
