' Generates three G-code files (roughing, finishing and a check pass) for a rectangular hole
' machined at each position listed in the grid. btnExe_Click first calls analysis(1), then writes
' each file in the same pattern: a header of comment lines, a start block, and one section per
' grid row that calls SikakuAra, SikakuSiage or SikakuCheck. The class-level isxx counter is reset
' before each file and reported afterwards. Kakudo fills shared point arrays xy1–xy11 and
' cnt1–cnt5 for one rectangular outline, passing each to gorot, and adds to isxx when the approach
' arc cannot fit.
Imports System.IO

Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    '2014.12.12 add------------------
    '--------------------------------

    Private Sub btnExe_Click(sender As Object, e As EventArgs) Handles btnExe.Click

        Try
            ' Both flags are cleared before analysis(1) runs, so the island-cutting branch below
            ' is taken only if that call sets SimaKakou to 1.
            SimaKakou = 0
            TeimenSiage = 0

            If analysis(1) = False Then
                Exit Sub
            End If

            ' The user is asked once if any of the three output files exists; Cancel leaves before
            ' any file is opened, so nothing is overwritten.
            If (System.IO.File.Exists(FilePath) = True) Or (System.IO.File.Exists(FilePath2) = True) Or (System.IO.File.Exists(FilePath3) = True) Then
                If English = True Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = _
                                                                            Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = _
                                                                                Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            Dim i As Int32
            Dim hK As Double
            Dim jH As Double
            Dim kw As Double
            Dim cornerW As Double
            Dim k As Int32
            Dim zUpText As String
            Dim lDwell As String

            ' kw is the approach radius left after the cutter radius, clamped at zero. For
            ' example, AprR 5 and CutR 3 give 2, and AprR 2 gives 0.
            If AprR <= CutR Then
                kw = 0.0#
            Else
                kw = AprR - CutR
            End If

            isxx = 0

            '荒取り
            swr = New StreamWriter(FilePath)
            swr.WriteLine("%")
            swr.WriteLine("(RECTANGLE HOLE ROUGHING -TOOL CENTER)")
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swr.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(kw, "0.000") & " R)")
            If DeepMode = 1 Then

                If ZUpFlag = 1 Then
                    zUpText = Format(Zup, "0.00") & " UP"
                Else
                    zUpText = "RAPID MOVE Z HEIGHT"
                End If
                If DwellFlag = 1 Then
                    lDwell = ""
                    ' Dwell entries 1..ListCount are joined, each with a leading space; with
                    ' DwellFlag off the header reads NONE.
                    For i = 1 To ListCount
                        lDwell = lDwell & " " & DwellStr(i)
                    Next i
                Else
                    lDwell = " NONE"
                End If
                swr.WriteLine("(CUT DEEP INTERMITTENT MODE)")
                swr.WriteLine("(DEPTH AT 1 TIME: " & Format(DepthPich, "0.00") & "  Z UP POINT: " & zUpText & "  INSERT:" & lDwell & " )")

            End If
            ' G92 makes the current position X0Y0 at RapidZ. Otherwise the code moves in absolute
            ' mode (G90) to RapidZ first and then rapids to X0Y0.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            If SimaKakou = 1 Then '島削りあり
                '2014.12.12 add------------------
                If Yoko >= Tate Then
                    hK = Tate
                Else
                    hK = Yoko
                End If

                ' The shorter side is split into passes no wider than MaxHaba. For example, a 40
                ' by 60 hole with StdHaba 7 gives Fix(5.71)=5 passes of 8; with MaxHaba 7.5 this
                ' becomes 6 passes of 6.667.
                Honsu = Fix(hK / StdHaba) '本数 
                If Honsu = 0 Then Honsu = 1
                jH = hK / Honsu
                If jH > MaxHaba Then
                    Honsu = Honsu + 1
                    jH = hK / Honsu
                End If
                ' Each stored ring takes one pass from each side, so the pass count is halved and
                ' an odd count leaves a centre pass. For example, 5 passes give CenFlag 1 and
                ' Honsu 2.
                CenFlag = Honsu Mod 2
                Honsu = Fix(Honsu / 2) '本数 
                Tate2 = Tate
                Yoko2 = Yoko

                cornerW = CornerR
                For i = 1 To Honsu
                    If i = 1 Then
                        tateAry(i) = Tate2
                        yokoAry(i) = Yoko2
                        CornerAry(i) = cornerW
                    Else
                        ' Each inner ring is one pass width smaller on every side and its corner
                        ' radius shrinks by one width. With jH 8, ring 2 of a 40 by 60 hole is 24
                        ' by 44 with corner CornerR-8.
                        Tate2 = Tate2 - (jH * 2)
                        Yoko2 = Yoko2 - (jH * 2)
                        cornerW = cornerW - jH
                        tateAry(i) = Tate2
                        yokoAry(i) = Yoko2
                        CornerAry(i) = cornerW
                    End If
                Next i
                If CenFlag = 1 Then '奇数本数の場合
                    ' The centre pass is a zero-width line along the longer side. In the 40 by 60
                    ' example it has length 44-16=28, width 0 and corner 0.
                    If Yoko >= Tate Then ' 横長
                        tateAry(Honsu + 1) = 0.0
                        yokoAry(Honsu + 1) = Yoko2 - (jH * 2)
                        CornerAry(Honsu + 1) = 0.0
                    Else ' たて長
                        tateAry(Honsu + 1) = Tate2 - (jH * 2)
                        yokoAry(Honsu + 1) = 0.0
                        CornerAry(Honsu + 1) = 0.0
                    End If
                End If
                '--------------------------------

            End If

            ' Rows 0..Num-1 are read by index, so Num must not exceed the grid's row count. Each
            ' row's values go into the fields Xv, Yv, Zv and Angle before the per-hole routine is
            ' called.
            For k = 0 To (Num - 1)
                Xv = DataGridView1.Rows(k).Cells(0).Value
                Yv = DataGridView1.Rows(k).Cells(1).Value
                Zv = DataGridView1.Rows(k).Cells(2).Value
                Av = DataGridView1.Rows(k).Cells(3).Value
                Angle = Av
                swr.WriteLine("(----  NO " & Format((k + 1), "0") & "  ----)")
                swr.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                SikakuAra()
            Next k

            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")

            ' The roughing writer is closed before the interference report, so the file is
            ' complete even when a warning follows.
            swr.Close()

            If isxx > 0 Then
                If English = True Then
                    MsgBox("** Roughing **  There is a Interference on Approach and Escape.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("** 荒取り **  アプローチとエスケープで干渉します。", MsgBoxStyle.OkOnly, "エラー！")
                End If
            End If

            ' The counter is reset so that each file's warning counts only its own holes.
            isxx = 0

            '仕上げ
            swf = New StreamWriter(FilePath2)
            swf.WriteLine("%")
            swf.WriteLine("(RECTANGLE HOLE FINISH -TOOL CENTER)")
            swf.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swf.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGHT " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swf.WriteLine("(DEPTH " & Format(FinishH, "0.000") & "  APPROACH " & Format(kw, "0.000") & " R)")
            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If
            swf.WriteLine("S" & Format(Speed2, "0"))
            swf.WriteLine("F" & Format(Feed2, "0"))
            swf.WriteLine("M03")

            For k = 0 To (Num - 1)
                Xv = DataGridView1.Rows(k).Cells(0).Value
                Yv = DataGridView1.Rows(k).Cells(1).Value
                Zv = DataGridView1.Rows(k).Cells(2).Value
                Av = DataGridView1.Rows(k).Cells(3).Value
                Angle = Av
                swf.WriteLine("(----  NO " & Format((k + 1), "0") & "  ----)")
                swf.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                SikakuSiage()
            Next k

            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")
            swf.WriteLine("M02")
            swf.WriteLine("%")

            swf.Close()

            If isxx > 0 Then
                If English = True Then
                    MsgBox("** Finish **  There is a Interference on Approach and Escape.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("** 仕上げ **  アプローチとエスケープで干渉します。", MsgBoxStyle.OkOnly, "エラー！")
                End If
            End If

            isxx = 0

            '確認
            swc = New StreamWriter(FilePath3)
            swc.WriteLine("%")
            swc.WriteLine("(RECTANGLE HOLE CONFIRMATION -TOOL CENTER)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGHT " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swc.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(kw, "0.000") & " R)")
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))
            swc.WriteLine("M03")

            For k = 0 To (Num - 1)
                Xv = DataGridView1.Rows(k).Cells(0).Value
                Yv = DataGridView1.Rows(k).Cells(1).Value
                Zv = DataGridView1.Rows(k).Cells(2).Value
                Av = DataGridView1.Rows(k).Cells(3).Value
                Angle = Av
                swc.WriteLine("(----  NO " & Format((k + 1), "0") & "  ----)")
                swc.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                SikakuCheck()
            Next k

            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")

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

            ' On any exception, every writer that was opened is closed and the message is shown;
            ' files already written stay on disk.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Builds the tool-centre outline of one rounded rectangle. Sizes are reduced by the cutter
    ''' radius CutA, and each point is built from the half sizes and corner radius, then passed to
    ''' gorot after rot3dp is called with the current Angle. When ist is 1, impossible approach
    ''' geometry is counted in isxx.
    ''' </summary>
    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double, ByVal ist As Int32)
        Dim root2 As Double
        Dim ia(6) As Int32
        Dim cL As Double
        Dim angL(6) As Double
        Dim er As Double
        Dim tw As Double
        Dim xa As Double
        Dim tate2 As Double
        Dim yoko2 As Double

        root2 = 1.41421356


        ' The tool-centre corner radius is the corner radius minus the cutter radius, clamped at
        ' zero, so a cutter larger than the corner gives sharp tool-centre corners.
        cL = CornerA - CutA
        If cL < 0.0# Then cL = 0.0#
        If AprR <= CutA Then
            er = 0.0#
        Else
            er = AprR - CutA
        End If

        ia(1) = 1
        ia(2) = 0
        angL(1) = Angle
        rot3dp(ia, angL)
        bxy(1) = 0.0#
        bxy(2) = 0.0#
        bxy(3) = 0.0#

        ' These are half the inner size less the cutter radius. For example, TateA 40 and CutA 5
        ' give 15, and they are clamped to zero when the cutter is wider than the hole.
        tate2 = TateA / 2.0# - CutA
        If tate2 < 0.0# Then tate2 = 0.0#
        yoko2 = YokoA / 2.0# - CutA
        If yoko2 < 0.0# Then yoko2 = 0.0#

        ' tw is the leg of a 45-degree offset on the approach arc of radius er, so (tw, tw) from
        ' cnt1 lies on that arc.
        tw = er / root2

        ' The approach starts on the arc centred at cnt1, 45 degrees off the top edge, and meets
        ' the top edge at xy2 in its middle.
        xy1(1) = tw
        xy1(2) = tate2 - er + tw
        gorot(xy1)

        xy2(1) = 0.0#
        xy2(2) = tate2
        gorot(xy2)

        ' From xy3 to xy10 the points walk round the outline: left along the top, down the left
        ' side, along the bottom, up the right side, and back onto the top. cnt2–cnt5 are the
        ' matching corner centres.
        xy3(1) = cL - yoko2
        xy3(2) = tate2
        gorot(xy3)

        xy4(1) = -yoko2
        xy4(2) = tate2 - cL
        gorot(xy4)

        xy5(1) = -yoko2
        xy5(2) = cL - tate2
        gorot(xy5)

        xy6(1) = cL - yoko2
        xy6(2) = -tate2
        gorot(xy6)

        xy7(1) = yoko2 - cL
        xy7(2) = -tate2
        gorot(xy7)

        xy8(1) = yoko2
        xy8(2) = cL - tate2
        gorot(xy8)

        xy9(1) = yoko2
        xy9(2) = tate2 - cL
        gorot(xy9)

        xy10(1) = yoko2 - cL
        xy10(2) = tate2
        gorot(xy10)

        ' xy11 mirrors xy1 across the vertical axis and forms the escape end of the arc.
        xy11(1) = -tw
        xy11(2) = tate2 - er + tw
        gorot(xy11)
        '中心点
        cnt1(1) = 0.0#
        cnt1(2) = tate2 - er
        gorot(cnt1)

        cnt2(1) = cL - yoko2
        cnt2(2) = tate2 - cL
        gorot(cnt2)

        cnt3(1) = cL - yoko2
        cnt3(2) = cL - tate2
        gorot(cnt3)

        cnt4(1) = yoko2 - cL
        cnt4(2) = cL - tate2
        gorot(cnt4)

        cnt5(1) = yoko2 - cL
        cnt5(2) = tate2 - cL
        gorot(cnt5)

        ' Only an interference check (ist 1) with a nonzero approach radius is tested. For
        ' example, with tate2 2, er 6 and yoko2 3, xa is 0.24, which is inside, but tw 4.24 is
        ' wider than yoko2, so isxx is incremented.
        If ist = 1 And er > 0.0# Then
            xa = tate2 - er + tw
            If xa < (-tate2) Then ' ＊＊
                isxx = isxx + 1
                Exit Sub
            End If
            If tw > yoko2 Then ' ＊＊
                isxx = isxx + 1
                Exit Sub
            End If
        End If

    End Sub

End Class
