Imports Microsoft.Win32
Imports HorikomiC

<Collection("UI")>
Public Class LicenceTests

    Private Shared Sub Clean()
        Registry.CurrentUser.DeleteSubKeyTree("Software\FenmeTia", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Melnolin", False)
        File.Delete(Application.StartupPath & "\HorikomiC.atn")
        File.Delete(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\HorikomiC.bak")
    End Sub

    <Fact>
    Public Sub TrialCheckWritesItsMarkersYetRefusesAndABrokenRegistryIsRefused()
        CommonModule.English = False
        Clean()
        Try
            Using d As New Dialogs
                Assert.False(RightCheck.CheckRight())
                Assert.Equal({"ソフトの有効期限を過ぎました。"}, d.Messages.ToArray())
                Assert.NotNull(Registry.CurrentUser.OpenSubKey("Software\FenmeTia\GnqhBdmsdq").GetValue("Ver1"))
                Assert.NotNull(Registry.LocalMachine.OpenSubKey("SOFTWARE\Melnolin\IpsjDfoufs").GetValue("Ver1"))
                Assert.True(File.Exists(Application.StartupPath & "\HorikomiC.atn"))

                Registry.CurrentUser.DeleteSubKeyTree("Software\FenmeTia")
                d.Messages.Clear()
                Assert.False(RightCheck.CheckRight())
                Assert.Equal({"レジストリが壊れています。（ｒ）"}, d.Messages.ToArray())
            End Using
        Finally
            Clean()
        End Try
    End Sub

    <Fact>
    Public Sub LicenceCheckRefusesOnThisComputer()
        CommonModule.English = True
        Using d As New Dialogs
            Assert.False(UserRightCheck.UserCheckRight())
            Assert.Equal({"This License is not for this Computer."}, d.Messages.ToArray())
        End Using
        CommonModule.English = False
    End Sub
End Class
