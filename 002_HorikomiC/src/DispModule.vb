Imports System.IO
Imports System.Drawing.Drawing2D

''' <summary>
''' The geometry the pocket generators call, the tool-path preview's drawing routines, the reading
''' of NC programs and point files, and the machining-time estimate.
''' </summary>
Module DispModule
    Public Ssw As StreamWriter, Ssr As StreamReader
    ''' <summary>The base point gorot subtracts, in bxy(1..3).</summary>
    Public bxy(3) As Double
    Public Area1 As New Area
    ''' <summary>Rotation matrix set by rot3dp, row by row in vm(1..9): the preview's view rotation.</summary>
    Private vm() As Double = {0, 1, 0, 0, 0, 1, 0, 0, 0, 1}

    '描画
    Public grp As Graphics
    Public myPen As New Pen(Color.Cyan, 1)
    Public myPenD As New Pen(Color.Yellow, 1) With {.DashStyle = DashStyle.Dash}
    ''' <summary>Scale (pixels per mm) and the screen position of the origin.</summary>
    Public Scal As Double = 1, xp, yp As Double
    Private Vmin(3), Vmax(3) As Double

    '加工時間
    Public FastX, FastY, FastZ As Integer        '早送り速度 mm/min
    Public G00Hosei, G01Hosei As Double          '早送り補正時間, 切削送り補正時間 (秒)
    ''' <summary>Where the NC reading starts, X, Y, Z in Pmd(1..3).</summary>
    Public Pmd(3) As Double
    Public RapidTime, CutTime, TotalTime As Double   '秒

    '___________________________________ 幾何 ___________________________________

    ''' <summary>
    ''' Sets the module's rotation matrix from up to six turns: ia(k) = 1 about z, 2 about y, 3 about
    ''' x, by ang(k) degrees; the first ia(k) outside 1..3 ends the list.
    ''' </summary>
    Public Sub rot3dp(ByVal ia() As Integer, ByVal ang() As Double)
        Dim m(9), r(9) As Double
        vm = New Double() {0, 1, 0, 0, 0, 1, 0, 0, 0, 1}
        For k As Integer = 1 To 6
            If ia(k) < 1 Or ia(k) > 3 Then Exit For
            Dim c As Double = Math.Cos(ang(k) * Math.PI / 180)
            Dim s As Double = Math.Sin(ang(k) * Math.PI / 180)
            If ia(k) = 1 Then
                m = New Double() {0, c, -s, 0, s, c, 0, 0, 0, 1}
            ElseIf ia(k) = 2 Then
                m = New Double() {0, c, 0, -s, 0, 1, 0, s, 0, c}
            Else
                m = New Double() {0, 1, 0, 0, 0, c, -s, 0, s, c}
            End If
            For i As Integer = 1 To 7 Step 3
                For j As Integer = 1 To 3
                    r(i + j - 1) = m(i) * vm(j) + m(i + 1) * vm(j + 3) + m(i + 2) * vm(j + 6)
                Next
            Next
            vm = r.Clone()
        Next
    End Sub

    ''' <summary>xy(1..3) becomes matrix × (xy − bxy), in place.</summary>
    Public Sub gorot(ByVal xy() As Double)
        Dim b1 As Double = xy(1) - bxy(1), b2 As Double = xy(2) - bxy(2), b3 As Double = xy(3) - bxy(3)
        xy(1) = vm(1) * b1 + vm(2) * b2 + vm(3) * b3
        xy(2) = vm(4) * b1 + vm(5) * b2 + vm(6) * b3
        xy(3) = vm(7) * b1 + vm(8) * b2 + vm(9) * b3
    End Sub

    ''' <summary>The point (x, y, z) becomes matrix × (point − bxy), in place, as gorot does.</summary>
    Public Sub gorot2(ByRef x As Double, ByRef y As Double, ByRef z As Double)
        Dim p() As Double = {0, x, y, z}
        gorot(p)
        x = p(1) : y = p(2) : z = p(3)
    End Sub

    Public Sub movf(ByVal n As Integer, ByVal a() As Double, ByVal b() As Double)
        For i As Integer = 1 To n
            b(i) = a(i)
        Next
    End Sub

    Public Sub movf2(ByVal n As Integer, ByVal a() As Double, ByVal ia As Integer, ByVal b() As Double, ByVal ib As Integer)
        For i As Integer = 0 To n - 1
            b(ib + i) = a(ia + i)
        Next
    End Sub

    '___________________________________ 描画 ___________________________________

    ''' <summary>The view rotation of a point (bxy is not subtracted).</summary>
    Private Function View(ByVal x As Double, ByVal y As Double, ByVal z As Double) As Double()
        Return New Double() {0, vm(1) * x + vm(2) * y + vm(3) * z, vm(4) * x + vm(5) * y + vm(6) * z, vm(7) * x + vm(8) * y + vm(9) * z}
    End Function

    Private Function Scr(ByVal x As Double, ByVal y As Double, ByVal z As Double) As PointF
        Dim v() As Double = View(x, y, z)
        Return New PointF(CSng(xp + v(1) * Scal), CSng(yp - v(2) * Scal))
    End Function

    ''' <summary>The extent of a's points as seen through the view rotation.</summary>
    Public Sub MaxMinArea(ByVal a As Area)
        For k As Integer = 0 To 7
            Dim x As Double = a.Xmin, y As Double = a.Ymin, z As Double = a.Zmin
            If (k And 1) <> 0 Then x = a.Xmax
            If (k And 2) <> 0 Then y = a.Ymax
            If (k And 4) <> 0 Then z = a.Zmax
            Dim v() As Double = View(x, y, z)
            For i As Integer = 1 To 3
                If k = 0 OrElse v(i) < Vmin(i) Then Vmin(i) = v(i)
                If k = 0 OrElse v(i) > Vmax(i) Then Vmax(i) = v(i)
            Next
        Next
    End Sub

    ''' <summary>Scal, xp and yp so that the extent fills ratio of the picture, centred, y upward.</summary>
    Public Sub setscale(ByVal width As Integer, ByVal height As Integer, ByVal ratio As Double)
        Dim w As Double = Vmax(1) - Vmin(1), h As Double = Vmax(2) - Vmin(2)
        If w <= 0 And h <= 0 Then
            Scal = 1
        ElseIf w <= 0 Then
            Scal = ratio * height / h
        ElseIf h <= 0 Then
            Scal = ratio * width / w
        Else
            Scal = ratio * Math.Min(width / w, height / h)
        End If
        xp = width / 2 - Scal * (Vmin(1) + Vmax(1)) / 2
        yp = height / 2 + Scal * (Vmin(2) + Vmax(2)) / 2
    End Sub

    Private Sub Seg(ByVal pen As Pen, ByVal x1 As Double, ByVal y1 As Double, ByVal z1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal z2 As Double)
        grp.DrawLine(pen, Scr(x1, y1, z1), Scr(x2, y2, z2))
    End Sub

    ''' <summary>Grid lines every pitch mm on the plane of the view type: 1 XY, 2 XZ, 3 YZ.</summary>
    Public Sub carln(ByVal type As Integer, ByVal pitch As Double, ByVal pen As Pen)
        Dim a As Area = Area1
        Dim lo(3), hi(3) As Double
        lo(1) = a.Xmin : lo(2) = a.Ymin : lo(3) = a.Zmin
        hi(1) = a.Xmax : hi(2) = a.Ymax : hi(3) = a.Zmax
        Dim u As Integer = 1        '横方向の軸
        Dim w As Integer = 3        '縦方向の軸
        If type = 3 Then u = 2
        If type = 1 Then w = 2
        For i As Integer = 1 To 3
            lo(i) = Math.Floor(Math.Min(lo(i), 0) / pitch) * pitch
            hi(i) = Math.Ceiling(Math.Max(hi(i), 0) / pitch) * pitch
        Next
        Dim p1(3), p2(3) As Double
        Dim t As Double = lo(u)
        Do While t <= hi(u) + pitch / 10
            p1(u) = t : p1(w) = lo(w) : p2(u) = t : p2(w) = hi(w)
            Seg(pen, p1(1), p1(2), p1(3), p2(1), p2(2), p2(3))
            t = t + pitch
        Loop
        ReDim p1(3), p2(3)
        t = lo(w)
        Do While t <= hi(w) + pitch / 10
            p1(w) = t : p1(u) = lo(u) : p2(w) = t : p2(u) = hi(u)
            Seg(pen, p1(1), p1(2), p1(3), p2(1), p2(2), p2(3))
            t = t + pitch
        Loop
    End Sub

    ''' <summary>Centre lines through the origin across the picture.</summary>
    Public Sub cenln(ByVal pen As Pen)
        Dim b As RectangleF = grp.VisibleClipBounds
        Dim o As PointF = Scr(0, 0, 0)
        grp.DrawLine(pen, b.Left, o.Y, b.Right, o.Y)
        grp.DrawLine(pen, o.X, b.Top, o.X, b.Bottom)
    End Sub

    ''' <summary>The X, Y and Z axes from the origin, 40 pixels long.</summary>
    Public Sub zahyokei(ByVal pen As Pen)
        Dim L As Double = 40 / Scal
        Dim names() As String = {"X", "Y", "Z"}
        For i As Integer = 0 To 2
            Dim p(3) As Double
            p(i + 1) = L
            Dim e As PointF = Scr(p(1), p(2), p(3))
            grp.DrawLine(pen, Scr(0, 0, 0), e)
            grp.DrawString(names(i), SystemFonts.DefaultFont, New SolidBrush(pen.Color), e)
        Next
    End Sub

    ''' <summary>The line c(1..3) to v(1..3) in myPen.</summary>
    Public Sub GoLine(ByVal c() As Double, ByVal v() As Double)
        Seg(myPen, c(1), c(2), c(3), v(1), v(2), v(3))
    End Sub

    ''' <summary>The line c(1..3) to v(1..3) dashed in myPenD (rapid).</summary>
    Public Sub GoLineD(ByVal c() As Double, ByVal v() As Double)
        Seg(myPenD, c(1), c(2), c(3), v(1), v(2), v(3))
    End Sub

    ''' <summary>The Line from SP at height z1 to EP at z2, in myPen.</summary>
    Public Sub GoLinL(ByVal l As Line, ByVal z1 As Double, ByVal z2 As Double)
        Seg(myPen, l.SP.X, l.SP.Y, z1, l.EP.X, l.EP.Y, z2)
    End Sub

    ''' <summary>
    ''' Record -9988: the arc about centre c(1), c(2) with radius c(3), direction c(4) (2 clockwise,
    ''' 3 counterclockwise), from c(5..7) to c(8..10).
    ''' </summary>
    Public Sub dspArc(ByVal c() As Double)
        Dim sweep As Double = ArcSweep(c(1), c(2), c(4), c(5), c(6), c(8), c(9))
        Dim a0 As Double = Math.Atan2(c(6) - c(2), c(5) - c(1))
        Dim n As Integer = Math.Max(2, CInt(Math.Abs(sweep) / (Math.PI / 36)))
        Dim q As PointF = Scr(c(5), c(6), c(7))
        For i As Integer = 1 To n
            Dim a As Double = a0 + sweep * i / n
            Dim p As PointF = Scr(c(1) + c(3) * Math.Cos(a), c(2) + c(3) * Math.Sin(a), c(7) + (c(10) - c(7)) * i / n)
            grp.DrawLine(myPen, q, p)
            q = p
        Next
    End Sub

    ''' <summary>The signed angle from the start to the end about the centre; a full turn where they meet.</summary>
    Private Function ArcSweep(ByVal cx As Double, ByVal cy As Double, ByVal dir As Double, ByVal sx As Double, ByVal sy As Double, ByVal ex As Double, ByVal ey As Double) As Double
        Dim s As Double = Math.Atan2(ey - cy, ex - cx) - Math.Atan2(sy - cy, sx - cx)
        If dir = 3 Then
            Do While s <= 0.000001 : s = s + 2 * Math.PI : Loop
        Else
            Do While s >= -0.000001 : s = s - 2 * Math.PI : Loop
        End If
        Return s
    End Function

    ''' <summary>Record 1014: a circle of radius c(4) about c(1..3) (the tool).</summary>
    Public Sub dspCir(ByVal c() As Double)
        Dim q As PointF = Scr(c(1) + c(4), c(2), c(3))
        For i As Integer = 1 To 36
            Dim p As PointF = Scr(c(1) + c(4) * Math.Cos(i * Math.PI / 18), c(2) + c(4) * Math.Sin(i * Math.PI / 18), c(3))
            grp.DrawLine(myPen, q, p)
            q = p
        Next
    End Sub

    ''' <summary>Record 1013: the move c(1..3) to c(4..6) with an arrow head at its end.</summary>
    Public Sub pltArr(ByVal c() As Double)
        Dim s As PointF = Scr(c(1), c(2), c(3)), e As PointF = Scr(c(4), c(5), c(6))
        grp.DrawLine(myPen, s, e)
        Dim a As Double = Math.Atan2(e.Y - s.Y, e.X - s.X)
        Dim d() As Double = {0.4, -0.4}
        For i As Integer = 0 To 1
            grp.DrawLine(myPen, e, New PointF(CSng(e.X - 10 * Math.Cos(a + d(i))), CSng(e.Y - 10 * Math.Sin(a + d(i)))))
        Next
    End Sub

    ''' <summary>
    ''' Draws a file of File9's records (a code line, then the values separated by single spaces;
    ''' -9999 ends it) with myPen and myPenD; circles only when cir is True.
    ''' </summary>
    Public Sub PlotFile(ByVal path As String, ByVal cir As Boolean)
        Dim c(10), v(3) As Double
        Ssr = New StreamReader(path)
        Try
            Do
                Dim data As String = Ssr.ReadLine
                If data Is Nothing Then Exit Do
                Dim code As Integer = CInt(data)
                If code = -9999 Then Exit Do
                Dim tokens() As String = Ssr.ReadLine.Split(" "c)
                For i As Integer = 0 To tokens.Length - 1
                    c(i + 1) = Val(tokens(i))
                Next
                If code = 1011 Or code = 1012 Then
                    movf2(3, c, 4, v, 1)
                    If code = 1011 Then GoLine(c, v) Else GoLineD(c, v)
                ElseIf code = 1013 Then
                    pltArr(c)
                ElseIf code = 1014 And cir Then
                    dspCir(c)
                ElseIf code = -9988 Then
                    dspArc(c)
                End If
            Loop
        Finally
            Ssr.Close()
        End Try
    End Sub

    '___________________________________ ＮＣ読み込み ___________________________________

    ''' <summary>s without its comments in brackets.</summary>
    Private Function NoComment(ByVal s As String) As String
        Dim a As Integer = s.IndexOf("(")
        Do While a >= 0 AndAlso s.IndexOf(")", a) >= 0
            s = s.Remove(a, s.IndexOf(")", a) - a + 1)
            a = s.IndexOf("(")
        Loop
        Return s
    End Function

    ''' <summary>The number's characters in s from index p: a sign, then digits and points.</summary>
    Private Function NumRun(ByVal s As String, ByVal p As Integer) As String
        Dim q As Integer = p
        If q < s.Length AndAlso (s(q) = "+"c Or s(q) = "-"c) Then q = q + 1
        Do While q < s.Length AndAlso ".0123456789".IndexOf(s(q)) >= 0
            q = q + 1
        Loop
        Return s.Substring(p, q - p)
    End Function

    ''' <summary>True where s is a number in the invariant culture; d takes its value.</summary>
    Private Function IsNum(ByVal s As String, ByRef d As Double) As Boolean
        Return Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d)
    End Function

    ''' <summary>
    ''' Reads an NC program into moves: each is {kind (0 rapid, 1 feed, 2 G02, 3 G03), start x y z,
    ''' end x y z, centre x y, radius, F, plunge (1 when a G01 moves Z alone)}. Starts at Pmd(1..3).
    ''' Returns 0, or 1 when the file can't be read or a word is not a letter with a number.
    ''' </summary>
    Private Function ReadNc(ByVal path As String, ByVal moves As List(Of Double())) As Integer
        Dim pos() As Double = {0, Pmd(1), Pmd(2), Pmd(3)}
        Dim mode As Integer = 0, f As Double = 0
        Dim lines() As String
        Try
            lines = File.ReadAllLines(path)
        Catch ex As Exception
            Return 1
        End Try
        For Each raw As String In lines
            Dim s As String = NoComment(raw).Replace(" ", "").Replace(vbTab, "").ToUpper()
            If s = "" Or s = "%" Then Continue For
            ' The words' values: X Y Z I J F in w(1..6), has(k) where given.
            Dim w(6) As Double, has(6) As Boolean
            Dim g92 As Boolean = False, dwell As Boolean = False
            Dim p As Integer = 0
            Do While p < s.Length
                Dim num As String = NumRun(s, p + 1)
                Dim val As Double
                If s(p) < "A"c Or s(p) > "Z"c OrElse Not IsNum(num, val) Then Return 1
                Dim k As Integer = "GXYZIJF".IndexOf(s(p))
                If k = 0 Then
                    Select Case CInt(val)
                        Case 0 To 3 : mode = CInt(val)
                        Case 4 : dwell = True
                        Case 92 : g92 = True
                    End Select
                ElseIf k > 0 Then
                    w(k) = val : has(k) = True
                End If
                p = p + 1 + num.Length
            Loop
            If has(6) Then f = w(6)
            Dim e() As Double = CType(pos.Clone(), Double())
            Dim moved As Boolean = False
            For i As Integer = 1 To 3
                If has(i) Then e(i) = w(i) : moved = True
            Next
            If g92 Then
                pos = e
            ElseIf moved And Not dwell Then
                Dim mv(12) As Double
                mv(0) = mode
                movf2(3, pos, 1, mv, 1)
                movf2(3, e, 1, mv, 4)
                If mode >= 2 Then
                    mv(7) = pos(1) + w(4)
                    mv(8) = pos(2) + w(5)
                    mv(9) = Math.Sqrt((pos(1) - mv(7)) ^ 2 + (pos(2) - mv(8)) ^ 2)
                End If
                mv(10) = f
                If mode = 1 And e(1) = pos(1) And e(2) = pos(2) Then mv(11) = 1
                moves.Add(mv)
                pos = e
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Turns the NC program into File10 under Curdr in File9's record format: 1012 rapid, 1011
    ''' feed, -9988 arc, and a 1014 circle of radius toolR where the tool plunges. Each end point
    ''' goes into Area1, and an arc's centre plus and minus its radius. Returns 0, or 1 when the
    ''' program can't be read.
    ''' </summary>
    Public Function ncplotC(ByVal path As String, Optional ByVal toolR As Double = 0) As Integer
        Dim moves As New List(Of Double())
        If ReadNc(path, moves) = 1 Then Return 1
        Ssw = New StreamWriter(Curdr & "\File10")
        For Each m As Double() In moves
            If m(0) >= 2 Then
                Ssw.WriteLine("-9988")
                Ssw.WriteLine(m(7) & " " & m(8) & " " & m(9) & " " & m(0) & " " & m(1) & " " & m(2) & " " & m(3) & " " & m(4) & " " & m(5) & " " & m(6))
                Area1.pnt(m(7) - m(9), m(8) - m(9), m(6))
                Area1.pnt(m(7) + m(9), m(8) + m(9), m(6))
            Else
                If m(0) = 0 Then
                    Ssw.WriteLine("1012")
                Else
                    Ssw.WriteLine("1011")
                End If
                Ssw.WriteLine(m(1) & " " & m(2) & " " & m(3) & " " & m(4) & " " & m(5) & " " & m(6))
            End If
            If m(11) = 1 And toolR > 0 Then
                Ssw.WriteLine("1014")
                Ssw.WriteLine(m(4) & " " & m(5) & " " & m(6) & " " & toolR & " 1.0")
            End If
            Area1.pnt(m(4), m(5), m(6))
        Next
        Ssw.WriteLine("-9999")
        Ssw.Close()
        Return 0
    End Function

    ''' <summary>
    ''' Reads one line of a point file into values(1..n); a number without a decimal point is
    ''' multiplied by unit (the forms' 小数点がない時 buttons). NCflag 0:
    ''' the first n numbers in order (missing ones 0). NCflag 1: the number after each of X Y Z A W
    ''' H R E F (for n = 8: X Y Z A W H R F); a missing letter leaves its slot as it was. False for
    ''' a line that gives no number.
    ''' </summary>
    Public Function GetData(ByVal unit As Double, ByVal NCflag As Integer, ByVal line As String, ByVal n As Integer, ByVal values() As Double) As Boolean
        Dim found As Boolean = False
        If NCflag = 1 Then
            Dim letters As String
            If n = 8 Then
                letters = "XYZAWHRF"
            Else
                letters = "XYZAWHREF"
            End If
            Dim s As String = NoComment(line).ToUpper()
            Dim d As Double
            For p As Integer = 0 To s.Length - 1
                Dim k As Integer = letters.IndexOf(s(p))
                If k >= 0 And k < n Then
                    Dim num As String = NumRun(s.Substring(p + 1).TrimStart(), 0)
                    If IsNum(num, d) Then
                        values(k + 1) = UnitNum(num, unit)
                        found = True
                    End If
                End If
            Next
        Else
            Dim tokens() As String = line.Split(New Char() {" "c, vbTab(0)}, StringSplitOptions.RemoveEmptyEntries)
            Dim d As Double
            For i As Integer = 1 To n
                values(i) = 0
                If i <= tokens.Length AndAlso IsNum(tokens(i - 1), d) Then
                    values(i) = UnitNum(tokens(i - 1), unit)
                    found = True
                End If
            Next
        End If
        Return found
    End Function

    Private Function UnitNum(ByVal s As String, ByVal unit As Double) As Double
        UnitNum = Double.Parse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
        If Not s.Contains(".") Then UnitNum = UnitNum * unit
    End Function

    '___________________________________ 加工時間 ___________________________________

    ''' <summary>
    ''' Sums the program's time into RapidTime, CutTime and TotalTime (seconds): a rapid move takes
    ''' its slowest axis plus G00Hosei, a feed move its length over F plus G01Hosei. Returns 0, or 1
    ''' when the file can't be read, a feed move has no F, or a rapid speed is 0.
    ''' </summary>
    Public Function GetNcTime(ByVal path As String) As Integer
        Dim moves As New List(Of Double())
        RapidTime = 0 : CutTime = 0 : TotalTime = 0
        If FastX <= 0 Or FastY <= 0 Or FastZ <= 0 Then Return 1
        If ReadNc(path, moves) = 1 Then Return 1
        For Each m As Double() In moves
            If m(0) = 0 Then
                RapidTime = RapidTime + 60 * Math.Max(Math.Abs(m(4) - m(1)) / FastX, Math.Max(Math.Abs(m(5) - m(2)) / FastY, Math.Abs(m(6) - m(3)) / FastZ)) + G00Hosei
            Else
                If m(10) <= 0 Then Return 1
                Dim len As Double
                If m(0) = 1 Then
                    len = Math.Sqrt((m(4) - m(1)) ^ 2 + (m(5) - m(2)) ^ 2 + (m(6) - m(3)) ^ 2)
                Else
                    len = m(9) * Math.Abs(ArcSweep(m(7), m(8), m(0), m(1), m(2), m(4), m(5)))
                End If
                CutTime = CutTime + 60 * len / m(10) + G01Hosei
            End If
        Next
        TotalTime = RapidTime + CutTime
        Return 0
    End Function

End Module
