''' <summary>
''' Holds a 2D point or vector of doubles and the vector arithmetic used on it. The operators, Unit
''' and Vect return new Pnt objects. Copy, Chgpnt and the property setters change this instance in
''' place, so every holder of the same reference sees the change. * and / are overloaded both for a
''' scalar and for a Pnt: Pnt*Pnt is the dot product, and Pnt/Pnt is the z part of the cross
''' product.
''' </summary>
Public Class Pnt
    Dim PX As Double
    Dim PY As Double
    Public Sub New()
        PX = 0.0#
        PY = 0.0#
    End Sub
    Public Sub New(ByVal x As Double, ByVal y As Double)
        PX = x
        PY = y
    End Sub
    Public Property X() As Double
        Get
            Return PX
        End Get
        Set(ByVal Value As Double)
            PX = Value
        End Set
    End Property
    Public Property Y() As Double
        Get
            Return PY
        End Get
        Set(ByVal Value As Double)
            PY = Value
        End Set
    End Property
    Public Sub Copy(ByVal p1 As Pnt)
        X = p1.X
        Y = p1.Y
    End Sub
    ''' <summary>
    ''' PP is filled from index 1, so the array needs an upper bound of at least 2, and element 0 is
    ''' left untouched.
    ''' </summary>
    Public Sub toArray(ByRef PP() As Double)
        '2次元配列の順番
        PP(1) = PX
        PP(2) = PY
    End Sub

    ''' <summary>
    ''' Divides each part by the length, e.g. (3,4) has length 5 and gives (0.6,0.8). A zero vector
    ''' gives 0/0, so both parts come back NaN.
    ''' </summary>
    Public Function Unit() As Pnt
        Dim lng, px1, py1 As Double
        lng = Math.Sqrt(PX * PX + PY * PY)
        px1 = PX / lng
        py1 = PY / lng
        Unit = New Pnt(px1, py1)

    End Function

    ''' <summary>
    ''' Takes pnt1's coordinates and returns a new Pnt that holds the previous ones, so the caller
    ''' can restore them later.
    ''' </summary>
    Public Function Chgpnt(ByVal pnt1 As Pnt) As Pnt
        Dim p1 As Object = New Pnt
        p1.X = PX
        p1.Y = PY
        Me.PX = pnt1.X
        Me.PY = pnt1.Y
        Chgpnt = p1
    End Function

    Public Function Leng() As Double
        Leng = Math.Sqrt(PX * PX + PY * PY)
    End Function
    Public Function Leng(ByVal pnt1 As Pnt) As Double
        Dim dx As Double = PX - pnt1.X
        Dim dy As Double = PY - pnt1.Y
        Leng = Math.Sqrt(dx * dx + dy * dy)
    End Function

    ''' <summary>
    ''' Gives the vector from this point to pnt1, which is pnt1 minus this.
    ''' </summary>
    Public Function Vect(ByVal pnt1 As Pnt) As Pnt
        Dim dx As Double = pnt1.X - Me.PX
        Dim dy As Double = pnt1.Y - Me.PY
        Vect = New Pnt(dx, dy)
    End Function

    Public Shared Operator +(ByVal pnt1 As Pnt, ByVal pnt2 As Pnt) As Pnt
        Dim p As Object = New Pnt
        p.X = pnt1.X + pnt2.X
        p.Y = pnt1.Y + pnt2.Y
        Return p
    End Operator

    Public Shared Operator -(ByVal pnt1 As Pnt, ByVal pnt2 As Pnt) As Pnt
        Dim p As Object = New Pnt
        p.X = pnt1.X - pnt2.X
        p.Y = pnt1.Y - pnt2.Y
        Return p
    End Operator

    Public Shared Operator -(ByVal pnt1 As Pnt) As Pnt
        Dim p As Object = New Pnt
        p.X = -pnt1.X
        p.Y = -pnt1.Y
        Return p
    End Operator

    Public Shared Operator *(ByVal a As Double, ByVal pnt2 As Pnt) As Pnt
        Dim p As Object = New Pnt
        p.X = a * pnt2.X
        p.Y = a * pnt2.Y
        Return p
    End Operator
    Public Shared Operator *(ByVal pnt1 As Pnt, ByVal pnt2 As Pnt) As Double
        Return pnt1.X * pnt2.X + pnt1.Y * pnt2.Y
    End Operator


    Public Shared Operator /(ByVal pnt1 As Pnt, ByVal a As Double) As Pnt
        Dim p As Object = New Pnt
        p.X = pnt1.X / a
        p.Y = pnt1.Y / a
        Return p
    End Operator

    ''' <summary>
    ''' For example, (1,0)/(0,1) = 1*1 - 0*0 = 1; the result is positive when pnt2 lies
    ''' counterclockwise of pnt1.
    ''' </summary>
    Public Shared Operator /(ByVal pnt1 As Pnt, ByVal pnt2 As Pnt) As Double
        Return pnt1.X * pnt2.Y - pnt1.Y * pnt2.X
    End Operator

    ''' <summary>
    ''' Gives the angle in radians from the positive X axis, in the range -pi to pi.
    ''' </summary>
    Public Function ang() As Double
        ang = Math.Atan2(PY, PX)
    End Function

End Class
