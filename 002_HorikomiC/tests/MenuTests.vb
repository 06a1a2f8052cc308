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
        ' A bad number stores nothing, not even the fields before it.
        f = New FormSet
        f.Show()
        Using d As New Dialogs
            f.txtFastX.Text = "6000" : f.txtStdHi.Text = "5x"
            f.btnEnd.PerformClick()
            Assert.Equal({"数値を正しく入力してください。"}, d.Messages)
        End Using
        Assert.Equal(8000, DispModule.FastX)
        f.Close()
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
            d.FileName = Path.Combine(dir, "none", "pc.txt")
            f.btnYes.PerformClick()
            Assert.StartsWith("ＰＣ情報が書き込めません。", d.Messages.Last())

            Assert.False(f.btnDel.Enabled)
            f.TxtKey.Text = "#DEL"
            d.Answer = "Yes"
            f.btnDel.PerformClick()
            Assert.Equal("このパソコンのライセンスではありません。", d.Messages.Last())
        End Using
        f.Close()
    End Sub
    ' Opens the menu on the given Language.ini and Parameter.ini beside the program.
    Private Shared Function OpenMenu(language As String) As FormMain
        File.WriteAllText(Application.StartupPath & "\Language.ini", language)
        File.WriteAllLines(Application.StartupPath & "\Parameter.ini", {"ed", "7000", "6000", "3000", "0.5", "0.25", "50", "80"})
        Dim f As New FormMain
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub StartReadsTheSettingsAndEndWritesThemBack()
        Dim f As FormMain = OpenMenu("ENGLISH" & vbCrLf & "OFF")
        Assert.True(CommonModule.English)
        Assert.False(f.btnEnglish.Visible)
        Assert.Equal("RECTANGLE", f.btnSikaku.Text)
        Assert.Equal({7000, 6000, 3000}, {DispModule.FastX, DispModule.FastY, DispModule.FastZ})
        Assert.Equal({0.5, 0.25}, {DispModule.G00Hosei, DispModule.G01Hosei})
        Assert.Equal({"ed", "50", "80"}, {CommonModule.UseEditor, CStr(CommonModule.StdHi), CStr(CommonModule.MaxHi)})
        DispModule.FastX = 9000
        ' END closes the menu (and then ends the application, which a test can't): closing writes.
        f.Close()
        Assert.Equal({"ed", "9000", "6000", "3000", "0.5", "0.25", "50", "80"}, File.ReadAllLines(Application.StartupPath & "\Parameter.ini"))
        CommonModule.English = False
    End Sub

    ' Another thread holds the mutex as a running copy would: the new menu says so and closes
    ' without writing Parameter.ini.
    <Fact>
    Public Sub SecondCopySaysSoAndLeavesTheSettings()
        Dim ini As String = Application.StartupPath & "\Parameter.ini"
        File.WriteAllLines(ini, {"ed", "7000", "6000", "3000", "0.5", "0.25", "50", "80"})
        CommonModule.English = False
        CommonModule.Curdr = Application.StartupPath : DispModule.FastX = 9000
        ' The menus opened before on this thread still own the mutex (FormMain never releases it).
        Using m As New Threading.Mutex(False, "Horikomi2")
            Try
                Do : m.ReleaseMutex() : Loop
            Catch ex As ApplicationException
            End Try
        End Using
        Dim held As New Threading.ManualResetEvent(False), done As New Threading.ManualResetEvent(False)
        Dim other As New Threading.Thread(Sub()
                                              Using m As New Threading.Mutex(False, "Horikomi2")
                                                  Try
                                                      If Not m.WaitOne(5000) Then Return
                                                  Catch ex As Threading.AbandonedMutexException   ' its owner ended: ours now
                                                  End Try
                                                  held.Set()
                                                  done.WaitOne(30000)
                                                  m.ReleaseMutex()
                                              End Using
                                          End Sub) With {.IsBackground = True}
        other.Start()
        Try
            Assert.True(held.WaitOne(10000), "the mutex is held elsewhere")
            Using d As New Dialogs, f As New FormMain
                f.Show()
                Assert.Equal({"すでにアプリケーションが起動しています。"}, d.Messages)
            End Using
        Finally
            done.Set()
            other.Join(10000)
        End Try
        Assert.Equal({"ed", "7000", "6000", "3000", "0.5", "0.25", "50", "80"}, File.ReadAllLines(ini))
    End Sub

    <Fact>
    Public Sub LanguageButtonRelabelsTheMenuAndTheFormsOpenInIt()
        Dim f As FormMain = OpenMenu("JAPANESE" & vbCrLf & "ON")
        Assert.Equal("English", f.btnEnglish.Text)
        Assert.Equal("４角穴", f.btnSikaku.Text)
        f.btnEnglish.PerformClick()
        Assert.Equal("Japanese", f.btnEnglish.Text)
        Assert.Equal("RECTANGLE", f.btnSikaku.Text)
        Dim s As New FormSet
        s.Show()
        Assert.Equal("Parameter Set", s.Text)
        s.Dispose()
        f.btnEnglish.PerformClick()
        Assert.Equal("４角穴", f.btnSikaku.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub MachiningButtonsMeetTheLicenceCheckAndTheLinkOpensTheNews()
        Dim f As FormMain = OpenMenu("JAPANESE" & vbCrLf & "ON")
        Using d As New Dialogs
            f.btnSikaku.PerformClick()
            f.btnNcDisp.PerformClick()
            Assert.Equal({"このパソコンのライセンスではありません。", "このパソコンのライセンスではありません。"}, d.Messages.ToArray())
        End Using
        Assert.Empty(Application.OpenForms.OfType(Of FormSikakuana)())
        Assert.Empty(Application.OpenForms.OfType(Of FormNCdisp)())

        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(f.LinkLabel1, {New LinkLabelLinkClickedEventArgs(f.LinkLabel1.Links(0))})
        Dim web As FormWeb = Application.OpenForms.OfType(Of FormWeb)().Single()
        Assert.Equal(f.LinkLabel1.Text, web.Address)
        web.Close()
        f.Close()
    End Sub
End Class
