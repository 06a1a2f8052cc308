Imports HorikomiC

<Collection("UI")>
Public Class FormKeyTests

    ' The keyway form on a new temp folder: tools 10, width 40, length 20, no approach arc, one
    ' keyway at X20 Y20 turned 90°; START run first when start is set.
    Private Shared Function Open(ByRef dir As String, Optional start As Boolean = True) As FormKey
        dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        CommonModule.English = False
        Dim f As New FormKey
        f.Show()
        CommonModule.Curdr = dir
        f.btnClear.PerformClick()
        Dim boxes() As TextBox = {f.txtDia, f.txtD, f.txtPitch, f.txtFeed, f.txtSpeed, f.txtDia2, f.txtD2, f.txtKaisu, f.txtFeed2,
                                  f.txtSpeed2, f.txtZrapid, f.txtRr, f.txtZFchange, f.txtRH, f.txtFH, f.txtYoko, f.txtTate}
        Dim values() As String = {"10", "0", "2", "300", "1000", "10", "0", "1", "200", "1200", "50", "0", "2", "4", "4", "40", "20"}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
        f.DataGridView1.Rows.Add(20.0, 20.0, 0.0, 90.0)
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
    Public Sub StartWritesTheTurnedKeywayPrograms()
        Dim dir As String = Nothing
        Dim f As FormKey = Open(dir)
        ' Tool centre unturned: (0, 5) to (-10, 5), arc to (-10, -5), along to (10, -5). Turned 90°
        ' about X20 Y20 the keyway runs along Y: (15, 20), (15, 10), (25, 10), (25, 30).
        Dim rough As String = File.ReadAllText(dir & "\R.nc")
        Assert.Contains(String.Join(Environment.NewLine, "G00X20.000Y20.000", "G00Z2.000", "G01Z0.000", "G01X15.000Y20.000",
                                    "(--- Z -2.000 ---)", "G01X15.000Y10.000Z-2.000", "G03X25.000Y10.000"), rough)
        Assert.Contains("G01X25.000Y30.000" & Environment.NewLine & "G03X15.000Y30.000", rough)
        Assert.Contains("(-- 1 TIMES --)" & Environment.NewLine & "G01X15.000Y10.000", File.ReadAllText(dir & "\F.nc"))
        Assert.Contains("M01", File.ReadAllText(dir & "\C.nc"))
        ' Rough depth 1, below the pitch 2: one lap at Z-1.
        f.txtRH.Text = "1"
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Equal({"データは 1 行です。", "ファイル名が既に存在します。上書きしますか？", "完了！"}, d.Messages)
        End Using
        f.Close()
        Assert.Contains("(--- Z -1.000 ---)" & Environment.NewLine & "G01X15.000Y10.000Z-1.000", File.ReadAllText(dir & "\R.nc"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub BlankOrNonNumericEntryIsRefusedAndNothingWritten()
        Dim dir As String = Nothing
        Using f As FormKey = Open(dir, False), d As New Dialogs
            f.txtDia2.Text = ""
            f.btnExe.PerformClick()
            f.txtDia2.Text = "x"
            f.btnExe.PerformClick()
            Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。", "数値以外のデータがあります。数値を入力してください。"}, d.Messages)
        End Using
        Assert.Empty(Directory.GetFiles(dir, "*.nc"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub FinishPreviewDrawsThePath()
        Dim dir As String = Nothing
        Using f As FormKey = Open(dir)
            Assert.True(FormJobs.Shown(Of FormGraphCircle, Integer)(f.BtnDisp2, Function(g) FormJobs.Pixels(g.PictureBox1, Color.Cyan)) > 0)
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub TimeEstimatesTheFinishProgram()
        Dim dir As String = Nothing
        DispModule.FastX = 6000 : DispModule.FastY = 6000 : DispModule.FastZ = 3000
        DispModule.G00Hosei = 0 : DispModule.G01Hosei = 0 : DispModule.Pmd(1) = 0 : DispModule.Pmd(2) = 0
        Using f As FormKey = Open(dir)
            ' Rapids 0.2 + 0.96 + 1.08 + 0.2 s; feed 87.42 mm at F200 (plunge 6, in and out 5 each, one
            ' lap of 20 + 20 and two half circles of R5) 26.22 s: 28.66 s.
            Assert.Equal("0:00:29", FormJobs.Shown(Of FormNcTime, String)(f.BtnTimeS, Function(t) t.LblTotal.Text))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PointListIsWrittenReadBackAndFilled()
        Dim dir As String = Nothing
        Using f As FormKey = Open(dir, False), d As New Dialogs
            f.DataGridView1.Rows.Add(-10.5, 20.0, -1.0, 30.0)
            d.FileName = Path.Combine(dir, "pts.txt")
            f.btnWrite.PerformClick()
            f.btnClear.PerformClick()
            f.rbnUnit1.Checked = True : f.rbnNoNC.Checked = True
            f.btnRead.PerformClick()
            f.TextA.Text = "45"
            f.btnInputZ.PerformClick()
            f.DataGridView1.CurrentCell = f.DataGridView1(0, 1)
            f.btnInsert.PerformClick()
            Assert.Equal({"2 件読み込みました。", "データは 2 行です。"}, d.Messages)
            Dim rows = f.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))).ToArray()
            Assert.Equal({"20 20 0 45", "0   ", "-10.5 20 -1 45", "   "}, rows)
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
    Public Sub EditOpensTheCheckProgramInTheEditor()
        Dim dir As String = Nothing
        Using f As FormKey = Open(dir, False)
            Dim log As String = FormJobs.EditorLog(dir)
            f.btnEditC.PerformClick()
            Assert.Equal(dir & "\C.nc", FormJobs.Edited(log))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EntriesAreKeptOnClosingAndReadOnOpening()
        Dim dir As String = Nothing
        Dim f As FormKey = Open(dir, False)
        ' Load reads the .ini files beside the program; closing writes them into Curdr.
        CommonModule.Curdr = Application.StartupPath
        f.Close()
        Dim g As New FormKey
        g.Show()
        Dim kept() As String = {g.txtDia2.Text, g.txtDir.Text, CStr(g.DataGridView1(3, 0).Value)}
        g.Close()
        File.Delete(Path.Combine(Application.StartupPath, "Keymizo.ini"))
        File.Delete(Path.Combine(Application.StartupPath, "KeymizoData.ini"))
        Assert.Equal({"10", dir, "90"}, kept)
        Directory.Delete(dir, True)
    End Sub

End Class
