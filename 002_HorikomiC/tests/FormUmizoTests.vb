Imports HorikomiC

<Collection("UI")>
Public Class FormUmizoTests

    ' Opens the U slot form with every entry filled and one row (X10 Y20 Z0 A0) in the grid.
    Private Function OpenFilled(dir As String) As FormUmizo
        Dim f As New FormUmizo
        f.Show()
        CommonModule.Curdr = dir
        CommonModule.English = False
        CommonModule.StdHi = 50 : CommonModule.MaxHi = 80    ' Parameter.ini's cutting widths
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

    ' Clicks START; as Tate 30 > 2 × diameter + 1, START asks about the island in Dialog4kaku:
    ' accept (all).
    Private Sub Start(f As FormUmizo)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d As Dialog4kaku In Application.OpenForms.OfType(Of Dialog4kaku)().ToList()
                                   If d.Visible Then d.OK_Button.PerformClick()
                               Next
                           End Sub
        t.Start()
        f.btnExe.PerformClick()
        t.Dispose()
    End Sub

    Private Function NewDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    <Fact>
    Public Sub StartWritesRoughingFinishAndCheckPrograms()
        Dim dir As String = NewDir()
        Dim f As FormUmizo = OpenFilled(dir)
        Using d As New Dialogs
            Start(f)
            Assert.Contains("完了！", d.Messages)
        End Using
        f.Close()
        Dim rough As String = File.ReadAllText(Path.Combine(dir, "R.nc"))
        ' Outer pass: start at the slot's open end, X10 + 45, Y20 + 15 - 6; arc round the point.
        Assert.Contains("G00X55.000Y29.000", rough)
        Assert.Contains("G01X55.000Y29.500Z-2.000", rough)
        Assert.Contains("G03X10.000Y10.500", rough)
        Assert.Contains("(-- INNER --)", rough)
        Assert.Contains("G01X55.000Y29.800", File.ReadAllText(Path.Combine(dir, "F.nc")))
        Assert.Contains("M01", File.ReadAllText(Path.Combine(dir, "C.nc")))
        ' Rough depth 1, below the pitch 2: one pass at Z-1.
        f = OpenFilled(dir)
        f.txtRH.Text = "1"
        Using d As New Dialogs
            Start(f)
            Assert.Contains("完了！", d.Messages)
        End Using
        f.Close()
        Assert.Contains("(--- Z -1.000 ---)" & Environment.NewLine & "G01X55.000Y29.500Z-1.000", File.ReadAllText(Path.Combine(dir, "R.nc")))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub SmallSlotOnAFreshStartWritesTheOuterContour()
        Dim dir As String = NewDir()
        Dim f As FormUmizo = OpenFilled(dir)
        f.txtTate.Text = "20"           ' not above 2 × diameter + 1: no island dialog
        CommonModule.StdHaba = 0        ' as at the program's start: only 全面加工 sets it
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Contains("完了！", d.Messages)
        End Using
        f.Close()
        ' Tool centre 5.5 inside the walls at Y20 ± 10 and the open end X10 + 60 - 10; the end arc
        ' R 4.5 about the point.
        Dim rough As String = String.Join("|", File.ReadAllLines(Path.Combine(dir, "R.nc")))
        Assert.Contains("G01X60.000Y24.500Z-2.000|G01X10.000Y24.500|G03X10.000Y15.500I0.000J-4.500", rough)
        Assert.True(File.Exists(Path.Combine(dir, "F.nc")))
        Assert.Contains("M01", File.ReadAllText(Path.Combine(dir, "C.nc")))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub BlankOrNonNumericEntryIsRefused()
        Dim dir As String = NewDir()
        Dim f As FormUmizo = OpenFilled(dir)
        f.txtPitch.Text = ""
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Contains("空白のデータがあります。水色以外の空白部分を入力してください。", d.Messages)
        End Using
        f.txtPitch.Text = "x"
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Equal({"数値以外のデータがあります。数値を入力してください。"}, d.Messages)
        End Using
        f.Close()
        Assert.False(File.Exists(Path.Combine(dir, "R.nc")))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PreviewsDrawOutlineAndToolPath()
        Dim dir As String = NewDir()
        Using f As FormUmizo = OpenFilled(dir), d As New Dialogs
            Start(f)
            ' The program's path in cyan (File10), the slot's outline in magenta (File9).
            For Each b As Button In {f.BtnDisp, f.BtnDisp2, f.btnKakunin}
                Dim px() As Integer = FormJobs.Shown(Of FormGraphCircle, Integer())(b, Function(g) {FormJobs.Pixels(g.PictureBox1, Color.Cyan), FormJobs.Pixels(g.PictureBox1, Color.Magenta)})
                Assert.True(px(0) > 0 And px(1) > 0, b.Name)
            Next
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub TimeShowsTheEstimateOfEachProgram()
        Dim dir As String = NewDir()
        DispModule.FastX = 5000 : DispModule.FastY = 5000 : DispModule.FastZ = 2000
        DispModule.G00Hosei = 0 : DispModule.G01Hosei = 0
        Using f As FormUmizo = OpenFilled(dir), d As New Dialogs
            Start(f)
            For Each p In {(f.BtnTimeA, "R.nc"), (f.BtnTimeS, "F.nc")}
                Dim shown As String = FormJobs.Shown(Of FormNcTime, String)(p.Item1, Function(t) t.LblFile.Text & " " & t.LblTotal.Text)
                Assert.Equal(0, DispModule.GetNcTime(dir & "\" & p.Item2))
                Assert.Equal(p.Item2 & " " & TimeSpan.FromSeconds(Math.Round(DispModule.TotalTime)).ToString("h\:mm\:ss"), shown)
            Next
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PointListIsWrittenReadBackAndFilled()
        Dim dir As String = NewDir()
        Using f As FormUmizo = OpenFilled(dir), d As New Dialogs
            f.DataGridView1.Rows.Add(-20.5, 7.0, -1.0, 45.0)
            d.FileName = Path.Combine(dir, "pts.txt")
            f.btnWrite.PerformClick()
            Assert.Equal({"10 20 0 0", "-20.5 7 -1 45"}, File.ReadAllLines(d.FileName))
            f.btnClear.PerformClick()
            f.rbnUnit1.Checked = True : f.rbnNoNC.Checked = True
            f.btnRead.PerformClick()
            ' A row inserted above the first, filled in; then one Z and angle into every row.
            f.DataGridView1.CurrentCell = f.DataGridView1(0, 0)
            f.btnInsert.PerformClick()
            f.DataGridView1(1, 0).Value = 5.0
            f.TextZ.Text = "-3" : f.TextA.Text = "30"
            f.btnInputZ.PerformClick()
            Assert.Equal({"2 件読み込みました。", "データは 3 行です。"}, d.Messages)
            Dim rows = f.DataGridView1.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value)))
            Assert.Equal({"0 5 -3 30", "10 20 -3 30", "-20.5 7 -3 30"}, rows)
            ' Text that is not a number gives a message, not an exception.
            f.TextZ.Text = "x"
            f.btnInputZ.PerformClick()
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EditOpensEachProgramInTheEditor()
        Dim dir As String = NewDir()
        Dim log As String = FormJobs.EditorLog(dir)
        Using f As FormUmizo = OpenFilled(dir)
            For Each p In {(f.btnEditR, "R.nc"), (f.btnEditF, "F.nc"), (f.btnEditC, "C.nc")}
                File.Delete(log)
                p.Item1.PerformClick()
                Assert.Equal(dir & "\" & p.Item2, FormJobs.Edited(log))
            Next
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EntriesAreKeptOnClosingAndReadOnOpening()
        Dim dir As String = NewDir()
        Try
            Dim f As FormUmizo = OpenFilled(dir)
            f.txtRr.Text = "5.5"
            f.rbnUnit1000.Checked = True : f.rbnRapid.Checked = True
            CommonModule.Curdr = Application.StartupPath   ' closing writes into Curdr, Load reads here
            f.Close()
            Using g As New FormUmizo
                g.Show()
                Assert.Equal({"5.5", dir, "C.nc"}, {g.txtRr.Text, g.txtDir.Text, g.txtFile3.Text})
                Assert.True(g.rbnUnit1000.Checked And g.rbnRapid.Checked And g.RdoBtnNo.Checked)
                Assert.Equal(20.0, g.DataGridView1(1, 0).Value)
            End Using
        Finally
            File.Delete(Application.StartupPath & "\Umizo.ini")
            File.Delete(Application.StartupPath & "\UmizoData.ini")
        End Try
        Directory.Delete(dir, True)
    End Sub

End Class
