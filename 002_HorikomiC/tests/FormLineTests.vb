<Collection("UI")>
Public Class FormLineTests

    ' Line of 40 × 20 from X10 Y20, tool 10, approach 5, 4 deep; cut widths 50 % and 80 % of the tool.
    Private Shared Function Open(dir As String) As HorikomiC.FormLine
        HorikomiC.English = False
        HorikomiC.StdHi = 50 : HorikomiC.MaxHi = 80
        Dim f As New HorikomiC.FormLine
        f.Show()
        HorikomiC.Curdr = dir   ' Load has set it to the exe's folder
        f.btnClear.PerformClick()
        Dim boxes() As TextBox = {f.txtDia, f.txtD, f.txtPitch, f.txtFeed, f.txtSpeed, f.txtD2, f.txtKaisu, f.txtFeed2, f.txtSpeed2,
                                  f.txtZrapid, f.txtZFchange, f.txtRH, f.txtFH, f.txtYoko, f.txtTate, f.txtAppr}
        Dim values() As String = {"10", "0", "2", "300", "1000", "0", "1", "200", "1200", "50", "0", "4", "4", "40", "20", "5"}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
        f.rbnSame.Checked = True
        f.DataGridView1.Rows.Add(10.0, 20.0, 0.0, 0.0)
        f.txtDir.Text = dir : f.txtFile.Text = "R.nc" : f.txtFile2.Text = "F.nc" : f.txtFile3.Text = "C.nc"
        Return f
    End Function

    ' START, with Dialog4kaku2 (the length 20 is over 0.9 tool) answered OK: the whole width in strips;
    ' the rough depth is roughH when given.
    Private Shared Function Started(dir As String, Optional roughH As String = Nothing) As HorikomiC.FormLine
        Dim f As HorikomiC.FormLine = Open(dir)
        If roughH IsNot Nothing Then f.txtRH.Text = roughH
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim dlg = Application.OpenForms.OfType(Of HorikomiC.Dialog4kaku2)().FirstOrDefault(Function(x) x.Visible)
                               If dlg IsNot Nothing Then dlg.OK_Button.PerformClick()
                           End Sub
        t.Start()
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Equal({"データは 1 行です。", "完了！"}, d.Messages)
        End Using
        t.Dispose()
        Return f
    End Function

    Private Shared Function NewDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    <Fact>
    Public Sub StartRefusesABlankThenWritesTheLineInStrips()
        Dim dir As String = NewDir()
        Using f As HorikomiC.FormLine = Open(dir), d As New Dialogs
            f.txtAppr.Text = ""
            f.btnExe.PerformClick()
            Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。"}, d.Messages)
            Assert.False(File.Exists(dir & "\R.nc"))
        End Using
        Started(dir).Close()
        ' In at Y20 + 20 + 5, then strips of 5 (20 / 50 % of 10) from Y20 + 5, turning at X10 and X50.
        Assert.Contains(String.Join(Environment.NewLine, "G00X10.000Y45.000", "G00Z0.000", "(--- Z -2.000 ---)", "G01Z-2.000",
                                    "G01X10.000Y25.000", "G01X50.000Y25.000", "(-- INNER --)", "G01X50.000Y30.000",
                                    "G01X10.000Y30.000", "G01X10.000Y35.000"), File.ReadAllText(dir & "\R.nc"))
        Assert.Contains("G01Z-4.000" & Environment.NewLine & "(-- 1 TIMES --)", File.ReadAllText(dir & "\F.nc"))
        Assert.Contains("M01", File.ReadAllText(dir & "\C.nc"))
        ' Rough depth 1, below the pitch 2: one pass at Z-1 (the programs deleted first: no overwrite question).
        Array.ForEach(Directory.GetFiles(dir, "*.nc"), AddressOf File.Delete)
        Started(dir, "1").Close()
        Assert.Contains("(--- Z -1.000 ---)" & Environment.NewLine & "G01Z-1.000", File.ReadAllText(dir & "\R.nc"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PreviewsDrawTheToolPath()
        Dim dir As String = NewDir()
        Using f As HorikomiC.FormLine = Started(dir)
            For Each b As Button In {f.BtnDisp, f.BtnDisp2, f.btnKakunin}
                Assert.True(FormJobs.Shown(Of HorikomiC.FormGraphCircle, Integer)(b, Function(g) FormJobs.Pixels(g.PictureBox1, Color.Cyan)) > 0)
            Next
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub RoughingTimeIsShown()
        DispModule.FastX = 60000 : DispModule.FastY = 60000 : DispModule.FastZ = 60000
        DispModule.G00Hosei = 0 : DispModule.G01Hosei = 0
        Dim dir As String = NewDir()
        Using f As HorikomiC.FormLine = Started(dir)
            ' Two depths of 2 + 20 + 4 × 40 + 3 × 5 fed at F300, 5 back between them: 399 mm, 79.8 s;
            ' the rapids add 0.2 s.
            Assert.Equal("0:01:20", FormJobs.Shown(Of HorikomiC.FormNcTime, String)(f.BtnTimeA, Function(t) t.LblTotal.Text))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PointListIsWrittenReadFilledAndInserted()
        Dim dir As String = NewDir()
        Using f As HorikomiC.FormLine = Open(dir), d As New Dialogs
            d.FileName = Path.Combine(dir, "pts.txt")
            f.btnWrite.PerformClick()
            f.btnClear.PerformClick()
            f.rbnUnit1.Checked = True : f.rbnNoNC.Checked = True
            f.btnRead.PerformClick()
            f.TextZ.Text = "-3" : f.TextA.Text = "30"
            f.btnInputZ.PerformClick()
            Assert.Equal({"1 件読み込みました。", "データは 1 行です。"}, d.Messages)
            Assert.Equal({10.0, 20.0, -3.0, 30.0}, Enumerable.Range(0, 4).Select(Function(c) CDbl(f.DataGridView1(c, 0).Value)))
            f.DataGridView1.CurrentCell = f.DataGridView1(0, 0)
            f.btnInsert.PerformClick()
            Assert.Equal("0", f.DataGridView1(0, 0).Value)
            Assert.Equal(10.0, f.DataGridView1(0, 1).Value)
            ' Text that is not a number gives a message, not an exception.
            f.TextZ.Text = "x"
            f.btnInputZ.PerformClick()
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EditOpensTheRoughingProgram()
        Dim dir As String = NewDir()
        Dim log As String = FormJobs.EditorLog(dir)
        Using f As HorikomiC.FormLine = Open(dir)
            f.btnEditR.PerformClick()
            Assert.Equal(dir & "\R.nc", FormJobs.Edited(log))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EntriesAreKeptOnClosing()
        ' The form writes its .ini files into Curdr on closing and reads them from the exe's folder.
        Dim dir As String = NewDir()
        Dim f As HorikomiC.FormLine = Open(dir)
        f.txtAppr.Text = "7.5"
        HorikomiC.Curdr = Application.StartupPath
        Try
            f.Close()
            Using g As New HorikomiC.FormLine
                g.Show()
                Assert.Equal("7.5", g.txtAppr.Text)
                Assert.True(g.rbnSame.Checked)
                Assert.Equal(20.0, g.DataGridView1(1, 0).Value)
            End Using
        Finally
            File.Delete(Path.Combine(Application.StartupPath, "LineOff.ini"))
            File.Delete(Path.Combine(Application.StartupPath, "LineOffData.ini"))
        End Try
        Directory.Delete(dir, True)
    End Sub

End Class
