Imports HorikomiC

<Collection("UI")>
Public Class CalculatorTests

    ' CALC turns the point (V1, V2) by the angle.
    <Fact>
    Public Sub AngleCalcTurnsThePoint()
        CommonModule.English = False
        Using f As New FormAngle
            f.Show()
            Assert.NotNull(f.PictureBox1.Image)
            f.txtAngle.Text = "30"
            f.txtY.Text = "10"
            f.txtXP.Text = "0"
            f.btnCalc.PerformClick()
            Assert.Equal("5.0000", f.txtV1x.Text)
            Assert.Equal("8.6603", f.txtV1y.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AngleRefusesAngleOutOfRangeNegativeValueAndBlank()
        CommonModule.English = False
        Using f As New FormAngle, d As New Dialogs
            f.Show()
            For Each c In {({"91", "10", "0"}, "角度は０度から９０度の間の数値を入れて下さい。"),
                           ({"30", "-1", "0"}, "マイナスの値が入っています。"),
                           ({"30", "10", ""}, "空白のデータがあります。空白部分を入力してください。"),
                           ({"30", "  ", "0"}, "空白のデータがあります。空白部分を入力してください。")}
                f.txtAngle.Text = c.Item1(0)
                f.txtY.Text = c.Item1(1)
                f.txtXP.Text = c.Item1(2)
                f.btnCalc.PerformClick()
                Assert.Equal(c.Item2, d.Messages.Last())
                Assert.Equal("", f.txtV1x.Text)
            Next
            Assert.Equal(4, d.Messages.Count)
        End Using
    End Sub

    ' The centre of a 20 x 10 rectangle turned 90 degrees from corner 1 at (0, 0).
    <Fact>
    Public Sub GetCenterCalcGivesTheCentreFromOneCorner()
        CommonModule.English = False
        Using f As New FormGetCenter
            f.Show()
            Assert.NotNull(f.PictureBox1.Image)
            f.txtBx1.Text = "0"
            f.txtBy1.Text = "0"
            f.txtYoko.Text = "20"
            f.txtTate.Text = "10"
            f.txtAngle.Text = "90"
            f.btnCalc.PerformClick()
            Assert.Equal("-5.0000", f.txtVx.Text)
            Assert.Equal("10.0000", f.txtVy.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GetCenterRefusesTwoCorners()
        CommonModule.English = False
        Using f As New FormGetCenter, d As New Dialogs
            f.Show()
            f.txtBx1.Text = "0"
            f.txtBy1.Text = "0"
            f.txtBx3.Text = "5"
            f.txtBy3.Text = "5"
            f.txtYoko.Text = "20"
            f.txtTate.Text = "10"
            f.txtAngle.Text = "0"
            f.btnCalc.PerformClick()
            Assert.Equal({"コーナーは１ヶ所だけ入力してください。"}, d.Messages)
            Assert.Equal("", f.txtVx.Text)
            ' One corner, but a letter in the angle.
            f.txtBx3.Text = "" : f.txtBy3.Text = ""
            f.txtAngle.Text = "9o"
            f.btnCalc.PerformClick()
            Assert.Equal("数値を入力してください。", d.Messages.Last())
            Assert.Equal("", f.txtVx.Text)
        End Using
    End Sub

End Class
