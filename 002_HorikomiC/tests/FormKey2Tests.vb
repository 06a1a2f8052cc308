<Collection("UI")>
Public Class FormKey2Tests

    ' Keyway 2 with tools of 10, one row: a 40 × 20 keyway at X20 Y10 turned 90°, 4 deep.
    Private Shared Function Open(dir As String) As HorikomiC.FormKey2
        HorikomiC.English = False
        Dim f As New HorikomiC.FormKey2
        f.Show()
        HorikomiC.Curdr = dir   ' Load has set it to the exe's folder
        f.btnClear.PerformClick()
        Dim boxes() As TextBox = {f.txtDia, f.txtD, f.txtPitch, f.txtFeed, f.txtSpeed, f.txtDia2, f.txtD2, f.txtKaisu,
                                  f.txtFeed2, f.txtSpeed2, f.txtZrapid, f.txtRr, f.txtZFchange}
        Dim values() As String = {"10", "0", "2", "300", "1000", "10", "0", "1", "200", "1200", "50", "0", "0"}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
        f.DataGridView1.Rows.Add(20.0, 10.0, 0.0, 90.0, 40.0, 20.0, 4.0, 4.0)
        f.txtDir.Text = dir : f.txtFile.Text = "R.nc" : f.txtFile2.Text = "F.nc" : f.txtFile3.Text = "C.nc"
        Return f
    End Function

    ' START on the filled form: one row, done.
    Private Shared Function Started(dir As String) As HorikomiC.FormKey2
        Dim f As HorikomiC.FormKey2 = Open(dir)
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Equal({"データは 1 行です。", "完了！"}, d.Messages)
        End Using
        Return f
    End Function

    Private Shared Function NewDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    <Fact>
    Public Sub StartRefusesABlankThenWritesTheTurnedKeyway()
        Dim dir As String = NewDir()
        Using f As HorikomiC.FormKey2 = Open(dir), d As New Dialogs
            f.txtPitch.Text = ""
            f.btnExe.PerformClick()
            Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。"}, d.Messages)
            Assert.False(File.Exists(dir & "\R.nc"))
        End Using
        Dim g As HorikomiC.FormKey2 = Started(dir)
        ' Turned 90°: the straight run is along Y; the start of the lap (-10, 5) becomes (-5, -10).
        Assert.Contains(String.Join(Environment.NewLine, "G01X15.000Y10.000", "(--- Z -2.000 ---)", "G01X15.000Y0.000Z-2.000",
                                    "G03X25.000Y0.000I5.000J0.000", "G01X25.000Y20.000", "G03X15.000Y20.000I-5.000J0.000"),
                        File.ReadAllText(dir & "\R.nc"))
        Assert.Contains("(-- LAST --)", File.ReadAllText(dir & "\R.nc"))
        Assert.Contains("G00Z0.000" & Environment.NewLine & "G01Z-4.000", File.ReadAllText(dir & "\F.nc"))
        Assert.Contains("M01", File.ReadAllText(dir & "\C.nc"))
        ' Rough depth 1, below the pitch 2: one lap at Z-1.
        g.DataGridView1(6, 0).Value = 1.0
        Using d As New Dialogs
            g.btnExe.PerformClick()
            Assert.Equal({"データは 1 行です。", "ファイル名が既に存在します。上書きしますか？", "完了！"}, d.Messages)
        End Using
        g.Close()
        Assert.Contains("(--- Z -1.000 ---)" & Environment.NewLine & "G01X15.000Y0.000Z-1.000", File.ReadAllText(dir & "\R.nc"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PreviewsDrawTheToolPath()
        Dim dir As String = NewDir()
        Using f As HorikomiC.FormKey2 = Started(dir)
            For Each b As Button In {f.BtnDisp, f.BtnDisp2, f.btnKakunin}
                Assert.True(FormJobs.Shown(Of HorikomiC.FormGraphCircle, Integer)(b, Function(g) FormJobs.Pixels(g.PictureBox1, Color.Cyan)) > 0)
            Next
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub FinishTimeIsShown()
        DispModule.FastX = 60000 : DispModule.FastY = 60000 : DispModule.FastZ = 60000
        DispModule.G00Hosei = 0 : DispModule.G01Hosei = 0
        Dim dir As String = NewDir()
        Using f As HorikomiC.FormKey2 = Started(dir)
            ' Feeds at F200: 4 down, 5 + 5 in and out, 10 + 20 + 10 straight and two half circles of
            ' R5: 85.4 mm, 25.6 s; the rapids add 0.2 s.
            Assert.Equal("0:00:26", FormJobs.Shown(Of HorikomiC.FormNcTime, String)(f.BtnTimeS, Function(t) t.LblTotal.Text))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PointListIsWrittenReadFilledAndInserted()
        Dim dir As String = NewDir()
        Using f As HorikomiC.FormKey2 = Open(dir), d As New Dialogs
            d.FileName = Path.Combine(dir, "pts.txt")
            f.btnWrite.PerformClick()
            f.btnClear.PerformClick()
            f.rbnUnit1.Checked = True : f.rbnNoNC.Checked = True
            f.btnRead.PerformClick()
            f.TextZ.Text = "-3" : f.TextR.Text = "6"
            f.btnInputZ.PerformClick()
            Assert.Equal({"1 件読み込みました。", "データは 1 行です。"}, d.Messages)
            Assert.Equal({20.0, 10.0, -3.0, 90.0, 40.0, 20.0, 6.0, 4.0}, Enumerable.Range(0, 8).Select(Function(c) CDbl(f.DataGridView1(c, 0).Value)))
            ' Text that is not a number gives a message, not an exception.
            f.TextZ.Text = "x"
            f.btnInputZ.PerformClick()
            f.DataGridView1.CurrentCell = f.DataGridView1(0, 0)
            f.btnInsert.PerformClick()
            Assert.Equal("0", f.DataGridView1(0, 0).Value)
            Assert.Equal(20.0, f.DataGridView1(0, 1).Value)
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EditOpensTheFinishProgram()
        Dim dir As String = NewDir()
        Dim log As String = FormJobs.EditorLog(dir)
        Using f As HorikomiC.FormKey2 = Open(dir)
            f.btnEditF.PerformClick()
            Assert.Equal(dir & "\F.nc", FormJobs.Edited(log))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EntriesAreKeptOnClosing()
        ' The form writes its .ini files into Curdr on closing and reads them from the exe's folder.
        Dim dir As String = NewDir()
        Dim f As HorikomiC.FormKey2 = Open(dir)
        f.txtPitch.Text = "1.5"
        HorikomiC.Curdr = Application.StartupPath
        Try
            f.Close()
            Using g As New HorikomiC.FormKey2
                g.Show()
                Assert.Equal("1.5", g.txtPitch.Text)
                Assert.Equal(dir, g.txtDir.Text)
                Assert.Equal(40.0, g.DataGridView1(4, 0).Value)
            End Using
        Finally
            File.Delete(Path.Combine(Application.StartupPath, "Keymizo2.ini"))
            File.Delete(Path.Combine(Application.StartupPath, "KeymizoData2.ini"))
        End Try
        Directory.Delete(dir, True)
    End Sub

End Class
