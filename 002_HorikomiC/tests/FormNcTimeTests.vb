<Collection("UI")>
Public Class FormNcTimeTests

    <Fact>
    Public Sub ShowsTheTimesGetNcTimeKept()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "FormNcTimeTests")
        Directory.CreateDirectory(dir)
        Dim nc As String = Path.Combine(dir, "T.nc")
        File.WriteAllLines(nc, {"%", "G90G00X100.0", "G01X160.0F600", "%"})
        CommonModule.English = False
        DispModule.FastX = 6000 : DispModule.FastY = 6000 : DispModule.FastZ = 6000
        DispModule.G00Hosei = 0 : DispModule.G01Hosei = 0
        DispModule.Pmd(1) = 0 : DispModule.Pmd(2) = 0 : DispModule.Pmd(3) = 0
        Assert.Equal(0, DispModule.GetNcTime(nc))

        Dim f As New HorikomiC.FormNcTime
        f.LblFile.Text = "T.nc"
        f.Show()
        Assert.Equal("0:00:01", f.LblRapid.Text)
        Assert.Equal("0:00:06", f.LblCut.Text)
        Assert.Equal("0:00:07", f.LblTotal.Text)
        Assert.Equal("T.nc", f.LblFile.Text)
        f.btnClose.PerformClick()
        Assert.False(f.Visible)
    End Sub

End Class
