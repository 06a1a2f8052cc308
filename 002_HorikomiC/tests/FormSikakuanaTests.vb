Imports HorikomiC

<Collection("UI")>
Public Class FormSikakuanaTests

    ' The pocket form filled: tool 10 (remainder 0.5), 60 × 40 with corner R 8, approach R 8,
    ' depth 5 in steps of 2, one row at X10 Y20; the programs go to dir as R.nc, F.nc, C.nc.
    Private Shared Function OpenFilled(dir As String) As FormSikakuana
        Dim f As New FormSikakuana
        f.Show()
        CommonModule.Curdr = dir
        CommonModule.English = False
        CommonModule.DeepMode = 0
        CommonModule.StdHi = 50 : CommonModule.MaxHi = 80    ' Parameter.ini's cutting widths
        f.btnClear.PerformClick()
        Dim boxes() As TextBox = {f.txtDia, f.txtD, f.txtPitch, f.txtFeed, f.txtSpeed, f.txtD2, f.txtKaisu, f.txtFeed2, f.txtSpeed2,
                                  f.txtZrapid, f.txtRr, f.txtZFchange, f.txtRH, f.txtFH, f.txtYoko, f.txtTate, f.txtCornerR}
        Dim values() As String = {"10", "0.5", "2", "300", "1000", "0", "1", "200", "1200", "50", "8", "2", "5", "5", "60", "40", "8"}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
        f.DataGridView1.Rows.Add(10.0, 20.0, 0.0, 0.0)
        f.txtDir.Text = dir
        f.txtFile.Text = "R.nc" : f.txtFile2.Text = "F.nc" : f.txtFile3.Text = "C.nc"
        Return f
    End Function

    ' START, the island dialog (Dialog4kaku) answered with OK: the whole pocket, finish all.
    Private Shared Function Start(f As FormSikakuana) As List(Of String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each d As Dialog4kaku In Application.OpenForms.OfType(Of Dialog4kaku)().ToList()
                                   If d.Visible Then d.OK_Button.PerformClick()
                               Next
                           End Sub
        t.Start()
        Using d As New Dialogs
            f.btnExe.PerformClick()
            t.Dispose()
            Return d.Messages
        End Using
    End Function

    Private Shared Function NewDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    <Fact>
    Public Sub StartWritesRoughingFinishAndCheckPrograms()
        Dim dir As String = NewDir()
        Using f As FormSikakuana = OpenFilled(dir)
            Assert.Equal({"データは 1 行です。", "完了！"}, Start(f))
        End Using
        Dim rough As String = File.ReadAllText(dir & "\R.nc")
        ' Tool centre 59 × 39 less the tool: walls at ±24.5, ±14.5, corner 2.5; approach arc R 3.
        Assert.Contains(String.Join(Environment.NewLine, "G00X10.000Y20.000", "G00Z2.000", "G01Z0.000", "G01X12.121Y33.621",
                                    "G03X10.000Y34.500I-2.121J-2.121", "(--- Z -2.000 ---)", "G01X-12.000Y34.500Z-2.000"), rough)
        ' Island rings of 5 (half the tool): the second ring is 50 × 30, walls at ±20, ±10.
        Assert.Contains(String.Join(Environment.NewLine, "(-- INNER --)", "G01X10.000Y30.000", "G01X-10.000Y30.000"), rough)
        Dim finish As String = File.ReadAllText(dir & "\F.nc")
        Assert.Contains(String.Join(Environment.NewLine, "G01Z-5.000", "G01X12.121Y34.121"), finish)
        Assert.Contains("(-- INNER --)", finish)
        Assert.Contains("M01", File.ReadAllText(dir & "\C.nc"))
        ' Rough depth 1, below the pitch 2: one pass at Z-1.
        Using f As FormSikakuana = OpenFilled(dir)
            f.txtRH.Text = "1"
            Assert.Equal({"データは 1 行です。", "ファイル名が既に存在します。上書きしますか？", "完了！"}, Start(f))
        End Using
        Assert.Contains("(--- Z -1.000 ---)" & Environment.NewLine & "G01X-12.000Y34.500Z-1.000", File.ReadAllText(dir & "\R.nc"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub BlankOrNonNumericEntryIsRefusedAndNothingWritten()
        Dim dir As String = NewDir()
        Using f As FormSikakuana = OpenFilled(dir), d As New Dialogs
            f.txtCornerR.Text = ""
            f.btnExe.PerformClick()
            f.txtCornerR.Text = "x"
            f.btnExe.PerformClick()
            Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。", "数値以外のデータがあります。数値を入力してください。"}, d.Messages)
        End Using
        Assert.Empty(Directory.GetFiles(dir))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub CutDeepWritesLayersWithTheRetractAndLinesSetInFormDeepSet()
        Dim dir As String = NewDir()
        Using f As FormSikakuana = OpenFilled(dir)
            f.RbnDeepYes.Checked = True
            Assert.True(f.BtnSet.Enabled)
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each s As FormDeepSet In Application.OpenForms.OfType(Of FormDeepSet)().ToList()
                                       If Not s.Visible Then Continue For
                                       s.txtDepth.Text = "3"
                                       s.chkZup.Checked = True : s.txtZup.Text = "1"
                                       s.chkDwell.Checked = True : s.txtDwell.Text = "M00" & vbCrLf & "G04X1.0"
                                       s.OK_Button.PerformClick()
                                   Next
                               End Sub
            t.Start()
            f.BtnSet.PerformClick()
            t.Dispose()
            Assert.Equal("完了！", Start(f).Last())
        End Using
        Dim rough As String = File.ReadAllText(dir & "\R.nc")
        Assert.Contains("(DEPTH AT 1 TIME: 3.00  Z UP POINT: 1.00 UP  INSERT: M00 G04X1.0 )", rough)
        ' Layer 1 to Z-3 in steps of 2, up to Z1 (Zv + 1), the lines, layer 2 from Z-3 to Z-5.
        Assert.Contains(String.Join(Environment.NewLine, "(-- INTERVAL --)", "G00Z1.000", "M00", "G04X1.0", "G00Z-1.000", "G01Z-3.000"), rough)
        Assert.Contains("(--- Z -3.000 ---)", rough)
        Assert.Contains("(--- Z -5.000 ---)", rough)
        Assert.Equal(2, rough.Split({"(-- INTERVAL --)"}, StringSplitOptions.None).Length)   ' two layers
        CommonModule.DeepMode = 0
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub RoughingPreviewDrawsTheToolPath()
        Dim dir As String = NewDir()
        Using f As FormSikakuana = OpenFilled(dir)
            Start(f)
            Assert.True(FormJobs.Shown(Of FormGraphCircle, Integer)(f.BtnDisp, Function(g) FormJobs.Pixels(g.PictureBox1, Color.Cyan)) > 0)
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub TimeEstimatesTheRoughingProgram()
        Dim dir As String = NewDir()
        DispModule.FastX = 6000 : DispModule.FastY = 6000 : DispModule.FastZ = 3000
        DispModule.G00Hosei = 0 : DispModule.G01Hosei = 0
        Using f As FormSikakuana = OpenFilled(dir)
            Start(f)
            Dim total As String = FormJobs.Shown(Of FormNcTime, String)(f.BtnTimeA, Function(t) t.LblTotal.Text)
            Assert.Equal(TimeSpan.FromSeconds(Math.Round(DispModule.TotalTime)).ToString("h\:mm\:ss"), total)
            Assert.True(DispModule.TotalTime > 0)
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PointListWrittenClearedReadBackInsertedAndZSet()
        Dim dir As String = NewDir()
        Using f As FormSikakuana = OpenFilled(dir), d As New Dialogs
            f.DataGridView1.Rows.Add(-5.5, 7.0, 0.0, 30.0)
            d.FileName = Path.Combine(dir, "pts.txt")
            f.btnWrite.PerformClick()
            Assert.Equal({"10 20 0 0", "-5.5 7 0 30"}, File.ReadAllLines(d.FileName))
            f.btnClear.PerformClick()
            f.rbnUnit1.Checked = True : f.rbnNoNC.Checked = True
            f.btnRead.PerformClick()
            Assert.Equal(-5.5, CDbl(f.DataGridView1(0, 1).Value))
            Assert.Equal(30.0, CDbl(f.DataGridView1(3, 1).Value))
            f.DataGridView1.CurrentCell = f.DataGridView1(0, 1)
            f.btnInsert.PerformClick()
            Assert.Equal("0", f.DataGridView1(0, 1).Value)
            f.TextZ.Text = "-3"
            f.btnInputZ.PerformClick()
            Assert.Equal(-3.0, CDbl(f.DataGridView1(2, 0).Value))
            Assert.Equal({"2 件読み込みました。", "データは 1 行です。"}, d.Messages)
            ' Read again onto those three rows: only the file's two lines are counted.
            f.btnRead.PerformClick()
            Assert.Equal("2 件読み込みました。", d.Messages.Last())
            ' Text that is not a number gives a message, not an exception.
            f.TextZ.Text = "x"
            f.btnInputZ.PerformClick()
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EditOpensTheProgramInTheEditor()
        Dim dir As String = NewDir()
        Dim log As String = FormJobs.EditorLog(dir)
        Using f As FormSikakuana = OpenFilled(dir)
            f.btnEditF.PerformClick()
            Assert.Equal(dir & "\F.nc", FormJobs.Edited(log))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EntriesAreKeptOnClosingAndReadOnOpening()
        ' Closing writes Shikaku.ini and ShikakuData.ini into Curdr; Load reads them from the exe's folder.
        Dim dir As String = Application.StartupPath
        Dim f As FormSikakuana = OpenFilled(dir)
        f.txtCornerR.Text = "7"
        f.Close()
        Dim g As New FormSikakuana
        g.Show()
        Assert.Equal("7", g.txtCornerR.Text)
        Assert.Equal(10.0, CDbl(g.DataGridView1(0, 0).Value))
        g.Dispose()
        File.Delete(dir & "\Shikaku.ini") : File.Delete(dir & "\ShikakuData.ini")
    End Sub

End Class
