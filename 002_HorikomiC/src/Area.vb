''' <summary>
''' The extent of what a preview draws: the least and greatest x, y and z of the points taken in.
''' </summary>
Public Class Area
    Public Xmin, Ymin, Zmin, Xmax, Ymax, Zmax As Double
    Private Count As Integer

    Public Sub clear()
        Count = 0
        Xmin = 0 : Ymin = 0 : Zmin = 0
        Xmax = 0 : Ymax = 0 : Zmax = 0
    End Sub

    Public Sub pnt(ByVal x As Double, ByVal y As Double, ByVal z As Double)
        If Count = 0 Then
            Xmin = x : Ymin = y : Zmin = z
            Xmax = x : Ymax = y : Zmax = z
        Else
            Xmin = Math.Min(Xmin, x) : Ymin = Math.Min(Ymin, y) : Zmin = Math.Min(Zmin, z)
            Xmax = Math.Max(Xmax, x) : Ymax = Math.Max(Ymax, y) : Zmax = Math.Max(Zmax, z)
        End If
        Count = Count + 1
    End Sub
End Class
