<Collection("UI")>
Public Class FormDeepSetTests

    <Fact>
    Public Sub OkRefusesBlankDepthThenStoresTheValues()
        CommonModule.English = False
        CommonModule.DepthPich = 2 : CommonModule.ZUpFlag = 0 : CommonModule.Zup = 0
        CommonModule.DwellFlag = 0 : CommonModule.ListCount = 0
        Dim f As New HorikomiC.FormDeepSet
        f.Show()
        Assert.Equal("2", f.txtDepth.Text)

        f.txtDepth.Text = ""
        Using d As New Dialogs
            f.OK_Button.PerformClick()
            Assert.Contains("１回の切込深さかＺ逃げ量が空白か、数値ではありません。", d.Messages)
        End Using
        Assert.Equal(2.0, CommonModule.DepthPich)
        Assert.True(f.Visible)

        f.txtDepth.Text = "3.5"
        f.chkZup.Checked = True
        f.txtZup.Text = "1"
        f.chkDwell.Checked = True
        f.txtDwell.Text = "M00" & vbCrLf & vbCrLf & "G04X1.0"
        f.OK_Button.PerformClick()
        Assert.Equal(3.5, CommonModule.DepthPich)
        Assert.Equal(1, CommonModule.ZUpFlag)
        Assert.Equal(1.0, CommonModule.Zup)
        Assert.Equal(1, CommonModule.DwellFlag)
        Assert.Equal(2, CommonModule.ListCount)
        Assert.Equal("M00", CommonModule.DwellStr(1))
        Assert.Equal("G04X1.0", CommonModule.DwellStr(2))
        Assert.False(f.Visible)
    End Sub

End Class
