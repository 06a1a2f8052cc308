' Generates three G-code programs for a batch of long holes with rounded ends: a roughing pass, a
' finishing pass and a confirmation pass, each written to its own file. btnExe_Click calls
' analysis(1) and stops when it returns False. It then writes each program's header and footer.
' For every grid row it loads the hole's position, reference Z and angle into shared fields before
' calling that program's per-hole routine. NagaAra emits the roughing path from tool-center points
' that Kakudo computes into shared arrays, so Kakudo must run before any move that reads them.
' Kakudo also counts approach interferences in isxx, which the handler resets and reports for each
' file.
Imports System.IO
Imports System.Text.Encoding
'  長穴
Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form

    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Try
            ' Both flags are cleared before analysis(1) runs; SimaKakou must be 1 after that call
            ' for the inner-ring table below to be built and for NagaAra to cut inner rings.
            SimaKakou = 0
            TeimenSiage = 0
            If analysis(1) = False Then Return
            ' One confirmation covers all three output files; cancelling returns before any file
            ' is opened.
            If File.Exists(FilePath) = True Or File.Exists(FilePath2) = True Or File.Exists(FilePath3) = True Then
                If English = True Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Return
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then Return
                End If
            End If

            Dim cnt As Integer
            Dim cnt2 As Integer
            Dim Hab As Double
            Dim tmpHab As Double
            Dim k As Double
            Dim hankei As Double

            ' 進入側接近量
            If AprR <= CutR Then
                ' k is the tool center's approach-arc radius shown in each header: AprR minus the
                ' cutter radius, or 0 when AprR does not exceed it, e.g. AprR 8 and CutR 5 give 3.
                k = 0
            Else
                k = AprR - CutR
            End If

            ' isxx accumulates interference hits from Kakudo while one program is written, and is
            ' reset before each program so each warning refers only to that file.
            isxx = 0

            ' ----  荒取り  ----
            swr = New StreamWriter(FilePath)

            ' swr is a shared field because NagaAra writes every hole's moves into it, so it must
            ' be open before the row loop.
            swr.WriteLine("%")
            swr.WriteLine("(LONG HOLE ROUGHING -TOOL CENTER)")
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & ")")
            swr.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(k, "0.000") & " R)")
            ' With G92 the current position is declared as X0 Y0 at the rapid height; otherwise
            ' the program switches to absolute mode, rises to the rapid height, then moves to the
            ' origin.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            ' Builds the nested inner-ring table. Example: Tate 30, StdHaba 4, MaxHaba 5 give
            ' Honsu 7 and step tmpHab 30/7 ≈ 4.286, within MaxHaba, so CenFlag becomes 1 and Honsu
            ' 3.
            If SimaKakou = 1 Then
                Hab = Tate
                Honsu = Fix(Hab / StdHaba)

                ' Keeps the count at least 1 when Tate is below StdHaba, so the step is never
                ' computed by dividing by zero.
                If Honsu = 0 Then Honsu = 1

                tmpHab = Hab / Honsu

                ' Only one extra strip is added when the step exceeds MaxHaba; the new step is not
                ' checked again.
                If tmpHab > MaxHaba Then
                    Honsu = Honsu + 1
                    tmpHab = Hab / Honsu
                End If

                ' Each ring removes one step from both sides, so half the strip count is the ring
                ' count, and an odd count leaves a middle strip flagged by CenFlag.
                CenFlag = Honsu Mod 2
                Honsu = Fix(Honsu / 2)

                Tate2 = Tate
                Yoko2 = Yoko
                hankei = CornerR
                ' Ring 1 is the full outline; each later ring shrinks length and width by two
                ' steps and the corner radius by one. With the example above the ring lengths are
                ' 30, about 21.43 and about 12.86.
                For cnt = 1 To Honsu
                    If cnt = 1 Then
                        tateAry(cnt) = Tate2
                        yokoAry(cnt) = Yoko2
                        CornerAry(cnt) = hankei
                    Else
                        Tate2 = Tate2 - (tmpHab * 2)
                        Yoko2 = Yoko2 - (tmpHab * 2)
                        hankei = hankei - tmpHab
                        tateAry(cnt) = Tate2
                        yokoAry(cnt) = Yoko2
                        CornerAry(cnt) = hankei
                    End If
                Next

                '中央部　***
                If CenFlag = 1 Then
                    ' The middle entry has zero length, which Kakudo clamps so the tool makes one
                    ' straight pass across the centre; its width is one ring further inward.
                    tateAry(Honsu + 1) = 0
                    yokoAry(Honsu + 1) = Yoko2 - (tmpHab * 2)
                    CornerAry(Honsu + 1) = 0
                End If

            End If

            ' Columns 0 to 3 of each of the Num rows hold X, Y, Z and angle; they are copied into
            ' shared fields that NagaAra and Kakudo read.
            For cnt = 0 To Num - 1

                Xv = DataGridView1.Item(0, cnt).Value
                Yv = DataGridView1.Item(1, cnt).Value
                Zv = DataGridView1.Item(2, cnt).Value
                Av = DataGridView1.Item(3, cnt).Value

                Angle = Av

                swr.WriteLine("(----  NO " & Format(cnt + 1, "0") & "  ----)")
                swr.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & _
                    "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                ' ----  長穴 荒取り  ----
                NagaAra()

            Next

            ' Return to the origin, stop the spindle (M05) and end the program (M02) before the
            ' file is closed.
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")

            swr.Close()

            ' The warning comes after the file is complete; the program is written even when
            ' interferences were found.
            If isxx > 0 Then
                If English = True Then
                    MsgBox("** Roughing **  There is a Interference on Approach and Escape.", , "Error!")
                Else
                    MsgBox("** 荒取り **  アプローチとエスケープで干渉します。", , "エラー！")
                End If
            End If

            ' ----  仕上げ  ----
            isxx = 0
            ' The finishing program repeats the same structure with the second tool's diameter,
            ' stock, speed and feed, and NagaSiage writing each hole to swf.
            swf = New StreamWriter(FilePath2)

            swf.WriteLine("%")
            swf.WriteLine("(LONG HOLE FINISH -TOOL CENTER)")
            swf.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swf.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & ")")
            swf.WriteLine("(DEPTH " & Format(FinishH, "0.000") & "  APPROACH " & Format(k, "0.000") & " R)")
            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If
            swf.WriteLine("S" & Format(Speed2, "0"))
            swf.WriteLine("F" & Format(Feed2, "0"))
            swf.WriteLine("M03")

            For cnt = 0 To Num - 1

                Xv = DataGridView1.Item(0, cnt).Value
                Yv = DataGridView1.Item(1, cnt).Value
                Zv = DataGridView1.Item(2, cnt).Value
                Av = DataGridView1.Item(3, cnt).Value

                Angle = Av

                swf.WriteLine("(----  NO " & Format(cnt + 1, "0") & "  ----)")
                swf.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & _
                    "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                ' ----  長穴 仕上げ  ----
                NagaSiage()
            Next

            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")
            swf.WriteLine("M02")
            swf.WriteLine("%")

            swf.Close()

            If isxx > 0 Then
                If English = True Then
                    MsgBox("** Finish **  There is a Interference on Approach and Escape.", , "Error!")
                Else
                    MsgBox("** 仕上げ **  アプローチとエスケープで干渉します。", , "エラー！")
                End If
            End If

            ' ----  確認  ----
            isxx = 0
            ' The confirmation program reuses the roughing tool's values and RoughH in its header
            ' and spindle settings, with NagaCheck writing each hole to swc.
            swc = New StreamWriter(FilePath3)

            swc.WriteLine("%")
            swc.WriteLine("(LONG HOLE CONFIRMATION -TOOL CENTER)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & ")")
            swc.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(k, "0.000") & " R)")
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))
            swc.WriteLine("M03")

            For cnt = 0 To Num - 1

                Xv = DataGridView1.Item(0, cnt).Value
                Yv = DataGridView1.Item(1, cnt).Value
                Zv = DataGridView1.Item(2, cnt).Value
                Av = DataGridView1.Item(3, cnt).Value

                Angle = Av

                swc.WriteLine("(----  NO " & Format(cnt + 1, "0") & "  ----)")
                swc.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & _
                    "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                ' ----  長穴 確認  ----
                NagaCheck()

            Next

            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")

            swc.Close()

            If isxx > 0 Then
                If English = True Then
                    MsgBox("** Confirmation **  There is a Interference on Approach and Escape.", , "Error!")
                Else
                    MsgBox("** 確認 **  アプローチとエスケープで干渉します。", , "エラー！")
                End If
            End If
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Writers already opened are closed so a failure part-way does not leave a file held
            ' open; partly written files stay on disk.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Computes one rounded-end slot's tool-center points in the hole's local frame and passes each
    ''' to gorot after setting it; callers add Xv and Yv. A and B are the half width and half length
    ''' minus cutter radius CutA, each clamped at 0, and kouten is the end-arc radius left for the
    ''' tool center. With ist = 1 it also checks the approach arc for interference.
    ''' </summary>
    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, _
    ByVal CornerA As Double, ByVal CutA As Double, ByVal ist As Integer)
        Dim root2 As Double = 1.41421356
        Dim appX As Double
        Dim ia(6) As Integer
        Dim kouten As Double
        Dim appR As Double
        Dim ang(6) As Double
        kouten = CornerA - CutA
        If kouten < 0 Then kouten = 0
        If AprR <= CutA Then
            appR = 0
        Else
            appR = AprR - CutA
        End If

        ' rot3dp is given a single rotation of Angle, the current hole's angle, before any point
        ' is rotated.
        ia(1) = 1
        ia(2) = 0
        ang(1) = Angle
        rot3dp(ia, ang)

        bxy(1) = 0
        bxy(2) = 0
        bxy(3) = 0

        Dim B As Double
        Dim A As Double

        B = TateA / 2 - CutA
        If B < 0 Then B = 0
        A = YokoA / 2 - CutA
        If A < 0 Then A = 0

        ' 進入側
        appX = appR / root2

        ' appX is the 45-degree offset on the approach circle centred at cnt1 (0, B - appR): xy1
        ' lies at 45 degrees, xy2 at the top and xy11 at 135 degrees, so counterclockwise arcs
        ' enter and leave tangent to the top side. Example: appR 10 gives appX ≈ 7.071.
        xy1(1) = appX
        xy1(2) = B - appR + appX
        gorot(xy1)

        xy2(1) = 0
        xy2(2) = B
        gorot(xy2)
        ' xy3, xy6, xy7 and xy10 end the straight sides at y = ±B, and cnt2 and cnt4 centre the
        ' end arcs at x = ±(A - kouten); one counterclockwise lap runs xy2, xy3, xy6, xy7, xy10
        ' and back to xy2.
        xy3(1) = kouten - A
        xy3(2) = B
        gorot(xy3)

        xy6(1) = kouten - A
        xy6(2) = -B
        gorot(xy6)
        xy7(1) = A - kouten
        xy7(2) = -B
        gorot(xy7)

        xy10(1) = A - kouten
        xy10(2) = B
        gorot(xy10)
        xy11(1) = -appX
        xy11(2) = B - appR + appX
        gorot(xy11)

        cnt1(1) = 0
        cnt1(2) = B - appR
        gorot(cnt1)
        cnt2(1) = kouten - A
        cnt2(2) = 0
        gorot(cnt2)
        cnt4(1) = A - kouten
        cnt4(2) = 0
        gorot(cnt4)

        '干渉
        If ist = 1 And appR > 0 Then
            ' An approach start below the opposite side -B counts as one interference and ends the
            ' check.
            If B - appR + appX < -B Then
                isxx = isxx + 1
                Return
            Else
                Dim pnt1 As Pnt
                Dim pnt2 As Pnt
                Dim dist As Double
                ' Distances are taken before rotation, which does not change them. Example: B 5,
                ' appR 10, A 8, kouten 5 put the start at (7.071, 2.071), about 4.57 from the
                ' right arc centre (3, 0); that is within kouten, so nothing is counted.
                pnt1 = New Pnt(appX, B - appR + appX)
                pnt2 = New Pnt(A - kouten, 0)
                dist = pnt1.Leng(pnt2)

                If appX > A - kouten And dist > kouten Then
                    isxx = isxx + 1
                End If
            End If
        End If
    End Sub

    ' 長穴荒取り
    Private Sub NagaAra()
        ' i is the current layer's depth below Zv.
        Dim i As Double
        Dim ShitagoshiZ As Double
        Dim k As Integer
        Dim ss As Double
        Dim ct As Double
        Dim RC As Double

        Try

            swr.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            ' The first layer is one Pitch deep, or the whole depth RoughH when that is smaller.
            i = Math.Min(Pitch, RoughH)

            ' 下穴開始深さ
            If ZFchange > 0 Then
                ' With ZFchange positive the tool rapids to ZFchange above Zv and feeds the rest
                ' of the way; otherwise it rapids straight to Zv.
                ShitagoshiZ = Zv + ZFchange
            Else
                ShitagoshiZ = Zv
            End If
            swr.WriteLine("G00Z" & Format(ShitagoshiZ, "0.000"))
            If ZFchange > 0 Then
                swr.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If
            ' The outline leaves Nokoshi of stock on each side, and RC of half the length makes
            ' the ends full semicircles, so kouten equals B.
            ss = Tate - (Nokoshi * 2)
            ct = Yoko - (Nokoshi * 2)
            RC = ss / 2

            ' 座標計算
            Kakudo(ss, ct, RC, CutR, 1)

            If AprR > CutR Then
                swr.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                swr.WriteLine("G03X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & _
                "I" & Format(cnt1(1) - xy1(1), "0.000") & "J" & Format(cnt1(2) - xy1(2), "0.000"))
            Else
                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
            End If

            ' Each pass ramps from xy2 down to the layer depth along the top side to xy3, then
            ' laps counterclockwise back to xy2. Kakudo is rerun here because the inner-ring calls
            ' overwrite the shared points.
            Do While i <= RoughH

                swr.WriteLine("(--- Z " & Format(Zv - i, "0.000") & " ---)")
                ss = Tate - (Nokoshi * 2)
                ct = Yoko - (Nokoshi * 2)
                RC = ss / 2
                ' 座標計算
                Kakudo(ss, ct, RC, CutR, 0)
                swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000") & _
                            "Z" & Format(Zv - i, "0.000"))

                ' End arcs are written only when RC exceeds the cutter radius.
                If RC > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & _
                        "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
                End If

                swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))

                If RC > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & _
                    "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                End If

                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                ' movf is called while xy2 still holds the outer lap's top point; xy22 is the last
                ' target after the inner rings, and xy33 the target after the centre pass.
                movf(3, xy2, xy22)
                movf(3, xy2, xy33)

                ' ----  四方の小さな棒 ----
                If SimaFlag = 1 And SimaKakou = 1 Then
                    ' Inner rings are cut at the depth already reached, starting at ring 2 because
                    ' ring 1 is the outer lap just cut.
                    swr.WriteLine("(-- INNER --)")
                    For k = 2 To Honsu
                        ss = tateAry(k)
                        ct = yokoAry(k)
                        RC = CornerAry(k)

                        Kakudo(ss, ct, RC, CutR, 0)
                        swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                        If RC > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & _
                                "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
                        End If
                        swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                        If RC > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & _
                            "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                        End If
                        swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                        ' xy33 follows each ring's top point, so the centre pass returns to the
                        ' innermost ring before moving back to xy22.
                        movf(3, xy2, xy33)
                    Next
                    '中央部　***

                    If CenFlag = 1 Then
                        ss = tateAry(Honsu + 1)
                        ct = yokoAry(Honsu + 1)
                        RC = CornerAry(Honsu + 1)

                        Kakudo(ss, ct, RC, CutR, 0)

                        ' The zero-length centre entry gives B and kouten of 0, so xy3 and xy10
                        ' are the two ends of one straight cut along the middle.
                        swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy33(1), "0.000") & "Y" & Format(Yv + xy33(2), "0.000"))
                    End If

                    swr.WriteLine("G01X" & Format(Xv + xy22(1), "0.000") & "Y" & Format(Yv + xy22(2), "0.000"))
                End If

                ' ----  四方の小さな棒 終わり ---- 

                If RoughH - i > Pitch Then
                    ' Depth steps by Pitch while more than a Pitch remains, then one shorter step
                    ' lands exactly on RoughH, and reaching RoughH pushes i past it to end the
                    ' loop. Example: RoughH 5, Pitch 2 cut layers at 2, 4 and 5.
                    i = i + Pitch
                ElseIf RoughH = i Then
                    i = i + Pitch
                Else
                    i = RoughH
                End If
            Loop

            ' ----  最後  ----
            swr.WriteLine("(-- LAST --)")
            ' A final lap repeats the outer outline at the last depth without moving Z.
            ss = Tate - (Nokoshi * 2)
            ct = Yoko - (Nokoshi * 2)
            RC = ss / 2
            ' 座標計算
            Kakudo(ss, ct, RC, CutR, 0)
            swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))

            If RC > CutR Then
                swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & _
                    "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
            End If

            swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))

            If RC > CutR Then
                swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & _
                "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
            End If

            swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))

            ' When SimaFlag is 1 but SimaKakou is not, the tool feeds back up to Zv before the
            ' exit arc.
            If SimaKakou <> 1 And SimaFlag = 1 Then swr.WriteLine("G01Z" & Format(Zv, "0.000"))

            ' The exit arc from xy2 to xy11 around cnt1 mirrors the entry; the tool then returns
            ' to the hole centre and rapids up.
            If AprR > CutR Then
                swr.WriteLine("G03X" & Format(Xv + xy11(1), "0.000") & "Y" & Format(Yv + xy11(2), "0.000") & _
                    "I" & Format(cnt1(1) - xy2(1), "0.000") & "J" & Format(cnt1(2) - xy2(2), "0.000"))
            End If

            swr.WriteLine("G01X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        Catch ex As Exception
            ' The message is shown and control returns to btnExe_Click, which goes on to the next
            ' row.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
