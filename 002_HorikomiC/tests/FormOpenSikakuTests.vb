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

    <Fact>
    Public Sub StartWritesRoughingFinishAndCheckPrograms()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim f As FormOpenSikaku = Open(dir)
        ' The pocket is wide enough for the island dialog: answer it with its defaults (all, 5/8).
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim dlg = Application.OpenForms.OfType(Of Dialog4kaku)().FirstOrDefault(Function(x) x.Visible)
                               If dlg IsNot Nothing Then dlg.OK_Button.PerformClick()
                           End Sub
        t.Start()
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Equal({"データは 1 行です。", "完了！"}, d.Messages)
        End Using
        t.Dispose()
        ' The form joins dir & "\" & name; read that same path (MONO_IOMAP=all maps it into dir).
        ' Open end at X10+30, tool centre 5 (+0.2 roughing) inside the walls at Y20±20.
        Dim r As String = File.ReadAllText(dir & "\R.nc")
        Assert.Contains("G01X40.000Y34.800Z-2.000", r)
        Assert.Contains("(-- INNER --)", r)
        Dim s As String = String.Join("|", File.ReadAllLines(dir & "\F.nc"))
        Assert.Contains("G01X40.000Y35.000|G01X16.000Y35.000|G03X15.000Y34.000I0.000J-1.000", s)
        Assert.Contains("M01", File.ReadAllText(dir & "\C.nc"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub BlankEntryIsRefusedAndNothingWritten()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim f As FormOpenSikaku = Open(dir)
        f.txtCornerR.Text = ""
        Using d As New Dialogs
            f.btnExe.PerformClick()
            Assert.Equal({"空白のデータがあります。水色以外の空白部分を入力してください。"}, d.Messages)
        End Using
        Assert.False(File.Exists(dir & "\R.nc") OrElse File.Exists(dir & "\F.nc") OrElse File.Exists(dir & "\C.nc"))
        f.Dispose()
    End Sub
End Class
