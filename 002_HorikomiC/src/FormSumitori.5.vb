' Writes NC (G-code) text to the open StreamWriter for cutting one rounded corner, picked by
' DataNo. CornerType2 first builds twelve path points in Xc/Yc from CommonModule sizes, the form's
' Apr2 and a derived wall clearance NokoshiX. It uses UserMath Line helpers to find the ends of
' the corner arc and two line intersections, and it stores Vij on the form. The points then go
' through gorot2, are offset by Xv/Yv and are written as one fixed path of G01 moves and G03 arcs.
' DataType picks depth passes stepping down to RoughH, repeated passes at FinishH depth, or a
' single pass preceded by M01/M03.
Imports System.io
Imports HorikomiC_UserMath.UserMath

Partial Public Class FormSumitori
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' DataNo 1 to 4 picks the corner (+X/-Y, +X/+Y, -X/+Y, -X/-Y) and DataType 1 to 3 picks the
    ''' pass scheme. Any other DataNo leaves every point at zero and writes no header line, while
    ''' the moves are still written. Any other DataType writes only the header.
    ''' </summary>
    Private Sub CornerType2(ByVal ssw As StreamWriter, ByVal DataNo As Integer, _
        ByVal DataType As Integer)

        Dim LSP As Integer
        Dim t0 As Double
        Dim Xc() As Double
        Dim Yc() As Double
        ' Points are kept at indexes 1 to 12 and index 0 is never used.
        ReDim Xc(12)
        ReDim Yc(12)
        Dim CRoughRY As Double
        Dim PreRoughH, NokoshiX As Double
        Dim D1 As Double
        Dim i, n As Integer
        Dim Zoku As Double
        Dim Kaku As Double
        Dim Xa, Ya As Double
        Dim Ltop, LCircle, LBottom, LLeft As Line
        Dim o1, o2 As Pnt
        o1 = New Pnt
        o2 = New Pnt

        ' Per-axis offset of the corner-arc centre (point 8) from the outer corner, found by
        ' spreading the diagonal distance CornerR - Space over both axes. Example: CornerR 10 and
        ' Space 2 give 8 / 1.414 ≈ 5.657.
        CRoughRY = (CommonModule.CornerR - CommonModule.Space) / _
            Root2

        ' Diagonal inset of point 1 from the outer corner, raised to PreToolR when that is larger.
        ' Example: CornerR 5 gives 7.071, so PreToolR 8 would win.
        D1 = CommonModule.CornerR * Root2

        If CommonModule.PreToolR > D1 Then D1 = CommonModule.PreToolR

        ' NokoshiX is how far the cut path stays in from the walls at ±Yoko2 and ±Tate2: CutR plus
        ' Nokoshi2 for DataType 2, or plus Nokoshi otherwise.
        If DataType = 2 Then
            NokoshiX = CommonModule.CutR + CommonModule.Nokoshi2
        Else
            NokoshiX = CommonModule.CutR + CommonModule.Nokoshi
        End If

        ' Per-axis step from the lead-in arc centre (point 2) to the arc start (point 3), giving a
        ' radius of Apr2 - NokoshiX. Example: Apr2 6 and NokoshiX 2 give Vij 2.828 and radius 4.
        ' When Apr2 is 0 the result is negative, but points 3 and 11 are then never written.
        Vij = (Apr2 - NokoshiX) / Root2

        If DataNo = 1 Then
            ssw.WriteLine("(--- RIGHT DOWN -- CORNER TYPE 2 ---)")

            ' Point 1 sits D1 in from both walls at the corner (+Yoko2, -Tate2). Point 2, the path
            ' start and lead-in arc centre, is shifted Extend along X away from the corner. Its Y
            ' stays at point 1's when Apr2 is 0, and is otherwise Apr2 above the bottom wall.
            Xc(1) = CommonModule.Yoko2 - D1
            Yc(1) = -CommonModule.Tate2 + D1
            Xc(2) = Xc(1) - CommonModule.Extend
            If Apr2 = 0 Then
                Yc(2) = Yc(1)
            Else
                Yc(2) = -CommonModule.Tate2 + Apr2
            End If
            ' The lead-in arc runs from point 3 around point 2 and ends at point 4, which lies on
            ' the line NokoshiX above the bottom wall.
            Xc(3) = Xc(2) - Vij
            Yc(3) = Yc(2) - Vij
            Xc(4) = Xc(2)
            Yc(4) = -CommonModule.Tate2 + NokoshiX
            ' Points 10 to 12 mirror the entry on the exit side. Point 10 is NokoshiX in from the
            ' right wall and Extend beyond point 1 in Y. Point 12 is the exit arc centre, and
            ' point 11 is reached by arcing from 10 around 12.
            Xc(10) = CommonModule.Yoko2 - NokoshiX
            Yc(10) = -CommonModule.Tate2 + D1 + CommonModule.Extend
            If Apr2 = 0 Then
                Xc(12) = Xc(1)
            Else
                Xc(12) = CommonModule.Yoko2 - Apr2
            End If
            Yc(12) = Yc(10)
            Xc(11) = Xc(12) + Vij
            Yc(11) = Yc(12) + Vij
            ' Point 8 is the centre that the corner arc is cut around.
            Xc(8) = CommonModule.Yoko2 - CRoughRY
            Yc(8) = -CommonModule.Tate2 + CRoughRY

            ' The diagonal line from point 8 to point 1 is passed to Para with sides 1 and 2 and
            ' distance CornerR - NokoshiX. The start points (SP) of the two resulting lines become
            ' the corner arc's ends, points 6 and 7.
            LBottom = New Line(Xc(8), Yc(8), Xc(1), Yc(1))
            Ltop = LBottom.Para(1, CommonModule.CornerR - NokoshiX)
            LCircle = LBottom.Para(2, CommonModule.CornerR - NokoshiX)

            ' LLeft runs along y = -Tate2 + NokoshiX. LBottom is reused for the line x = Yoko2 -
            ' NokoshiX, so the diagonal line built above is no longer held.
            LLeft = New Line(CommonModule.Yoko2, _
                -CommonModule.Tate2 + NokoshiX, Xc(4), Yc(4))

            LBottom = New Line(CommonModule.Yoko2 - NokoshiX, _
                -CommonModule.Tate2, Xc(10), Yc(10))

            ' o1 is where Ltop meets the bottom clearance line and o2 is where LCircle meets the
            ' side clearance line. LSP, Xa and Ya are passed but not read afterwards.
            Ltop.Intsec(LLeft, o1, LSP, Xa, Ya)
            LCircle.Intsec(LBottom, o2, LSP, Xa, Ya)

            ' Points 5 and 9 join the straight wall runs to the corner arc, and points 6 and 7 are
            ' the ends of that arc.
            Xc(5) = o1.X
            Yc(5) = o1.Y
            Xc(6) = Ltop.SP.X
            Yc(6) = Ltop.SP.Y
            Xc(7) = LCircle.SP.X
            Yc(7) = LCircle.SP.Y
            Xc(9) = o2.X
            Yc(9) = o2.Y
        ElseIf DataNo = 2 Then

            ' Same layout mirrored to the corner (+Yoko2, +Tate2). Here the entry leg runs along Y
            ' and the exit leg along X, and the lead-in and exit arcs are still written as G03.
            ssw.WriteLine("(--- RIGHT UP -- CORNER TYPE 2 ---)")


            Xc(1) = CommonModule.Yoko2 - D1
            Yc(1) = CommonModule.Tate2 - D1
            If Apr2 = 0 Then
                Xc(2) = Xc(1)
            Else
                Xc(2) = CommonModule.Yoko2 - Apr2
            End If

            Yc(2) = Yc(1) - CommonModule.Extend
            Xc(3) = Xc(2) + Vij
            Yc(3) = Yc(2) - Vij
            Xc(4) = CommonModule.Yoko2 - NokoshiX
            Yc(4) = Yc(2)

            Xc(10) = CommonModule.Yoko2 - D1 - CommonModule.Extend
            Yc(10) = CommonModule.Tate2 - NokoshiX

            Xc(12) = Xc(10)
            If Apr2 = 0 Then
                Yc(12) = Yc(1)
            Else
                Yc(12) = CommonModule.Tate2 - Apr2
            End If
            Xc(11) = Xc(12) - Vij
            Yc(11) = Yc(12) + Vij

            Xc(8) = CommonModule.Yoko2 - CRoughRY
            Yc(8) = CommonModule.Tate2 - CRoughRY

            LBottom = New Line(Xc(8), Yc(8), Xc(1), Yc(1))
            Ltop = LBottom.Para(1, CommonModule.CornerR - NokoshiX)
            LCircle = LBottom.Para(2, CommonModule.CornerR - NokoshiX)

            LLeft = New Line(CommonModule.Yoko2 - _
                NokoshiX, CommonModule.Tate2, Xc(4), Yc(4))

            LBottom = New Line(CommonModule.Yoko2, _
                CommonModule.Tate2 - NokoshiX, Xc(10), Yc(10))

            Ltop.Intsec(LLeft, o1, LSP, Xa, Ya)
            LCircle.Intsec(LBottom, o2, LSP, Xa, Ya)

            Xc(5) = o1.X
            Yc(5) = o1.Y
            Xc(6) = Ltop.SP.X
            Yc(6) = Ltop.SP.Y
            Xc(7) = LCircle.SP.X
            Yc(7) = LCircle.SP.Y
            Xc(9) = o2.X
            Yc(9) = o2.Y
        ElseIf DataNo = 3 Then
            ' Same layout mirrored to the corner (-Yoko2, +Tate2), with the entry leg along X as
            ' in DataNo 1.
            ssw.WriteLine("(--- LEFT UP -- CORNER TYPE 2 ---)")

            Xc(1) = -CommonModule.Yoko2 + D1
            Yc(1) = CommonModule.Tate2 - D1
            Xc(2) = Xc(1) + CommonModule.Extend
            If Apr2 = 0 Then
                Yc(2) = Yc(1)
            Else
                Yc(2) = CommonModule.Tate2 - Apr2
            End If
            Xc(3) = Xc(2) + Vij
            Yc(3) = Yc(2) + Vij
            Xc(4) = Xc(2)
            Yc(4) = CommonModule.Tate2 - NokoshiX

            Xc(10) = -CommonModule.Yoko2 + NokoshiX
            Yc(10) = CommonModule.Tate2 - D1 - CommonModule.Extend
            If Apr2 = 0 Then
                Xc(12) = Xc(1)
            Else
                Xc(12) = -CommonModule.Yoko2 + Apr2
            End If

            Yc(12) = Yc(10)
            Xc(11) = Xc(12) - Vij
            Yc(11) = Yc(12) - Vij

            Xc(8) = -CommonModule.Yoko2 + CRoughRY
            Yc(8) = CommonModule.Tate2 - CRoughRY

            LBottom = New Line(Xc(8), Yc(8), Xc(1), Yc(1))
            Ltop = LBottom.Para(1, CommonModule.CornerR - NokoshiX)
            LCircle = LBottom.Para(2, CommonModule.CornerR - NokoshiX)

            LLeft = New Line(-CommonModule.Yoko2, _
                CommonModule.Tate2 - NokoshiX, Xc(4), Yc(4))

            LBottom = New Line(-CommonModule.Yoko2 + NokoshiX, _
                CommonModule.Tate2, Xc(10), Yc(10))

            Ltop.Intsec(LLeft, o1, LSP, Xa, Ya)
            LCircle.Intsec(LBottom, o2, LSP, Xa, Ya)

            Xc(5) = o1.X
            Yc(5) = o1.Y
            Xc(6) = Ltop.SP.X
            Yc(6) = Ltop.SP.Y
            Xc(7) = LCircle.SP.X
            Yc(7) = LCircle.SP.Y
            Xc(9) = o2.X
            Yc(9) = o2.Y
        ElseIf DataNo = 4 Then

            ' Same layout mirrored to the corner (-Yoko2, -Tate2), with the entry leg along Y as
            ' in DataNo 2.
            ssw.WriteLine("(--- LEFT DOWN -- CORNER TYPE 2 ---)")

            Xc(1) = -CommonModule.Yoko2 + D1
            Yc(1) = -CommonModule.Tate2 + D1
            If Apr2 = 0 Then
                Xc(2) = Xc(1)
            Else
                Xc(2) = -CommonModule.Yoko2 + Apr2
            End If

            Yc(2) = Yc(1) + CommonModule.Extend
            Xc(3) = Xc(2) - Vij
            Yc(3) = Yc(2) + Vij
            Xc(4) = -CommonModule.Yoko2 + NokoshiX
            Yc(4) = Yc(2)

            Xc(10) = -CommonModule.Yoko2 + D1 + CommonModule.Extend
            Yc(10) = -CommonModule.Tate2 + NokoshiX

            Xc(12) = Xc(10)
            If Apr2 = 0 Then
                Yc(12) = Yc(1)
            Else
                Yc(12) = -CommonModule.Tate2 + Apr2
            End If

            Xc(11) = Xc(12) + Vij
            Yc(11) = Yc(12) - Vij

            Xc(8) = -CommonModule.Yoko2 + CRoughRY
            Yc(8) = -CommonModule.Tate2 + CRoughRY

            LBottom = New Line(Xc(8), Yc(8), Xc(1), Yc(1))
            Ltop = LBottom.Para(1, CommonModule.CornerR - NokoshiX)
            LCircle = LBottom.Para(2, CommonModule.CornerR - NokoshiX)

            LLeft = New Line(-CommonModule.Yoko2 + NokoshiX, _
                -CommonModule.Tate2, Xc(4), Yc(4))
            LBottom = New Line(-CommonModule.Yoko2, _
               -CommonModule.Tate2 + NokoshiX, Xc(10), Yc(10))

            Ltop.Intsec(LLeft, o1, LSP, Xa, Ya)
            LCircle.Intsec(LBottom, o2, LSP, Xa, Ya)

            Xc(5) = o1.X
            Yc(5) = o1.Y
            Xc(6) = Ltop.SP.X
            Yc(6) = Ltop.SP.Y
            Xc(7) = LCircle.SP.X
            Yc(7) = LCircle.SP.Y
            Xc(9) = o2.X
            Yc(9) = o2.Y
        End If

        ' Each of points 1 to 12 is passed to gorot2 with Kaku 0 before any output, and every move
        ' below uses the values it leaves in Xc/Yc.
        Kaku = 0
        For i = 1 To 12
            gorot2(Xc(i), Yc(i), Kaku)
        Next


        If DataType = 1 Then
            ' The first pass depth is one Pitch, or RoughH itself when RoughH is smaller.
            PreRoughH = Math.Min(CommonModule.Pitch, CommonModule.RoughH)
            ' The tool is placed over point 2 in XY before any Z move.
            ssw.WriteLine("G00X" + Format(Xv + Xc(2), "0.000") + "Y" + _
                Format(Yv + Yc(2), "0.000"))
            ' A positive ZFchange makes the rapid stop that far above Zv, and a feed move then
            ' finishes the descent to Zv. Otherwise the rapid goes straight to Zv.
            If CommonModule.ZFchange > 0 Then
                Zoku = Zv + CommonModule.ZFchange
            Else
                Zoku = Zv
            End If
            ssw.WriteLine("G00Z" + Format(Zoku, "0.000"))
            If CommonModule.ZFchange > 0 Then
                ssw.WriteLine("G01Z" + Format(Zv, "0.000"))
            End If
            ' CommonModule.Pitch must be positive for this loop to end. If it exceeds RoughH, one
            ' pass is written, at RoughH.
            Do While PreRoughH <= CommonModule.RoughH
                ssw.WriteLine("(--- Z " + Format(Zv - PreRoughH, "0.000") + _
                    " ---)")
                If Apr2 > 0 Then
                    ' Each pass's depth change rides on this move from point 2 into point 3, or
                    ' into point 4 when Apr2 is 0, so the tool ramps down while entering.
                    ssw.WriteLine("G01X" + Format(Xv + Xc(3), "0.000") + _
                        "Y" + Format(Yv + Yc(3), "0.000") + "Z" + Format(Zv - _
                        PreRoughH, "0.000"))
                    ssw.WriteLine("G03X" + Format(Xv + Xc(4), "0.000") + _
                        "Y" + Format(Yv + Yc(4), "0.000") + "I" + Format( _
                       Xc(2) - Xc(3), "0.000") + "J" + Format(Yc(2) - Yc(3), _
                       "0.000"))
                Else
                    ssw.WriteLine("G01X" + Format(Xv + Xc(4), "0.000") + _
                        "Y" + Format(Yv + Yc(4), "0.000") + "Z" + _
                        Format(Zv - PreRoughH, "0.000"))
                End If
                ssw.WriteLine("G01X" + Format(Xv + _
                    Xc(5), "0.000") + "Y" + _
                    Format(Yv + Yc(5), "0.000"))
                ssw.WriteLine("G01X" + Format(Xv + _
                    Xc(6), "0.000") + "Y" + _
                    Format(Yv + Yc(6), "0.000"))

                ' The corner arc runs from point 6 to point 7 around point 8. It is left out when
                ' NokoshiX is not below CornerR.
                If NokoshiX < CommonModule.CornerR Then ssw.WriteLine("G03X" + Format(Xv + Xc(7), _
                   "0.000") + "Y" + Format(Yv + Yc(7), "0.000") + "I" + _
                   Format(Xc(8) - Xc(6), "0.000") + "J" + Format(Yc(8) - _
                   Yc(6), "0.000"))
                ssw.WriteLine("G01X" + Format(Xv + _
                    Xc(9), "0.000") + "Y" + Format(Yv + Yc(9), "0.000"))
                ssw.WriteLine("G01X" + Format(Xv + Xc(10), _
                    "0.000") + "Y" + Format(Yv + Yc(10), "0.000"))
                ' The exit arc runs from point 10 to point 11 around point 12 and is written only
                ' when Apr2 is positive.
                If Apr2 > 0 Then ssw.WriteLine("G03X" + _
                    Format(Xv + Xc(11), "0.000") + "Y" + _
                    Format(Yv + Yc(11), "0.000") + "I" + Format(Xc(12) - Xc(10), _
                   "0.000") + "J" + Format(Yc(12) - Yc(10), "0.000"))
                ssw.WriteLine("G01X" + Format(Xv + _
                    Xc(12), "0.000") + "Y" + _
                    Format(Yv + Yc(12), "0.000"))
                ' A full step is taken while more than one Pitch remains; otherwise the last pass
                ' is clamped to RoughH so the bottom is cut exactly. Once PreRoughH equals RoughH it
                ' is pushed past it to end the loop. Example: Pitch 2 and RoughH 5 give passes at
                ' 2, 4 and 5.
                If CommonModule.RoughH - PreRoughH > CommonModule.Pitch Then
                    PreRoughH = PreRoughH + CommonModule.Pitch
                ElseIf CommonModule.RoughH = PreRoughH Then
                    PreRoughH = PreRoughH + CommonModule.Pitch
                Else
                    PreRoughH = CommonModule.RoughH
                End If
                ' The tool feeds back to point 2 at the current depth only when another pass
                ' follows, so no return move is written after the last pass.
                If PreRoughH <= CommonModule.RoughH Then
                     ssw.WriteLine("G01X" + Format(Xv + Xc(2), "0.000") + _
                         "Y" + Format(Yv + Yc(2), "0.000"))
                End If
            Loop
            ' The tool retracts to RapidZ before leaving.
            ssw.WriteLine("G00Z" + Format(CommonModule.RapidZ, "0.000"))
            Exit Sub
        ElseIf DataType = 2 Then
            ' The pass depth is FinishH below Zv. Example: Zv 0 and FinishH 3 give t0 -3.000.
            t0 = Zv - CommonModule.FinishH
            ssw.WriteLine("G00X" + Format(Xv + Xc(2), "0.000") + "Y" + _
                Format(Yv + Yc(2), "0.000"))
            If CommonModule.ZFchange > 0 Then
                Zoku = Zv + CommonModule.ZFchange
            Else
                Zoku = Zv
            End If
            ssw.WriteLine("G00Z" + Format(Zoku, "0.000"))
            ' Unlike the other two types, this feed move is always written and goes straight down
            ' to t0.
            ssw.WriteLine("G01Z" + Format(t0, "0.000"))

            ' All Kaisu passes trace the same path at t0. When Kaisu is below 1, only the approach
            ' and retract are written.
            For n = 1 To CommonModule.Kaisu
                ssw.WriteLine("( " + Format(n, "0") + " TIMES )")
                ' No Z word appears inside this loop, so every pass stays at t0.
                If Apr2 > 0 Then
                    ssw.WriteLine("G01X" + Format(Xv + Xc(3), "0.000") + _
                        "Y" + Format(Yv + Yc(3), "0.000"))
                    ssw.WriteLine("G03X" + Format(Xv + Xc(4), "0.000") + _
                        "Y" + Format(Yv + Yc(4), "0.000") + "I" + Format( _
                        Xc(2) - Xc(3), "0.000") + "J" + Format(Yc(2) - Yc(3), _
                        "0.000"))
                Else
                    ssw.WriteLine("G01X" + Format(Xv + Xc(4), "0.000") + _
                        "Y" + Format(Yv + Yc(4), "0.000"))
                End If
                ssw.WriteLine("G01X" + Format(Xv + _
                    Xc(5), "0.000") + "Y" + _
                    Format(Yv + Yc(5), "0.000"))
                ssw.WriteLine("G01X" + Format(Xv + _
                    Xc(6), "0.000") + "Y" + _
                    Format(Yv + Yc(6), "0.000"))
                If NokoshiX < CommonModule.CornerR Then ssw.WriteLine("G03X" + Format(Xv + Xc(7), _
                    "0.000") + "Y" + Format(Yv + Yc(7), "0.000") + "I" + _
                    Format(Xc(8) - Xc(6), "0.000") + "J" + Format(Yc(8) - Yc(6), _
                    "0.000"))
                ssw.WriteLine("G01X" + Format(Xv + _
                    Xc(9), "0.000") + "Y" + Format(Yv + Yc(9), "0.000"))
                ssw.WriteLine("G01X" + Format(Xv + Xc(10), _
                    "0.000") + "Y" + Format(Yv + Yc(10), "0.000"))
                If Apr2 > 0 Then ssw.WriteLine("G03X" + _
                    Format(Xv + Xc(11), "0.000") + "Y" + _
                    Format(Yv + Yc(11), "0.000") + "I" + Format(Xc(12) - Xc(10), _
                    "0.000") + "J" + Format( _
                    Yc(12) - Yc(10), "0.000"))
                ssw.WriteLine("G01X" + Format(Xv + _
                   Xc(12), "0.000") + "Y" + _
                    Format(Yv + Yc(12), "0.000"))
                ' The return to point 2 is skipped after the last pass.
                If n < CommonModule.Kaisu Then ssw.WriteLine("G01X" + Format(Xv + Xc(2), _
                    "0.000") + "Y" + Format(Yv + Yc(2), "0.000"))
            Next n

            ssw.WriteLine("G00Z" + Format(CommonModule.RapidZ, "0.000"))
            Exit Sub
        ElseIf DataType = 3 Then
            ' Single pass at Zv with no depth stepping.
            ssw.WriteLine("G00X" + Format(Xv + Xc(2), "0.000") + "Y" + _
                Format(Yv + Yc(2), "0.000"))
            If CommonModule.ZFchange > 0 Then
                Zoku = Zv + CommonModule.ZFchange
            Else
                Zoku = Zv
            End If
            ssw.WriteLine("G00Z" + Format(Zoku, "0.000"))
            If CommonModule.ZFchange > 0 Then
                ssw.WriteLine("G01Z" + Format(Zv, "0.000"))
            End If
            ' An optional stop (M01) and spindle start (M03) are written after the tool reaches Zv
            ' and before any cutting move.
            ssw.WriteLine("M01")
            ssw.WriteLine("M03")

            If Apr2 > 0 Then
                ssw.WriteLine("G01X" + Format(Xv + Xc(3), "0.000") + _
                    "Y" + Format(Yv + Yc(3), "0.000"))
                ssw.WriteLine("G03X" + Format(Xv + Xc(4), "0.000") + _
                    "Y" + Format(Yv + Yc(4), "0.000") + "I" + Format( _
                   Xc(2) - Xc(3), "0.000") + "J" + Format(Yc(2) - Yc(3), _
                   "0.000"))
            Else
                ssw.WriteLine("G01X" + Format(Xv + Xc(4), "0.000") + _
                    "Y" + Format(Yv + Yc(4), "0.000"))
            End If
            ssw.WriteLine("G01X" + Format(Xv + _
                Xc(5), "0.000") + "Y" + _
                Format(Yv + Yc(5), "0.000"))
            ssw.WriteLine("G01X" + Format(Xv + _
                Xc(6), "0.000") + "Y" + _
                Format(Yv + Yc(6), "0.000"))
            If NokoshiX < CommonModule.CornerR Then ssw.WriteLine("G03X" + Format(Xv + Xc(7), _
                "0.000") + "Y" + Format(Yv + Yc(7), "0.000") + "I" + _
                Format(Xc(8) - Xc(6), "0.000") + "J" + Format(Yc(8) - _
                Yc(6), "0.000"))
            ssw.WriteLine("G01X" + Format(Xv + _
                Xc(9), "0.000") + "Y" + Format(Yv + Yc(9), "0.000"))
            ssw.WriteLine("G01X" + Format(Xv + Xc(10), _
                "0.000") + "Y" + Format(Yv + Yc(10), "0.000"))
            If Apr2 > 0 Then ssw.WriteLine("G03X" + _
                Format(Xv + Xc(11), "0.000") + "Y" + _
                Format(Yv + Yc(11), "0.000") + "I" + Format( _
                    Xc(12) - Xc(10), "0.000") + "J" + Format(Yc(12) - _
                    Yc(10), "0.000"))
            ssw.WriteLine("G01X" + Format(Xv + _
                Xc(12), "0.000") + "Y" + _
                Format(Yv + Yc(12), _
                "0.000"))
            ' The tool retracts to RapidZ.
            ssw.WriteLine("G00Z" + Format(CommonModule.RapidZ, "0.000"))
            Exit Sub
        End If
    End Sub


#Region " Windows フォーム デザイナで生成されたコード "

#End Region

End Class
