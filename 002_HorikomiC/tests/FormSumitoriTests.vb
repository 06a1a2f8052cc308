Imports HorikomiC

<Collection("UI")>
Public Class FormSumitoriTests

    ' The corner form on a new temp folder: pocket 40 × 30 at X10 Y20, tool 6, corner R 5 after a
    ' previous tool of R 5, extend 2; only the right-down corner is cut (Type1), G92 on.
    Private Function OpenFilled(ByRef dir As String) As FormSumitori
        dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim f As New FormSumitori
        f.Show()
        CommonModule.Curdr = dir
        CommonModule.English = False
        f.btnClear.PerformClick()
        Dim boxes() As TextBox = {f.txtDia, f.txtD, f.txtPitch, f.txtFeed, f.txtSpeed, f.txtD2, f.txtKaisu, f.txtFeed2, f.txtSpeed2, f.txtZrapid,
                                  f.txtAprR, f.txtZFchange, f.txtRH, f.txtFH, f.txtYoko, f.txtTate, f.txtCornerR, f.txtSpace, f.txtExtend, f.txtPreToolR}
        Dim values() As String = {"6", "0", "2", "60", "1000", "0", "1", "200", "1200", "50", "0", "2", "4", "4", "40", "30", "5", "1", "2", "5"}
        For i As Integer = 0 To boxes.Length - 1
            boxes(i).Text = values(i)
        Next
        f.CmboxRD.Text = "Type1" : f.CmboxRU.Text = "Type0" : f.CmboxLU.Text = "Type0" : f.CmboxLD.Text = "Type0"
        f.RdoBtnYes.Checked = True
        f.DataGridView1.Rows.Add(10.0, 20.0, 0.0, 90.0)
        f.txtDir.Text = dir
        f.txtFile.Text = "R.nc" : f.txtFile2.Text = "F.nc" : f.txtFile3.Text = "C.nc"
        Return f
    End Function

    ' Opens the filled form and runs START.
    Private Function Started(ByRef dir As String) As FormSumitori
        Dim f As FormSumitori = OpenFilled(dir)
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Equal({"データは 1 行です。", "完了！"}, d.Messages)
        End Using
        Return f
    End Function

    <Fact>
    Public Sub StartWritesTheCornerArcInRoughingFinishAndCheck()
        Dim dir As String = Nothing
        Dim f As FormSumitori = Started(dir)
        ' Corner (30, 5) of the pocket, turned 90 degrees about the row (10, 20), tool R 3: along x = 22
        ' to y = 35, arc of R 5 - 3 about (20, 35), along y = 37.
        Dim arc As String = String.Join(Environment.NewLine, "G01X22.000Y35.000", "G03X20.000Y37.000I-2.000J0.000", "G01X18.000Y37.000")
        Dim rough As String = File.ReadAllText(dir & "\R.nc")
        Assert.Contains(String.Join(Environment.NewLine, "G00X20.000Y33.000", "G00Z2.000", "G01Z0.000", "(--- Z -2.000 ---)", "G01X22.000Y33.000Z-2.000", arc), rough)
        Assert.Contains("G01X22.000Y33.000Z-4.000", rough)
        Assert.Contains(String.Join(Environment.NewLine, "G01Z-4.000", "( 1 TIMES )", "G01X22.000Y33.000", arc), File.ReadAllText(dir & "\F.nc"))
        ' No approach arc (AprR 0): the check program goes straight to point 4, a G01 with no I or J.
        Dim check() As String = File.ReadAllLines(dir & "\C.nc")
        Assert.Contains("M01|M03|G01X22.000Y33.000|", String.Join("|", check))
        Assert.DoesNotContain(check, Function(l) l.StartsWith("G01") And (l.Contains("I") Or l.Contains("J")))
        ' Rough depth 1, below the pitch 2: each corner type cuts one pass at Z-1.
        f.txtRH.Text = "1"
        For Each t As String In {"Type1", "Type2", "Type3", "Type4"}
            f.CmboxRD.Text = t
            Using d As New Dialogs
                f.btnExe.PerformClick()
                Assert.Equal({"データは 1 行です。", "ファイル名が既に存在します。上書きしますか？", "完了！"}, d.Messages)
            End Using
            Assert.True(File.ReadAllText(dir & "\R.nc").Contains("(--- Z -1.000 ---)"), t)
        Next
        ' With the list emptied the one position is X0 Y0 Z0, not the row of the run before.
        f.btnClear.PerformClick()
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Equal("切削データがありません。Ｘ０Ｙ０Ｚ０で作成します。", d.Messages.First())
        End Using
        Assert.Equal({0.0, 0.0, 0.0, 0.0}, {CommonModule.Xvv(1), CommonModule.Yvv(1), CommonModule.Zvv(1), CommonModule.Avv(1)})
        f.Close()
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub BlankEntryIsRefused()
        Dim dir As String = Nothing
        Using f As FormSumitori = OpenFilled(dir), d As New Dialogs
            f.txtCornerR.Text = ""
            f.btnExe.PerformClick()
            Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。"}, d.Messages)
        End Using
        Assert.False(File.Exists(dir & "\R.nc"))
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub RoughingPreviewDrawsThePath()
        Dim dir As String = Nothing
        Using f As FormSumitori = Started(dir)
            Assert.True(FormJobs.Shown(Of FormGraphSumitori, Integer)(f.BtnDisp, Function(g) FormJobs.Pixels(g.PictureBox1, Color.Cyan)) > 0)
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub TimeEstimatesRoughingAndRefusesAMissingFinish()
        Dim dir As String = Nothing
        DispModule.FastX = 6000 : DispModule.FastY = 6000 : DispModule.FastZ = 6000
        DispModule.G00Hosei = 0 : DispModule.G01Hosei = 0
        Using f As FormSumitori = Started(dir)
            ' Rapids 23 + 48 + 54 + 25 mm at 100 mm/s: 1.5 s; at F60 (1 mm/s) Z 2, two passes of
            ' 2.83 + 2 + π + 2 + 2 and the return 2.83 between them: 28.8 s.
            Assert.Equal("0:00:30", FormJobs.Shown(Of FormNcTime, String)(f.BtnTimeA, Function(t) t.LblTotal.Text))
            File.Delete(dir & "\F.nc")
            Using d As New Dialogs
                f.BtnTimeS.PerformClick()
                Assert.Equal({"仕上ＮＣファイル名が存在しません。"}, d.Messages)
            End Using
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub PointListIsWrittenReadInsertedAndGivenOneZ()
        Dim dir As String = Nothing
        Using f As FormSumitori = OpenFilled(dir), d As New Dialogs
            f.DataGridView1.Rows.Add(-5.0, 7.5, -1.0, 90.0)
            d.FileName = Path.Combine(dir, "pts.txt")
            f.btnWrite.PerformClick()
            f.btnClear.PerformClick()
            f.rbnUnit1.Checked = True : f.rbnNoNC.Checked = True
            f.btnRead.PerformClick()
            Assert.Equal({"10 20 0 90", "-5 7.5 -1 90"}, File.ReadAllLines(Path.Combine(dir, "pts.txt")))
            ' A row inserted above the second ends the list: one Z goes into the first row only.
            f.DataGridView1.CurrentCell = f.DataGridView1(0, 1)
            f.btnInsert.PerformClick()
            f.TextZ.Text = "-3"
            f.btnInputZ.PerformClick()
            Assert.Equal({"2 件読み込みました。", "データは 1 行です。"}, d.Messages)
            Assert.Equal({-3.0, -1.0}, {CDbl(f.DataGridView1(2, 0).Value), CDbl(f.DataGridView1(2, 2).Value)})
            Assert.Equal({10.0, 90.0}, {CDbl(f.DataGridView1(0, 0).Value), CDbl(f.DataGridView1(3, 2).Value)})
            ' Text that is not a number gives a message, not an exception.
            f.TextZ.Text = "x"
            f.btnInputZ.PerformClick()
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EditOpensTheRoughingProgram()
        Dim dir As String = Nothing
        Using f As FormSumitori = OpenFilled(dir)
            Dim log As String = FormJobs.EditorLog(dir)
            f.btnEditR.PerformClick()
            Assert.Equal(dir & "\R.nc", FormJobs.Edited(log))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub EntriesAndRowsComeBackFromTheIniFiles()
        Dim dir As String = Nothing
        Dim f As FormSumitori = OpenFilled(dir)
        f.txtCornerR.Text = "5.5"
        CommonModule.Curdr = Application.StartupPath     ' where Load reads Sumitori.ini
        f.Close()
        Using g As New FormSumitori
            g.Show()
            Assert.Equal({"5.5", "Type0", dir}, {g.txtCornerR.Text, g.CmboxLU.Text, g.txtDir.Text})
            Assert.Equal(20.0, CDbl(g.DataGridView1(1, 0).Value))
        End Using
        File.Delete(Application.StartupPath & "\Sumitori.ini")
        File.Delete(Application.StartupPath & "\SumitoriData.ini")
        Directory.Delete(dir, True)
    End Sub

End Class
