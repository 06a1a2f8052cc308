' Computes the contour of one rounded corner of a rectangle centred on the origin and writes it to
' Ssw as a chain of records, first at depth Zv and then again at zvw. DataNo picks the corner, and
' each branch builds the same twelve points by mirroring the signs of Yoko2 and Tate2. The points
' are held in A (x) and B (y) at indices 1 to 12, and Xv and Yv are added only when a point is
' written. The routine reads the shared fields CornerR, Space, PreToolR, Apr2 and Extend, and Ssw
' must be ready to write before it is called.
Imports HorikomiC_UserMath

Partial Public Class FormSumitori
    Inherits System.Windows.Forms.Form

    '*****************************************************
    '* Subroutine   flap corner 2point                  **
    '*****************************************************
    Private Sub CornerType2P(ByVal DataNo As Integer)

        ' Index 0 of A and B is never used. A DataNo outside 1 to 4 leaves all twelve points at
        ' zero, and the records below are still written, at Xv, Yv.
        Dim A(12) As Double, B(12) As Double, dt, i As Double
        Dim i1 As Integer, x2 As Integer, y2, ya As Double
        Dim p5 As Pnt = New Pnt
        Dim p9 As Pnt = New Pnt
        Dim TL3 As Line
        Dim TL4 As Line, TL5 As Line
        Dim D1 As Double

        ' i is the equal x and y inset from the corner to point 8, which is the centre of the
        ' CornerR arc written further down.
        i = (CornerR - Space) / Root2
        ' D1 is the inset of point 1 along both axes: CornerR * Root2, raised to PreToolR when
        ' that is larger. For example, if CornerR * Root2 is 14 and PreToolR is 20, D1 becomes 20.
        D1 = CornerR * Root2
        If PreToolR > D1 Then
            D1 = PreToolR
        End If

        '<<<<<<<  2 P  >>>>>>>>>
        ' 19  3 11
        ' 20  2 10
        ' 21  1  9
        ' 22  8
        '    40   5  4  67

        Vij = Apr2 / Root2

        ' DataNo 1 handles the corner at (Yoko2, -Tate2).
        If DataNo = 1 Then
            '1
            A(1) = Yoko2 - D1
            ' Worked example with Yoko2=100, Tate2=50, D1=20, Extend=5 and Apr2=0: point 1 is
            ' (80,-30), point 2 is (75,-30), point 4 is (75,-50), point 10 is (100,-25) and point
            ' 12 is (80,-25).
            B(1) = -Tate2 + D1
            '2
            A(2) = A(1) - Extend
            ' When Apr2 is 0, points 2 and 12 stay in line with point 1, and Vij is 0, so points 3
            ' and 11 fall on 2 and 12.
            If Apr2 = 0 Then
                B(2) = B(1)
            Else
                B(2) = -Tate2 + Apr2
            End If
            '3
            A(3) = A(2) - Vij
            B(3) = B(2) - Vij
            '4
            A(4) = A(2)
            B(4) = -Tate2
            '10
            A(10) = Yoko2
            ' Point 10 lies on the side x = Yoko2. It mirrors point 4, which lies on the side y =
            ' -Tate2, and each is offset by D1 + Extend from the corner.
            B(10) = -Tate2 + D1 + Extend
            '12
            If Apr2 = 0 Then
                A(12) = A(1)
            Else
                A(12) = Yoko2 - Apr2
            End If
            B(12) = B(10)
            '11
            A(11) = A(12) + Vij
            B(11) = B(12) + Vij
            '8
            A(8) = Yoko2 - i
            B(8) = -Tate2 + i
            '5
            Dim TLa = New Line(A(8), B(8), A(1), B(1))
            ' TL3 and TL4 come from TLa, the line from point 8 to point 1, through Para with
            ' selectors 1 and 2 and distance CornerR. Their start points become points 6 and 7,
            ' the ends of the corner arc.
            TL3 = TLa.Para(1, CornerR)
            TL4 = TLa.Para(2, CornerR)
            ' TL5 runs along the side from the corner to point 4, and TLb runs from the corner to
            ' point 10. Point 5 is where TL3 meets TL5, and point 9 is where TL4 meets TLb.
            TL5 = New Line(Yoko2, -Tate2, A(4), B(4))

            Dim TLb = New Line(Yoko2, -Tate2, A(10), B(10))

            ' Only the p5 and p9 results are used; the values left in x2, ya and y2 are never
            ' read.
            TL3.Intsec(TL5, p5, x2, ya, y2)
            TL4.Intsec(TLb, p9, x2, ya, y2)
            A(5) = p5.X
            B(5) = p5.Y
            A(6) = TL3.SP.X
            B(6) = TL3.SP.Y
            A(7) = TL4.SP.X
            B(7) = TL4.SP.Y

            '9
            A(9) = p9.X
            B(9) = p9.Y

        ElseIf DataNo = 2 Then
            '1
            A(1) = Yoko2 - D1
            ' DataNo 2 handles the corner at (Yoko2, Tate2). Here the Extend step goes along y for
            ' point 2 and along x for point 10, the reverse of DataNo 1.
            B(1) = Tate2 - D1
            '2
            If Apr2 = 0 Then
                A(2) = A(1)
            Else
                A(2) = Yoko2 - Apr2
            End If
            B(2) = B(1) - Extend
            '3
            A(3) = A(2) + Vij
            B(3) = B(2) - Vij
            '4
            A(4) = Yoko2
            B(4) = B(2)
            '10
            A(10) = Yoko2 - D1 - Extend
            B(10) = Tate2
            '12
            A(12) = A(10)
            If Apr2 = 0 Then
                B(12) = B(1)
            Else
                B(12) = Tate2 - Apr2
            End If
            '11
            A(11) = A(12) - Vij
            B(11) = B(12) + Vij
            '8
            A(8) = Yoko2 - i
            B(8) = Tate2 - i
            '5
            Dim TLa = New Line(A(8), B(8), A(1), B(1))
            TL3 = TLa.Para(1, CornerR)
            TL4 = TLa.Para(2, CornerR)
            TL5 = New Line(Yoko2, Tate2, A(4), B(4))
            Dim TLb = New Line(Yoko2, Tate2, A(10), B(10))

            TL3.Intsec(TL5, p5, x2, ya, y2)
            TL4.Intsec(TLb, p9, x2, ya, y2)
            A(5) = p5.X
            B(5) = p5.Y
            A(6) = TL3.SP.X
            B(6) = TL3.SP.Y
            A(7) = TL4.SP.X
            B(7) = TL4.SP.Y
            A(9) = p9.X
            B(9) = p9.Y
        ElseIf DataNo = 3 Then
            '1
            A(1) = -Yoko2 + D1
            ' DataNo 3 handles the corner at (-Yoko2, Tate2) and mirrors DataNo 1 in both axes.
            B(1) = Tate2 - D1
            '2
            A(2) = A(1) + Extend
            If Apr2 = 0 Then
                B(2) = B(1)
            Else
                B(2) = Tate2 - Apr2
            End If
            '3
            A(3) = A(2) + Vij
            B(3) = B(2) + Vij
            '4
            A(4) = A(2)
            B(4) = Tate2
            '10
            A(10) = -Yoko2
            B(10) = Tate2 - D1 - Extend
            '12
            If Apr2 = 0 Then
                A(12) = A(1)
            Else
                A(12) = -Yoko2 + Apr2
            End If
            B(12) = B(10)
            '11
            A(11) = A(12) - Vij
            B(11) = B(12) - Vij
            '8
            A(8) = -Yoko2 + i
            B(8) = Tate2 - i
            '5
            Dim TLa = New Line(A(8), B(8), A(1), B(1))
            TL3 = TLa.Para(1, CornerR)
            TL4 = TLa.Para(2, CornerR)
            TL5 = New Line(-Yoko2, Tate2, A(4), B(4))
            Dim TLb = New Line(-Yoko2, Tate2, A(10), B(10))


            TL3.Intsec(TL5, p5, x2, ya, y2)
            TL4.Intsec(TLb, p9, x2, ya, y2)
            A(5) = p5.X
            B(5) = p5.Y
            A(6) = TL3.SP.X
            B(6) = TL3.SP.Y
            A(7) = TL4.SP.X
            B(7) = TL4.SP.Y
            A(9) = p9.X
            B(9) = p9.Y
        ElseIf DataNo = 4 Then
            '1
            A(1) = -Yoko2 + D1
            ' DataNo 4 handles the corner at (-Yoko2, -Tate2) and mirrors DataNo 2 in both axes.
            B(1) = -Tate2 + D1
            '2
            If Apr2 = 0 Then
                A(2) = A(1)
            Else
                A(2) = -Yoko2 + Apr2
            End If
            B(2) = B(1) + Extend
            '3
            A(3) = A(2) - Vij
            B(3) = B(2) + Vij
            '4
            A(4) = -Yoko2
            B(4) = B(2)
            '10
            A(10) = -Yoko2 + D1 + Extend
            B(10) = -Tate2
            '12
            A(12) = A(10)
            If Apr2 = 0 Then
                B(12) = B(1)
            Else
                B(12) = -Tate2 + Apr2
            End If
            '11
            A(11) = A(12) + Vij
            B(11) = B(12) - Vij
            '8
            A(8) = -Yoko2 + i
            B(8) = -Tate2 + i
            '5
            Dim TLa = New Line(A(8), B(8), A(1), B(1))
            TL3 = TLa.Para(1, CornerR)
            TL4 = TLa.Para(2, CornerR)
            TL5 = New Line(-Yoko2, -Tate2, A(4), B(4))
            Dim TLb = New Line(-Yoko2, -Tate2, A(10), B(10))
            TL3.Intsec(TL5, p5, x2, ya, y2)
            TL4.Intsec(TLb, p9, x2, ya, y2)
            A(5) = p5.X
            B(5) = p5.Y
            A(6) = TL3.SP.X
            B(6) = TL3.SP.Y
            A(7) = TL4.SP.X
            B(7) = TL4.SP.Y
            A(9) = p9.X
            B(9) = p9.Y
        End If

        ' Every point, including the unused index 11 when Apr2 is 0, is passed through gorot2 with
        ' dt set to 0 before any output, so the records below use the values gorot2 leaves in A
        ' and B.
        dt = 0
        For i1 = 1 To 12
            gorot2(A(i1), B(i1), dt)
        Next i1


        ' A -9988 record holds a centre, a radius, the value 3 and then two end points. Here the
        ' centre is point 2, the radius is Apr2, and the ends are points 3 and 4. It is written
        ' only for a positive Apr2; a negative Apr2 still moves the points but writes no such
        ' record.
        If Apr2 > 0 Then


            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + A(2) & " " & Yv + B(2) & " " & Apr2 & " " & 3 & " " & _
            Xv + A(3) & " " & Yv + B(3) & " " & Zv & " " & _
            Xv + A(4) & " " & Yv + B(4) & " " & Zv)
        End If

        ' A 1011 record holds two end points. The chain runs 4→5→6, then the corner record about
        ' point 8 from 6 to 7, then 7→9→10, so each record starts where the previous one ended.
        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + A(4) & " " & Yv + B(4) & " " & Zv & " " & _
        Xv + A(5) & " " & Yv + B(5) & " " & Zv)

        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + A(5) & " " & Yv + B(5) & " " & Zv & " " & _
        Xv + A(6) & " " & Yv + B(6) & " " & Zv)

        ' The corner record uses point 8 as its centre and CornerR as its radius, and its ends are
        ' points 6 and 7 from TL3 and TL4.
        Ssw.WriteLine("-9988")
        Ssw.WriteLine(Xv + A(8) & " " & _
        Yv + B(8) & " " & CornerR & " 3 " & _
       Xv + A(6) & " " & Yv + B(6) & " " & Zv & " " & _
       Xv + A(7) & " " & Yv + B(7) & " " & Zv)

        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + A(7) & " " & Yv + B(7) & " " & Zv & " " & _
        Xv + A(9) & " " & Yv + B(9) & " " & Zv)

        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + A(9) & " " & Yv + B(9) & " " & Zv & " " & _
        Xv + A(10) & " " & Yv + B(10) & " " & Zv)
        ' The closing record is centred on point 12 with radius Apr2, from point 10 to point 11,
        ' and mirrors the opening record at point 2.
        If Apr2 > 0 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + A(12) & " " & Yv + B(12) & " " & _
            Apr2 & " " & 3 & " " & _
                          Xv + A(10) & " " & Yv + B(10) & " " & Zv & " " & _
            Xv + A(11) & " " & Yv + B(11) & " " & Zv)
        End If

        ' The same chain is written a second time, unchanged in x and y, with zvw in place of Zv
        ' as the third coordinate of every end point.
        If Apr2 > 0 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + A(2) & " " & Yv + B(2) & " " & Apr2 & " " & 3 & " " & _
            Xv + A(3) & " " & Yv + B(3) & " " & zvw & " " & _
            Xv + A(4) & " " & Yv + B(4) & " " & zvw)
        End If

        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + A(4) & " " & Yv + B(4) & " " & zvw & " " & _
        Xv + A(5) & " " & Yv + B(5) & " " & zvw)

        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + A(5) & " " & Yv + B(5) & " " & zvw & " " & _
        Xv + A(6) & " " & Yv + B(6) & " " & zvw)

        ' The corner record at depth zvw again uses point 8 with CornerR, so both depths share the
        ' same corner geometry.
        Ssw.WriteLine("-9988")
        Ssw.WriteLine(Xv + A(8) & " " & _
        Yv + B(8) & " " & CornerR & " 3 " & _
        Xv + A(6) & " " & Yv + B(6) & " " & zvw & " " & _
        Xv + A(7) & " " & Yv + B(7) & " " & zvw)

        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + A(7) & " " & Yv + B(7) & " " & zvw & _
        " " & Xv + A(9) & " " & Yv + B(9) & " " & zvw)

        Ssw.WriteLine("1011")
        Ssw.WriteLine(Xv + A(9) & " " & Yv + B(9) & " " & zvw & _
        " " & Xv + A(10) & " " & Yv + B(10) & " " & zvw)
        ' The last record at depth zvw ends at point 11, matching the end of the first pass.
        If Apr2 > 0 Then
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + A(12) & " " & Yv + B(12) & " " & _
          Apr2 & " " & 3 & " " & _
      Xv + A(10) & " " & Yv + B(10) & " " & zvw & " " & _
      Xv + A(11) & " " & Yv + B(11) & " " & zvw)
        End If

    End Sub

End Class
