Imports System.IO

''' <summary>
''' Two NC programs of one folder drawn over each other, each in its colour (the main menu's
''' ＮＣ作図（重ね書き）). The choices are kept in CommonModule: DirName, DNo, Dno2, DispNC1,
''' DispNC2, ColorNC1 and ColorNC2.
''' </summary>
Public Class FormNCdisp

    Dim nxtPen As New Drawing.Pen(Color.Silver, 1)
    ''' <summary>True once DRAW has read the shown programs and fitted the picture to them.</summary>
    Dim drawn As Boolean = False

    Private Sub FormNCdisp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ColorNC1.IsEmpty Then   '初回
            ColorNC1 = Color.Cyan : ColorNC2 = Color.Magenta
            DispNC1 = True : DispNC2 = True
        End If
        txtDir.Text = DirName
        If DNo < ListBox1.Items.Count Then ListBox1.SelectedIndex = DNo
        If Dno2 < ListBox2.Items.Count Then ListBox2.SelectedIndex = Dno2
        chkDisp1.Checked = DispNC1
        chkDisp2.Checked = DispNC2
        cmbColor1.Text = ColorNC1.Name
        cmbColor2.Text = ColorNC2.Name

        If English = True Then
            Text = "Display NC data (Multi)"
            Label1.Text = "Folder"
            Label2.Text = "NC Data 1"
            Label3.Text = "NC Data 2"
            chkDisp1.Text = "Display"
            chkDisp2.Text = "Display"
            btnSelect.Text = "SELECT"
            btnDraw.Text = "DRAW"
            btnClose.Text = "CLOSE"
        End If
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        FolderBrowserDialog1.SelectedPath = txtDir.Text
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>Both lists show the folder's files by name; the picture is cleared.</summary>
    Private Sub txtDir_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDir.TextChanged
        drawn = False
        PictureBox1.Invalidate()
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        If txtDir.Text = "" OrElse Not Directory.Exists(txtDir.Text) Then Exit Sub
        Dim names() As String = Directory.GetFiles(txtDir.Text)
        For i As Integer = 0 To names.Length - 1
            names(i) = Path.GetFileName(names(i))
        Next
        Array.Sort(names)
        ListBox1.Items.AddRange(names)
        ListBox2.Items.AddRange(names)
    End Sub

    ''' <summary>The path of program k (1 or 2) when it is shown and chosen, otherwise "".</summary>
    Private Function NcFile(ByVal k As Integer) As String
        If k = 1 And DispNC1 And DNo >= 0 Then Return DirName & "\" & ListBox1.Items(DNo)
        If k = 2 And DispNC2 And Dno2 >= 0 Then Return DirName & "\" & ListBox2.Items(Dno2)
        Return ""
    End Function

    Private Sub btnDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDraw.Click
        Dim ia(6) As Integer
        Dim angL(6) As Double
        DirName = txtDir.Text
        DNo = ListBox1.SelectedIndex
        Dno2 = ListBox2.SelectedIndex
        DispNC1 = chkDisp1.Checked
        DispNC2 = chkDisp2.Checked
        ColorNC1 = Color.FromName(cmbColor1.Text)
        ColorNC2 = Color.FromName(cmbColor2.Text)

        drawn = False
        Area1.clear()
        For k As Integer = 1 To 2
            If NcFile(k) <> "" AndAlso ncplotC(NcFile(k)) = 1 Then
                If English Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                PictureBox1.Invalidate()
                Exit Sub
            End If
        Next
        Call rot3dp(ia, angL)   'XY
        Call MaxMinArea(Area1)
        Call setscale(PictureBox1.Width, PictureBox1.Height, 0.9)
        drawn = True
        PictureBox1.Invalidate()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        If Not drawn Then Exit Sub
        Try
            grp = e.Graphics
            grp.Clear(Color.Black)
            nxtPen.Color = Color.MediumBlue
            nxtPen.Width = 1
            Call carln(1, 10, nxtPen)
            nxtPen.Color = Color.GreenYellow
            nxtPen.Width = 2
            Call cenln(nxtPen)
            nxtPen.Color = Color.Red
            nxtPen.Width = 3
            Call zahyokei(nxtPen)

            myPen.Width = 1
            For k As Integer = 1 To 2
                If NcFile(k) <> "" AndAlso ncplotC(NcFile(k)) = 0 Then
                    If k = 1 Then
                        myPen.Color = ColorNC1
                    Else
                        myPen.Color = ColorNC2
                    End If
                    myPenD.Color = myPen.Color
                    Call PlotFile(Curdr & "\File10", False)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
