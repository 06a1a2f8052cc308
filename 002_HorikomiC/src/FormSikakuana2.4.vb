' Generates three NC programs for a list of rectangular holes. btnExe_Click checks the input
' through analysis(1), then writes a roughing file, a finishing file and a confirmation file, each
' by looping over the grid rows. Each row is copied into shared fields (Angle, Yoko, Tate,
' CornerR, RoughH, FinishH), which HonsuCalc and the per-pass path writers read, so those fields
' must be set before either is called. HonsuCalc fills tateAry, yokoAry and CornerAry with
' shrinking concentric rectangles. Kakudo computes the tool-centre contour, the approach and
' escape points and the arc centres, and counts approach interference in isxx.
Imports System.IO

Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click

        Try
            ' Both clearing flags are reset here before analysis(1) runs; a pass calls HonsuCalc
            ' for a row only while its flag is 1.
            SimaKakou = 0
            TeimenSiage = 0
            ' A False result from analysis(1) stops here, before any file is opened or
            ' overwritten.
            If analysis(1) = False Then
                Exit Sub
            End If

            ' same file check
            If File.Exists(FilePath) Or File.Exists(FilePath2) Or File.Exists(FilePath3) Then
                If English = True Then
                    If (MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel) Then
                        Exit Sub
                    End If
                Else
                    If (MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel) Then
                        Exit Sub
                    End If
                End If
            End If


            Dim st1, st2 As String
            Dim Hou, ii As Integer
            Dim ApI As Double

            ' Approach radius as seen by the tool centre. AprR 5 with CutR 3 gives 2, while any
            ' AprR at or below CutR gives 0. This one value is printed in all three files.
            If AprR <= CutR Then
                ApI = 0
            Else
                ApI = AprR - CutR
            End If

            ' isxx counts approach and escape interferences and is reset before each pass, so each
            ' warning reflects only that file.
            isxx = 0

            swr = New StreamWriter(FilePath)
            swr.WriteLine("%")
            swr.WriteLine("(RECTANGLE HOLE2 ROUGHING -TOOL CENTER)")
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")

            ' In deep-cut mode the header records the step depth, the retract point (Zup or the
            ' rapid height) and the DwellStr(1..ListCount) entries joined with spaces, or NONE.
            If DeepMode = 1 Then
                If ZUpFlag = 1 Then
                    st1 = Format(Zup, "0.00") & " UP"
                Else
                    st1 = "RAPID MOVE Z HEIGHT"
                End If

                st2 = ""
                If DwellFlag = 1 Then
                    For Hou = 1 To ListCount
                        st2 = st2 & " " & DwellStr(Hou)
                    Next
                Else
                    st2 = " NONE"
                End If

                swr.WriteLine("(CUT DEEP INTERMITTENT MODE)")
                swr.WriteLine("(DEPTH AT 1 TIME: " & Format(DepthPich, "0.00") & "  Z UP POINT: " & st1 & "  INSERT:" & st2 & " )")
            End If


            ' G92 = 1 declares the current position as X0 Y0 at RapidZ. Otherwise the program
            ' rapids to RapidZ first and then to X0 Y0, so Z is raised before any XY move.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If

            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            ' Rows 0 to Num-1 are read as X, Y, Z, angle, width, length, corner radius, rough
            ' depth and finish depth; the row count comes from Num, not from the grid.
            For ii = 0 To Num - 1

                SimaFlag = 0

                Xv = DataGridView1.Item(0, ii).Value
                Yv = DataGridView1.Item(1, ii).Value
                Zv = DataGridView1.Item(2, ii).Value
                Av = DataGridView1.Item(3, ii).Value
                Wv = DataGridView1.Item(4, ii).Value
                Hv = DataGridView1.Item(5, ii).Value
                Rv = DataGridView1.Item(6, ii).Value
                Ev = DataGridView1.Item(7, ii).Value
                Fv = DataGridView1.Item(8, ii).Value


                ' HonsuCalc and the path writer read these shared fields, so they must be assigned
                ' before those calls.
                Angle = Av
                Yoko = Wv
                Tate = Hv
                CornerR = Rv
                RoughH = Ev
                FinishH = Fv

                ' write file

                swr.WriteLine("(----  NO " & Format(ii + 1, "0") & "  ----)")
                swr.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                swr.WriteLine("(WIDTH " & Format(Wv, "0.000") & "  LENGTH " & Format(Hv, "0.000") & "  CORNER " & Format(Rv, "0.000") & "R  DEPTH " & Format(Ev, "0.000") & "  APPROACH " & Format(ApI, "0.000") & "R)")


                ' Clearing applies only when both sides exceed two cutter diameters plus 1; with
                ' CutterD 10, both Wv and Hv must exceed 21.
                If Hv > CutterD * 2 + 1 And Wv > CutterD * 2 + 1 Then
                    SimaFlag = 1
                End If

                If SimaFlag = 1 And SimaKakou = 1 Then
                    HonsuCalc()
                End If

                SikakuAra()

            Next
            ' Return to the origin, stop the spindle (M05) and end the program (M02) before the
            ' interference warning is shown.
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()

            If isxx > 0 Then
                If English = True Then
                    MsgBox("** Roughing **  There is a Interference on Approach and Escape.", , "Error!")
                Else
                    MsgBox("** 荒取り **  アプローチとエスケープで干渉します。", , "エラー！")
                End If
            End If

            isxx = 0


            ' The finish pass repeats the roughing loop with the second tool's diameter, speed and
            ' feed, and gates HonsuCalc on TeimenSiage instead of SimaKakou. ApI is still the
            ' value computed from CutR.
            swf = New StreamWriter(FilePath2)
            swf.WriteLine("%")
            swf.WriteLine("(RECTANGLE HOLE2 FINISH -TOOL CENTER)")
            swf.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")

            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If

            swf.WriteLine("S" & Format(Speed2, "0"))
            swf.WriteLine("F" & Format(Feed2, "0"))
            swf.WriteLine("M03")

            For ii = 0 To Num - 1

                SimaFlag = 0

                Xv = DataGridView1.Item(0, ii).Value
                Yv = DataGridView1.Item(1, ii).Value
                Zv = DataGridView1.Item(2, ii).Value
                Av = DataGridView1.Item(3, ii).Value
                Wv = DataGridView1.Item(4, ii).Value
                Hv = DataGridView1.Item(5, ii).Value
                Rv = DataGridView1.Item(6, ii).Value
                Ev = DataGridView1.Item(7, ii).Value
                Fv = DataGridView1.Item(8, ii).Value


                Angle = Av
                Yoko = Wv
                Tate = Hv
                CornerR = Rv
                RoughH = Ev
                FinishH = Fv

                ' write file

                swf.WriteLine("(----  NO " & Format(ii + 1, "0") & "  ----)")
                swf.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                swf.WriteLine("(WIDHT " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
                swf.WriteLine("(DEPTH " & Format(FinishH, "0.000") & "  APPROACH " & Format(ApI, "0.000") & " R)")

                If Hv > CutterD2 * 2 + 1 And Wv > CutterD2 * 2 + 1 Then
                    SimaFlag = 1
                End If

                If SimaFlag = 1 And TeimenSiage = 1 Then
                    HonsuCalc()
                End If

                SikakuSiage()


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

            isxx = 0

            ' The confirmation pass uses the roughing tool, speed, feed and SimaKakou gate, but
            ' calls SikakuCheck to write its path.
            swc = New StreamWriter(FilePath3)
            swc.WriteLine("%")
            swc.WriteLine("(RECTANGLE HOLE2 CONFIRMATION -TOOL CENTER)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")

            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If

            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))
            swc.WriteLine("M03")

            For ii = 0 To Num - 1

                SimaFlag = 0

                Xv = DataGridView1.Item(0, ii).Value
                Yv = DataGridView1.Item(1, ii).Value
                Zv = DataGridView1.Item(2, ii).Value
                Av = DataGridView1.Item(3, ii).Value
                Wv = DataGridView1.Item(4, ii).Value
                Hv = DataGridView1.Item(5, ii).Value
                Rv = DataGridView1.Item(6, ii).Value
                Ev = DataGridView1.Item(7, ii).Value
                Fv = DataGridView1.Item(8, ii).Value


                Angle = Av
                Yoko = Wv
                Tate = Hv
                CornerR = Rv
                RoughH = Ev
                FinishH = Fv

                ' write file

                swc.WriteLine("(----  NO " & Format(ii + 1, "0") & "  ----)")
                swc.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                swc.WriteLine("(WIDTH " & Format(Wv, "0.000") & "  LENGTH " & Format(Hv, "0.000") & "  CORNER " & Format(CornerR, "0.000") & "R  DEPTH " & Format(Ev, "0.000") & "  APPROACH " & Format(ApI, "0.000") & " R)")

                If Hv > CutterD * 2 + 1 And Wv > CutterD * 2 + 1 Then
                    SimaFlag = 1
                End If

                If SimaFlag = 1 And SimaKakou = 1 Then
                    HonsuCalc()
                End If

                SikakuCheck()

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
            ' Any writer that was opened is closed before the exception message is shown; files
            ' already written stay as they are.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Splits the shorter side into strips no wider than MaxHaba. It stores one concentric
    ''' rectangle per pair of strips in tateAry, yokoAry and CornerAry from index 1, leaves Honsu as
    ''' the rectangle count and sets CenFlag when an extra centre entry follows.
    ''' </summary>
    Private Sub HonsuCalc()
        Dim ii As Integer
        Dim Small, Corner2 As Double

        If Yoko >= Tate Then
            Small = Tate
        Else
            Small = Yoko
        End If

        ' The strip count starts from StdHaba, truncated and raised to at least 1; if the strip
        ' width still exceeds MaxHaba, one strip is added once. Yoko 30, Tate 20, StdHaba 6 and
        ' MaxHaba 8 give Honsu 3 and Tbl about 6.667.
        Honsu = Fix(Small / StdHaba)

        If Honsu = 0 Then
            Honsu = 1
        End If

        Dim Tbl As Double

        Tbl = Small / Honsu


        If Tbl > MaxHaba Then
            Honsu = Honsu + 1
            Tbl = Small / Honsu
        End If

        ' Each rectangle removes a strip from both sides, so strips are paired and an odd count
        ' sets CenFlag to 1. In the example, Honsu becomes 1 with a centre entry.
        CenFlag = Honsu Mod 2
        Honsu = Fix(Honsu / 2)

        Tate2 = Tate
        Yoko2 = Yoko
        Corner2 = CornerR

        For ii = 1 To Honsu
            If ii = 1 Then
                tateAry(ii) = Tate2
                yokoAry(ii) = Yoko2
                CornerAry(ii) = Corner2
            Else
                ' Each inner rectangle is 2*Tbl smaller on both sides than the previous one, and
                ' Tbl smaller in corner radius.
                Tate2 = Tate2 - Tbl * 2
                Yoko2 = Yoko2 - Tbl * 2
                Corner2 = Corner2 - Tbl
                tateAry(ii) = Tate2
                yokoAry(ii) = Yoko2
                CornerAry(ii) = Corner2
            End If
        Next

        ' The odd strip becomes a zero-width slot along the longer side, with no corner. In the
        ' example, index 2 gets tate 0 and yoko 30 - 13.333 = 16.667.
        If CenFlag = 1 Then
            If Yoko >= Tate Then
                tateAry(Honsu + 1) = 0
                yokoAry(Honsu + 1) = Yoko2 - Tbl * 2
                CornerAry(Honsu + 1) = 0
            Else
                tateAry(Honsu + 1) = Tate2 - Tbl * 2
                yokoAry(Honsu + 1) = 0
                CornerAry(Honsu + 1) = 0
            End If

        End If

    End Sub


    ''' <summary>
    ''' Builds the tool-centre contour of one TateA by YokoA rectangle with corner CornerA for
    ''' cutter radius CutA. The path runs from an approach arc onto the middle of the top edge,
    ''' through the four corner arcs counterclockwise, to an escape arc. Each point passes through
    ''' gorot after rot3dp is set up with Angle. When ist is 1, isxx is increased if the approach
    ''' arc does not fit.
    ''' </summary>
    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double, ByVal ist As Integer)
        Dim root2 As Double = 1.41421356
        Dim ia(6) As Integer
        Dim kaku(6) As Double
        Dim CornerR, ApprR As Double

        ' This local CornerR hides the shared field: it is the corner radius reduced by the cutter
        ' radius and clamped at 0.
        CornerR = CornerA - CutA
        If CornerR < 0 Then
            CornerR = 0
        End If

        If AprR <= CutA Then
            ApprR = 0
        Else
            ApprR = AprR - CutA
        End If

        ia(1) = 1
        ia(2) = 0
        kaku(1) = Angle
        ' Only index 1 of ia and kaku is set, and kaku takes Angle from the current row, so Angle
        ' must be set before Kakudo is called; bxy is zeroed before the gorot calls.
        rot3dp(ia, kaku)
        bxy(1) = 0
        bxy(2) = 0
        bxy(3) = 0

        Dim TateB, YokoB, BeriB As Double

        ' Half sizes offset inward by the cutter radius, clamped at 0, so a hole narrower than the
        ' tool collapses to its centre line instead of going negative.
        TateB = TateA / 2 - CutA

        If TateB < 0 Then
            TateB = 0
        End If

        YokoB = YokoA / 2 - CutA
        If YokoB < 0 Then
            YokoB = 0
        End If

        ' BeriB is the 45-degree offset on the approach circle of radius ApprR centred at cnt1 (0,
        ' TateB - ApprR); xy1 and xy11 lie 45 degrees either side of its top point xy2.
        BeriB = ApprR / root2

        'アプローチ
        xy1(1) = BeriB
        xy1(2) = TateB - ApprR + BeriB

        gorot(xy1)

        '左上角
        xy2(1) = 0
        xy2(2) = TateB

        gorot(xy2)

        '角R
        xy3(1) = CornerR - YokoB
        ' xy3 to xy10 are the start and end points of the corner arcs, going from the top edge to
        ' the left, bottom and right edges, and cnt2 to cnt5 are their centres; with CornerR 0
        ' each start and end coincide at the corner.
        xy3(2) = TateB

        gorot(xy3)

        '左下角 回転前
        xy4(1) = -YokoB
        xy4(2) = TateB - CornerR

        gorot(xy4)

        xy5(1) = -YokoB
        xy5(2) = CornerR - TateB

        gorot(xy5)

        '右下角　回転前
        xy6(1) = CornerR - YokoB
        xy6(2) = -TateB

        gorot(xy6)

        '右下角
        xy7(1) = YokoB - CornerR
        xy7(2) = -TateB

        gorot(xy7)

        '  右上角
        xy8(1) = YokoB
        xy8(2) = CornerR - TateB

        gorot(xy8)

        ' 角Ｒ
        xy9(1) = YokoB
        xy9(2) = TateB - CornerR
        gorot(xy9)

        '右上角
        xy10(1) = YokoB - CornerR
        xy10(2) = TateB
        gorot(xy10)

        ' 上アプローチ
        xy11(1) = -BeriB
        xy11(2) = TateB - ApprR + BeriB

        gorot(xy11)

        cnt1(1) = 0
        cnt1(2) = TateB - ApprR

        gorot(cnt1)

        cnt2(1) = CornerR - YokoB
        cnt2(2) = TateB - CornerR

        gorot(cnt2)

        cnt3(1) = CornerR - YokoB
        cnt3(2) = CornerR - TateB


        gorot(cnt3)

        cnt4(1) = YokoB - CornerR
        cnt4(2) = CornerR - TateB


        gorot(cnt4)

        cnt5(1) = YokoB - CornerR
        cnt5(2) = TateB - CornerR
        gorot(cnt5)

        ' Checked only when ist is 1 and an approach arc exists. An entry height below the bottom
        ' edge, or a 45-degree offset past the side wall, counts once. TateB 2, YokoB 3 and ApprR
        ' 6 give BeriB 4.243 and entry height 0.243, which passes the first test but fails the
        ' second.
        If ist = 1 And ApprR > 0 Then
            If TateB - ApprR + BeriB < -TateB Then
                isxx = isxx + 1
            ElseIf BeriB > YokoB Then
                isxx = isxx + 1
            End If
        End If

    End Sub


End Class
