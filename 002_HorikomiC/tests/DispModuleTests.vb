Imports HorikomiC

<Collection("UI")>
Public Class DispModuleTests

    Private Shared Function TempDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "hc" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    <Fact>
    Public Sub GeometryTurnsShiftsAndIntersects()
        ' rot3dp: 90 degrees about z; gorot subtracts bxy first.
        Dim ia() As Integer = {0, 1, 0, 0, 0, 0, 0}
        Dim ang() As Double = {0, 90, 0, 0, 0, 0, 0}
        DispModule.rot3dp(ia, ang)
        DispModule.bxy(1) = 1 : DispModule.bxy(2) = 0 : DispModule.bxy(3) = 0
        Dim p() As Double = {0, 3, 0, 5}
        DispModule.gorot(p)
        Assert.Equal(0, p(1), 9) : Assert.Equal(2, p(2), 9) : Assert.Equal(5, p(3), 9)
        ' gorot2 does the same on three numbers in place (the corner form's row angle).
        DispModule.bxy(1) = 0
        Dim x As Double = 10, y As Double = 0, z As Double = 0
        DispModule.gorot2(x, y, z)
        Assert.Equal(0, x, 9) : Assert.Equal(10, y, 9) : Assert.Equal(0, z, 9)
        ia(1) = 0
        DispModule.rot3dp(ia, ang)

        Dim l As New HorikomiC.Line(0, 0, 10, 0)
        Assert.Equal(2, l.Para(1, 2).SP.Y, 9)
        Assert.Equal(-2, l.Para(2, 2).EP.Y, 9)
        Dim pt As New Pnt(7, 7), code As Integer = -1, cx, cy As Double
        l.Intsec(New HorikomiC.Line(3, -5, 3, 5), pt, code, cx, cy)
        Assert.Equal(1, code) : Assert.Equal(3, pt.X, 9) : Assert.Equal(0, pt.Y, 9)
        Dim keep As Pnt = pt
        l.Intsec(New HorikomiC.Line(0, 1, 5, 1), pt, code, cx, cy)
        Assert.Equal(0, code) : Assert.Same(keep, pt)
    End Sub

    <Fact>
    Public Sub GetDataReadsBothFormatsAndSkipsLinesWithoutNumbers()
        Dim v(4) As Double
        Assert.True(DispModule.GetData(0.001, 0, "1000 -2000 1.5", 4, v))
        Assert.Equal({0, 1, -2, 1.5, 0}, v)
        v = {0, 9, 9, 9, 9}
        Assert.True(DispModule.GetData(1, 1, "G01X5.Z-2.5F100", 4, v))
        Assert.Equal({0, 5, 9, -2.5, 9}, v)
        Dim w(8) As Double
        Assert.True(DispModule.GetData(1, 1, "X1 R3 F7 E9", 8, w))
        Assert.Equal(3, w(7)) : Assert.Equal(7, w(8))
        For Each s As String In {"", "%", "(COMMENT 12)", "text"}
            Assert.False(DispModule.GetData(1, 0, s, 4, v))
            Assert.False(DispModule.GetData(1, 1, s, 4, v))
        Next
    End Sub

    Private Shared Function WriteNc(dir As String, ParamArray lines() As String) As String
        Dim f As String = Path.Combine(dir, "t.nc")
        File.WriteAllLines(f, lines)
        Return f
    End Function

    <Fact>
    Public Sub NcplotCWritesTheMovesAsRecordsAndRefusesBadWords()
        Dim d As String = TempDir()
        CommonModule.Curdr = d
        DispModule.Pmd(1) = 0 : DispModule.Pmd(2) = 0 : DispModule.Pmd(3) = 0
        DispModule.Area1.clear()
        Dim f As String = WriteNc(d, "%", "(ROUGH)", "G90G92X0Y0Z10.000", "G00X10.000Y0", "G01Z-1.000F100",
                                  "G03X0Y10.000I-10.000J0", "G01X-5.0", "M02", "%")
        Assert.Equal(0, DispModule.ncplotC(f, 3))
        Assert.Equal({"1012", "0 0 10 10 0 10", "1011", "10 0 10 10 0 -1", "1014", "10 0 -1 3 1.0",
                      "-9988", "0 0 10 3 10 0 -1 0 10 -1", "1011", "0 10 -1 -5 10 -1", "-9999"},
                     File.ReadAllLines(Path.Combine(d, "File10")))
        ' The arc about (0, 0) puts its centre minus R 10 into the area too.
        Assert.Equal(-10, DispModule.Area1.Xmin) : Assert.Equal(10, DispModule.Area1.Xmax)
        Assert.Equal(-1, DispModule.Area1.Zmin)

        Assert.Equal(1, DispModule.ncplotC(WriteNc(d, "G01X1.0 Y#2")))
        Assert.Equal(1, DispModule.ncplotC(Path.Combine(d, "none.nc")))
    End Sub

    <Fact>
    Public Sub NcplotCFitsTheAreaToAFullCircle()
        Dim d As String = TempDir()
        CommonModule.Curdr = d
        DispModule.Pmd(1) = 15 : DispModule.Pmd(2) = 0 : DispModule.Pmd(3) = 0
        DispModule.Area1.clear()
        Assert.Equal(0, DispModule.ncplotC(WriteNc(d, "G03X15.Y0I-15.J0")))
        Dim a As Area = DispModule.Area1
        Assert.Equal({-15.0, 15, -15, 15}, {a.Xmin, a.Xmax, a.Ymin, a.Ymax})
    End Sub

    <Fact>
    Public Sub GetNcTimeSumsRapidAndCuttingTimeAndRefusesWhatItCannotTime()
        Dim d As String = TempDir()
        DispModule.FastX = 6000 : DispModule.FastY = 3000 : DispModule.FastZ = 600
        DispModule.G00Hosei = 0.5 : DispModule.G01Hosei = 0.25
        DispModule.Pmd(1) = 0 : DispModule.Pmd(2) = 0 : DispModule.Pmd(3) = 10
        ' Rapid: Y 50 at 3000 mm/min = 1 s (X 50 at 6000 is 0.5 s); Z 10 at 600 = 1 s.
        ' Feed: 60 mm at 600 = 6 s; half circle of radius 10 at 600 = 3.1416 s.
        Dim f As String = WriteNc(d, "G00X50.Y50.", "Z0", "G01X110.F600", "G02X130.I10.J0")
        Assert.Equal(0, DispModule.GetNcTime(f))
        Assert.Equal(3, DispModule.RapidTime, 6)
        Assert.Equal(6.5 + Math.PI, DispModule.CutTime, 6)
        Assert.Equal(9.5 + Math.PI, DispModule.TotalTime, 6)

        Assert.Equal(1, DispModule.GetNcTime(WriteNc(d, "G01X10.")))
        DispModule.FastZ = 0
        Assert.Equal(1, DispModule.GetNcTime(WriteNc(d, "G00X10.")))
        DispModule.FastZ = 600
        Assert.Equal(1, DispModule.GetNcTime(Path.Combine(d, "none.nc")))
    End Sub

    <Fact>
    Public Sub PreviewFitsTheAreaAndDrawsThePathWhereItsMovesLie()
        Dim d As String = TempDir()
        CommonModule.Curdr = d
        DispModule.Area1.clear()
        DispModule.Area1.pnt(-10, -5, 0)
        DispModule.Area1.pnt(30, 15, -2)
        Dim ia(6) As Integer, ang(6) As Double
        DispModule.rot3dp(ia, ang)
        DispModule.MaxMinArea(DispModule.Area1)
        DispModule.setscale(400, 300, 0.9)
        Assert.Equal(9, DispModule.Scal, 9)        ' 360 px over 40 mm
        Assert.Equal(110, DispModule.xp, 9)
        Assert.Equal(195, DispModule.yp, 9)

        ' File9 from ZukeiPlot's record format; File10 from ncplotC: one feed move along y = 20.
        File.WriteAllLines(Path.Combine(d, "File9"), {"1011", "0 0 0 40 0 0", "-9999"})
        DispModule.Area1.clear()
        DispModule.Area1.pnt(0, 0, 0)
        DispModule.Pmd(1) = 0 : DispModule.Pmd(2) = 0 : DispModule.Pmd(3) = 0
        DispModule.ncplotC(WriteNc(d, "G01Y20.F100", "X40."))
        Using frm As New FormGraphCircle
            frm.Show()
            frm.ToolBtnCarline.PerformClick()
            frm.ToolBtnCentLine.PerformClick()
            frm.ToolBtnAxis.PerformClick()
            Application.DoEvents()
            Dim pb As PictureBox = frm.PictureBox1
            Using bmp As New Bitmap(pb.Width, pb.Height)
                pb.DrawToBitmap(bmp, New Rectangle(0, 0, pb.Width, pb.Height))
                Assert.True(Near(bmp, 20, 20, Color.Cyan))
                Assert.True(Near(bmp, 20, 0, Color.Magenta))
                Assert.False(Near(bmp, 20, 10, Color.Cyan))
            End Using
        End Using
    End Sub

    ' Whether the model point (x, y) on the picture, or a pixel beside it, has the colour c.
    Friend Shared Function Near(bmp As Bitmap, x As Double, y As Double, c As Color) As Boolean
        Dim px As Integer = CInt(DispModule.xp + x * DispModule.Scal), py As Integer = CInt(DispModule.yp - y * DispModule.Scal)
        For i As Integer = -1 To 1
            For j As Integer = -1 To 1
                If bmp.GetPixel(px + i, py + j).ToArgb() = c.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function
End Class
