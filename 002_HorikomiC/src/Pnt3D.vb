''' <summary>
''' Holds a 3D point of doubles and converts it to and from the 2D Pnt. Reading Pt returns a new Pnt
''' built from X and Y, so changing that Pnt does not move this point. Assigning Pt copies X and Y
''' and leaves Z unchanged.
''' </summary>
Public Class Pnt3D

    Dim PX As Double
    Dim PY As Double
    Dim PZ As Double
    Public Sub New()
        PX = 0.0#
        PY = 0.0#
        PZ = 0.0#
    End Sub
    Public Sub New(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        PX = x
        PY = y
        PZ = z
    End Sub
    Public Sub New(ByVal P1 As Pnt, ByVal z As Double)
        PX = P1.X
        PY = P1.Y
        PZ = z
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
    Public Property Z() As Double
        Get
            Return PZ
        End Get
        Set(ByVal Value As Double)
            PZ = Value
        End Set
    End Property

    Public Property Pt() As Pnt
        Get
            Return New Pnt(PX, PY)
        End Get
        Set(ByVal Value As Pnt)
            PX = Value.X
            PY = Value.Y
        End Set
    End Property

    Public Sub Copy(ByVal pt3 As Pnt3D)
        PX = pt3.X
        PY = pt3.Y
        PZ = pt3.Z
    End Sub
    ''' <summary>
    ''' PP is filled from index 1 to 3, so the array needs an upper bound of at least 3, and element
    ''' 0 is left untouched.
    ''' </summary>
    Public Sub toArray(ByRef PP() As Double)
        PP(1) = PX
        PP(2) = PY
        PP(3) = PZ
    End Sub
End Class
