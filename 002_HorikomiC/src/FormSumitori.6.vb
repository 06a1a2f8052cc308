' Writes the G-code for one corner of a rectangle whose edges lie at x = ±Yoko2 and y = ±Tate2.
' DataNo picks the corner and DataType picks the pass style. The routine lays out eleven path
' points for that corner and passes each one through gorot2. It then writes the points as G01/G03
' moves, each offset by Xv and Yv. The path runs from an entry near point 2, along one edge out
' past the side by Space, round an arc of radius CornerR - R2, back along the other edge, and out
' at point 11. Every size comes from form fields, and Vij is stored in a field here rather than a
' local.
Option Strict Off
Option Explicit On
Imports System.Math
Imports System.IO
Partial Public Class FormSumitori
    Inherits Form

    ''' <summary>
    ''' PosX/PosY are used at indexes 1 to 11 only. Z1 is the rapid-approach height, Z2 the roughing
    ''' depth below Zv, and Z3 the finishing depth.
    ''' </summary>
    Private Sub CornerType3(ByVal ssw As StreamWriter, ByVal DataNo As Integer, ByVal DataType As Integer)

        Dim PosX(11), PosY(11) As Double
        Dim Rad1, Z1, Z2, Z3, R1, R2 As Double
        Dim i, k As Integer

        ' R1 is the larger of 2*CornerR and PreToolR. Every corner sets point 1 R1 in from both
        ' edges, and points 2 and 9 are then pushed a further Extend along their edges.
        R1 = CornerR * 2
        If PreToolR > R1 Then
            R1 = PreToolR
        End If
        ' R2 is the tool-centre offset from the edge: CutR plus the stock left for this pass. Only
        ' DataType 2 uses Nokoshi2.
        If DataType = 2 Then
            R2 = CutR + Nokoshi2
        Else
            R2 = CutR + Nokoshi
        End If

        ' Point 3 sits Vij off point 2 on both axes, and point 10 sits Vij off point 11. These
        ' give the start of the entry arc and the end of the exit arc. With Apr2 = 0 they are
        ' still computed but never written.
        Vij = (Apr2 - R2) / Root2

        ' DataNo 1 to 4 choose the right-down, right-up, left-up or left-down corner. Any other
        ' value writes no header and leaves every point at 0 before gorot2.
        If DataNo = 1 Then
            ssw.WriteLine("(--- RIGHT DOWN -- CORNER TYPE 3 ---)")
            ' For corners 1 and 3, point 4 runs along the horizontal edge, 5 is past the side, 6
            ' ends the arc, 7 is its centre and 8 is back inside. For corners 2 and 4 the indexes
            ' shift: 6 is past the side, 7 ends the arc and 8 is its centre. The write-out
            ' branches on DataNo to match this.
            PosX(1) = Yoko2 - R1 : PosY(1) = -Tate2 + R1
            PosX(2) = PosX(1) - Extend
            If Apr2 = 0 Then
                PosY(2) = PosY(1)
            Else
                PosY(2) = -Tate2 + Apr2
            End If
            ' Example with Apr2 = 3 and R2 = 1: point 4 is 2 closer to the edge than point 2.
            ' Point 3 is offset by Vij = 2 / Root2 on each axis.
            PosX(3) = PosX(2) - Vij : PosY(3) = PosY(2) - Vij
            PosX(4) = PosX(2) : PosY(4) = -Tate2 + R2
            PosX(9) = Yoko2 - R2 : PosY(9) = -Tate2 + R1 + Extend
            If Apr2 = 0 Then
                PosX(11) = PosX(1)
            Else
                PosX(11) = Yoko2 - Apr2
            End If
            PosY(11) = PosY(9) : PosX(10) = PosX(11) + Vij : PosY(10) = PosY(11) + Vij
            ' Point 5 is Space beyond the right edge, at the same height as point 4. Point 7 is
            ' the arc centre, CornerR up from the bottom edge.
            PosX(5) = Yoko2 + Space : PosY(5) = PosY(4)
            PosX(6) = PosX(5) : PosY(6) = -Tate2 + 2 * CornerR - R2
            PosX(7) = PosX(5) : PosY(7) = -Tate2 + CornerR
            PosX(8) = PosX(9) : PosY(8) = PosY(6)
        ElseIf DataNo = 2 Then
            ssw.WriteLine("(--- RIGHT UP -- CORNER TYPE 3 ---)")
            PosX(1) = Yoko2 - R1 : PosY(1) = Tate2 - R1
            If Apr2 = 0 Then
                PosX(2) = PosX(1)
            Else
                PosX(2) = Yoko2 - Apr2
            End If
            PosY(2) = PosY(1) - Extend : PosX(3) = PosX(2) + Vij : PosY(3) = PosY(2) - Vij
            PosX(4) = Yoko2 - R2 : PosY(4) = PosY(2)
            PosX(9) = Yoko2 - R1 - Extend : PosY(9) = Tate2 - R2 : PosX(11) = PosX(9)
            If Apr2 = 0 Then
                PosY(11) = PosY(1)
            Else
                PosY(11) = Tate2 - Apr2
            End If
            PosX(10) = PosX(11) - Vij : PosY(10) = PosY(11) + Vij : PosX(5) = PosX(4)
            ' Here points 6 to 8 lie beyond the right edge, at Yoko2 + Space. Point 8, CornerR
            ' below the top edge, is the arc centre.
            PosY(5) = Tate2 - 2 * CornerR + R2 : PosX(6) = Yoko2 + Space : PosY(6) = PosY(5)
            PosX(7) = PosX(6) : PosY(7) = PosY(9) : PosX(8) = PosX(6) : PosY(8) = Tate2 - CornerR
        ElseIf DataNo = 3 Then
            ssw.WriteLine("(--- LEFT UP -- CORNER TYPE 3 ---)")
            PosX(1) = -Yoko2 + R1 : PosY(1) = Tate2 - R1
            PosX(2) = PosX(1) + Extend
            If Apr2 = 0 Then
                PosY(2) = PosY(1)
            Else
                PosY(2) = Tate2 - Apr2
            End If
            PosX(3) = PosX(2) + Vij : PosY(3) = PosY(2) + Vij : PosX(4) = PosX(2) : PosY(4) = Tate2 - R2
            PosX(9) = -Yoko2 + R2 : PosY(9) = Tate2 - R1 - Extend
            If Apr2 = 0 Then
                PosX(11) = PosX(1)
            Else
                PosX(11) = -Yoko2 + Apr2
            End If
            PosY(11) = PosY(9) : PosX(10) = PosX(11) - Vij : PosY(10) = PosY(11) - Vij
            PosX(5) = -Yoko2 - Space : PosY(5) = PosY(4) : PosX(6) = PosX(5)
            PosY(6) = Tate2 - 2 * CornerR + R2 : PosX(7) = PosX(5) : PosY(7) = Tate2 - CornerR
            PosX(8) = PosX(9) : PosY(8) = PosY(6)
        ElseIf DataNo = 4 Then
            ssw.WriteLine("(--- LEFT DOWN -- CORNER TYPE 3 ---)")
            PosX(1) = -Yoko2 + R1 : PosY(1) = -Tate2 + R1
            If Apr2 = 0 Then
                PosX(2) = PosX(1)
            Else
                PosX(2) = -Yoko2 + Apr2
            End If
            PosY(2) = PosY(1) + Extend : PosX(3) = PosX(2) - Vij : PosY(3) = PosY(2) + Vij
            PosX(4) = -Yoko2 + R2 : PosY(4) = PosY(2)
            PosX(9) = -Yoko2 + R1 + Extend : PosY(9) = -Tate2 + R2 : PosX(11) = PosX(9)
            If Apr2 = 0 Then
                PosY(11) = PosY(1)
            Else
                PosY(11) = -Tate2 + Apr2
            End If
            PosX(10) = PosX(11) + Vij : PosY(10) = PosY(11) - Vij : PosX(5) = PosX(4)
            PosY(5) = -Tate2 + 2 * CornerR - R2 : PosX(6) = -Yoko2 - Space
            PosY(6) = PosY(5) : PosX(7) = PosX(6) : PosY(7) = PosY(9) : PosX(8) = PosX(6)
            PosY(8) = -Tate2 + CornerR
        End If

        ' gorot2 is applied to all eleven points with an angle of 0. It runs after every point is
        ' set and before any coordinate is written.
        Rad1 = 0
        For i = 1 To 11
            gorot2(PosX(i), PosY(i), Rad1)
        Next

        ' DataType 1 is roughing: repeated passes of the same path, each one Pitch deeper, down to
        ' RoughH below Zv.
        If DataType = 1 Then
            Z2 = Math.Min(Pitch, RoughH)
            ssw.WriteLine("G00X" & Format(Xv + PosX(2), "0.000") & "Y" & Format(Yv + PosY(2), "0.000"))
            ' With ZFchange > 0 the tool rapids to ZFchange above Zv, then feeds down to Zv.
            ' Otherwise it rapids straight to Zv.
            If ZFchange > 0 Then
                Z1 = Zv + ZFchange
            Else
                Z1 = Zv
            End If
            ssw.WriteLine("G00Z" & Format(Z1, "0.000"))
            If ZFchange > 0 Then
                ssw.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If
            ' Depths start one Pitch below Zv. If RoughH is less than Pitch, one roughing pass is
            ' written, at RoughH.
            Do While Z2 <= RoughH
                ssw.WriteLine("(--- Z " & Format(Zv - Z2, "0.000") & " ---)")
                ' The first move of each pass carries the new Z, so the drop to the next depth
                ' happens while moving off point 2. With Apr2 > 0 the entry is a G03 arc centred
                ' on point 2. With Apr2 = 0 it is a straight line to point 4.
                If Apr2 > 0 Then
                    ssw.WriteLine("G01X" & Format(Xv + PosX(3), "0.000") & "Y" & Format(Yv + PosY(3), "0.000") & "Z" & _
                                  Format(Zv - Z2, "0.000"))
                    ssw.WriteLine("G03X" & Format(Xv + PosX(4), "0.000") & "Y" & Format(Yv + PosY(4), "0.000") & _
                                  "I" & Format(PosX(2) - PosX(3), "0.000") & "J" & Format(PosY(2) - PosY(3), "0.000"))
                Else
                    ssw.WriteLine("G01X" & Format(Xv + PosX(4), "0.000") & "Y" & Format(Yv + PosY(4), "0.000") & _
                                  "Z" & Format(Zv - Z2, "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + PosX(5), "0.000") & "Y" & Format(Yv + PosY(5), "0.000"))
                If DataNo = 1 Or DataNo = 3 Then
                    ' The corner arc is written only while R2 < CornerR, where its radius is
                    ' positive. Otherwise the G01 goes straight on to the point back inside.
                    If R2 < CornerR Then
                        ssw.WriteLine("G03X" & Format(Xv + PosX(6), "0.000") & "Y" & Format(Yv + PosY(6), "0.000") & _
                                      "I" & Format(PosX(7) - PosX(5), "0.000") & "J" & Format(PosY(7) - PosY(5), "0.000"))
                    End If
                    ssw.WriteLine("G01X" & Format(Xv + PosX(8), "0.000") & "Y" & Format(Yv + PosY(8), "0.000"))
                Else
                    ssw.WriteLine("G01X" & Format(Xv + PosX(6), "0.000") & "Y" & Format(Yv + PosY(6), "0.000"))
                    If R2 < CornerR Then
                        ssw.WriteLine("G03X" & Format(Xv + PosX(7), "0.000") & "Y" & Format(Yv + PosY(7), "0.000") & _
                                      "I" & Format(PosX(8) - PosX(6), "0.000") & "J" & Format(PosY(8) - PosY(6), "0.000"))
                    End If
                End If
                ssw.WriteLine("G01X" & Format(Xv + PosX(9), "0.000") & "Y" & Format(Yv + PosY(9), "0.000"))
                ' The exit arc ends at point 10 and is centred on point 11. The following G01 then
                ' finishes on point 11 itself.
                If Apr2 > 0 Then
                    ssw.WriteLine("G03X" & Format(Xv + PosX(10), "0.000") & "Y" & Format(Yv + PosY(10), "0.000") & _
                                  "I" & Format(PosX(11) - PosX(9), "0.000") & "J" & Format(PosY(11) - PosY(9), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + PosX(11), "0.000") & "Y" & Format(Yv + PosY(11), "0.000"))
                ' Example with Pitch = 2 and RoughH = 5: passes run at 2, 4 and 5, because the
                ' last step is clamped to RoughH. Once Z2 equals RoughH it steps past, which ends
                ' the loop.
                If RoughH - Z2 > Pitch Then
                    Z2 = Z2 + Pitch
                ElseIf RoughH = Z2 Then
                    Z2 = Z2 + Pitch
                Else
                    Z2 = RoughH
                End If
                ' The tool returns to point 2 at the current depth only when another pass follows.
                ' After the last pass it rapids up to RapidZ.
                If Z2 <= RoughH Then
                    ssw.WriteLine("G01X" & Format(Xv + PosX(2), "0.000") & "Y" & Format(Yv + PosY(2), "0.000"))
                End If
            Loop
            ssw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        ElseIf DataType = 2 Then
            Z3 = Zv - FinishH
            ssw.WriteLine("G00X" & Format(Xv + PosX(2), "0.000") & "Y" & Format(Yv + PosY(2), "0.000"))
            If ZFchange > 0 Then
                Z1 = Zv + ZFchange
            Else
                Z1 = Zv
            End If
            ssw.WriteLine("G00Z" & Format(Z1, "0.000"))
            ssw.WriteLine("G01Z" & Format(Z3, "0.000"))
            For k = 1 To Kaisu
                ssw.WriteLine("( " & Format(k, "0") & " TIMES )")
                If Apr2 > 0 Then
                    ssw.WriteLine("G01X" & Format(Xv + PosX(3), "0.000") & "Y" & Format(Yv + PosY(3), "0.000"))
                    ssw.WriteLine("G03X" & Format(Xv + PosX(4), "0.000") & "Y" & Format(Yv + PosY(4), "0.000") & _
                                  "I" & Format(PosX(2) - PosX(3), "0.000") & "J" & Format(PosY(2) - PosY(3), "0.000"))
                Else
                    ssw.WriteLine("G01X" & Format(Xv + PosX(4), "0.000") & "Y" & Format(Yv + PosY(4), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + PosX(5), "0.000") & "Y" & Format(Yv + PosY(5), "0.000"))
                If DataNo = 1 Or DataNo = 3 Then
                    If R2 < CornerR Then
                        ssw.WriteLine("G03X" & Format(Xv + PosX(6), "0.000") & "Y" & Format(Yv + PosY(6), "0.000") & _
                                      "I" & Format(PosX(7) - PosX(5), "0.000") & "J" & Format(PosY(7) - PosY(5), "0.000"))
                    End If
                    ssw.WriteLine("G01X" & Format(Xv + PosX(8), "0.000") & "Y" & Format(Yv + PosY(8), "0.000"))
                Else
                    ssw.WriteLine("G01X" & Format(Xv + PosX(6), "0.000") & "Y" & Format(Yv + PosY(6), "0.000"))
                    If R2 < CornerR Then
                        ssw.WriteLine("G03X" & Format(Xv + PosX(7), "0.000") & "Y" & Format(Yv + PosY(7), "0.000") & _
                                      "I" & Format(PosX(8) - PosX(6), "0.000") & "J" & Format(PosY(8) - PosY(6), "0.000"))
                    End If
                End If
                ssw.WriteLine("G01X" & Format(Xv + PosX(9), "0.000") & "Y" & Format(Yv + PosY(9), "0.000"))
                If Apr2 > 0 Then
                    ssw.WriteLine("G03X" & Format(Xv + PosX(10), "0.000") & "Y" & Format(Yv + PosY(10), "0.000") & _
                                  "I" & Format(PosX(11) - PosX(9), "0.000") & "J" & Format(PosY(11) - PosY(9), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + PosX(11), "0.000") & "Y" & Format(Yv + PosY(11), "0.000"))
                ' Every repeat but the last returns to point 2, so the next repeat re-enters along
                ' the same approach.
                If k < Kaisu Then
                    ssw.WriteLine("G01X" & Format(Xv + PosX(2), "0.000") & "Y" & Format(Yv + PosY(2), "0.000"))
                End If
            Next
            ssw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        ElseIf DataType = 3 Then
            ssw.WriteLine("G00X" & Format(Xv + PosX(2), "0.000") & "Y" & Format(Yv + PosY(2), "0.000"))
            If ZFchange > 0 Then
                Z1 = Zv + ZFchange
            Else
                Z1 = Zv
            End If
            ssw.WriteLine("G00Z" & Format(Z1, "0.000"))
            If ZFchange > 0 Then
                ssw.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If
            ssw.WriteLine("M01")
            ssw.WriteLine("M03")
            If Apr2 > 0 Then
                ssw.WriteLine("G01X" & Format(Xv + PosX(3), "0.000") & "Y" & Format(Yv + PosY(3), "0.000"))
                ssw.WriteLine("G03X" & Format(Xv + PosX(4), "0.000") & "Y" & Format(Yv + PosY(4), "0.000") & _
                              "I" & Format(PosX(2) - PosX(3), "0.000") & "J" & Format(PosY(2) - PosY(3), "0.000"))
            Else
                ssw.WriteLine("G01X" & Format(Xv + PosX(4), "0.000") & "Y" & Format(Yv + PosY(4), "0.000"))
            End If
            ssw.WriteLine("G01X" & Format(Xv + PosX(5), "0.000") & "Y" & Format(Yv + PosY(5), "0.000"))
            If DataNo = 1 Or DataNo = 3 Then
                If R2 < CornerR Then
                    ssw.WriteLine("G03X" & Format(Xv + PosX(6), "0.000") & "Y" & Format(Yv + PosY(6), "0.000") & _
                                  "I" & Format(PosX(7) - PosX(5), "0.000") & "J" & Format(PosY(7) - PosY(5), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + PosX(8), "0.000") & "Y" & Format(Yv + PosY(8), "0.000"))
            Else
                ssw.WriteLine("G01X" & Format(Xv + PosX(6), "0.000") & "Y" & Format(Yv + PosY(6), "0.000"))
                If R2 < CornerR Then
                    ssw.WriteLine("G03X" & Format(Xv + PosX(7), "0.000") & "Y" & Format(Yv + PosY(7), "0.000") & _
                                  "I" & Format(PosX(8) - PosX(6), "0.000") & "J" & Format(PosY(8) - PosY(6), "0.000"))
                End If
            End If
            ssw.WriteLine("G01X" & Format(Xv + PosX(9), "0.000") & "Y" & Format(Yv + PosY(9), "0.000"))
            If Apr2 > 0 Then
                ssw.WriteLine("G03X" & Format(Xv + PosX(10), "0.000") & "Y" & Format(Yv + PosY(10), "0.000") & _
                              "I" & Format(PosX(11) - PosX(9), "0.000") & "J" & Format(PosY(11) - PosY(9), "0.000"))
            End If
            ssw.WriteLine("G01X" & Format(Xv + PosX(11), "0.000") & "Y" & Format(Yv + PosY(11), "0.000"))
            ssw.WriteLine("G00Z" & Format(RapidZ, "0.000"))
        End If

    End Sub

End Class
