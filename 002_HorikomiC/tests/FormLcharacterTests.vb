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

    <Fact>
    Public Sub StartWritesRoughingFinishAndCheckPrograms()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Using f As HorikomiC.FormLcharacter = Open(dir), d As New Dialogs
            ' Dialog4kaku2 (whole pocket or outside only) opens as the slot is wider than 1.5 tools.
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim dlg = Application.OpenForms.OfType(Of HorikomiC.Dialog4kaku2)().FirstOrDefault(Function(x) x.Visible)
                                   If dlg IsNot Nothing Then dlg.OK_Button.PerformClick()
                               End Sub
            t.Start()
            f.btnExe.PerformClick()
            t.Dispose()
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
        For Each n As String In {"L_R.nc", "L_F.nc", "L_C.nc"}
            File.Delete(dir & "\" & n)
        Next
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub BlankEntryIsRefusedAndNothingWritten()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Using f As HorikomiC.FormLcharacter = Open(dir), d As New Dialogs
            f.txtCornerR.Text = ""
            f.btnExe.PerformClick()
            Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。"}, d.Messages)
        End Using
        Assert.False(File.Exists(dir & "\L_R.nc") Or File.Exists(dir & "\L_F.nc") Or File.Exists(dir & "\L_C.nc"))
        Directory.Delete(dir, True)
    End Sub

End Class
