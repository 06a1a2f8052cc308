''' <summary>
''' Circle held as a centre and radius; Intsect orders the pair by radius, reports near-touching
''' circles as one point, and otherwise solves the shared chord with the law of cosines.
''' </summary>
Public Class Circle
    Private Cpnt As Pnt
    Private Rad As Double
    Public Sub New()
        Cpnt = New Pnt(0, 0)
        Rad = 1
    End Sub
    Public Sub New(ByVal Cp As Pnt, ByVal radius As Double)
        Cpnt = Cp
        Rad = radius
    End Sub
    Public Sub New(ByVal Cpx As Double, ByVal Cpy As Double, ByVal radius As Double)
        Cpnt = New Pnt(Cpx, Cpy)
        Rad = radius
    End Sub
    ''' <summary>
    ''' Uses slots 1 to 3, as toArray does, so aa needs at least four elements and index 0 is
    ''' ignored.
    ''' </summary>
    Public Sub New(ByVal aa() As Double)
        Cpnt = New Pnt(aa(1), aa(2))
        Rad = aa(3)
    End Sub

    Public Property Cpt() As Pnt
        Get
            Return Cpnt
        End Get
        Set(ByVal value As Pnt)
            Cpnt = value
        End Set
    End Property

    Public Property R() As Double
        Get
            Return Rad
        End Get
        Set(ByVal value As Double)
            Rad = value
        End Set
    End Property

    Public Sub Copy(ByVal c1 As Circle)
        Cpnt = c1.Cpt
        Rad = c1.R
    End Sub
    Public Sub toArray(ByVal aa() As Double)
        aa(1) = Cpnt.X
        aa(2) = Cpnt.Y
        aa(3) = Rad
    End Sub

    ''' <summary>
    ''' Returns 0, 1 or 2; with 1, p1 equals p2, and with 0 both are left as passed.
    ''' </summary>
    Public Function Intsect(ByVal Crcl2 As Circle, ByRef p1 As Pnt, ByRef p2 As Pnt) As Integer
        Dim count As Integer = 0
        If (Rad <= 0 Or Crcl2.Rad <= 0) Then Return count
        Dim RadA, RadB As Double
        Dim RadS, RadL As Circle
        If Rad <= Crcl2.R Then
            RadS = Me
            RadL = Crcl2
        Else
            RadS = Crcl2
            RadL = Me
        End If
        Dim rr As Double
        rr = RadS.Cpt.Leng(RadL.Cpt)
        RadA = RadS.R + RadL.R
        RadB = RadL.R - RadS.R
        If Math.Abs(rr - RadA) <= 0.00052 Or Math.Abs(rr - RadB) <= 0.00052 Then
            '“_‚Á‚Ä‚¢‚é ’l‚Ìè“x‚Å¡‚Ü‚Åd‚³‚©‚Áe‚édE‚Á‚Ä“ñä‚Á‚Ä¤‚Á¤Ä‚Ü‚¤‚Ì‚Ñ
            Dim sq As Pnt = RadL.Cpt - RadS.Cpt
            sq = sq.Unit
            ' When the small centre lies inside the large circle, the touch point lies away from
            ' the large centre, so the direction flips.
            If rr < RadL.R Then
                sq = -sq
            End If
            p1 = RadS.Cpt + RadS.R * sq
            p2 = p1
            count = 1
            Return count
        End If
        ' Beyond these bounds the circles are apart or nested without touching.
        If rr > RadA Or rr < RadB Then Return count
        Dim i As Double
        ' Cosine of the angle at the small centre: centres (0,0) and (6,0) with radii 5 and 5 give
        ' 36/60 = 0.6, so the chord midpoint is 3 along, offset 4, giving (3,4) and (3,-4).
        i = RadS.R * RadS.R + rr * rr - RadL.R * RadL.R
        i /= 2 * RadS.R * rr
        Dim rnum As Double = RadS.R * i
        Dim sq0 As Pnt = RadL.Cpt - RadS.Cpt
        sq0 = sq0.Unit
        Dim pcntr1 As Pnt = RadS.Cpt + rnum * sq0
        Dim sq90 As Object = New Pnt
        sq90.X = -sq0.Y
        sq90.Y = sq0.X
        If Math.Abs(i) < 0.00052 Then
            i = 0.00052
        End If
        Dim j As Double = Math.Sqrt(1 - i * i)
        rnum = RadS.R * j
        p1 = pcntr1 + CType(rnum * sq90, Pnt)
        p2 = pcntr1 - CType(rnum * sq90, Pnt)
        count = 2
        Return count
    End Function

End Class
