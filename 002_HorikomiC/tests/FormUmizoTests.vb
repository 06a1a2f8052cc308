Imports HorikomiC

<Collection("UI")>
Public Class FormUmizoTests

    ' Opens the U slot form with every entry filled and one row (X10 Y20 Z0 A0) in the grid.
    Private Function OpenFilled(dir As String) As FormUmizo
        Dim f As New FormUmizo
        f.Show()
        CommonModule.Curdr = dir
        CommonModule.English = False
        f.btnClear.PerformClick()
        Dim boxes() As TextBox = {f.txtDia, f.txtD, f.txtPitch, f.txtFeed, f.txtSpeed, f.txtD2, f.txtKaisu, f.txtFeed2,
                                  f.txtSpeed2, f.txtZrapid, f.txtRr, f.txtZFchange, f.txtRH, f.txtFH, f.txtYoko, f.txtTate}
        Dim values() As String = {"10", "0.5", "2", "300", "1000", "0.2", "1", "200", "1200", "50", "6", "2", "5", "5", "60", "30"}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
        f.DataGridView1.Rows.Add(10, 20, 0, 0)
        f.txtDir.Text = dir
        f.txtFile.Text = "R.nc"
        f.txtFile2.Text = "F.nc"
        f.txtFile3.Text = "C.nc"
        Return f
    End Function

    <Fact>
    Public Sub StartWritesRoughingFinishAndCheckPrograms()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        CommonModule.StdHi = 50 : CommonModule.MaxHi = 80    ' Parameter.ini's cutting widths
        Dim f As FormUmizo = OpenFilled(dir)
        ' Tate 30 > 2 × diameter + 1, so START asks about the island in Dialog4kaku: accept (all).
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d As Dialog4kaku In Application.OpenForms.OfType(Of Dialog4kaku)().ToList()
                                   If d.Visible Then d.OK_Button.PerformClick()
                               Next
                           End Sub
        t.Start()
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Contains("完了！", d.Messages)
        End Using
        t.Dispose()
        f.Close()
        Dim rough As String = File.ReadAllText(Path.Combine(dir, "R.nc"))
        ' Outer pass: start at the slot's open end, X10 + 45, Y20 + 15 - 6; arc round the point.
        Assert.Contains("G00X55.000Y29.000", rough)
        Assert.Contains("G01X55.000Y29.500Z-2.000", rough)
        Assert.Contains("G03X10.000Y10.500", rough)
        Assert.Contains("(-- INNER --)", rough)
        Assert.Contains("G01X55.000Y29.800", File.ReadAllText(Path.Combine(dir, "F.nc")))
        Assert.Contains("M01", File.ReadAllText(Path.Combine(dir, "C.nc")))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub BlankEntryIsRefused()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim f As FormUmizo = OpenFilled(dir)
        f.txtPitch.Text = ""
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Contains("空白のデータがあります。水色以外の空白部分を入力してください。", d.Messages)
        End Using
        f.Close()
        Assert.False(File.Exists(Path.Combine(dir, "R.nc")))
        Directory.Delete(dir, True)
    End Sub

End Class
