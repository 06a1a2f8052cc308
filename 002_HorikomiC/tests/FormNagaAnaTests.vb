Imports HorikomiC

<Collection("UI")>
Public Class FormNagaAnaTests

    ' The long hole form on a new temp folder: tool 10 (0.5 left), width 60, length 20 (too short
    ' for the island dialog), approach R 6, one row at X100 Y50; START run first when start is set.
    Private Shared Function Open(ByRef dir As String, Optional start As Boolean = True) As FormNagaAna
        dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        CommonModule.English = False
        Dim f As New FormNagaAna
        f.Show()
        CommonModule.Curdr = dir
        f.btnClear.PerformClick()
        Dim boxes() As TextBox = {f.txtDia, f.txtD, f.txtPitch, f.txtFeed, f.txtSpeed, f.txtD2, f.txtKaisu, f.txtFeed2,
                                  f.txtSpeed2, f.txtZrapid, f.txtRr, f.txtZFchange, f.txtRH, f.txtFH, f.txtYoko, f.txtTate}
        Dim values() As String = {"10", "0.5", "2", "300", "1000", "0", "1", "200", "1200", "50", "6", "2", "4", "4", "60", "20"}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
        f.DataGridView1.Rows.Add(100.0, 50.0, 0.0, 0.0)
        f.txtDir.Text = dir : f.txtFile.Text = "R.nc" : f.txtFile2.Text = "F.nc" : f.txtFile3.Text = "C.nc"
        If start Then
            Using d As New Dialogs
                f.btnExe.PerformClick()
                Assert.Equal({"データは 1 行です。", "完了！"}, d.Messages)
            End Using
        End If
        Return f
    End Function

    <Fact>
    Public Sub StartWritesRoughingFinishAndCheckPrograms()
        Dim dir As String = Nothing
        Dim f As FormNagaAna = Open(dir)
        ' Tool centre: half length 9.5 - 5 = 4.5, straight to ±(29.5 - 5 - 4.5) = ±20; approach
        ' R 6 - 5 = 1 from (0.707, 4.207).
        Dim rough As String = File.ReadAllText(dir & "\R.nc")
        Assert.Contains(String.Join(Environment.NewLine, "G00X100.000Y50.000", "G00Z2.000", "G01Z0.000", "G01X100.707Y54.207",
                                    "G03X100.000Y54.500I-0.707J-0.707", "(--- Z -2.000 ---)", "G01X80.000Y54.500Z-2.000",
                                    "G03X80.000Y45.500I0.000J-4.500", "G01X120.000Y45.500"), rough)
        Assert.Contains("(--- Z -4.000 ---)", rough)
        Assert.Contains("G01X80.000Y55.000", File.ReadAllText(dir & "\F.nc"))
        Assert.Contains("M01", File.ReadAllText(dir & "\C.nc"))
        ' Rough depth 1, below the pitch 2: one pass at Z-1.
        f.txtRH.Text = "1"
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Equal({"データは 1 行です。", "ファイル名が既に存在します。上書きしますか？", "完了！"}, d.Messages)
        End Using
        f.Close()
        Assert.Contains("(--- Z -1.000 ---)" & Environment.NewLine & "G01X80.000Y54.500Z-1.000", File.ReadAllText(dir & "\R.nc"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub BlankEntryIsRefusedAndNothingWritten()
        Dim dir As String = Nothing
        Using f As FormNagaAna = Open(dir, False), d As New Dialogs
            f.txtTate.Text = ""
            f.btnExe.PerformClick()
            Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。"}, d.Messages)
        End Using
        Assert.Empty(Directory.GetFiles(dir, "*.nc"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub RoughingPreviewDrawsThePath()
        Dim dir As String = Nothing
        Using f As FormNagaAna = Open(dir)
            Assert.True(FormJobs.Shown(Of FormGraphCircle, Integer)(f.BtnDisp, Function(g) FormJobs.Pixels(g.PictureBox1, Color.Cyan)) > 0)
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub TimeEstimatesTheRoughingProgram()
        Dim dir As String = Nothing
        DispModule.FastX = 6000 : DispModule.FastY = 6000 : DispModule.FastZ = 3000
        DispModule.G00Hosei = 0 : DispModule.G01Hosei = 0 : DispModule.Pmd(1) = 0 : DispModule.Pmd(2) = 0
        Using f As FormNagaAna = Open(dir)
            ' Rapids 1 + 0.96 + 1.08 + 1 s; feed 337.13 mm at F300 (plunge 2, approach and exit
            ' 4.27 + 0.79 each, two ramped laps of 108.37 and the last of 108.27) 67.43 s: 71.47 s.
            Assert.Equal("0:01:11", FormJobs.Shown(Of FormNcTime, String)(f.BtnTimeA, Function(t) t.LblTotal.Text))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PointListIsWrittenReadBackAndFilled()
        Dim dir As String = Nothing
        Using f As FormNagaAna = Open(dir, False), d As New Dialogs
            f.DataGridView1.Rows.Add(-10.5, 20.0, -1.0, 30.0)
            d.FileName = Path.Combine(dir, "pts.txt")
            f.btnWrite.PerformClick()
            f.btnClear.PerformClick()
            f.rbnUnit1.Checked = True : f.rbnNoNC.Checked = True
            f.btnRead.PerformClick()
            f.TextZ.Text = "-3"
            f.btnInputZ.PerformClick()
            f.DataGridView1.CurrentCell = f.DataGridView1(0, 1)
            f.btnInsert.PerformClick()
            Assert.Equal({"2 件読み込みました。", "データは 2 行です。"}, d.Messages)
            Dim rows = f.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))).ToArray()
            Assert.Equal({"100 50 -3 0", "0   ", "-10.5 20 -3 30", "   "}, rows)
            ' Text that is not a number gives a message, not an exception.
            f.TextZ.Text = "x"
            f.btnInputZ.PerformClick()
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EditOpensTheRoughingProgramInTheEditor()
        Dim dir As String = Nothing
        Using f As FormNagaAna = Open(dir, False)
            Dim log As String = FormJobs.EditorLog(dir)
            f.btnEditR.PerformClick()
            Assert.Equal(dir & "\R.nc", FormJobs.Edited(log))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EntriesAreKeptOnClosingAndReadOnOpening()
        Dim dir As String = Nothing
        Dim f As FormNagaAna = Open(dir, False)
        ' Load reads the .ini files beside the program; closing writes them into Curdr.
        CommonModule.Curdr = Application.StartupPath
        f.Close()
        Dim g As New FormNagaAna
        g.Show()
        Dim kept() As String = {g.txtYoko.Text, g.txtDir.Text, CStr(g.DataGridView1(0, 0).Value)}
        g.Close()
        File.Delete(Path.Combine(Application.StartupPath, "Nagaana.ini"))
        File.Delete(Path.Combine(Application.StartupPath, "NagaanaData.ini"))
        Assert.Equal({"60", dir, "100"}, kept)
        Directory.Delete(dir, True)
    End Sub

End Class
