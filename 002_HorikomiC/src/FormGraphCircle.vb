Option Explicit On
''' <summary>
''' The tool-path preview of the machining forms: the outline in File9 (ZukeiPlot) and the NC
''' program in File10 (ncplotC), both under Curdr.
''' </summary>
Public Class FormGraphCircle

    Dim icl As Boolean = True 'カーラインＯｎ／ＯＦＦフラグ
    Dim ictr As Boolean = True 'センターラインＯｎ／ＯＦＦフラグ
    Dim ixyz As Boolean = True 'XYZ軸の表示ＯｎOFFフラグ
    Dim icir As Boolean = True
    Dim type As Integer = 1
    Dim nxtPen As New Drawing.Pen(Color.Silver, 1)
    Dim startPoint As Point '選択範囲の起点

    Private Sub FormGraphCircle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call SetView(ToolXY)

        If English = True Then
            Text = "Tool Path  Draw ( grid interval 10mm )"
            ToolDisplay.Text = "ReDraw"
            ToolBtnCarline.Text = " Grid "
            ToolBtnCentLine.Text = "Center Line"
            ToolBtnAxis.Text = "  Axis  "
            ToolBtnCir.Text = "Circle"
            ToolEnd.Text = "Close"
        End If
    End Sub

    ''' <summary>
    ''' reset = 1 fits the drawing to the picture again; 0 keeps the zoom.
    ''' </summary>
    Private Sub CirclePlot(ByVal reset As Integer)
        Try
            grp.Clear(Color.Black)  '画面クリア
            If reset = 1 Then
                Call MaxMinArea(Area1)
                Call setscale(PictureBox1.Width, PictureBox1.Height, 0.9)
            End If
            If icl = True Then
                nxtPen.Color = Color.MediumBlue
                nxtPen.Width = 1
                Call carln(type, 10, nxtPen)
            End If
            If ictr = True Then
                nxtPen.Color = Color.GreenYellow
                nxtPen.Width = 2
                Call cenln(nxtPen)
            End If
            If ixyz Then
                nxtPen.Color = Color.Red
                nxtPen.Width = 3
                Call zahyokei(nxtPen)
            End If

            myPen.Color = Color.Magenta
            myPen.Width = 1
            Call PlotFile(Curdr & "\File9", icir)

            myPen.Color = Color.Cyan
            myPenD.Color = Color.Yellow
            Call PlotFile(Curdr & "\File10", icir)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The view buttons: XY, XZ, YZ and the 3-D views, as FormGraphSumitori sets them.
    ''' </summary>
    Private Sub SetView(ByVal btn As Object)
        Dim ia(6) As Integer
        Dim angL(6) As Double
        type = 1
        If btn Is ToolXZ Then
            type = 2 : ia(1) = 3 : angL(1) = -90
        ElseIf btn Is ToolYZ Then
            type = 3 : ia(1) = 1 : angL(1) = -90 : ia(2) = 3 : angL(2) = -90
        ElseIf btn IsNot ToolXY Then
            Dim v() As Double = {30, -60}
            If btn Is ToolView1a Then v = {30, -30}
            If btn Is ToolView2 Then v = {-30, -60}
            If btn Is ToolView3 Then v = {-150, -60}
            If btn Is ToolView3a Then v = {-150, -30}
            If btn Is ToolView4 Then v = {150, -60}
            ia(1) = 1 : angL(1) = v(0) : ia(2) = 3 : angL(2) = v(1)
        End If
        Call rot3dp(ia, angL)
        Call MaxMinArea(Area1)
        Call setscale(PictureBox1.Width, PictureBox1.Height, 0.9)
    End Sub

    Private Sub ToolView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolXY.Click, ToolXZ.Click, ToolYZ.Click, ToolView1.Click, ToolView1a.Click, ToolView2.Click, ToolView3.Click, ToolView3a.Click, ToolView4.Click
        Call SetView(sender)
        PictureBox1.Invalidate()
    End Sub

    Private Sub ToolSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolDisplay.Click, ToolBtnCarline.Click, ToolBtnCentLine.Click, ToolBtnAxis.Click, ToolBtnCir.Click
        icl = ToolBtnCarline.Checked
        ictr = ToolBtnCentLine.Checked
        ixyz = ToolBtnAxis.Checked
        icir = ToolBtnCir.Checked
        PictureBox1.Invalidate()
    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        grp = e.Graphics
        Call CirclePlot(0)
    End Sub

    Private Sub ToolEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolEnd.Click
        Me.Close()
    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        startPoint = e.Location
    End Sub

    ''' <summary>
    ''' The dragged box fills the picture: its centre becomes the picture's centre.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        If Math.Abs(startPoint.X - e.X) < 10 Or Math.Abs(startPoint.Y - e.Y) < 10 Then Exit Sub
        Dim rr As Double = Math.Max(Math.Abs(e.X - startPoint.X) / PictureBox1.Width, Math.Abs(e.Y - startPoint.Y) / PictureBox1.Height)
        Dim gx As Double = ((startPoint.X + e.X) / 2 - xp) / Scal
        Dim gy As Double = (yp - (startPoint.Y + e.Y) / 2) / Scal
        Scal = Scal / rr
        xp = PictureBox1.Width / 2 - gx * Scal
        yp = PictureBox1.Height / 2 + gy * Scal
        PictureBox1.Invalidate()
    End Sub
End Class
