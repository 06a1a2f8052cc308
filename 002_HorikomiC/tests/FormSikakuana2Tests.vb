Imports HorikomiC

<Collection("UI")>
Public Class FormSikakuana2Tests

    ' Opens the rectangle pocket 2 form with every entry filled (tool 10, approach R 8), deep cycle
    ' off and one row: X100 Y50 Z0 A0, 40 x 30, corner R 8, roughing and finish depth 4. With
    ' start, START has written R.nc, F.nc and C.nc into dir.
    Private Function OpenFilled(dir As String, Optional start As Boolean = False) As FormSikakuana2
        CommonModule.English = False
        CommonModule.StdHi = 50 : CommonModule.MaxHi = 80    ' Parameter.ini's cutting widths
        Dim f As New FormSikakuana2
        f.Show()
        CommonModule.Curdr = dir   ' Load has set it to the exe's folder
        f.btnClear.PerformClick()
        Dim boxes() As TextBox = {f.txtDia, f.txtD, f.txtPitch, f.txtFeed, f.txtSpeed, f.txtD2, f.txtKaisu, f.txtFeed2,
                                  f.txtSpeed2, f.txtZrapid, f.txtRr, f.txtZFchange}
        Dim values() As String = {"10", "0.5", "2", "300", "1000", "0.2", "1", "200", "1200", "50", "8", "2"}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
        f.RbnDeepYes.Checked = True
        f.RbnDeepNo.Checked = True
        f.DataGridView1.Rows.Add(100, 50, 0, 0, 40, 30, 8, 4, 4)
        f.txtDir.Text = dir
        f.txtFile.Text = "R.nc"
        f.txtFile2.Text = "F.nc"
        f.txtFile3.Text = "C.nc"
        If start Then Click(f.btnExe)
        Return f
    End Function

    ' Clicks the button with Dialog4kaku (the pocket leaves an island: cut all) and every message
    ' answered OK; returns the messages.
    Private Shared Function Click(button As Button) As List(Of String)
        Using t As Timer = Answer(Of Dialog4kaku)(Sub(k) k.OK_Button.PerformClick()), d As New Dialogs
            button.PerformClick()
            Return d.Messages
        End Using
    End Function

    ' A timer doing act on each visible T.
    Private Shared Function Answer(Of T As Form)(act As Action(Of T)) As Timer
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each x As T In Application.OpenForms.OfType(Of T)().ToList()
                                    If x.Visible Then act(x)
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    Private Shared Function NewDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    <Fact>
    Public Sub StartWritesTheThreeProgramsInDeepCycleStages()
        Dim dir As String = NewDir()
        Dim f As FormSikakuana2 = OpenFilled(dir)
        ' Deep cycle: 2 mm a stage, M00 between stages (FormDeepSet through SET).
        f.RbnDeepYes.Checked = True
        Using t As Timer = Answer(Of FormDeepSet)(Sub(s)
                                                      s.txtDepth.Text = "2"
                                                      s.chkZup.Checked = False
                                                      s.chkDwell.Checked = True
                                                      s.txtDwell.Text = "M00"
                                                      s.OK_Button.PerformClick()
                                                  End Sub)
            f.BtnSet.PerformClick()
        End Using
        Assert.Equal({"データは 1 行です。", "完了！"}, Click(f.btnExe))
        f.Close()
        Dim rough As String = File.ReadAllText(dir & "\R.nc")
        ' Tool centre inside 40 - 2 x 0.5 less the tool: walls at Y50 + 9.5 and X100 - 14.5, corner
        ' R 2.5; approach arc R 3 from 45 degrees: X100 + 2.121, Y50 + 9.5 - 3 + 2.121.
        Assert.Contains(String.Join(Environment.NewLine, "G01X102.121Y58.621", "G03X100.000Y59.500I-2.121J-2.121",
                                    "(--- Z -2.000 ---)", "G01X88.000Y59.500Z-2.000", "G03X85.500Y57.000I0.000J-2.500"), rough)
        Assert.Contains("(-- INNER --)", rough)
        ' Second stage: up to the rapid height, the inserted line, back down to the stage's top.
        Assert.Contains(String.Join(Environment.NewLine, "(-- INTERVAL --)", "G00Z50.000", "M00", "G00Z0.000", "G01Z-2.000",
                                    "G01X102.121Y58.621"), rough)
        Assert.Contains("G01X88.000Y59.500Z-4.000", rough)
        Assert.Contains(String.Join(Environment.NewLine, "G01X102.121Y58.921", "G03X100.000Y59.800I-2.121J-2.121",
                                    "(-- 1 TIMES --)", "G01X88.000Y59.800"), File.ReadAllText(dir & "\F.nc"))
        Assert.Contains("M01", File.ReadAllText(dir & "\C.nc"))
        ' No deep cycle, rough depth 1, below the pitch 2: one pass at Z-1.
        f = OpenFilled(dir)
        f.DataGridView1(7, 0).Value = 1
        Assert.Equal({"データは 1 行です。", "ファイル名が既に存在します。上書きしますか？", "完了！"}, Click(f.btnExe))
        f.Close()
        Assert.Contains("(--- Z -1.000 ---)" & Environment.NewLine & "G01X88.000Y59.500Z-1.000", File.ReadAllText(dir & "\R.nc"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub BlankEntryIsRefusedAndNothingWritten()
        Dim dir As String = NewDir()
        Dim f As FormSikakuana2 = OpenFilled(dir)
        f.txtRr.Text = ""
        Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。"}, Click(f.btnExe))
        f.Close()
        Assert.False(File.Exists(dir & "\R.nc") Or File.Exists(dir & "\F.nc") Or File.Exists(dir & "\C.nc"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PreviewsDrawOutlineAndToolPath()
        Dim dir As String = NewDir()
        Dim f As FormSikakuana2 = OpenFilled(dir, True)
        For Each b As Button In {f.BtnDisp, f.BtnDisp2, f.btnKakunin}
            Dim px() As Integer = FormJobs.Shown(Of FormGraphCircle, Integer())(b, Function(g) {FormJobs.Pixels(g.PictureBox1, Color.Cyan),
                                                                                              FormJobs.Pixels(g.PictureBox1, Color.Magenta)})
            Assert.True(px(0) > 0 And px(1) > 0, b.Name)
        Next
        f.Close()
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub TimeShowsTheProgramsEstimate()
        Dim dir As String = NewDir()
        Dim f As FormSikakuana2 = OpenFilled(dir, True)
        DispModule.FastX = 6000 : DispModule.FastY = 6000 : DispModule.FastZ = 3000
        DispModule.G00Hosei = 0 : DispModule.G01Hosei = 0
        For Each b As Button In {f.BtnTimeA, f.BtnTimeS}
            Dim shown As String = FormJobs.Shown(Of FormNcTime, String)(b, Function(t) t.LblFile.Text & " " & t.LblTotal.Text)
            ' The estimate shown is that of the program the button names.
            Dim name As String = If(b Is f.BtnTimeA, "R.nc", "F.nc")
            Assert.Equal(0, DispModule.GetNcTime(dir & "\" & name))
            Assert.True(DispModule.TotalTime > 0)
            Assert.Equal(name & " " & TimeSpan.FromSeconds(CLng(DispModule.TotalTime)).ToString("h\:mm\:ss"), shown)
        Next
        f.Close()
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PointListWritesReadsInsertsAndFillsColumns()
        Dim dir As String = NewDir()
        Dim f As FormSikakuana2 = OpenFilled(dir)
        f.rbnUnit1.Checked = True
        f.rbnNoNC.Checked = True
        Using d As New Dialogs
            d.FileName = Path.Combine(dir, "pts.txt")
            f.btnWrite.PerformClick()
            f.btnClear.PerformClick()
            f.btnRead.PerformClick()
            f.TextZ.Text = "-3"
            f.textCR.Text = "9"
            f.btnInputZ.PerformClick()
            Assert.Equal({"1 件読み込みました。", "データは 1 行です。"}, d.Messages)
            ' Text that is not a number gives a message, not an exception.
            f.TextZ.Text = "x"
            f.btnInputZ.PerformClick()
        End Using
        Assert.Equal("100 50 0 0 40 30 8 4 4", File.ReadAllText(Path.Combine(dir, "pts.txt")).Trim())
        Dim row = Enumerable.Range(0, 9).Select(Function(c) CDbl(f.DataGridView1(c, 0).Value))
        Assert.Equal({100.0, 50, -3, 0, 40, 30, 9, 4, 4}, row)
        f.DataGridView1.CurrentCell = f.DataGridView1(0, 0)
        f.btnInsert.PerformClick()
        Assert.Equal("0", f.DataGridView1(0, 0).Value)
        Assert.Equal(100.0, CDbl(f.DataGridView1(0, 1).Value))
        f.Close()
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EditOpensEachProgramInTheEditor()
        Dim dir As String = NewDir()
        Dim f As FormSikakuana2 = OpenFilled(dir)
        Dim log As String = FormJobs.EditorLog(dir)
        For Each b As Button In {f.btnEditR, f.btnEditF, f.btnEditC}
            File.Delete(log)
            b.PerformClick()
            Dim name As String = If(b Is f.btnEditR, "R.nc", If(b Is f.btnEditF, "F.nc", "C.nc"))
            Assert.Equal(dir & "\" & name, FormJobs.Edited(log))
        Next
        f.Close()
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EntriesAndRowsComeBackOnOpening()
        ' Closing writes Shikaku2.ini and ShikakuData2.ini into Curdr, opening reads them beside the
        ' exe: the form is closed with Curdr set to the exe's folder.
        Dim dir As String = NewDir()
        Dim f As FormSikakuana2 = OpenFilled(dir)
        Dim exeDir As String = Application.StartupPath
        CommonModule.Curdr = exeDir
        f.txtDia.Text = "12"
        f.RbnDeepYes.Checked = True
        f.Close()
        Dim g As New FormSikakuana2
        Try
            g.Show()
            Assert.Equal("12", g.txtDia.Text)
            Assert.Equal("R.nc", g.txtFile.Text)
            Assert.True(g.RbnDeepYes.Checked And g.BtnSet.Enabled)
            Assert.Equal(40.0, CDbl(g.DataGridView1(4, 0).Value))
            g.Close()
        Finally
            File.Delete(exeDir & "\Shikaku2.ini")
            File.Delete(exeDir & "\ShikakuData2.ini")
            Directory.Delete(dir, True)
        End Try
    End Sub

End Class
