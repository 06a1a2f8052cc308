' Generates three NC programs for an open-sided rectangular pocket with corner radii: roughing,
' finishing and a confirmation program. The dimension fields and a grid of placement rows drive
' all three. btnExe_Click writes each file's header and calls HonsuCalc to size the shared width
' YokoX and the inner ring arrays. It then sets Xv, Yv, Zv and Angle for every grid row and hands
' off to a per-row routine that writes that row's moves. Kakudo turns pocket dimensions into the
' shared points xy1–xy8 and the arc centres cnt1 and cnt2 in tool-centre terms, so it must run
' before each contour is written.
Option Explicit On
Imports System.Math
Imports HorikomiC.DefTblModule
Imports HorikomiC.DispModule_Render
Imports HorikomiC.DispModule
Imports HorikomiC.CommonModule

Partial Public Class FormOpenSikaku
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each file is built the same way: header comments, start position, spindle and feed,
    ''' HonsuCalc with that program's remainder, then one block per grid row. If analysis(1) returns
    ''' False, the method stops before any file is opened.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Try

            ' Both flags are cleared before analysis runs. Inner rings are built by HonsuCalc and
            ' cut by SikakuAra only when SimaKakou is 1.
            SimaKakou = 0
            TeimenSiage = 0

            If analysis(1) = False Then
                Exit Sub
            End If

            ' A single prompt covers all three outputs. Cancel leaves the existing files
            ' untouched, and OK overwrites each one because every writer opens with append set to
            ' False.
            If System.IO.File.Exists(FilePath) Or System.IO.File.Exists(FilePath2) Or System.IO.File.Exists(FilePath3) Then
                If English Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            '粗加工
            swr = New System.IO.StreamWriter(FilePath, False)
            swr.WriteLine("%")
            swr.WriteLine("(OPEN RECTANGLE ROUGHING -TOOL CENTER)")
            swr.WriteLine("(------------------------------------------)")
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swr.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " )")
            ' With G92, the current position is declared as X0 Y0 at RapidZ. Otherwise the program
            ' moves absolutely to RapidZ and then to the XY origin.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            ' YokoX and the rings are sized with the roughing remainder before any row is cut.
            HonsuCalc(Nokoshi)

            ' The grid columns are read as X, Y, Z and angle. Av is copied into Angle because
            ' Kakudo reads Angle, not Av.
            For i As Integer = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value

                Angle = Av
                swr.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swr.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                ' SikakuAra writes this row's whole roughing block to swr, ending with its own
                ' retract to RapidZ.
                SikakuAra()
            Next
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()

            '仕上加工
            swf = New System.IO.StreamWriter(FilePath2, False)
            swf.WriteLine("%")
            swf.WriteLine("(OPEN RECTANGLE FINISH -TOOL CENTER)")
            swf.WriteLine("(------------------------------------------)")
            swf.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swf.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGHT " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swf.WriteLine("(DEPTH " & Format(FinishH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " )")
            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If
            swf.WriteLine("S" & Format(Speed2, "0"))
            swf.WriteLine("F" & Format(Feed2, "0"))
            swf.WriteLine("M03")

            ' This call uses the finishing remainder, so YokoX and the rings differ from those of
            ' the roughing program.
            HonsuCalc(Nokoshi2)

            For i As Integer = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value

                Angle = Av
                swf.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swf.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                SikakuSiage()
            Next
            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")
            swf.WriteLine("M02")
            swf.WriteLine("%")
            swf.Close()

            '確認用プログラム
            swc = New System.IO.StreamWriter(FilePath3, False)
            ' The confirmation program reuses the roughing tool, remainder, depth, speed and feed.
            swc.WriteLine("%")
            swc.WriteLine("(OPEN RECTANGLE CONFIRMATION -TOOL CENTER)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGHT " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swc.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " )")
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))
            swc.WriteLine("M03")

            ' YokoX still holds the finishing value here, so it is recomputed with the roughing
            ' remainder.
            HonsuCalc(Nokoshi)

            For i As Integer = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value

                Angle = Av
                swc.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swc.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                SikakuCheck()
            Next
            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()

            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' The writers are fields shared with the per-row routines, so any that are still open
            ' are closed here. A file may be left partly written.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Splits the narrower of YokoX and Tate into Honsu equal steps, then stores concentric rings
    ''' that shrink by two steps in size and one step in corner radius. Example: Tate 30, YokoX 50,
    ''' StdHaba 8 and MaxHaba 10 give Xt 30, Honsu 3 and HabaC 10, then CenFlag 1 and Honsu 1. Ring
    ''' 1 is 30 by 50, and entry 2 is a centre line with tate 0 and yoko 30.
    ''' </summary>
    Private Sub HonsuCalc(ByVal NokosiR As Double)

        ' YokoX is set before the early exit, so callers get the widened width even when no rings
        ' are built.
        YokoX = Yoko + CutR + NokosiR
        If SimaKakou <> 1 Then Exit Sub

        Dim Xt As Double
        If (YokoX >= Tate) Then
            Xt = Tate
        Else
            Xt = YokoX
        End If

        ' Fix truncates the quotient, and a zero count is raised to 1 so the division below never
        ' divides by zero.
        Honsu = Fix(Xt / StdHaba)

        If Honsu = 0 Then
            Honsu = 1
        End If

        Dim HabaC As Double = Xt / Honsu

        ' One extra step is added when the even split comes out wider than MaxHaba.
        If (HabaC > MaxHaba) Then
            Honsu = Honsu + 1
            HabaC = Xt / Honsu
        End If

        ' Each ring removes one step on each side, so the count is halved. An odd count leaves a
        ' single middle step, which CenFlag marks.
        CenFlag = Honsu Mod 2
        Honsu = Fix(Honsu / 2)

        Dim d As Double
        Dim w As Double
        Dim R1 As Double

        d = Tate
        w = YokoX
        R1 = CornerR
        For i As Integer = 1 To Honsu
            ' Ring 1 is the full pocket. Each later ring loses 2*HabaC in each dimension and HabaC
            ' in corner radius.
            If i = 1 Then
                tateAry(i) = d
                yokoAry(i) = w
                CornerAry(i) = R1
            Else
                d = d - HabaC * 2
                w = w - HabaC * 2
                R1 = R1 - HabaC
                tateAry(i) = d
                yokoAry(i) = w
                CornerAry(i) = R1
            End If
        Next

        ' The odd middle step becomes a degenerate ring, a line along the longer direction, with
        ' the shorter dimension and the corner set to 0.
        If CenFlag = 1 Then
            If YokoX >= Tate Then
                tateAry(Honsu + 1) = 0
                yokoAry(Honsu + 1) = w - HabaC * 2
                CornerAry(Honsu + 1) = 0
            Else
                tateAry(Honsu + 1) = d - HabaC * 2
                yokoAry(Honsu + 1) = 0
                CornerAry(Honsu + 1) = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Offsets a TateA by YokoA pocket with corner CornerA inward by cutter radius CutA and stores
    ''' the result in the shared points. rot3dp is primed with Angle and bxy is cleared before gorot
    ''' is applied to each point. The points are relative to the row origin, and callers add Xv and
    ''' Yv to them.
    ''' </summary>
    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double)

        Dim ia(6) As Integer
        Dim rotang(6) As Double
        ia(1) = 1 : ia(2) = 0 : rotang(1) = Angle
        rot3dp(ia, rotang)
        bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0

        Dim YokoC As Double
        Dim TateC As Double
        Dim cornerC As Double

        ' The contour is centred at half of the shared YokoX, so inner rings stay centred on the
        ' outer pocket.
        YokoC = YokoX / 2
        ' Each value is reduced by the cutter radius and clamped at 0, so an undersized ring
        ' collapses to a line instead of inverting. Example: YokoX 50, YokoA 50, CutA 5, TateA 30
        ' and CornerA 8 give YokoC 25, a half width of 20, TateC 10 and cornerC 3.
        cornerC = CornerA - CutA
        If cornerC < 0 Then cornerC = 0
        TateC = TateA / 2 - CutA
        If TateC < 0 Then TateC = 0
        YokoA = YokoA / 2 - CutA
        If YokoA < 0 Then YokoA = 0

        ' xy1 and xy8 are the entry and exit on the open right side, placed AprR short of half the
        ' shared Tate rather than TateA. xy2 to xy7 run along the top, round the left corners and
        ' back along the bottom.
        xy1(1) = YokoC + YokoA
        xy1(2) = Tate / 2 - AprR
        gorot(xy1)

        xy2(1) = YokoC + YokoA
        xy2(2) = TateC
        gorot(xy2)

        ' With the example values and before gorot, xy3 is (8, 10), xy4 is (5, 7) and cnt1 is (8,
        ' 7), which gives a G03 radius of 3.
        xy3(1) = YokoC - YokoA + cornerC
        xy3(2) = TateC
        gorot(xy3)

        xy4(1) = YokoC - YokoA
        xy4(2) = TateC - cornerC
        gorot(xy4)

        xy5(1) = YokoC - YokoA
        xy5(2) = cornerC - TateC
        gorot(xy5)

        xy6(1) = YokoC - YokoA + cornerC
        xy6(2) = -TateC
        gorot(xy6)

        xy7(1) = YokoC + YokoA
        xy7(2) = -TateC
        gorot(xy7)

        xy8(1) = YokoC + YokoA
        xy8(2) = AprR - Tate / 2
        gorot(xy8)

        cnt1(1) = YokoC - YokoA + cornerC
        cnt1(2) = TateC - cornerC
        gorot(cnt1)

        cnt2(1) = YokoC - YokoA + cornerC
        cnt2(2) = cornerC - TateC
        gorot(cnt2)

    End Sub

    ''' <summary>
    ''' Writes the roughing for one grid row: an approach, then one outer contour per depth step
    ''' down to RoughH, optionally followed by the inner rings, then a retract.
    ''' </summary>
    Private Sub SikakuAra()
        Dim i1 As Integer
        Dim i2 As Integer
        ' The local Tate and Yoko shadow the shared ones, which is why CommonModule.Tate is named
        ' explicitly.
        Dim Tate, Yoko, CornerA, zhyoji, zz As Double

        Try
            ' The remainder is left on every wall, so each dimension shrinks by twice Nokoshi and
            ' the corner shrinks by Nokoshi.
            Tate = CommonModule.Tate - Nokoshi * 2
            Yoko = YokoX - Nokoshi * 2
            CornerA = CornerR - Nokoshi

            Kakudo(Tate, Yoko, CornerA, CutR)
            swr.WriteLine("G00X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))

            ' When ZFchange is positive, the rapid stops that far above Zv and the rest of the
            ' descent is fed.
            If ZFchange > 0 Then
                zz = Zv + ZFchange
            Else
                zz = Zv
            End If

            swr.WriteLine("G00Z" & Format(zz, "0.000"))
            If ZFchange > 0 Then swr.WriteLine("G01Z" & Format(Zv, "0.000"))

            Dim wZ As Double
            ' The first depth is one Pitch, or all of RoughH if that is shallower.
            wZ = Min(Pitch, RoughH)
            i2 = 0

            While wZ <= RoughH
                ' Kakudo is rerun on every pass because the inner rings overwrite the shared
                ' points with their own contours.
                Tate = CommonModule.Tate - Nokoshi * 2
                Yoko = YokoX - Nokoshi * 2
                CornerA = CornerR - Nokoshi

                Kakudo(Tate, Yoko, CornerA, CutR)

                ' From the second pass on, the tool returns to xy1 before cutting. With
                ' ReturnHeight 1 it retracts to RapidZ, rapids to 10 above the previous depth and
                ' feeds down; otherwise it feeds straight across at that depth.
                If i2 = 1 Then
                    If ReturnHeight = 1 Then
                        swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
                        swr.WriteLine("G00X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                        swr.WriteLine("G00Z" & Format(zhyoji + 10, "0.000"))
                        swr.WriteLine("G01Z" & Format(zhyoji, "0.000"))
                    Else
                        swr.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                    End If

                End If
                swr.WriteLine("(--- Z " & Format(Zv - wZ, "0.000") & " ---)")
                ' This move descends to the new depth while travelling, and zhyoji keeps that
                ' depth for the next pass's return.
                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "Z" & Format(Zv - wZ, "0.000"))
                zhyoji = Zv - wZ
                swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                ' CornerA > CutR is the same test as cornerC > 0. When it fails, xy3 equals xy4,
                ' so the arc is skipped.
                If CornerA > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
                End If
                swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                If CornerA > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy5(1), "0.000") & "J" & Format(cnt2(2) - xy5(2), "0.000"))
                End If
                swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                swr.WriteLine("G01X" & Format(Xv + xy8(1), "0.000") & "Y" & Format(Yv + xy8(2), "0.000"))
                i2 = 1

                ' Inner rings are cut at every depth, from ring 2 inward, and each ring returns to
                ' its own xy2 instead of leaving through xy8.
                If SimaFlag = 1 And SimaKakou = 1 Then
                    swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    swr.WriteLine("(-- INNER --)")
                    For i1 = 2 To Honsu
                        Tate = tateAry(i1)
                        Yoko = yokoAry(i1)
                        CornerA = CornerAry(i1)

                        Kakudo(Tate, Yoko, CornerA, CutR)

                        swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))
                        If CornerA > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy4(1), "0.000") & "Y" & Format(Yv + xy4(2), "0.000") & "I" & Format(cnt1(1) - xy3(1), "0.000") & "J" & Format(cnt1(2) - xy3(2), "0.000"))
                        End If
                        swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                        If CornerA > CutR Then
                            swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy5(1), "0.000") & "J" & Format(cnt2(2) - xy5(2), "0.000"))
                        End If
                        swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                    Next i1

                    ' For the middle line, the zeroed dimension makes the path from xy2 to xy5 a
                    ' straight cut through the centre.
                    If CenFlag = 1 Then
                        Tate = tateAry(Honsu + 1)
                        Yoko = yokoAry(Honsu + 1)
                        CornerA = CornerAry(Honsu + 1)

                        Kakudo(Tate, Yoko, CornerA, CutR)

                        swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                        swr.WriteLine("G01X" & Format(Xv + xy5(1), "0.000") & "Y" & Format(Yv + xy5(2), "0.000"))
                    End If
                End If


                ' Full pitches are taken while more than one pitch remains, then wZ snaps to
                ' RoughH for a final partial pass. Once wZ equals RoughH it is pushed past to end
                ' the loop. Example: RoughH 5 with Pitch 2 cuts at 2, 4 and 5.
                If RoughH - wZ > Pitch Then
                    wZ = wZ + Pitch
                Else
                    If RoughH = wZ Then
                        wZ = wZ + Pitch
                    Else
                        wZ = RoughH
                    End If
                End If

            End While

            ' Without inner rings the points still hold the outer contour, so the tool feeds back
            ' to xy2 and out to xy1.
            If SimaFlag <> 1 Or SimaKakou <> 1 Then
                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                swr.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
            End If

            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        Catch ex As Exception
            ' Errors are reported and swallowed here, so btnExe_Click carries on with the next row
            ' while swr stays open.
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
