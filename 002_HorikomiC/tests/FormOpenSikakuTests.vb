Imports HorikomiC

<Collection("UI")>
Public Class FormOpenSikakuTests

    ' Opens the form with every entry filled (tool 10, remainders 0.2 / 0, width 30, length 40,
    ' corner R6) and one point X10 Y20 Z0 angle 0; the three programs go to a new temp folder.
    Private Shared Function Open(dir As String) As FormOpenSikaku
        CommonModule.English = False
        CommonModule.StdHi = 50
        CommonModule.MaxHi = 80
        Dim f As New FormOpenSikaku
        f.Show()
        CommonModule.Curdr = dir    ' Load set it to the program folder; the previews write File9 here
        Dim v As New Dictionary(Of TextBox, String) From {
            {f.txtDia, "10"}, {f.txtD, "0.2"}, {f.txtPitch, "2"}, {f.txtFeed, "300"}, {f.txtSpeed, "1000"},
            {f.txtD2, "0"}, {f.txtKaisu, "1"}, {f.txtFeed2, "200"}, {f.txtSpeed2, "1200"},
            {f.txtZrapid, "50"}, {f.TextApproach, "8"}, {f.txtZFchange, "1"}, {f.txtRH, "3"}, {f.txtFH, "3"},
            {f.txtYoko, "30"}, {f.txtTate, "40"}, {f.txtCornerR, "6"},
            {f.txtDir, dir}, {f.txtFile, "R.nc"}, {f.txtFile2, "F.nc"}, {f.txtFile3, "C.nc"}}
        For Each p In v
            p.Key.Text = p.Value
        Next
        f.RdoBtnNo.Checked = True
        f.rbnRapid.Checked = True
        f.DataGridView1.Rows.Clear()
        f.DataGridView1.Rows.Add(10.0, 20.0, 0.0, 0.0)
        Return f
    End Function

    ' Clicks START; the pocket is wide enough for the island dialog: answer it with its defaults
    ' (all, 5/8), or outside only.
    Private Shared Sub Start(f As FormOpenSikaku, Optional outside As Boolean = False)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim dlg = Application.OpenForms.OfType(Of Dialog4kaku)().FirstOrDefault(Function(x) x.Visible)
                               If dlg Is Nothing Then Return
                               If outside Then dlg.RbtnSoto.Checked = True
                               dlg.OK_Button.PerformClick()
                           End Sub
        t.Start()
        f.btnExe.PerformClick()
        t.Dispose()
    End Sub

    Private Shared Function NewDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    <Fact>
    Public Sub StartWritesRoughingFinishAndCheckPrograms()
        Dim dir As String = NewDir()
        Dim f As FormOpenSikaku = Open(dir)
        Using d As New Dialogs
            Start(f)
            Assert.Equal({"データは 1 行です。", "完了！"}, d.Messages)
        End Using
        ' The form joins dir & "\" & name; read that same path (MONO_IOMAP=all maps it into dir).
        ' Open end at X10+30, tool centre 5 (+0.2 roughing) inside the walls at Y20±20.
        Dim r As String = File.ReadAllText(dir & "\R.nc")
        Assert.Contains("G01X40.000Y34.800Z-2.000", r)
        Assert.Contains("(-- INNER --)", r)
        Dim s As String = String.Join("|", File.ReadAllLines(dir & "\F.nc"))
        Assert.Contains("G01X40.000Y35.000|G01X16.000Y35.000|G03X15.000Y34.000I0.000J-1.000", s)
        Assert.Contains("M01", File.ReadAllText(dir & "\C.nc"))
        ' Rough depth 1, below the pitch 2: one pass at Z-1.
        f.txtRH.Text = "1"
        Using d As New Dialogs
            Start(f)
            Assert.Equal({"データは 1 行です。", "ファイル名が既に存在します。上書きしますか？", "完了！"}, d.Messages)
        End Using
        Assert.Contains("(--- Z -1.000 ---)" & Environment.NewLine & "G01X40.000Y34.800Z-1.000", File.ReadAllText(dir & "\R.nc"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OutsideOnlyOnAFreshStartWritesTheOuterContour()
        Dim dir As String = NewDir()
        Dim f As FormOpenSikaku = Open(dir)
        CommonModule.StdHaba = 0    ' as at the program's start: only 全面加工 sets it
        Using d As New Dialogs
            Start(f, True)
            Assert.Equal({"データは 1 行です。", "完了！"}, d.Messages)
        End Using
        ' Tool centre 5.2 inside the walls: Y20 ± 14.8, closed end X10 + 5.2; corner R 6 - 5.2.
        Dim r As String = String.Join("|", File.ReadAllLines(dir & "\R.nc"))
        Assert.Contains("G01X40.000Y34.800Z-2.000|G01X16.000Y34.800|G03X15.200Y34.000I0.000J-0.800", r)
        Assert.DoesNotContain("(-- INNER --)", r)
        Assert.True(File.Exists(dir & "\F.nc") And File.Exists(dir & "\C.nc"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub BlankEntryIsRefusedAndNothingWritten()
        Dim dir As String = NewDir()
        Dim f As FormOpenSikaku = Open(dir)
        f.txtCornerR.Text = ""
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。"}, d.Messages)
        End Using
        Assert.False(File.Exists(dir & "\R.nc") OrElse File.Exists(dir & "\F.nc") OrElse File.Exists(dir & "\C.nc"))
        f.Dispose()
    End Sub
    <Fact>
    Public Sub PreviewsDrawOutlineAndToolPath()
        Using f As FormOpenSikaku = Open(NewDir()), d As New Dialogs
            Start(f)
            ' The program's path in cyan (File10), the pocket's outline in magenta (File9).
            For Each b As Button In {f.BtnDisp, f.BtnDisp2, f.btnKakunin}
                Dim px() As Integer = FormJobs.Shown(Of FormGraphCircle, Integer())(b, Function(g) {FormJobs.Pixels(g.PictureBox1, Color.Cyan), FormJobs.Pixels(g.PictureBox1, Color.Magenta)})
                Assert.True(px(0) > 0 And px(1) > 0, b.Name)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub TimeShowsTheEstimateOfEachProgram()
        Dim dir As String = NewDir()
        DispModule.FastX = 5000 : DispModule.FastY = 5000 : DispModule.FastZ = 2000
        DispModule.G00Hosei = 0 : DispModule.G01Hosei = 0
        Using f As FormOpenSikaku = Open(dir), d As New Dialogs
            Start(f)
            For Each p In {(f.BtnTimeA, "R.nc"), (f.BtnTimeS, "F.nc")}
                Dim shown As String = FormJobs.Shown(Of FormNcTime, String)(p.Item1, Function(t) t.LblFile.Text & " " & t.LblTotal.Text)
                Assert.Equal(0, DispModule.GetNcTime(dir & "\" & p.Item2))
                Assert.Equal(p.Item2 & " " & TimeSpan.FromSeconds(Math.Round(DispModule.TotalTime)).ToString("h\:mm\:ss"), shown)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub PointListIsWrittenReadBackAndFilled()
        Dim dir As String = NewDir()
        Using f As FormOpenSikaku = Open(dir), d As New Dialogs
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
    End Sub

    <Fact>
    Public Sub EditOpensEachProgramInTheEditor()
        Dim dir As String = NewDir()
        Dim log As String = FormJobs.EditorLog(dir)
        Using f As FormOpenSikaku = Open(dir)
            For Each p In {(f.btnEditR, "R.nc"), (f.btnEditF, "F.nc"), (f.btnEditC, "C.nc")}
                File.Delete(log)
                p.Item1.PerformClick()
                Assert.Equal(dir & "\" & p.Item2, FormJobs.Edited(log))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub EntriesAreKeptOnClosingAndReadOnOpening()
        Dim dir As String = NewDir()
        Try
            Dim f As FormOpenSikaku = Open(dir)
            f.TextApproach.Text = "7.5"
            f.rbnUnit1000.Checked = True : f.rbnNC.Checked = True
            CommonModule.Curdr = Application.StartupPath   ' closing writes into Curdr, Load reads here
            f.Close()
            Using g As New FormOpenSikaku
                g.Show()
                Assert.Equal({"7.5", dir, "C.nc"}, {g.TextApproach.Text, g.txtDir.Text, g.txtFile3.Text})
                Assert.True(g.rbnUnit1000.Checked And g.rbnNC.Checked And g.rbnRapid.Checked And g.RdoBtnNo.Checked)
                Assert.Equal(20.0, g.DataGridView1(1, 0).Value)
            End Using
        Finally
            File.Delete(Application.StartupPath & "\Konoji.ini")
            File.Delete(Application.StartupPath & "\KonojiData.ini")
        End Try
    End Sub
End Class
