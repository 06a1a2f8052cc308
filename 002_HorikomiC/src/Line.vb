Public Class Line
    Private SPnt As Pnt
    Private EPnt As Pnt
    Public Sub New()
        SPnt = New Pnt(0, 0)
        EPnt = New Pnt(0, 0)
    End Sub
    Public Sub New(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        SPnt = New Pnt(x1, y1)
        EPnt = New Pnt(x2, y2)
    End Sub

    Public ReadOnly Property SP() As Pnt
        Get
            Return SPnt
        End Get
    End Property

    Public ReadOnly Property EP() As Pnt
        Get
            Return EPnt
        End Get
    End Property

    ''' <summary>
    ''' The parallel at distance d: side 1 on the left of SP→EP, 2 on the right.
    ''' </summary>
    Public Function Para(ByVal side As Integer, ByVal d As Double) As Line
        Dim u As Pnt = SPnt.Vect(EPnt).Unit()
        Dim n As Pnt = New Pnt(-u.Y, u.X)     '左側の法線
        If side = 2 Then n = -n
        Dim p1 As Pnt = SPnt + d * n
        Dim p2 As Pnt = EPnt + d * n
        Para = New Line(p1.X, p1.Y, p2.X, p2.Y)
    End Function

    ''' <summary>
    ''' Where the two unbounded lines cross: p, x and y take the point and code is 1; parallel lines
    ''' give code 0 and leave p as it was.
    ''' </summary>
    Public Sub Intsec(ByVal L2 As Line, ByRef p As Pnt, ByRef code As Integer, ByRef x As Double, ByRef y As Double)
        Dim d1 As Pnt = SPnt.Vect(EPnt)
        Dim d2 As Pnt = L2.SP.Vect(L2.EP)
        Dim cr As Double = d1 / d2
        If Math.Abs(cr) < 0.0000000001 Then
            code = 0
            Exit Sub
        End If
        Dim t As Double = (SPnt.Vect(L2.SP) / d2) / cr
        x = SPnt.X + t * d1.X
        y = SPnt.Y + t * d1.Y
        p = New Pnt(x, y)
        code = 1
    End Sub
End Class
