' Generates three NC programs for milling keyway slots from the rows of DataGridView1: roughing,
' finishing and confirmation. btnExe_Click writes each file's header and spindle setup. For every
' row it loads the shared fields Xv, Yv, Zv, Av and Angle, then calls that file's per-row writer.
' NagaAra and NagaSiage call Kakudo first, which fills the shared point arrays xy1 to xy11 and
' cnt1, cnt2 and cnt4 and counts approach or escape interference in isxx. The writers add those
' points to the row's X and Y, so Kakudo must run before any contour move is written.
Imports System.IO

Partial Public Class FormKey
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only if analysis(1) succeeds and, when any of the three output files exists, the user
    ''' confirms overwriting; Cancel writes nothing. Files are written in the order roughing,
    ''' finish, confirmation, each closed before the next opens, and any interference warning for a
    ''' file is shown right after it is closed.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim i As Integer
        Dim su As Double

        Try
            'マクロ変数初期化
            SimaKakou = 0
            TeimenSiage = 0

            '計算後にエラーがあればＲＥＴＵＲＮ
            If (Not analysis(1)) Then Exit Sub

            ' ファイルが存在すれば上書き確認をする
            If File.Exists(FilePath) Or File.Exists(FilePath2) Or File.Exists(FilePath3) Then
                If English Then
                    ' 英語にてText出力する場合
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        '処理を終了する
                        Exit Sub
                    End If
                Else
                    '日本語にてText出力する場合
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        '処理を終了する
                        Exit Sub
                    End If
                End If
            End If


            '荒取り処理

            '出力ＯＰＥＮ（NCファイル)
            swr = New StreamWriter(FilePath)

            ' su is the approach arc radius at the tool centre: the approach radius less the
            ' cutter radius, or 0 when the cutter is at least as large. For example, AprR 5 and
            ' CutR 3 give 2.
            If AprR <= CutR Then
                su = 0
            Else
                su = AprR - CutR
            End If

            ' Kakudo adds one to isxx for each interfering row, so it is cleared before this
            ' file's rows and the warning covers only this file.
            isxx = 0

            swr.WriteLine("%")
            swr.WriteLine("(KEYWAY ROUGHING -TOOL CENTER)")
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & ")")
            swr.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(su, "0.000") & " R)")

            ' ラベルS内の数値によってG92の構文を変更する
            If G92 = 1 Then
                ' With G92 = 1 the current position is declared as X0 Y0 at the rapid height;
                ' otherwise the program moves there in absolute coordinates.
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If

            ' Roughing uses Speed and Feed; the finish file uses Speed2 and Feed2.
            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            ' Columns 0 to 3 of each grid row hold X, Y, Z and angle for one keyway. They are
            ' copied into shared fields because NagaAra, NagaSiage and Kakudo read those fields
            ' rather than taking parameters.
            For i = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value

                ' Kakudo reads Angle to orient this row's slot contour.
                Angle = Av
                swr.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swr.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                NagaAra()
            Next

            ' Returns to the origin, stops the spindle with M05 and ends the program with M02.
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()

            ' Interference does not stop generation; the file is kept and only a warning is shown.
            If (isxx > 0) Then
                If (English) Then
                    MsgBox("** Roughing **  There is a Interference on Approach and Escape.", , "Error!")
                Else
                    MsgBox("** 荒取り **  アプローチとエスケープで干渉します。", , "エラー！")
                End If
            End If


            '最終仕上げ処理
            swf = New StreamWriter(FilePath2)

            ' Finish passes use the second cutter, so the approach radius is recomputed with
            ' CutR2.
            If AprR <= CutR2 Then
                su = 0
            Else
                su = AprR - CutR2
            End If

            isxx = 0

            swf.WriteLine("%")
            swf.WriteLine("(KEYWAY FINISH -TOOL CENTER)")
            swf.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swf.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGHT " & Format(Tate, "0.000") & ")")
            swf.WriteLine("(DEPTH " & Format(FinishH, "0.000") & "  APPROACH " & Format(su, "0.000") & " R)")

            ' ラベルS内の数値によってG92の構文を変更する
            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If

            swf.WriteLine("S" & Format(Speed2, "0"))
            swf.WriteLine("F" & Format(Feed2, "0"))
            swf.WriteLine("M03")

            For i = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value

                Angle = Av
                swf.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swf.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                NagaSiage()
            Next

            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")
            swf.WriteLine("M02")
            swf.WriteLine("%")
            swf.Close()

            If isxx > 0 Then
                If (English) Then
                    MsgBox("** Finish **  There is a Interference on Approach and Escape.", , "Error!")
                Else
                    MsgBox("** 仕上げ **  アプローチとエスケープで干渉します。", , "エラー！")
                End If
            End If

            '最終確認処理

            swc = New StreamWriter(FilePath3)

            ' The confirmation file reuses the roughing cutter, speed and feed, so su is again
            ' based on CutR, and its header omits the depth.
            If AprR <= CutR Then
                su = 0
            Else
                su = AprR - CutR
            End If

            isxx = 0

            swc.WriteLine("%")
            swc.WriteLine("(KEYWAY CONFIRMATION -TOOL CENTER)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & ")")
            swc.WriteLine("(APPROACH " & Format(su, "0.000") & " R)")

            ' ラベルS内の数値によってG92の構文を変更する
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If

            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))
            swc.WriteLine("M03")

            For i = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value

                Angle = Av
                swc.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swc.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                NagaCheck()
            Next

            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()

            If (isxx > 0) Then
                If (English) Then
                    MsgBox("** Confirmation **  There is a Interference on Approach and Escape.", , "Error!")
                Else
                    MsgBox("** 確認 **  アプローチとエスケープで干渉します。", , "エラー！")
                End If
            End If

            ' Reached only if all three files were written without an exception escaping to this
            ' method.
            If English Then
                ' 英語にてメッセージ出力する場合
                MessageBox.Show("finished!", "Confirmation")
            Else
                ' 日本語にてメッセージ出力する場合
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Any exception here ends the whole run; writers still referenced are closed before
            ' the message is shown.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the tool-centre path for one slot in local coordinates around the row's X,Y, with
    ''' TateA along Y and YokoA along X, each reduced by CutA per side. Every point goes through
    ''' gorot after rot3dp is called with Angle. xy2 is the top middle. xy3 to xy6 and xy7 to xy10
    ''' are the end arcs around cnt2 and cnt4, joined by straight sides at Y = plus or minus TateL.
    ''' xy1 and xy11 are the start of the approach arc and the end of the escape arc around cnt1.
    ''' </summary>
    Private Sub Kakudo(ByVal TateA As Double, ByVal YokoA As Double, ByVal CornerA As Double, ByVal CutA As Double)
        Dim ia(6) As Integer
        Dim TateL, YokoL, Scut, kak, su As Double
        Dim root2 As Double = 1.41421356
        Dim angL(6) As Double
        Dim kak3 As Double

        ' For example, Tate 20, Yoko 60, Nokoshi 0.5 and CutR 3 reach here as 19, 59 and 9.5 from
        ' NagaAra. They give TateL 6.5, YokoL 26.5 and Scut 6.5, so the straight sides run from X
        ' = -20 to 20.
        TateL = TateA / 2 - CutA
        YokoL = YokoA / 2 - CutA

        ' Scut is the end-arc radius at the tool centre; when CornerA does not exceed CutA it is
        ' zero or negative, and the callers then skip the arcs.
        Scut = CornerA - CutA

        If AprR <= CutA Then
            su = 0
        Else
            su = AprR - CutA
        End If

        ia(1) = 1
        ia(2) = 0
        angL(1) = Angle
        rot3dp(ia, angL)

        bxy(1) = 0
        bxy(2) = 0
        bxy(3) = 0
        '座標初期化

        kak = su / root2
        ' kak = su/√2 puts xy1 at 45 degrees on a circle of radius su around cnt1 = (0, TateL -
        ' su), so the arc meets xy2 = (0, TateL) tangent to the top side. With su 2 in the
        ' example, xy1 is about (1.414, 5.914).
        xy1(1) = kak
        xy1(2) = TateL - su + kak
        gorot(xy1)
        xy2(1) = 0
        xy2(2) = TateL
        gorot(xy2)
        xy3(1) = Scut - YokoL
        xy3(2) = TateL
        gorot(xy3)
        xy6(1) = Scut - YokoL
        xy6(2) = -TateL
        gorot(xy6)
        xy7(1) = YokoL - Scut
        xy7(2) = -TateL
        gorot(xy7)
        xy10(1) = YokoL - Scut
        xy10(2) = TateL
        gorot(xy10)
        ' xy11 mirrors xy1 across the Y axis, so the escape arc continues counterclockwise from
        ' xy2 around the same centre.
        xy11(1) = -kak
        xy11(2) = TateL - su + kak
        gorot(xy11)
        cnt1(1) = 0
        cnt1(2) = TateL - su
        gorot(cnt1)
        cnt2(1) = Scut - YokoL
        cnt2(2) = 0
        gorot(cnt2)
        cnt4(1) = YokoL - Scut
        cnt4(2) = 0
        gorot(cnt4)

        ' Interference is checked only for an arc approach. The first case puts xy1 below the
        ' opposite side Y = -TateL, which happens when su(1 - 1/√2) exceeds 2·TateL; the method
        ' then returns so only one count is added.
        If (su > 0) Then
            If TateL - su + kak < TateL * (-1) Then
                isxx = isxx + 1
                Exit Sub
            End If

            ' s1 and s2 are the unrotated approach start and right end-arc centre. The start
            ' interferes when it lies past the straight section (kak > YokoL - Scut) and its Leng
            ' from that centre exceeds the arc radius Scut.
            Dim s1 As New Pnt(kak, TateL - su + kak)
            Dim s2 As New Pnt(YokoL - Scut, 0)

            kak3 = s1.Leng(s2)

            If kak > YokoL - Scut And kak3 > Scut Then
                isxx = isxx + 1
            End If

        End If

    End Sub

    Private Sub NagaAra()
        Dim i As Double
        Dim Tt, Yy, Hcnt As Double
        Dim kak As Double

        Try

            swr.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            ' kak is the depth below Zv reached by the end of the current lap's first straight
            ' move.
            kak = Math.Min(Pitch, RoughH)

            ' With ZFchange > 0 the rapid stops ZFchange above Zv, and the rest of the way down is
            ' fed with G01.
            If ZFchange > 0 Then
                i = Zv + ZFchange
            Else
                i = Zv
            End If

            swr.WriteLine("G00Z" & Format(i, "0.000"))
            If ZFchange > 0 Then swr.WriteLine("G01Z" & Format(Zv, "0.000"))

            ' Leaving Nokoshi of stock on each wall shrinks both sizes by twice that amount.
            ' Setting Hcnt to half the reduced length makes Scut equal TateL, so each end is a
            ' full semicircle.
            Tt = Tate - Nokoshi * 2
            Yy = Yoko - Nokoshi * 2
            Hcnt = Tt / 2
            '手動座標設定

            Kakudo(Tt, Yy, Hcnt, CutR)


            ' AprR > CutR is the same test that made su positive; otherwise the tool moves
            ' straight to xy2 with no arc.
            If AprR > CutR Then

                swr.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                swr.WriteLine("G03X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "I" & Format(cnt1(1) - xy1(1), "0.000") & "J" & Format(cnt1(2) - xy1(2), "0.000"))
            Else
                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
            End If

            ' When Pitch exceeds RoughH the first step is limited to RoughH, so one lap runs at
            ' RoughH.
            While kak <= RoughH


                swr.WriteLine("(--- Z " & Format(Zv - kak, "0.000") & " ---)")

                ' Z changes during the first straight move, so each lap ramps down one step
                ' instead of plunging.
                swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000") & "Z" & Format(Zv - kak, "0.000"))

                ' When Hcnt does not exceed CutR the end-arc radius is not positive, and the ends
                ' become plain straight moves.
                If Hcnt > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
                End If

                swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
                If Hcnt > CutR Then
                    swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                End If

                swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))

                ' Steps grow by Pitch while more than Pitch remains, otherwise kak is clamped to
                ' RoughH; once kak equals RoughH it is pushed past it to end the loop. For
                ' example, RoughH 5 and Pitch 2 give laps at depths 2, 4 and 5, then kak 7 exits.
                If (RoughH - kak > Pitch) Then
                    kak = kak + Pitch
                ElseIf RoughH = kak Then
                    kak = kak + Pitch
                Else
                    kak = RoughH
                End If
            End While

            ' The last lap repeats the contour at final depth with no Z change, removing the ramp
            ' left on the floor.
            swr.WriteLine("(-- LAST --)")
            swr.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))

            If Hcnt > CutR Then
                swr.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
            End If

            swr.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))
            If Hcnt > CutR Then
                swr.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
            End If

            swr.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))

            ' With SimaFlag 1 the tool rises back to Zv before the escape arc.
            If SimaFlag = 1 Then
                swr.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If

            If AprR > CutR Then

                swr.WriteLine("G03X" & Format(Xv + xy11(1), "0.000") & "Y" & Format(Yv + xy11(2), "0.000") & "I" & Format(cnt1(1) - xy2(1), "0.000") & "J" & Format(cnt1(2) - xy2(2), "0.000"))
            End If
            ' Returns to the row centre before retracting to RapidZ for the next row.
            swr.WriteLine("G01X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            swr.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            '終了処理

        Catch ex As Exception
            ' The message is shown and the method returns, so btnExe_Click carries on with the
            ' next row.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one finishing row with cutter CutR2 and stock Nokoshi2. It descends to the finish
    ''' depth, enters on the approach arc, runs Kaisu full laps of the contour at that single depth,
    ''' then leaves on the escape arc and retracts. Unlike roughing, it does not ramp down.
    ''' </summary>
    Private Sub NagaSiage()
        Dim k As Double
        Dim j As Integer
        Dim Zontai, Zhosei As Double
        Dim Tt, Yy, Hcnt As Double

        Try

            ' Zontai is the finish floor and Zhosei the roughing floor, both as absolute Z.
            Zontai = Zv - FinishH
            Zhosei = Zv - RoughH

            swf.WriteLine("G00X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            If ZFchange > 0 Then
                k = Zv + ZFchange
            Else
                k = Zv
            End If

            swf.WriteLine("G00Z" & Format(k, "0.000"))

            ' The feed goes to the higher of the two floors. For example, Zv 0, RoughH 4.8 and
            ' FinishH 5 give Zhosei -4.8 above Zontai -5. The tool feeds to -4.8, and the entry
            ' move below cuts the last 0.2 down to -5.
            If Zhosei > Zontai Then
                swf.WriteLine("G01Z" & Format(Zhosei, "0.000"))
            Else
                swf.WriteLine("G01Z" & Format(Zontai, "0.000"))
            End If

            Tt = Tate - Nokoshi2 * 2
            Yy = Yoko - Nokoshi2 * 2
            Hcnt = Tt / 2
            Kakudo(Tt, Yy, Hcnt, CutR2)


            If AprR > CutR2 Then
                If Zhosei > Zontai Then
                    swf.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000") & "Z" & Format(Zontai, "0.000"))
                Else
                    swf.WriteLine("G01X" & Format(Xv + xy1(1), "0.000") & "Y" & Format(Yv + xy1(2), "0.000"))
                End If
                swf.WriteLine("G03X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "I" & Format(cnt1(1) - xy1(1), "0.000") & "J" & Format(cnt1(2) - xy1(2), "0.000"))
            Else
                If Zhosei > Zontai Then
                    swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000") & "Z" & Format(Zontai, "0.000"))
                Else
                    swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
                End If
            End If

            ' Every lap stays at Zontai; with Kaisu 0 the tool goes from the entry straight into
            ' the escape arc.
            For j = 1 To Kaisu
                swf.WriteLine("(-- " & Format(j, "0") & " TIMES --)")

                swf.WriteLine("G01X" & Format(Xv + xy3(1), "0.000") & "Y" & Format(Yv + xy3(2), "0.000"))

                If Hcnt > CutR2 Then
                    swf.WriteLine("G03X" & Format(Xv + xy6(1), "0.000") & "Y" & Format(Yv + xy6(2), "0.000") & "I" & Format(cnt2(1) - xy3(1), "0.000") & "J" & Format(cnt2(2) - xy3(2), "0.000"))
                End If

                swf.WriteLine("G01X" & Format(Xv + xy7(1), "0.000") & "Y" & Format(Yv + xy7(2), "0.000"))

                If Hcnt > CutR2 Then
                    swf.WriteLine("G03X" & Format(Xv + xy10(1), "0.000") & "Y" & Format(Yv + xy10(2), "0.000") & "I" & Format(cnt4(1) - xy7(1), "0.000") & "J" & Format(cnt4(2) - xy7(2), "0.000"))
                End If

                swf.WriteLine("G01X" & Format(Xv + xy2(1), "0.000") & "Y" & Format(Yv + xy2(2), "0.000"))
            Next

            If AprR > CutR2 Then
                swf.WriteLine("G03X" & Format(Xv + xy11(1), "0.000") & "Y" & Format(Yv + xy11(2), "0.000") & "I" & Format(cnt1(1) - xy2(1), "0.000") & "J" & Format(cnt1(2) - xy2(2), "0.000"))
            End If

            swf.WriteLine("G01X" & Format(Xv, "0.000") & "Y" & Format(Yv, "0.000"))

            swf.WriteLine("G00Z" & Format(RapidZ, "0.000"))
            '終了処理

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
