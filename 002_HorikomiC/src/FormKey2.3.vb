' Generates three NC programs for slot-shaped pockets with semicircular ends, one pocket per row
' of DataGridView1: roughing, finishing, and a confirmation pass. btnExe_Click checks the input
' through analysis and asks before overwriting. For each output file it then writes a header,
' copies each grid row into shared form fields (Xv..Fv, Angle, Yoko, Tate, RoughH, FinishH) and
' calls a per-row routine that appends moves to the matching writer. NagaAra has Kakudo fill the
' shared point arrays xy1..xy11 and cnt1..cnt4, then emits G-code from them, so Kakudo must run
' before any of those arrays are read. Kakudo also raises the shared isxx counter on approach
' interference; the counter is reset before each file and reported after it.
#Region "Imports"

Imports UserMath
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

#End Region

Partial Public Class FormKey2
    Inherits System.Windows.Forms.Form

#Region "変数"

#End Region
    ''' <summary>
    ''' Writes the roughing, finishing and confirmation programs in that order to FilePath,
    ''' FilePath2 and FilePath3. Any exception closes whichever writers exist and shows the message,
    ''' so files already finished stay complete.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Try
            SimaKakou = 0
            TeimenSiage = 0


            ' A False result stops everything before any prompt or writer opens.
            If analysis(1) = False Then
                Exit Sub
            End If


            ' One confirmation covers all three outputs; choosing OK overwrites every one of them.
            If IO.File.Exists(FilePath) = True Or IO.File.Exists(FilePath2) = True Or IO.File.Exists(FilePath3) = True Then
                If English = True Then
                    Dim result As DialogResult = MessageBox.Show(
                                "File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel)
                    If result = DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    Dim result As DialogResult = MessageBox.Show(
                                "ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel)
                    If result = DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If
            ' StreamWriter(path) replaces an existing file's contents.
            swr = New StreamWriter(FilePath)
            Dim i As Integer
            Dim AprC As Double
            ' AprC is the approach-arc radius left after taking off the cutter radius, floored at
            ' 0. For example, AprR 5 and CutR 3 give 2, while AprR 2 gives 0, meaning a straight
            ' entry. It is only printed in the header; Kakudo recomputes the same value itself.
            If AprR <= CutR Then
                AprC = 0
            Else
                AprC = AprR - CutR
            End If

            ' isxx is zeroed so the count reported after this file covers only the roughing rows.
            isxx = 0 : swr.WriteLine("%") : swr.WriteLine("(KEYWAY2 ROUGHING -TOOL CENTER)")
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            ' With G92 = 1 the current position is declared X0 Y0 Z RapidZ instead of being moved
            ' to; otherwise an absolute rapid goes to RapidZ and then to the origin.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000")) : swr.WriteLine("G00X0Y0")
            End If
            swr.WriteLine("S" & Format(Speed, "0")) : swr.WriteLine("F" & Format(Feed, "0")) : swr.WriteLine("M03")
            ' Columns 0 to 7 are copied into shared fields that NagaAra reads instead of taking
            ' parameters, so the copy must come before the call.
            For i = 0 To Num - 1
                SimaFlag = 0
                Xv = DataGridView1(0, i).Value
                Yv = DataGridView1(1, i).Value
                Zv = DataGridView1(2, i).Value
                Av = DataGridView1(3, i).Value
                Wv = DataGridView1(4, i).Value
                Hv = DataGridView1(5, i).Value
                Rv = DataGridView1(6, i).Value
                Fv = DataGridView1(7, i).Value
                Angle = Av : Yoko = Wv : Tate = Hv : RoughH = Rv
                ' CornerR is half the length, matching the semicircular ends.
                FinishH = Fv : CornerR = Hv / 2
                swr.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swr.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                swr.WriteLine("(WIDTH " & Format(Wv, "0.000") & "  LENGTH " & Format(Hv, "0.000") & "  DEPTH " & Format(Rv, "0.000") & "  APPROACH " & Format(AprC, "0.000") & " R)")
                ' A length above twice the cutter diameter plus 1 sets SimaFlag, which makes
                ' NagaAra lift to Zv before escaping. For example, CutterD 6 triggers it above 13.
                If Hv > CutterD * 2 + 1 Then
                    SimaFlag = 1
                    If English = True Then
                        MsgBox("Center island is remained by Herical cut. ", MsgBoxStyle.OkOnly, "Warning!")
                    Else
                        MsgBox("ヘリカル切削の場合、真中に島ができます。", MsgBoxStyle.OkOnly, "警告！")
                    End If
                End If
                NagaAra()
            Next
            ' Program end: return to the origin, stop the spindle (M05), end the program (M02).
            swr.WriteLine("G00X0Y0") : swr.WriteLine("M05") : swr.WriteLine("M02") : swr.WriteLine("%")
            swr.Close()

            If isxx > 0 Then
                If English = True Then
                    MsgBox("** Roughing **  There is a Interference on Approach and Escape.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("** 荒取り **  アプローチとエスケープで干渉します。", MsgBoxStyle.OkOnly, "エラー！")
                End If
            End If

            ' The finishing program uses the second tool set: CutR2, CutterD2, Nokoshi2, Speed2
            ' and Feed2.
            swf = New StreamWriter(FilePath2)
            If AprR <= CutR2 Then
                AprC = 0
            Else
                AprC = AprR - CutR2
            End If

            isxx = 0 : swf.WriteLine("%") : swf.WriteLine("(KEYWAY2 FINISH -TOOL CENTER)")
            swf.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000")) : swf.WriteLine("G00X0Y0")
            End If
            swf.WriteLine("S" & Format(Speed2, "0")) : swf.WriteLine("F" & Format(Feed2, "0")) : swf.WriteLine("M03")
            For i = 0 To Num - 1
                Xv = DataGridView1(0, i).Value
                Yv = DataGridView1(1, i).Value
                Zv = DataGridView1(2, i).Value
                Av = DataGridView1(3, i).Value
                Wv = DataGridView1(4, i).Value
                Hv = DataGridView1(5, i).Value
                Rv = DataGridView1(6, i).Value
                Fv = DataGridView1(7, i).Value
                Angle = Av : Yoko = Wv : Tate = Hv : RoughH = Rv
                FinishH = Fv : CornerR = Hv / 2
                swf.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swf.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                ' Unlike the other two files, the depth shown here is Fv, the finish depth.
                swf.WriteLine("(WIDTH " & Format(Wv, "0.000") & "  LENGTH " & Format(Hv, "0.000") & "  DEPTH " & Format(Fv, "0.000") & "  APPROACH " & Format(AprC, "0.000") & " R)")
                NagaSiage()
            Next
            swf.WriteLine("G00X0Y0") : swf.WriteLine("M05") : swf.WriteLine("M02") : swf.WriteLine("%")
            swf.Close()

            If isxx > 0 Then
                If English = True Then
                    MsgBox("** Finish **  There is a Interference on Approach and Escape.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("** 仕上げ **  アプローチとエスケープで干渉します。", MsgBoxStyle.OkOnly, "エラー！")
                End If
            End If

            ' The confirmation program reuses the roughing tool's radius, diameter, remainder,
            ' speed and feed.
            swc = New StreamWriter(FilePath3)
            If AprR <= CutR Then
                AprC = 0
            Else
                AprC = AprR - CutR
            End If

            isxx = 0 : swc.WriteLine("%") : swc.WriteLine("(KEYWAY2 CONFIRMATION -TOOL CENTER)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000")) : swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" & Format(Speed, "0")) : swc.WriteLine("F" & Format(Feed, "0")) : swc.WriteLine("M03")
            For i = 0 To Num - 1
                Xv = DataGridView1(0, i).Value
                Yv = DataGridView1(1, i).Value
                Zv = DataGridView1(2, i).Value
                Av = DataGridView1(3, i).Value
                Wv = DataGridView1(4, i).Value
                Hv = DataGridView1(5, i).Value
                Rv = DataGridView1(6, i).Value
                Fv = DataGridView1(7, i).Value
                Angle = Av : Yoko = Wv : Tate = Hv : RoughH = Rv
                FinishH = Fv : CornerR = Hv / 2
                swc.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swc.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                swc.WriteLine("(WIDTH " & Format(Wv, "0.000") & "  LENGTH " & Format(Hv, "0.000") & "  DEPTH " & Format(Rv, "0.000") & "  APPROACH " & Format(AprC, "0.000") & " R)")
                NagaCheck()
            Next
            swc.WriteLine("G00X0Y0") : swc.WriteLine("M05") : swc.WriteLine("M02") : swc.WriteLine("%")
            swc.Close()

            If isxx > 0 Then
                If English = True Then
                    MsgBox("** Confirmation **  There is a Interference on Approach and Escape.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("** 確認 **  アプローチとエスケープで干渉します。", MsgBoxStyle.OkOnly, "エラー！")
                End If
            End If

            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If
        Catch ex As Exception
            ' Closing here releases file handles when the exception interrupted a file mid-write.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the pocket path in local coordinates centred on the pocket. TateA and YokoA are the
    ''' length and width, CornerA is the end radius and CutA is the tool radius. Each point goes
    ''' through gorot after rot3dp has received Angle, and the results are left in the shared arrays
    ''' for NagaAra.
    ''' </summary>
    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double)
        Dim ctc As Double

        Dim sq2 As Double : sq2 = 1.41421356

        Dim ia(6) As Integer
        Dim ad(6) As Double

        Dim RoughHM As Double
        Dim aprc As Double
        Dim fc As Double
        Dim m As Double

        ' ctc is the end-arc radius of the tool-centre path.
        ctc = CornerA - CutA
        If AprR <= CutA Then
            aprc = 0
        Else
            aprc = AprR - CutA
        End If

        ' Only index 1 of each array is set, plus ia(2); bxy is cleared to the origin before any
        ' gorot call.
        ia(1) = 1 : ia(2) = 0 : ad(1) = Angle
        rot3dp(ia, ad)
        bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0

        ' Trace with TateA 9, YokoA 29, CornerA 4.5 and CutA 2: ctc 2.5, RoughHM 2.5, fc 12.5. The
        ' sides then run from x -10 to 10 at y ±2.5, with end arcs of radius 2.5 centred at (±10,
        ' 0).
        RoughHM = TateA / 2 - CutA
        fc = YokoA / 2 - CutA

        ' m puts xy1 and xy11 at 45 degrees on a circle of radius aprc around cnt1, while xy2 sits
        ' at its top. The entry arc from xy1 to xy2 therefore meets the upper side, and the exit
        ' arc mirrors it.
        m = aprc / sq2

        '1
        xy1(1) = m : xy1(2) = RoughHM - aprc + m

        gorot(xy1)

        '2  'off
        xy2(1) = 0 : xy2(2) = RoughHM
        gorot(xy2)

        '3
        xy3(1) = ctc - fc : xy3(2) = RoughHM
        gorot(xy3)

        '6
        xy6(1) = ctc - fc : xy6(2) = -RoughHM
        gorot(xy6)

        '7  'off
        xy7(1) = fc - ctc : xy7(2) = -RoughHM
        gorot(xy7)

        '10
        xy10(1) = fc - ctc : xy10(2) = RoughHM
        gorot(xy10)

        '11
        xy11(1) = -m : xy11(2) = RoughHM - aprc + m
        gorot(xy11)

        '中心座標'
        '1
        cnt1(1) = 0 : cnt1(2) = RoughHM - aprc
        gorot(cnt1)
        '3  
        cnt2(1) = ctc - fc : cnt2(2) = 0
        gorot(cnt2)
        '7  
        cnt4(1) = fc - ctc : cnt4(2) = 0
        gorot(cnt4)

        ' Checked only for an arc approach. The approach start is counted as interfering when it
        ' lies below the lower side (for example, aprc 18 in the 2.5 slot puts y at -2.772). It is
        ' also counted when it lies past the end-arc centre and its Leng to that centre exceeds
        ' ctc.
        If aprc > 0 Then
            If RoughHM - aprc + m < -RoughHM Then
                isxx = isxx + 1
                Exit Sub
            Else
                Dim p11 As New Pnt(m, RoughHM - aprc + m)
                Dim p13 As New Pnt(fc - ctc, 0)
                Dim l11 As Double = p11.Leng(p13)

                If m > (fc - ctc) And l11 > ctc Then
                    isxx = isxx + 1
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Appends one row's roughing to swr. It positions over the pocket, leaves Nokoshi of stock on
    ''' every side, makes descending laps and one flat lap, then escapes and retracts. Exceptions
    ''' are shown and swallowed, so btnExe_Click's loop goes on to the next row.
    ''' </summary>
    Private Sub NagaAra()
        Try

            Dim RoughHM As Double
            Dim ctc As Double
            Dim ctcj As Double
            ' PitchC is the cumulative depth below Zv for the current lap.
            Dim PitchC As Double = Math.Min(Pitch, RoughH)
            Dim ZF As Double

            swr.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            ' A positive ZFchange stops the rapid that far above Zv, and the rest is fed with G01.
            If ZFchange > 0 Then
                ZF = Zv + ZFchange
            Else
                ZF = Zv
            End If

            swr.WriteLine("G00Z" & Format(ZF, "0.000"))

            If ZFchange > 0 Then
                swr.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If

            ' Length and width shrink by twice Nokoshi; ctc is half the reduced length, passed as
            ' the corner radius.
            RoughHM = Tate - Nokoshi * 2
            ctcj = Yoko - Nokoshi * 2
            ctc = RoughHM / 2
            Kakudo(RoughHM, ctcj, ctc, CutR)

            'アプローチ
            If AprR > CutR Then
                swr.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                swr.WriteLine("G03X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "I" & _
                                                                   Format(cnt1(1) - xy1(1), "0.000") & "J" & Format(cnt1(2) - xy1(2), "0.000"))
            Else
                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
            End If

            ' Each lap ramps Z down on its first move. When RoughH is below Pitch, PitchC
            ' starts at RoughH so one descending lap reaches full depth.
            Do Until PitchC > RoughH

                swr.WriteLine("(--- Z " & Format(Zv - PitchC, "0.000") & " ---)")
                swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000") & "Z" & _
                              Format(Zv - PitchC, "0.000"))

                ' The end arcs are emitted only while the end radius exceeds the tool radius, that
                ' is, while Kakudo's ctc is positive.
                If ctc > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & _
                              Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
                End If

                swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))

                If ctc > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & _
                              Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                End If

                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))

                ' With RoughH 5 and Pitch 2 the laps run at depths 2, 4 and 5. After 5 the
                ' equality branch pushes PitchC to 7, which ends the loop.
                If RoughH - PitchC > Pitch Then
                    PitchC = PitchC + Pitch
                ElseIf RoughH = PitchC Then
                    PitchC = PitchC + Pitch
                Else
                    PitchC = RoughH
                End If
            Loop

            ' Each lap reaches its depth only along the ramped move to xy3, so this extra lap at
            ' the final depth leaves the floor level.
            swr.WriteLine("(-- LAST --)")
            swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))

            If ctc > CutR Then
                swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & _
                          Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
            End If

            swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))

            If ctc > CutR Then
                swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & _
                          Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
            End If

            swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))

            ' When the warning in btnExe_Click was raised, the tool rises at feed to Zv before the
            ' escape moves toward the pocket centre.
            If SimaFlag = 1 Then
                swr.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If
            'エスケープ
            If AprR > CutR Then
                swr.WriteLine("G03X" & Format(Xv + xy11(1), "0.000") & "Y" & Format(Yv + xy11(2), "0.000") & "I" & _
                                                                           Format(cnt1(1) - xy2(1), "0.000") & "J" & Format(cnt1(2) - xy2(2), "0.000"))
            End If
            swr.WriteLine("G01X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
