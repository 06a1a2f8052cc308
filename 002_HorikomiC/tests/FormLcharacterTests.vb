<Collection("UI")>
Public Class FormLcharacterTests

    ' Fills the L slot entries (tool 10, width 40, length 30, corner R 8, one row at X100 Y50) and
    ' points the folder at a new temp folder.
    Private Shared Function Open(dir As String) As HorikomiC.FormLcharacter
        HorikomiC.English = False
        HorikomiC.StdHi = 40
        HorikomiC.MaxHi = 60
        Dim f As New HorikomiC.FormLcharacter
        f.Show()
        HorikomiC.Curdr = dir   ' Load has set it to the exe's folder
        f.btnClear.PerformClick()
        Dim boxes() As TextBox = {f.txtDia, f.txtD, f.txtPitch, f.txtFeed, f.txtSpeed, f.txtD2, f.txtKaisu, f.txtFeed2, f.txtSpeed2,
                                  f.txtZrapid, f.txtZFchange, f.txtRH, f.txtFH, f.txtYoko, f.txtTate, f.txtCornerR, f.txtAppr}
        Dim values() As String = {"10", "0", "2", "300", "1000", "0", "1", "200", "1200", "50", "5", "4", "4", "40", "30", "8", "5"}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
        f.txtDir.Text = dir
        f.txtFile.Text = "L_R.nc"
        f.txtFile2.Text = "L_F.nc"
        f.txtFile3.Text = "L_C.nc"
        f.DataGridView1.Rows.Add(100.0, 50.0, 0.0, 0.0)
        Return f
    End Function

    ' Clicks START; Dialog4kaku2 (whole pocket or outside only) opens as the slot is wider than
    ' 1.5 tools and is answered OK (whole pocket).
    Private Shared Sub Start(f As HorikomiC.FormLcharacter)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim dlg = Application.OpenForms.OfType(Of HorikomiC.Dialog4kaku2)().FirstOrDefault(Function(x) x.Visible)
                               If dlg IsNot Nothing Then dlg.OK_Button.PerformClick()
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
        Using f As HorikomiC.FormLcharacter = Open(dir), d As New Dialogs
            Start(f)
            Assert.Equal({"データは 1 行です。", "完了！"}, d.Messages)
        End Using
        ' The form joins folder and name with "\" (MONO_IOMAP maps it); the test reads the same way.
        Dim rough As String = File.ReadAllText(dir & "\L_R.nc")
        ' Approach at X(100+40+5) Y(50+30), the corner arc of R 8 less the tool radius, inner rings.
        Assert.Contains("G00X145.000Y80.000", rough)
        Assert.Contains(String.Join(Environment.NewLine, "G01Z-4.000", "G01X140.000Y80.000", "G01X105.000Y80.000",
                                    "G01X105.000Y58.000", "G03X108.000Y55.000I3.000J0.000"), rough)
        Assert.Contains("(-- INNER --)", rough)
        Assert.Contains("(-- 1 TIMES --)", File.ReadAllText(dir & "\L_F.nc"))
        Assert.Contains("M01", File.ReadAllText(dir & "\L_C.nc"))
        ' Rough depth 1, below the pitch 2: one pass at Z-1.
        Using f As HorikomiC.FormLcharacter = Open(dir), d As New Dialogs
            f.txtRH.Text = "1"
            Start(f)
            Assert.Equal({"データは 1 行です。", "ファイル名が既に存在します。上書きしますか？", "完了！"}, d.Messages)
        End Using
        Assert.Contains("(--- Z -1.000 ---)" & Environment.NewLine & "G01Z-1.000", File.ReadAllText(dir & "\L_R.nc"))
        For Each n As String In {"L_R.nc", "L_F.nc", "L_C.nc"}
            File.Delete(dir & "\" & n)
        Next
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub BlankEntryIsRefusedAndNothingWritten()
        Dim dir As String = NewDir()
        Using f As HorikomiC.FormLcharacter = Open(dir), d As New Dialogs
            f.txtCornerR.Text = ""
            f.btnExe.PerformClick()
            Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。"}, d.Messages)
        End Using
        Assert.False(File.Exists(dir & "\L_R.nc") Or File.Exists(dir & "\L_F.nc") Or File.Exists(dir & "\L_C.nc"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PreviewsDrawOutlineAndToolPath()
        Dim dir As String = NewDir()
        Using f As HorikomiC.FormLcharacter = Open(dir), d As New Dialogs
            Start(f)
            ' The program's path in cyan (File10), the slot's outline in magenta (File9).
            For Each b As Button In {f.BtnDisp, f.BtnDisp2, f.btnKakunin}
                Dim px() As Integer = FormJobs.Shown(Of HorikomiC.FormGraphCircle, Integer())(b, Function(g) {FormJobs.Pixels(g.PictureBox1, Color.Cyan), FormJobs.Pixels(g.PictureBox1, Color.Magenta)})
                Assert.True(px(0) > 0 And px(1) > 0, b.Name)
            Next
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub TimeShowsTheEstimateOfEachProgram()
        Dim dir As String = NewDir()
        HorikomiC.FastX = 5000 : HorikomiC.FastY = 5000 : HorikomiC.FastZ = 2000
        HorikomiC.G00Hosei = 0 : HorikomiC.G01Hosei = 0
        Using f As HorikomiC.FormLcharacter = Open(dir), d As New Dialogs
            Start(f)
            For Each p In {(f.BtnTimeA, "L_R.nc"), (f.BtnTimeS, "L_F.nc")}
                Dim shown As String = FormJobs.Shown(Of HorikomiC.FormNcTime, String)(p.Item1, Function(t) t.LblFile.Text & " " & t.LblTotal.Text)
                Assert.Equal(0, HorikomiC.GetNcTime(dir & "\" & p.Item2))
                Assert.Equal(p.Item2 & " " & TimeSpan.FromSeconds(Math.Round(HorikomiC.TotalTime)).ToString("h\:mm\:ss"), shown)
            Next
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PointListIsWrittenReadBackAndFilled()
        Dim dir As String = NewDir()
        Using f As HorikomiC.FormLcharacter = Open(dir), d As New Dialogs
            f.DataGridView1.Rows.Add(-20.5, 7.0, -1.0, 45.0)
            d.FileName = Path.Combine(dir, "pts.txt")
            f.btnWrite.PerformClick()
            Assert.Equal({"100 50 0 0", "-20.5 7 -1 45"}, File.ReadAllLines(d.FileName))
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
            Assert.Equal({"0 5 -3 30", "100 50 -3 30", "-20.5 7 -3 30"}, rows)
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
        Using f As HorikomiC.FormLcharacter = Open(dir)
            For Each p In {(f.btnEditR, "L_R.nc"), (f.btnEditF, "L_F.nc"), (f.btnEditC, "L_C.nc")}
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
            Dim f As HorikomiC.FormLcharacter = Open(dir)
            f.txtCornerR.Text = "7.5"
            f.rbnUnit1000.Checked = True : f.rbnRapid.Checked = True
            HorikomiC.Curdr = Application.StartupPath   ' closing writes into Curdr, Load reads here
            f.Close()
            Using g As New HorikomiC.FormLcharacter
                g.Show()
                Assert.Equal({"7.5", dir, "L_C.nc"}, {g.txtCornerR.Text, g.txtDir.Text, g.txtFile3.Text})
                Assert.True(g.rbnUnit1000.Checked And g.rbnRapid.Checked And g.RdoBtnNo.Checked)
                Assert.Equal(100.0, g.DataGridView1(0, 0).Value)
            End Using
        Finally
            File.Delete(Application.StartupPath & "\Lslot.ini")
            File.Delete(Application.StartupPath & "\LslotData.ini")
        End Try
        Directory.Delete(dir, True)
    End Sub

End Class
