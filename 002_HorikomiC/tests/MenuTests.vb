Imports HorikomiC

<Collection("UI")>
Public Class MenuTests

    Private Shared Function TempDir() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    End Function

    <Fact>
    Public Sub ParametersSetStoresAndCancelLeaves()
        CommonModule.English = False
        CommonModule.UseEditor = GetType(MenuTests).Assembly.Location
        DispModule.FastX = 1000 : CommonModule.StdHi = 40
        Dim f As New FormSet
        f.Show()
        Assert.Equal("1000", f.txtFastX.Text)
        f.txtFastX.Text = "8000" : f.txtStdHi.Text = "55"
        f.btnCancel.PerformClick()
        Assert.Equal(1000, DispModule.FastX)
        f = New FormSet
        f.Show()
        f.txtFastX.Text = "8000" : f.txtStdHi.Text = "55" : f.txtG01.Text = "0.25"
        f.btnEnd.PerformClick()
        Assert.Equal(8000, DispModule.FastX)
        Assert.Equal(55, CommonModule.StdHi)
        Assert.Equal(0.25, DispModule.G01Hosei)
        Assert.Equal(GetType(MenuTests).Assembly.Location, CommonModule.UseEditor)
    End Sub

    <Fact>
    Public Sub MaintenanceListsWritesAndRefusesDeletingHere()
        CommonModule.English = False
        Dim dir As String = TempDir()
        Dim f As New UserFormMente
        Using d As New Dialogs
            f.Show()
            Assert.Contains("顧客名　　　　 ＝　ExampleCustomer", f.ListBox1.Items.Cast(Of String)())
            d.FileName = Path.Combine(dir, "list.txt")
            f.btnMente.PerformClick()
            Assert.Equal(f.ListBox1.Items.Cast(Of String)().ToArray(), File.ReadAllLines(d.FileName))
            d.FileName = Path.Combine(dir, "pc.txt")
            f.btnYes.PerformClick()
            Assert.Contains("Interface information ", File.ReadAllLines(d.FileName))
            Assert.Equal(2, d.Messages.Where(Function(m) m = "ファイルを作成しました。").Count())

            Assert.False(f.btnDel.Enabled)
            f.TxtKey.Text = "#DEL"
            d.Answer = "Yes"
            f.btnDel.PerformClick()
            Assert.Equal("このパソコンのライセンスではありません。", d.Messages.Last())
        End Using
        f.Close()
    End Sub
End Class
