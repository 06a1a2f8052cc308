' Builds NC programs for a rectangular contour with one rounded corner (the lower-left one before
' gorot), plus optional nested inner contours and a centre line, and writes them as G-code text to
' three writers: roughing (swr), finishing (swf) and a check pass (swc). HonsuCalc has to run
' first, because it sets YokoX and TateX and fills tateAry, yokoAry and CornerAry with the sizes
' of the inner contours. Kakudo turns one set of sizes into shared point fields (xy1–xy6, cnt1).
' Each writer reads those fields right after calling Kakudo, before the next call overwrites them.
' Closing the form saves the settings and the grid of work origins to two text files.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Public Class FormLcharacter
    Inherits System.Windows.Forms.Form

    '保留分を取り除いた寸法で本数を計算
    Private Sub HonsuCalc(ByVal NokosiR As Double)
        ' Grows the nominal size by the tool value and the stock allowance on each axis; these
        ' working sizes are shared by the writers and by Kakudo, which centres every contour on
        ' half of them.
        YokoX = Yoko + CutR + NokosiR
        TateX = Tate + CutR + NokosiR

        '何本加工か計算
        If SimaKakou = 1 Then
            ' The inner-contour tables are filled only in this branch, so the inner passes in the
            ' writers use whatever these arrays already hold when SimaKakou is not 1.
            Dim i As Integer
            Dim yokoMin As Double
            ' The shorter working side limits how many nested contours fit.
            If YokoX >= TateX Then
                yokoMin = TateX
            Else
                yokoMin = YokoX
            End If
            ' Counts the steps of roughly StdHaba across the short side. For example, YokoX 45.2
            ' and TateX 35.2 with StdHaba 8 give Fix(35.2 / 8) = 4 and a step Haba of 8.8.
            Honsu = Fix(yokoMin / StdHaba)
            ' A short side smaller than StdHaba still gets one step, which keeps the division
            ' below from dividing by zero.
            If Honsu = 0 Then
                Honsu = 1
            End If
            Dim Haba As Double
            Haba = yokoMin / Honsu
            '一番外側の切り込み量が最大を超えたら
            If Haba > MaxHaba Then
                ' If the even step is too wide, one more step is added and Haba is spread again;
                ' this happens at most once here. With StdHaba 10 and MaxHaba 12, Fix(3.52) = 3
                ' and Haba is 11.73, so the count stays at 3.
                Honsu += 1
                Haba = yokoMin / Honsu
            End If
            ' Each contour removes a step from both sides, so the count is halved into contours.
            ' An odd count leaves CenFlag at 1, meaning one centre line is also needed: 4 steps
            ' give 2 contours, and 3 steps give 1 contour plus a centre line.
            CenFlag = Honsu Mod 2
            Honsu = Fix(Honsu / 2)
            Dim tateLen As Double, yokoLen As Double, corner As Double
            tateLen = TateX
            yokoLen = YokoX
            corner = CornerR

            ' Index 1 is the outer contour at the working size. Each later index shrinks both
            ' sides by 2*Haba and the corner by Haba, so with 4 steps index 2 is 17.6 by 27.6.
            For i = 1 To Honsu
                If i = 1 Then
                    tateAry(i) = tateLen              '外側から順に
                    yokoAry(i) = yokoLen
                    CornerAry(i) = corner
                Else
                    tateLen -= (Haba * 2)            '内側へ
                    yokoLen -= (Haba * 2)
                    corner -= Haba
                    tateAry(i) = tateLen              '外側から順に
                    yokoAry(i) = yokoLen
                    CornerAry(i) = corner
                End If
            Next
            ' The centre-line entry has zero width across the short side and a length reduced by
            ' one more 2*Haba. In the 3-step example it is yoko 45.2 - 23.47 = 21.73 with tate 0,
            ' so Kakudo makes it a straight line through the centre.
            If CenFlag = 1 Then      'もう１本（奇数）
                If YokoX >= TateX Then
                    tateAry(Honsu + 1) = 0
                    yokoAry(Honsu + 1) = yokoLen - (Haba * 2)
                    CornerAry(Honsu + 1) = 0
                Else
                    tateAry(Honsu + 1) = tateLen - (Haba * 2)
                    yokoAry(Honsu + 1) = 0
                    CornerAry(Honsu + 1) = 0
                End If
            End If
        End If

    End Sub


    '座標を計算
    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double)
        ' The ia and an arrays are handed to rot3dp together with Angle before any point is passed
        ' through gorot.
        Dim ia(6) As Integer
        Dim an(6) As Double
        Dim yoko2 As Double, tate2 As Double
        Dim Rcorner As Double, Rtate As Double, Ryoko As Double
        ia(1) = 1
        ia(2) = 0
        an(1) = Angle
        rot3dp(ia, an)
        bxy(1) = 0
        bxy(2) = 0
        bxy(3) = 0
        ' The centre comes from the working sizes YokoX and TateX, not from the passed sizes, so
        ' all nested contours share one centre.
        yoko2 = YokoX / 2
        tate2 = TateX / 2
        ' The tool value CutA is taken off the corner and both half sizes, and each is clamped at
        ' zero. A zero corner makes xy3 equal xy4, which is why callers emit the arc only when
        ' corner is above the tool value.
        Rcorner = CornerA - CutA
        If Rcorner < 0 Then
            Rcorner = 0
        End If
        Rtate = TateA / 2 - CutA
        If Rtate < 0 Then
            Rtate = 0
        End If
        Ryoko = YokoA / 2 - CutA
        If Ryoko < 0 Then
            Ryoko = 0
        End If

        ' The points run xy1 upper right, xy2 upper left, xy3 on the left side where the corner
        ' begins, xy4 on the bottom side where the corner ends, and xy5 lower right. For example,
        ' sizes 40 by 30 with corner 8, tool 5 and centre (20, 15) give (35,25), (5,25), (5,8),
        ' (8,5) and (35,5) before gorot.
        xy1(1) = yoko2 + Ryoko
        xy1(2) = tate2 + Rtate
        gorot(xy1)

        xy2(1) = yoko2 - Ryoko
        xy2(2) = tate2 + Rtate
        gorot(xy2)

        xy3(1) = yoko2 - Ryoko
        xy3(2) = tate2 - Rtate + Rcorner
        gorot(xy3)

        xy4(1) = yoko2 - Ryoko + Rcorner
        xy4(2) = tate2 - Rtate
        gorot(xy4)

        xy5(1) = yoko2 + Ryoko
        xy5(2) = tate2 - Rtate
        gorot(xy5)

        ' The approach point is measured from the nominal Yoko and Tate plus AprR, not from the
        ' centre.
        xy6(1) = Yoko + AprR
        xy6(2) = Tate
        gorot(xy6)

        ' The arc centre sits Rcorner in from both sides at the corner, (8,8) in the example
        ' above. Callers write it as I/J offsets from xy3, the start of the arc.
        cnt1(1) = yoko2 - Ryoko + Rcorner
        cnt1(2) = tate2 - Rtate + Rcorner
        gorot(cnt1)
    End Sub


    '全長外形の荒加工
    Private Sub SikakuAra()
        Dim Zloop As Double, Zuser As Double
        Dim kp As Integer
        Dim tateLen As Double, yokoLen As Double, corner As Double    '保留&回転半径後寸法
        Dim OldZ As Double

        Try
            ' The outer contour for this pass keeps Nokoshi of stock on every side and on the
            ' corner.
            tateLen = TateX - (Nokoshi * 2)
            yokoLen = YokoX - (Nokoshi * 2)
            corner = CornerR - Nokoshi
            Kakudo(tateLen, yokoLen, corner, CutR)

            ' Positions over the approach point at the work origin (Xv, Yv), then descends to the
            ' top surface Zv. A positive ZFchange makes it rapid only to Zv + ZFchange and feed
            ' the rest of the way.
            swr.WriteLine("G00X" + VB.Format(Xv + xy6(1), "0.000") + "Y" + VB.Format(Yv + xy6(2), "0.000"))        'ｴﾌﾟﾛｰﾝ移動
            If ZFchange > 0 Then
                Zuser = Zv + ZFchange
            Else
                Zuser = Zv
            End If
            swr.WriteLine("G00Z" + VB.Format(Zuser, "0.000"))
            If ZFchange > 0 Then
                swr.WriteLine("G01Z" + VB.Format(Zv, "0.000"))
            End If

            '荒loop開始
            Zloop = Math.Min(Pitch, RoughH)
            ' kp marks that at least one depth level has been cut, so the move back to the
            ' approach point is skipped on the first level. The depth only advances when Pitch is
            ' positive.
            kp = 0
            While Zloop <= RoughH
                ' The outer contour is recomputed on every level because the inner passes below
                ' overwrite the shared point fields.
                tateLen = TateX - (Nokoshi * 2)
                yokoLen = YokoX - (Nokoshi * 2)
                corner = CornerR - Nokoshi
                Kakudo(tateLen, yokoLen, corner, CutR)
                If (kp = 1) Then
                    ' With ReturnHeight 1, the tool lifts to RapidZ, returns to the approach point
                    ' and rapids down to 10 above the previous level. Otherwise it feeds straight
                    ' back to the approach point at the depth just cut.
                    If ReturnHeight = 1 Then
                        swr.WriteLine("G00Z" + VB.Format(RapidZ, "0.000"))              'Ｚ軸絶対高さ
                        swr.WriteLine("G00X" + VB.Format(Xv + xy6(1), "0.000") + "Y" + VB.Format(Yv + xy6(2), "0.000"))        'ｴﾌﾟﾛｰﾝ移動
                        swr.WriteLine("G00Z" + VB.Format(OldZ + 10, "0.000"))         '外形のZ+10mm
                    Else
                        swr.WriteLine("G01X" + VB.Format(Xv + xy6(1), "0.000") + "Y" + VB.Format(Yv + xy6(2), "0.000"))        'ｴﾌﾟﾛｰﾝ移動
                    End If
                End If
                ' Writes a parenthesised comment line with the new depth, then feeds down to it.
                swr.WriteLine("(--- Z " + VB.Format(Zv - Zloop, "0.000") + " ---)")
                swr.WriteLine("G01Z" + VB.Format(Zv - Zloop, "0.000"))           '上面の高さ
                OldZ = Zv - Zloop

                ' The contour goes counter-clockwise, 1p-2p-3p, then a G03 arc to 4p and on
                ' through 5p back to 1p, so the path is closed.
                swr.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))        '1p
                swr.WriteLine("G01X" + VB.Format(Xv + xy2(1), "0.000") + "Y" + VB.Format(Yv + xy2(2), "0.000"))        '2p
                swr.WriteLine("G01X" + VB.Format(Xv + xy3(1), "0.000") + "Y" + VB.Format(Yv + xy3(2), "0.000"))        '3p
                ' The arc is written only when the corner is larger than the tool value; otherwise
                ' xy3 and xy4 coincide and the line to 5p continues straight from the corner.
                If corner > CutR Then
                    swr.WriteLine("G03X" + VB.Format(Xv + xy4(1), "0.000") + "Y" + VB.Format(Yv + xy4(2), "0.000") + "I" + VB.Format(cnt1(1) - xy3(1), "0.000") + "J" + VB.Format(cnt1(2) - xy3(2), "0.000"))  '4p
                End If
                swr.WriteLine("G01X" + VB.Format(Xv + xy5(1), "0.000") + "Y" + VB.Format(Yv + xy5(2), "0.000"))        '5p
                swr.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))        '1p
                kp = 1

                ' Index 1 is the outer contour already cut, so the inner passes start at 2. When
                ' Honsu is 1, only the centre line can follow.
                If (SimaFlag = 1) And (SimaKakou = 1) Then              '閉じ形状
                    swr.WriteLine("(-- INNER --)")
                    For i As Integer = 2 To Honsu                   '内側ループ
                        tateLen = tateAry(i)
                        yokoLen = yokoAry(i)
                        corner = CornerAry(i)
                        Kakudo(tateLen, yokoLen, corner, CutR)

                        swr.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))        '1p
                        swr.WriteLine("G01X" + VB.Format(Xv + xy2(1), "0.000") + "Y" + VB.Format(Yv + xy2(2), "0.000"))        '2p
                        swr.WriteLine("G01X" + VB.Format(Xv + xy3(1), "0.000") + "Y" + VB.Format(Yv + xy3(2), "0.000"))        '3p
                        If corner > CutR Then
                            swr.WriteLine("G03X" + VB.Format(Xv + xy4(1), "0.000") + "Y" + VB.Format(Yv + xy4(2), "0.000") + "I" + VB.Format(cnt1(1) - xy3(1), "0.000") + "J" + VB.Format(cnt1(2) - xy3(2), "0.000"))  '4p
                        End If
                        swr.WriteLine("G01X" + VB.Format(Xv + xy5(1), "0.000") + "Y" + VB.Format(Yv + xy5(2), "0.000"))        '5p
                        swr.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))        '1p
                    Next
                    If CenFlag = 1 Then     'もう１本（奇数）
                        tateLen = tateAry(Honsu + 1)
                        yokoLen = yokoAry(Honsu + 1)
                        corner = CornerAry(Honsu + 1)
                        Kakudo(tateLen, yokoLen, corner, CutR)

                        ' The centre-line entry has one size of zero, so 1p and 3p are the two
                        ' ends of a straight line through the centre.
                        swr.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))        '1p
                        swr.WriteLine("G01X" + VB.Format(Xv + xy3(1), "0.000") + "Y" + VB.Format(Yv + xy3(2), "0.000"))        '3p
                    End If
                End If

                ' Depth steps by Pitch, with the last step clamped to RoughH; RoughH 5 with Pitch
                ' 2 cuts at 2, 4 and 5. The middle branch steps past RoughH so the loop ends after
                ' the final level. If RoughH is below Pitch, one level is cut at RoughH.
                If RoughH - Zloop > Pitch Then
                    Zloop = Zloop + Pitch
                ElseIf RoughH = Zloop Then
                    Zloop = Zloop + Pitch
                Else
                    Zloop = RoughH
                End If
            End While

            ' Retracts to the absolute rapid height once after the deepest level.
            swr.WriteLine("G00Z" + VB.Format(RapidZ, "0.000"))                'Ｚ軸絶対高さ
        Catch ex As Exception
            ' An exception shows only its message; the lines not yet written, including the final
            ' retract, are left out.
            MsgBox(ex.Message())
        End Try
    End Sub

    ''' <summary>
    ''' Finishing pass written to swf, using the finishing stock Nokoshi2 and tool value CutR2 at
    ''' the single depth Zv - FinishH.
    ''' </summary>
    Private Sub SikakuSiage()

        Dim kaisuCnt As Integer
        Dim Zsiage As Double, ZsiageTemp As Double
        Dim i As Integer
        Dim tateLen As Double, yokoLen As Double, corner As Double    '保留&回転半径後寸法

        Try
            tateLen = TateX - (Nokoshi2 * 2)
            yokoLen = YokoX - (Nokoshi2 * 2)
            corner = CornerR - Nokoshi2
            Kakudo(tateLen, yokoLen, corner, CutR2)     '面部へ輪郭線移動

            ' Finishing cuts only at the full depth FinishH below the top surface, with no
            ' stepping.
            ZsiageTemp = Zv - FinishH
            swf.WriteLine("G00X" + VB.Format(Xv + xy6(1), "0.000") + "Y" + VB.Format(Yv + xy6(2), "0.000"))        'ｴﾌﾟﾛｰﾝ移動
            If ZFchange > 0 Then
                Zsiage = Zv + ZFchange
            Else
                Zsiage = Zv
            End If
            swf.WriteLine("G00Z" + VB.Format(Zsiage, "0.000"))
            ' Unlike roughing, this feeds straight from the entry height to the finishing depth.
            swf.WriteLine("G01Z" + VB.Format(ZsiageTemp, "0.000"))               '上面の高さ

            swf.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))        '1p
            ' The same closed contour is repeated Kaisu times from 1p. If Kaisu is below 1,
            ' nothing is cut and the tool stays at 1p.
            For kaisuCnt = 1 To Kaisu                                  '本数値だけ繰り返し
                swf.WriteLine("(-- " + VB.Format(kaisuCnt, "0") + " TIMES --)")
                swf.WriteLine("G01X" + VB.Format(Xv + xy2(1), "0.000") + "Y" + VB.Format(Yv + xy2(2), "0.000"))        '2p
                swf.WriteLine("G01X" + VB.Format(Xv + xy3(1), "0.000") + "Y" + VB.Format(Yv + xy3(2), "0.000"))        '3p
                If corner > CutR2 Then
                    swf.WriteLine("G03X" + VB.Format(Xv + xy4(1), "0.000") + "Y" + VB.Format(Yv + xy4(2), "0.000") + "I" + VB.Format(cnt1(1) - xy3(1), "0.000") + "J" + VB.Format(cnt1(2) - xy3(2), "0.000"))  '4p
                End If
                swf.WriteLine("G01X" + VB.Format(Xv + xy5(1), "0.000") + "Y" + VB.Format(Yv + xy5(2), "0.000"))        '5p
                swf.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))        '1p
            Next kaisuCnt
            ' Inner finishing depends on TeimenSiage rather than SimaKakou, but it reads the same
            ' arrays that HonsuCalc fills.
            If SimaFlag = 1 And TeimenSiage = 1 Then
                swf.WriteLine("(-- INNER --)")
                For i = 2 To Honsu                  '内側ループ
                    tateLen = tateAry(i)
                    yokoLen = yokoAry(i)
                    corner = CornerAry(i)
                    ' Inner contours use the HonsuCalc sizes with the finishing tool value CutR2
                    ' taken off.
                    Kakudo(tateLen, yokoLen, corner, CutR2)

                    swf.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))         '1p
                    swf.WriteLine("G01X" + VB.Format(Xv + xy2(1), "0.000") + "Y" + VB.Format(Yv + xy2(2), "0.000"))         '2p
                    swf.WriteLine("G01X" + VB.Format(Xv + xy3(1), "0.000") + "Y" + VB.Format(Yv + xy3(2), "0.000"))         '3p
                    If corner > CutR2 Then
                        swf.WriteLine("G03X" + VB.Format(Xv + xy4(1), "0.000") + "Y" + VB.Format(Yv + xy4(2), "0.000") + "I" + VB.Format(cnt1(1) - xy3(1), "0.000") + "J" + VB.Format(cnt1(2) - xy3(2), "0.000"))  '4p
                    End If
                    swf.WriteLine("G01X" + VB.Format(Xv + xy5(1), "0.000") + "Y" + VB.Format(Yv + xy5(2), "0.000"))         '5p
                    swf.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))         '1p
                Next
                If CenFlag = 1 Then     'もう１本（奇数）
                    tateLen = tateAry(Honsu + 1)
                    yokoLen = yokoAry(Honsu + 1)
                    corner = CornerAry(Honsu + 1)
                    Kakudo(tateLen, yokoLen, corner, CutR2)

                    swf.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))         '1p
                    swf.WriteLine("G01X" + VB.Format(Xv + xy3(1), "0.000") + "Y" + VB.Format(Yv + xy3(2), "0.000"))  '3p
                End If
            End If
            ' Retracts to the rapid height after the last contour.
            swf.WriteLine("G00Z" + VB.Format(RapidZ, "0.000"))              'Ｚ軸絶対高さ
        Catch ex As Exception
            MsgBox(ex.Message())
        End Try
    End Sub

    'Flow check
    Private Sub SikakuCheck()
        Dim Zcheck As Double
        Dim i As Integer
        Dim tateLen As Double, yokoLen As Double, corner As Double    '保留&回転半径後寸法

        Try
            ' The check pass traces the same roughing outline with Nokoshi and CutR, but at the
            ' top-surface height Zv, without cutting depth.
            tateLen = TateX - (Nokoshi * 2)
            yokoLen = YokoX - (Nokoshi * 2)
            corner = CornerR - Nokoshi
            Kakudo(tateLen, yokoLen, corner, CutR)     '面部へ輪郭線移動

            swc.WriteLine("G00X" + VB.Format(Xv + xy6(1), "0.000") + "Y" + VB.Format(Yv + xy6(2), "0.000"))        'ｴﾌﾟﾛｰﾝ移動
            If ZFchange > 0 Then
                Zcheck = Zv + ZFchange
            Else
                Zcheck = Zv
            End If
            swc.WriteLine("G00Z" + VB.Format(Zcheck, "0.000"))
            If ZFchange > 0 Then
                swc.WriteLine("G01Z" + VB.Format(Zv, "0.000"))
            End If
            ' M01 (optional stop) and M03 (spindle on) are written after reaching the surface
            ' height, so the trace starts only after that stop.
            swc.WriteLine("M01")
            swc.WriteLine("M03")

            ' Same closed 1p-2p-3p-arc-4p-5p-1p outline as in roughing.
            swc.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))        '1p
            swc.WriteLine("G01X" + VB.Format(Xv + xy2(1), "0.000") + "Y" + VB.Format(Yv + xy2(2), "0.000"))        '2p
            swc.WriteLine("G01X" + VB.Format(Xv + xy3(1), "0.000") + "Y" + VB.Format(Yv + xy3(2), "0.000"))        '3p
            If corner > CutR Then
                swc.WriteLine("G03X" + VB.Format(Xv + xy4(1), "0.000") + "Y" + VB.Format(Yv + xy4(2), "0.000") + "I" + VB.Format(cnt1(1) - xy3(1), "0.000") + "J" + VB.Format(cnt1(2) - xy3(2), "0.000"))  '4p
            End If
            swc.WriteLine("G01X" + VB.Format(Xv + xy5(1), "0.000") + "Y" + VB.Format(Yv + xy5(2), "0.000"))         '5p
            swc.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))         '1p

            ' Inner contours and the centre line follow the same conditions as in roughing, so the
            ' check matches the roughed path level by level.
            If (SimaFlag = 1) And (SimaKakou = 1) Then             '閉じ形状
                swc.WriteLine("(-- INNER --)")
                For i = 2 To Honsu                    '内側ループ
                    tateLen = tateAry(i)
                    yokoLen = yokoAry(i)
                    corner = CornerAry(i)
                    Kakudo(tateLen, yokoLen, corner, CutR)

                    swc.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))         '1p
                    swc.WriteLine("G01X" + VB.Format(Xv + xy2(1), "0.000") + "Y" + VB.Format(Yv + xy2(2), "0.000"))         '2p
                    swc.WriteLine("G01X" + VB.Format(Xv + xy3(1), "0.000") + "Y" + VB.Format(Yv + xy3(2), "0.000"))           '3p
                    If corner > CutR Then
                        swc.WriteLine("G03X" + VB.Format(Xv + xy4(1), "0.000") + "Y" + VB.Format(Yv + xy4(2), "0.000") + "I" + VB.Format(cnt1(1) - xy3(1), "0.000") + "J" + VB.Format(cnt1(2) - xy3(2), "0.000"))  '4p
                    End If
                    swc.WriteLine("G01X" + VB.Format(Xv + xy5(1), "0.000") + "Y" + VB.Format(Yv + xy5(2), "0.000"))         '5p
                    swc.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))         '1p
                Next
                If CenFlag = 1 Then     'もう１本（奇数）
                    tateLen = tateAry(Honsu + 1)
                    yokoLen = yokoAry(Honsu + 1)
                    corner = CornerAry(Honsu + 1)
                    Kakudo(tateLen, yokoLen, corner, CutR)

                    swc.WriteLine("G01X" + VB.Format(Xv + xy1(1), "0.000") + "Y" + VB.Format(Yv + xy1(2), "0.000"))         '1p
                    swc.WriteLine("G01X" + VB.Format(Xv + xy3(1), "0.000") + "Y" + VB.Format(Yv + xy3(2), "0.000"))  '3p
                End If
            End If
            ' With ReturnHeight 0, the tool feeds back to the approach point before the retract,
            ' as roughing does between levels.
            If (ReturnHeight = 0) Then
                swc.WriteLine("G01X" + VB.Format(Xv + xy6(1), "0.000") + "Y" + VB.Format(Yv + xy6(2), "0.000"))        'ｴﾌﾟﾛｰﾝ移動
            End If
            swc.WriteLine("G00Z" + VB.Format(RapidZ, "0.000"))              'Ｚ軸絶対高さ
        Catch ex As Exception
            MsgBox(ex.Message())
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the current folder, and the text box changes only when the user
        ' confirms with OK.
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If (FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub FormLcharacter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim fw As StreamWriter
            Dim swd As StreamWriter
            ' Writes one setting per line with no keys, so the position of each line is the only
            ' thing that identifies its value.
            fw = New StreamWriter(Curdr & "\" & "Lslot.ini")
            fw.WriteLine(txtDia.Text)
            fw.WriteLine(txtD.Text)
            fw.WriteLine(txtPitch.Text)
            fw.WriteLine(txtFeed.Text)
            fw.WriteLine(txtSpeed.Text)
            fw.WriteLine(txtD2.Text)
            fw.WriteLine(txtKaisu.Text)
            fw.WriteLine(txtFeed2.Text)
            fw.WriteLine(txtSpeed2.Text)
            fw.WriteLine(txtZrapid.Text)
            fw.WriteLine(txtZFchange.Text)
            fw.WriteLine(txtRH.Text)
            fw.WriteLine(txtFH.Text)
            fw.WriteLine(txtYoko.Text)
            fw.WriteLine(txtTate.Text)
            fw.WriteLine(txtCornerR.Text)
            fw.WriteLine(txtAppr.Text)

            ' The radio buttons are stored as codes: RdoBtnYes as 1 or 0, the unit as 1, 2 or 3,
            ' rbnNC as 1 or 0 and rbnRapid as 1 or 0.
            If RdoBtnYes.Checked = True Then
                fw.WriteLine("1")
            Else
                fw.WriteLine("0")
            End If

            If rbnUnit1.Checked = True Then
                fw.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                fw.WriteLine("2")
            Else
                fw.WriteLine("3")
            End If

            If rbnNC.Checked = True Then
                fw.WriteLine("1")
            Else
                fw.WriteLine("0")
            End If
            If rbnRapid.Checked = True Then
                fw.WriteLine("1")
            Else
                fw.WriteLine("0")
            End If

            ' The output folder and the three file names come last, after the flag lines.
            fw.WriteLine(txtDir.Text)
            fw.WriteLine(txtFile.Text)
            fw.WriteLine(txtFile2.Text)
            fw.WriteLine(txtFile3.Text)

            fw.Close()
            'LslotData.ini書き込み
            swd = New StreamWriter(Curdr & "\" & "LslotData.ini")
            Try
            Dim ini As Int32
            'グリッドのデータを書き込み
            Num2 = DataGridView1.RowCount      '書き込みレコード数を取得
            For ini = 0 To Num2 - 1
                Xv = DataGridView1.Item(0, ini).Value
                Yv = DataGridView1.Item(1, ini).Value
                Zv = DataGridView1.Item(2, ini).Value
                Av = DataGridView1.Item(3, ini).Value
                ' A row whose four values are all zero ends the save, so rows after it are not
                ' written.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                    Exit For
                End If
                ' Each saved row is one line with the four values separated by spaces.
                swd.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next

            Finally
                ' The inner Finally closes the data file even if reading a grid cell throws, and
                ' the outer Catch then reports the error.
                swd.Close()
            End Try
        Catch ex As Exception
            ' The message language follows the English flag. e.Cancel is never set, so the form
            ' still closes when saving fails.
            If English = True Then
                MsgBox(Curdr & "Lslot.ini or LslotData.ini file is can't Write." + vbCrLf + ex.Message(), , "Error!")
            Else
                MsgBox(Curdr & "Lslot.ini または、LslotData.iniファイルが書き込めません。" + vbCrLf + ex.Message(), , "エラー！")
            End If
        End Try

    End Sub
End Class
