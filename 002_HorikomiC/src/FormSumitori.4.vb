' Generates milling G-code for one inside corner of a rectangular outline and writes it to an open
' StreamWriter. CornerType1 builds ten path points from form fields for the corner size, tool
' offsets and lead-in width, and passes each point through gorot2. It then writes one of three
' programs: stepped rough passes, repeated finishing passes at one depth, or a single pass at Zv.
' Absolute coordinates are shifted by Xv and Yv, while arc centres are written as I/J offsets from
' each arc's start. The class field Vij is overwritten on every call before any point is built
' from it.
Imports HorikomiC_UserMath.UserMath
Imports System.IO
Partial Public Class FormSumitori
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで管理されるフィールド"
#End Region

#Region "フィールド"
#End Region

#Region "型バランス"
    ''' <summary>
    ''' DataNo picks the corner: 1 right-down, 2 right-up, 3 left-up, 4 left-down. DataType picks
    ''' the program: 1 rough, 2 finish, 3 the Zv pass with M01/M03. Any other DataType writes
    ''' nothing past the corner header. The cut always runs counterclockwise: bottom wall then right
    ''' on corner 1, right then top on 2, top then left on 3, left then bottom on 4.
    ''' </summary>
    Private Sub CornerType1(ByVal ssw As IO.StreamWriter, ByVal DataNo As Integer, ByVal DataType As Integer)
        ' Only indices 1 to 10 are used. Point 2 is the start and the centre of the lead-in arc
        ' from 3 to 4, and 7 is the corner-arc centre. Point 10 is both the centre of the lead-out
        ' arc from 8 to 9 and the end point.
        Dim Tx(10) As Double
        Dim Ty(10) As Double
        Dim IX As Double
        Dim i As Integer, k As Double, cu As Double
        Dim NokoshiX As Double

        ' NokoshiX is how far the cutting path sits from each wall, for example Ty(4) = -Tate2 +
        ' NokoshiX. Finishing uses Nokoshi2 instead of Nokoshi.
        If DataType = 2 Then                                            '細工用
            NokoshiX = CutR + Nokoshi2
        Else                                                            '通常
            ' DataType 1 and 3, and any other value, take this branch.
            NokoshiX = CutR + Nokoshi
        End If

        ' Point 3 is offset from point 2 by Vij in both axes. The lead-in arc about point 2 only
        ' closes if Vij times Root2 equals Apr2 - NokoshiX, the distance from point 2 to point 4.
        Vij = (Apr2 - NokoshiX) / Root2

        ' Example for the right-down corner: Yoko2=50, Tate2=30, PreToolR=5, Extend=2, NokoshiX=3.5
        ' and CornerR=6 give Tx(2)=43, Ty(4)=-26.5, Tx(5)=44, Tx(6)=46.5, Ty(6)=-24 and Ty(8)=-23.
        If DataNo = 1 Then  ' --- 右下 ---------------------------------------------
            ssw.WriteLine("(--- RIGHT DOWN -- CORNER TYPE 1 ---)")
            ' Point 1 sits PreToolR in from both walls, and point 2 moves Extend back along the
            ' first wall. So the wall legs begin and end PreToolR + Extend from the corner, giving
            ' Tx(2) = 43 and Ty(8) = -23 in the example.
            Tx(1) = Yoko2 - PreToolR
            Ty(1) = -Tate2 + PreToolR
            Tx(2) = Tx(1) - Extend
            ' With no lead-in width, point 2 stays level with point 1 and the lead-in is a
            ' straight line to 4. Otherwise point 2 sits Apr2 from the wall: Apr2 = 10 gives Ty(2)
            ' = -20, which is 6.5 above Ty(4) = -26.5.
            If Apr2 = 0 Then                                            '開先を取らない場合
                Ty(2) = Ty(1)
            Else                                                        '開先幅を取る場合
                Ty(2) = -Tate2 + Apr2
            End If
            ' Point 3 lies back along the 45-degree diagonal from 2, so the G03 from 3 to 4 about
            ' 2 is a 45-degree arc ending tangent to the leg toward point 5.
            Tx(3) = Tx(2) - Vij
            Ty(3) = Ty(2) - Vij
            Tx(4) = Tx(2)
            Ty(4) = -Tate2 + NokoshiX
            Tx(5) = Yoko2 - CornerR
            Ty(5) = Ty(4)
            Tx(6) = Yoko2 - NokoshiX
            Ty(6) = -Tate2 + CornerR
            ' Point 7 is the centre of the corner arc from 5 to 6. Its radius is CornerR -
            ' NokoshiX, 2.5 in the example.
            Tx(7) = Tx(5)
            Ty(7) = Ty(6)
            Tx(8) = Tx(6)
            Ty(8) = -Tate2 + PreToolR + Extend
            ' Point 10 is the exit point and the lead-out arc centre. With Apr2 = 10 it is (40,
            ' -23), which is 6.5 from Tx(8) = 46.5, the same radius as the lead-in.
            If Apr2 = 0 Then
                Tx(10) = Tx(1)
            Else
                Tx(10) = Yoko2 - Apr2
            End If
            Ty(10) = Ty(8)
            ' Point 9 is offset from 10 by Vij in both axes, so the G03 from 8 to 9 about 10 is a
            ' 45-degree arc leaving the second wall tangentially with radius Apr2 - NokoshiX.
            Tx(9) = Tx(10) + Vij
            Ty(9) = Ty(10) + Vij
        ElseIf DataNo = 2 Then  ' --- 右上 ---------------------------------------------
            ' Same layout with the walls taken right then top, so the Extend shift of point 2 and
            ' the first leg run along Y.
            ssw.WriteLine("(--- RIGHT UP -- CORNER TYPE 1 ---)")
            Tx(1) = Yoko2 - PreToolR
            Ty(1) = Tate2 - PreToolR
            If Apr2 = 0 Then
                Tx(2) = Tx(1)
            Else
                Tx(2) = Yoko2 - Apr2
            End If
            Ty(2) = Ty(1) - Extend
            Tx(3) = Tx(2) + Vij
            Ty(3) = Ty(2) - Vij
            Tx(4) = Yoko2 - NokoshiX
            Ty(4) = Ty(2)
            Tx(5) = Tx(4)
            Ty(5) = Tate2 - CornerR
            Tx(6) = Yoko2 - CornerR
            Ty(6) = Tate2 - NokoshiX
            Tx(7) = Tx(6)
            Ty(7) = Ty(5)
            Tx(8) = Yoko2 - PreToolR - Extend
            Ty(8) = Ty(6)
            Tx(10) = Tx(8)
            If Apr2 = 0 Then
                Ty(10) = Ty(1)
            Else
                Ty(10) = Tate2 - Apr2
            End If
            Tx(10) = Tx(8)
            Tx(9) = Tx(10) - Vij
            Ty(9) = Ty(10) + Vij
        ElseIf DataNo = 3 Then  ' --- 左上 ---------------------------------------------
            ' Corner 1 mirrored through the origin: both axis signs flip, the top wall comes first
            ' and the left second.
            ssw.WriteLine("(--- LEFT UP -- CORNER TYPE 1 ---)")
            Tx(1) = -Yoko2 + PreToolR
            Ty(1) = Tate2 - PreToolR
            Tx(2) = Tx(1) + Extend
            If Apr2 = 0 Then
                Ty(2) = Ty(1)
            Else
                Ty(2) = Tate2 - Apr2
            End If
            Tx(3) = Tx(2) + Vij
            Ty(3) = Ty(2) + Vij
            Tx(4) = Tx(2)
            Ty(4) = Tate2 - NokoshiX
            Tx(5) = -Yoko2 + CornerR
            Ty(5) = Ty(4)
            Tx(6) = -Yoko2 + NokoshiX
            Ty(6) = Tate2 - CornerR
            Tx(7) = Tx(5)
            Ty(7) = Ty(6)
            Tx(8) = Tx(6)
            Ty(8) = Tate2 - PreToolR - Extend
            If Apr2 = 0 Then
                Tx(10) = Tx(1)
            Else
                Tx(10) = -Yoko2 + Apr2
            End If
            Ty(10) = Ty(8)
            Tx(9) = Tx(10) - Vij
            Ty(9) = Ty(10) - Vij
        ElseIf DataNo = 4 Then  ' --- 左下 ---------------------------------------------
            ' Corner 2 mirrored through the origin: the left wall comes first, then the bottom.
            ssw.WriteLine("(--- LEFT DOWN -- CORNER TYPE 1 ---)")
            Tx(1) = -Yoko2 + PreToolR
            Ty(1) = -Tate2 + PreToolR
            If Apr2 = 0 Then
                Tx(2) = Tx(1)
            Else
                Tx(2) = -Yoko2 + Apr2
            End If
            Ty(2) = Ty(1) + Extend
            Tx(3) = Tx(2) - Vij
            Ty(3) = Ty(2) + Vij
            Tx(4) = -Yoko2 + NokoshiX
            Ty(4) = Ty(2)
            Tx(5) = Tx(4)
            Ty(5) = -Tate2 + CornerR
            Tx(6) = -Yoko2 + CornerR
            Ty(6) = -Tate2 + NokoshiX
            Tx(7) = Tx(6)
            Ty(7) = Ty(5)
            Tx(8) = -Yoko2 + PreToolR + Extend
            Ty(8) = Ty(6)
            Tx(10) = Tx(8)
            If Apr2 = 0 Then
                Ty(10) = Ty(1)
            Else
                Ty(10) = -Tate2 + Apr2
            End If
            Tx(9) = Tx(10) + Vij
            Ty(9) = Ty(10) - Vij

        End If
        ' gorot2 runs with cu = 0 on all ten points after they are set and before any output.
        ' Every coordinate and I/J value below is taken from the arrays as they stand after these
        ' calls.
        cu = 0
        For i = 1 To 10
            gorot2(Tx(i), Ty(i), cu)            '座標回転ｻﾌﾞ
        Next i

        If DataType = 1 Then                                '荒仕上げプログラム
            ' The first pass goes Pitch deep, or straight to RoughH when Pitch is larger.
            IX = Math.Min(Pitch, RoughH)      ' ﾋﾟｯﾁ取り込み

            ssw.WriteLine("G00X" & Format(Xv + Tx(2), "0.000") & "Y" & Format(Yv + Ty(2), "0.000"))
            ' With ZFchange above zero, the rapid stops ZFchange above Zv and the last stretch
            ' down to Zv is a feed move. Otherwise the rapid goes to Zv itself.
            If ZFchange > 0 Then
                k = Zv + ZFchange
            Else
                k = Zv
            End If
            ssw.WriteLine("G00Z" & Format(k, "0.000"))
            If ZFchange > 0 Then                            ' 各周の初めにF指定
                ssw.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If

            ' Pitch must be above zero, or IX never grows. If Pitch exceeds RoughH, one rough pass
            ' is written, at RoughH.
            Do While IX <= RoughH

                ssw.WriteLine("(--- Z " & Format(Zv - IX, "0.000") & " ---)")

                If Apr2 = 0 Then
                    ' The first move of each pass carries the new Z, so the tool ramps down while
                    ' travelling from point 2 instead of plunging on the spot.
                    ssw.WriteLine("G01X" & Format(Xv + Tx(4), "0.000") & "Y" & Format(Yv + Ty(4), "0.000") & _
                                   "Z" & Format(Zv - IX, "0.000"))
                Else
                    ssw.WriteLine("G01X" & Format(Xv + Tx(3), "0.000") & "Y" & Format(Yv + Ty(3), "0.000") & _
                                   "Z" & Format(Zv - IX, "0.000"))
                    ssw.WriteLine("G03X" & Format(Xv + Tx(4), "0.000") & "Y" & Format(Yv + Ty(4), "0.000") & _
                                   "I" & Format(Tx(2) - Tx(3), "0.000") & "J" & Format(Ty(2) - Ty(3), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + Tx(5), "0.000") & "Y" & Format(Yv + Ty(5), "0.000"))
                ' When NokoshiX is not below CornerR, the corner arc has no positive radius and is
                ' skipped, so the path goes straight from 5 to 8.
                If NokoshiX < CornerR Then
                    ssw.WriteLine("G03X" & Format(Xv + Tx(6), "0.000") & "Y" & Format(Yv + Ty(6), "0.000") & _
                             "I" & Format(Tx(7) - Tx(5), "0.000") & "J" & Format(Ty(7) - Ty(5), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + Tx(8), "0.000") & "Y" & Format(Yv + Ty(8), "0.000"))
                If Apr2 > 0 Then        ' 開先幅ゼロは円弧なし
                    ' The centre is point 10, taken relative to point 8 where this arc starts.
                    ssw.WriteLine("G03X" & Format(Xv + Tx(9), "0.000") & "Y" & Format(Yv + Ty(9), "0.000") & _
                             "I" & Format(Tx(10) - Tx(8), "0.000") & "J" & Format(Ty(10) - Ty(8), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + Tx(10), "0.000") & "Y" & Format(Yv + Ty(10), "0.000"))

                ' With Pitch = 1.5 and RoughH = 4 the passes run at 1.5, 3 and 4, because a last
                ' step shorter than Pitch is clamped to RoughH. Once IX equals RoughH it is pushed
                ' past it so the loop ends.
                If RoughH - IX > Pitch Then
                    IX = IX + Pitch
                ElseIf RoughH = IX Then
                    IX = IX + Pitch
                Else
                    IX = RoughH
                End If

                ' The return to point 2 is written at the current depth, and only when another
                ' pass follows. The next pass's ramp starts from there.
                If IX <= RoughH Then        ' 戻し

                    ssw.WriteLine("G01X" & Format(Xv + Tx(2), "0.000") & "Y" & Format(Yv + Ty(2), "0.000"))

                End If

            Loop

            ' After the last pass the tool rises from point 10 straight to RapidZ.
            ssw.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        ElseIf DataType = 2 Then                        ' 仕上げプログラム
            ' Here IX is an absolute Z, FinishH below Zv, not a step depth as in the rough branch.
            IX = Zv - FinishH                        ' 仕上げ幅取り込み

            ssw.WriteLine("G00X" & Format(Xv + Tx(2), "0.000") & "Y" & Format(Yv + Ty(2), "0.000"))
            If ZFchange > 0 Then
                k = Zv + ZFchange
            Else
                k = Zv
            End If
            ssw.WriteLine("G00Z" & Format(k, "0.000"))
            ' The whole finish depth is reached in one feed move at point 2 before any pass.
            ssw.WriteLine("G01Z" & Format(IX, "0.000"))

            ' Every pass repeats the same path at the same depth. A Kaisu below 1 still writes the
            ' approach, plunge and retract, but no pass.
            For i = 1 To Kaisu
                ssw.WriteLine("( " & Format(i, "0") & " TIMES )")
                If Apr2 = 0 Then
                    ssw.WriteLine("G01X" & Format(Xv + Tx(4), "0.000") & "Y" & Format(Yv + Ty(4), "0.000"))
                Else
                    ssw.WriteLine("G01X" & Format(Xv + Tx(3), "0.000") & "Y" & Format(Yv + Ty(3), "0.000"))
                    ssw.WriteLine("G03X" & Format(Xv + Tx(4), "0.000") & "Y" & Format(Yv + Ty(4), "0.000") & _
                                  "I" & Format(Tx(2) - Tx(3), "0.000") & "J" & Format(Ty(2) - Ty(3), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + Tx(5), "0.000") & "Y" & Format(Yv + Ty(5), "0.000"))
                If NokoshiX < CornerR Then
                    ssw.WriteLine("G03X" & Format(Xv + Tx(6), "0.000") & "Y" & Format(Yv + Ty(6), "0.000") & _
                             "I" & Format(Tx(7) - Tx(5), "0.000") & "J" & Format(Ty(7) - Ty(5), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + Tx(8), "0.000") & "Y" & Format(Yv + Ty(8), "0.000"))
                If Apr2 > 0 Then
                    ssw.WriteLine("G03X" & Format(Xv + Tx(9), "0.000") & "Y" & Format(Yv + Ty(9), "0.000") & _
                             "I" & Format(Tx(10) - Tx(8), "0.000") & "J" & Format(Ty(10) - Ty(8), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + Tx(10), "0.000") & "Y" & Format(Yv + Ty(10), "0.000"))
                ' Only between passes does the tool return at depth to point 2, so each lead-in
                ' starts from the same place.
                If i < Kaisu Then               ' 荒取への戻し
                    ssw.WriteLine("G01X" & Format(Xv + Tx(2), "0.000") & "Y" & Format(Yv + Ty(2), "0.000"))

                End If
            Next

            ssw.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        ElseIf DataType = 3 Then    ' 開先プログラム
            ' One pass at Zv with no depth stepping, along the same path as the other programs.
            ssw.WriteLine("G00X" & Format(Xv + Tx(2), "0.000") & "Y" & Format(Yv + Ty(2), "0.000"))
            If ZFchange > 0 Then
                IX = Zv + ZFchange
            Else
                IX = Zv
            End If
            ssw.WriteLine("G00Z" & Format(IX, "0.000"))
            If ZFchange > 0 Then                            ' 各周の初めにF指定
                ssw.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If
            ' M01 (optional stop) and M03 (spindle start) are written once the tool is at Zv, just
            ' before the cut.
            ssw.WriteLine("M01")
            ssw.WriteLine("M03")
            If Apr2 = 0 Then
                ssw.WriteLine("G01X" & Format(Xv + Tx(4), "0.000") & "Y" & Format(Yv + Ty(4), "0.000"))
            Else
                ssw.WriteLine("G01X" & Format(Xv + Tx(3), "0.000") & "Y" & Format(Yv + Ty(3), "0.000"))
                ssw.WriteLine("G03X" & Format(Xv + Tx(4), "0.000") & "Y" & Format(Yv + Ty(4), "0.000") & _
                 "I" & Format(Tx(2) - Tx(3), "0.000") & "J" & Format(Ty(2) - Ty(3), "0.000"))
            End If

            ssw.WriteLine("G01X" & Format(Xv + Tx(5), "0.000") & "Y" & Format(Yv + Ty(5), "0.000"))
            If NokoshiX < CornerR Then
                ssw.WriteLine("G03X" & Format(Xv + Tx(6), "0.000") & "Y" & Format(Yv + Ty(6), "0.000") & _
                         "I" & Format(Tx(7) - Tx(5), "0.000") & "J" & Format(Ty(7) - Ty(5), "0.000"))
            End If

            ssw.WriteLine("G01X" & Format(Xv + Tx(8), "0.000") & "Y" & Format(Yv + Ty(8), "0.000"))
            If Apr2 > 0 Then                                                ' 開先幅ゼロは円弧なし
                ssw.WriteLine("G03X" & Format(Xv + Tx(9), "0.000") & "Y" & Format(Yv + Ty(9), "0.000") & _
                             "I" & Format(Tx(10) - Tx(8), "0.000") & "J" & Format(Ty(10) - Ty(8), "0.000"))
            End If
            ssw.WriteLine("G01X" & Format(Xv + Tx(10), "0.000") & "Y" & Format(Yv + Ty(10), "0.000"))

            ssw.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        End If

    End Sub
#End Region

End Class
