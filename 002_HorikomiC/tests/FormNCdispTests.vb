<Collection("UI")>
Public Class FormNCdispTests

    ' The NC drawing window on dir, file a in list 1 in cyan and file b in list 2 in yellow, both shown.
    Private Shared Function Open(dir As String, a As String, b As String) As HorikomiC.FormNCdisp
        HorikomiC.English = False
        HorikomiC.Curdr = dir
        Dim f As New HorikomiC.FormNCdisp
        f.Show()
        f.txtDir.Text = dir
        f.ListBox1.SelectedItem = a
        f.ListBox2.SelectedItem = b
        f.chkDisp1.Checked = True : f.chkDisp2.Checked = True
        f.cmbColor1.Text = "Cyan" : f.cmbColor2.Text = "Yellow"
        Return f
    End Function

    Private Shared Function Picture(f As HorikomiC.FormNCdisp) As Bitmap
        f.btnDraw.PerformClick()
        Application.DoEvents()
        Dim bmp As New Bitmap(f.PictureBox1.Width, f.PictureBox1.Height)
        f.PictureBox1.DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
        Return bmp
    End Function

    <Fact>
    Public Sub DrawsTwoKeywayProgramsEachInItsColourAndOnlyTheShownOne()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        HorikomiC.English = False
        ' Two keyway roughing programs written by FormKey's START: 40 × 20 at (20, 20) and at (-40, -30).
        Using k As New HorikomiC.FormKey, d As New Dialogs
            k.Show()
            HorikomiC.Curdr = dir
            Dim boxes() As TextBox = {k.txtDia, k.txtD, k.txtPitch, k.txtFeed, k.txtSpeed, k.txtDia2, k.txtD2, k.txtKaisu, k.txtFeed2,
                                      k.txtSpeed2, k.txtZrapid, k.txtRr, k.txtZFchange, k.txtRH, k.txtFH, k.txtYoko, k.txtTate}
            Dim values() As String = {"10", "0", "2", "300", "1000", "10", "0", "1", "200", "1200", "50", "0", "2", "4", "4", "40", "20"}
            For i As Integer = 0 To boxes.Length - 1
                boxes(i).Text = values(i)
            Next
            k.txtDir.Text = dir : k.txtFile2.Text = "F.nc" : k.txtFile3.Text = "C.nc"
            For Each row In {({20.0, 20.0, "A.nc"}), ({-40.0, -30.0, "B.nc"})}
                k.DataGridView1.Rows.Clear()
                k.DataGridView1.Rows.Add(row(0), row(1), 0.0, 0.0)
                k.txtFile.Text = row(2)
                k.btnExe.PerformClick()     ' the second START overwrites F.nc and C.nc: OK
            Next
            Assert.Equal(2, d.Messages.Where(Function(m) m = "完了！").Count())
        End Using
        Using f As HorikomiC.FormNCdisp = Open(dir, "A.nc", "B.nc")
            ' A's feed along y = 15 and its end arc of R5 about (30, 20) at 45 degrees; B's feed along y = -35.
            Using bmp As Bitmap = Picture(f)
                Assert.True(DispModuleTests.Near(bmp, 20, 15, Color.Cyan))
                Assert.True(DispModuleTests.Near(bmp, 33.54, 23.54, Color.Cyan))
                Assert.True(DispModuleTests.Near(bmp, -40, -35, Color.Yellow))
                Assert.False(DispModuleTests.Near(bmp, -40, -35, Color.Cyan))
            End Using
            ' A's show box off: B alone fills the picture, and nothing is cyan.
            f.chkDisp1.Checked = False
            Using bmp As Bitmap = Picture(f)
                Assert.True(DispModuleTests.Near(bmp, -40, -35, Color.Yellow))
                For x As Integer = 0 To bmp.Width - 1
                    For y As Integer = 0 To bmp.Height - 1
                        Assert.NotEqual(Color.Cyan.ToArgb(), bmp.GetPixel(x, y).ToArgb())
                    Next
                Next
            End Using
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub ProgramNcplotCRefusesIsNotDrawn()
        Dim dir As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.WriteAllLines(Path.Combine(dir, "bad.nc"), {"G01X1.0 Y#2"})
        File.WriteAllLines(Path.Combine(dir, "good.nc"), {"G01X10.Y10.F100"})
        Using f As HorikomiC.FormNCdisp = Open(dir, "good.nc", "bad.nc"), d As New Dialogs
            Using bmp As Bitmap = Picture(f)
                Assert.Equal({"エラーがあるので描画できません。"}, d.Messages)
                Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(bmp.Width \ 2, bmp.Height \ 2).ToArgb())
            End Using
        End Using
        Directory.Delete(dir, True)
    End Sub

End Class
