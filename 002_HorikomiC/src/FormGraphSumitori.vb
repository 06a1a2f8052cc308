' Draws a plan of rectangular shapes with rounded corners into PictureBox1, along with toolpath
' records read from two text files in Curdr, and lets the user change the view, toggle overlays
' and zoom by dragging. Every redraw goes through CirclePlot, which paints onto the shared grp.
' Click handlers create grp from PictureBox1 and dispose it afterwards, while the Paint handler
' borrows e.Graphics. View buttons fill ia/angL, call rot3dp and then redraw with reset 1, which
' recomputes the scale. A finished mouse drag changes only the shared Scal, xp and yp, and redraws
' with reset 0 so that zoom is kept.
Option Explicit On
Imports System.IO
Public Class FormGraphSumitori

    Dim icl As Boolean 'カーラインＯｎ／ＯＦＦフラグ
    Dim ictr As Boolean 'センターラインＯｎ／ＯＦＦフラグ
    Dim ixyz As Boolean 'XYZ軸の表示ＯｎOFFフラグ
    ''' <summary>
    ''' Drawing flag for records with code 1014 in the replayed files; it follows the Checked state
    ''' of ToolBtnCir.
    ''' </summary>
    Dim icir As Boolean
    ''' <summary>
    ''' View rotation sequence for rot3dp: ia holds axis codes and angL holds the matching angles.
    ''' Each view button puts 0 in the slot after its last code, and slots past that keep whatever
    ''' earlier views left there.
    ''' </summary>
    Dim ia(6) As Integer
    Dim angL(6) As Double
    ''' <summary>
    ''' View kind passed to carln. ToolXZ sets it to 2, ToolYZ sets it to 3, and every other view
    ''' sets it to 1.
    ''' </summary>
    Dim type As Integer
    ''' <summary>
    ''' One pen shared by the grid, center-line and axis drawing; CirclePlot sets its color and
    ''' width just before each use.
    ''' </summary>
    Dim nxtPen As New Drawing.Pen(Color.Silver, 1)
    Dim myBrush As New Drawing.SolidBrush(Color.Red)

    ''' <summary>
    ''' Cached picture size, reread before each scale computation and each zoom.
    ''' </summary>
    Dim Pwidth As Integer
    Dim Pheight As Integer
    '_________________________________________
    '     変数定義
    '_________________________________________
    Dim isDrag As Boolean = False  ' ドラッグ中かどうか
    ''' <summary>
    ''' Frame last drawn during a drag, in screen coordinates; drawing it a second time erases it.
    ''' </summary>
    Dim theRectangle As New Rectangle(New Point(0, 0), New Size(0, 0))
    Dim startPoint As Point '選択範囲の起点
    Dim endPoint As Point '選択範囲の終点
    ''' <summary>
    ''' Drag start and end converted to PictureBox1 client pixels, used for the zoom.
    ''' </summary>
    Dim Pos1 As Point
    Dim Pos2 As Point

    ''' <summary>
    ''' Turns on all four overlays and their buttons, starts in view type 1 and fits the drawing
    ''' extents to 90% of the picture. It does not draw anything itself; the first Paint event does.
    ''' </summary>
    Private Sub FormGraphSumitori_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        icl = True  'カーラインＯＮフラグ
        ictr = True 'センターラインＯＮフラグ
        ixyz = True 'XYZ軸ＯＮフラグ
        icir = True

        ToolBtnCarline.Checked = True
        ToolBtnCentLine.Checked = True
        ToolBtnAxis.Checked = True
        ToolBtnCir.Checked = True

        type = 1
        ia(1) = 0
        Call rot3dp(ia, angL)

        'XY平面座標系、最大最小値計算
        Call MaxMinArea(Area1)
        Pwidth = PictureBox1.Width
        Pheight = PictureBox1.Height
        Call setscale(Pwidth, Pheight, 0.9)

        If English = True Then
            Text = "RectAngle Corner Cut  Draw ( grid interval 10mm )"
            ToolDisplay.Text = "ReDraw"
            ToolBtnCarline.Text = " Grid "
            ToolBtnCentLine.Text = "Center Line"
            ToolBtnAxis.Text = "  Axis  "
            ToolBtnCir.Text = "Circle"
            ToolEnd.Text = "Close"
        End If

    End Sub

    ''' <summary>
    ''' Redraws with reset 0, so the current zoom and pan are kept.
    ''' </summary>
    Private Sub ToolDisplay_click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolDisplay.Click
        grp = PictureBox1.CreateGraphics '描画先の設定

        Call CirclePlot(0)
        grp.Dispose()

    End Sub


    ''' <summary>
    ''' Renders the whole scene onto grp, which the caller must set beforehand. Later layers paint
    ''' over earlier ones in this order: black background, grid, center lines, shapes, axes, File9
    ''' and then File10. Any exception shows a message box and skips the remaining layers.
    ''' </summary>
    Private Sub CirclePlot(ByVal reset As Integer)

        Dim r As Double
        Try
            grp.Clear(Color.Black)  '画面クリア

            ' Only reset 1 recomputes extents and scale, which throws away any zoom made by
            ' dragging; view changes use it.
            If reset = 1 Then
                'XY平面座標系、最大最小値計算
                Call MaxMinArea(Area1)

                Pwidth = PictureBox1.Width
                Pheight = PictureBox1.Height
                Call setscale(Pwidth, Pheight, 0.9)
            End If


            ' Value handed to carln together with the view type; the English caption describes a
            ' 10 mm grid interval.
            r = 10
            'カーラインＯＮフラグ
            If icl = True Then

                nxtPen.Color = Color.MediumBlue
                nxtPen.Width = 1

                Call carln(type, r, nxtPen)

            End If
            'センターラインＯＮフラグ
            If ictr = True Then

                nxtPen.Color = Color.GreenYellow
                nxtPen.Width = 2
                Call cenln(nxtPen)

            End If


            ' Shapes are drawn with the shared myPen in white, 2 px wide; ncplot10 and ncplot20
            ' later recolor that same pen.
            myPen.color = Color.White
            myPen.width = 2
            Call Shikaku()


            'XY座標系表示
            If ixyz Then

                ' Axes are drawn after the shapes so they stay visible on top of them.
                nxtPen.Color = Color.Red
                nxtPen.Width = 3
                Call zahyokei(nxtPen)

            End If

            ' File10 is replayed last, so its paths cover those from File9 where they overlap.
            Call ncplot10()
            Call ncplot20()

        Catch ex As Exception

            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' For each of the Num positions (Xvv, Yvv, Zvv), rotates the 13 template points in
    ''' CommonModule.OX/OY by that position's Avv angle in the XY plane. It then draws four straight
    ''' sides and four connecting arcs at height Zvv. The local ia shadows the form field, so the
    ''' view sequence is not changed.
    ''' </summary>
    Private Sub Shikaku()
        Dim xa As Double
        Dim ya As Double
        Dim za As Double
        Dim aa As Double
        Dim cvm(9) As Double
        Dim OX(13) As Double
        Dim OY(13) As Double
        Dim i As Integer
        Dim j As Integer
        Dim q As Double
        Dim Xm(3) As Double
        Dim ia(6) As Integer
        Dim ang(6) As Double
        Dim cir As New Line
        Dim cd(10) As Double


        ' Fields of the arc record passed to dspArc that are the same for every corner; each
        ' corner fills in the other fields below, with both heights in cd(7) and cd(10).
        cd(3) = PreToolR
        cd(4) = 3

        For i = 1 To Num
            xa = Xvv(i)
            ya = Yvv(i)
            za = Zvv(i)
            aa = Avv(i)

            cd(7) = za
            cd(10) = za

            For j = 1 To 6
                ia(j) = 0
                ang(j) = 0
            Next

            ' Axis code 1 in rot3dpV is a rotation in the XY plane. For example, with aa = 90 the
            ' matrix is [0 -1 0; 1 0 0; 0 0 1], so the template point (5, 0) becomes (0, 5).
            ia(1) = 1
            ang(1) = aa
            Call rot3dpV(ia, ang, cvm)


            Xm(1) = 0
            Xm(2) = 0
            Xm(3) = 0
            q = 0

            ' Local copies are rotated so that the shared template stays unrotated for the next
            ' position.
            For j = 1 To 13
                OX(j) = CommonModule.OX(j)
                OY(j) = CommonModule.OY(j)
            Next

            For j = 1 To 13
                ' Xm is zero, so gorot2V applies the rotation alone with no offset. With an
                ' XY-plane rotation the third row is (0, 0, 1), so q stays 0.
                Call gorot2V(Xm, cvm, OX(j), OY(j), q)
            Next

            ' Side j runs from point 2j-1 to point 2j. Its arc goes from point 2j to point 2j+1,
            ' which is the start of the next side (point 9 when j is 4), and takes points j+9,
            ' that is 10 to 13, as its first pair.
            For j = 1 To 4
                Call GoLinL(New Line(xa + OX(j * 2 - 1), ya + OY(j * 2 - 1), _
                                    xa + OX(j * 2), ya + OY(j * 2)), za, za)

                cd(1) = xa + OX(j + 9)
                cd(2) = ya + OY(j + 9)

                cd(5) = xa + OX(j * 2)
                cd(6) = ya + OY(j * 2)

                cd(8) = xa + OX(j * 2 + 1)
                cd(9) = ya + OY(j * 2 + 1)

                Call dspArc(cd)

            Next

        Next

    End Sub
    ''' <summary>
    ''' Replays File9 in magenta. Each record is two lines: an integer code, then up to ten
    ''' space-separated numbers placed in c(1) onward. Reading stops at the end of the file or at
    ''' code -9999, and codes with no matching branch are read and skipped.
    ''' </summary>
    Private Sub ncplot10()
        Dim data As String
        Dim ito_u As Integer
        Dim kazu As Integer
        Dim buf As String
        Dim c(10) As Double
        Dim v(3) As Double

        ' The reader is opened before Try, so a missing file goes straight to CirclePlot's message
        ' box with nothing to close.
        Ssr = New StreamReader(Curdr & "\File9")
        Try

        myPen.color = Color.Magenta
        myPen.width = 1

        Do
            data = Ssr.ReadLine
            If data Is Nothing Then
                Exit Do
            End If

            ' With no Option Strict, the string is converted to Integer implicitly; a non-numeric
            ' line raises an exception, and CirclePlot reports it.
            ito_u = data

            If ito_u = -9999 Then
                Exit Do
            End If
            data = Ssr.ReadLine

            ' c is not cleared between records, so slots that a shorter record does not fill keep
            ' values from the record before it.
            Dim tokens() As String = data.Split(New Char() {" "c}) 'stringのSplitメソッドに渡すために、charに型変換

            kazu = 0
            For Each buf In tokens

                kazu = kazu + 1
                c(kazu) = buf

            Next

            ' Codes 1011 and 1012 first call movf2 with c and v, then pass both to GoLine or
            ' GoLineD. Code 1014 is drawn only while icir is on, and -9988 uses the same record
            ' layout that Shikaku builds for dspArc.
            If ito_u = 1011 Or ito_u = 1012 Then 'ツール径補正あり
                Call movf2(3, c, 4, v, 1)
                If ito_u = 1011 Then
                    Call GoLine(c, v)
                Else
                    Call GoLineD(c, v)
                End If
            ElseIf ito_u = 1013 Then 'ノーズアール補正
                Call pltArr(c)
            ElseIf ito_u = 1014 And icir = True Then '円の指令
                Call dspCir(c)
            ElseIf ito_u = -9988 Then '円弧補間の代用
                Call dspArc(c)
            End If


        Loop Until data Is Nothing
        Finally
            Ssr.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Same record format and dispatch as ncplot10, but it reads File10 and draws in cyan.
    ''' </summary>
    Private Sub ncplot20()
        Dim data As String
        Dim ito_u As Integer
        Dim kazu As Integer
        Dim buf As String
        Dim c(10) As Double
        Dim v(3) As Double

        Ssr = New StreamReader(Curdr & "\File10")
        Try

        myPen.color = Color.Cyan
        myPen.width = 1

        ' myPenD is given a color here only, and ncplot10 leaves it unchanged.
        myPenD.color = Color.Yellow
        myPenD.width = 1

        Do
            data = Ssr.ReadLine
            If data Is Nothing Then
                Exit Do
            End If

            ito_u = data

            If ito_u = -9999 Then
                Exit Do
            End If
            data = Ssr.ReadLine

            Dim tokens() As String = data.Split(New Char() {" "c}) 'stringのSplitメソッドに渡すために、charに型変換

            kazu = 0
            For Each buf In tokens

                kazu = kazu + 1
                c(kazu) = buf

            Next

            If ito_u = 1011 Or ito_u = 1012 Then 'ツール径補正あり
                Call movf2(3, c, 4, v, 1)
                If ito_u = 1011 Then
                    Call GoLine(c, v)
                Else
                    Call GoLineD(c, v)
                End If
            ElseIf ito_u = 1013 Then 'ノーズアール補正
                Call pltArr(c)
            ElseIf ito_u = 1014 And icir = True Then '円の指令
                Call dspCir(c)
            ElseIf ito_u = -9988 Then
                Call dspArc(c)
            End If


        Loop Until data Is Nothing
        Finally
            Ssr.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Only ia(1) is set to 0; angL and the later ia slots keep earlier values. Reset 1 refits the
    ''' scale, which cancels any zoom.
    ''' </summary>
    Private Sub ToolXY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolXY.Click
        type = 1
        ia(1) = 0
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(1)
        grp.Dispose()

    End Sub

    ''' <summary>
    ''' XZ view: axis code 3 at -90 degrees, then 0; type 2 makes carln lay out the grid for this
    ''' view.
    ''' </summary>
    Private Sub ToolXZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolXZ.Click
        type = 2
        ia(1) = 3
        angL(1) = -90
        ia(2) = 0
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(1)
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' YZ view: code 1 at -90 degrees, then code 3 at -90 degrees; type 3 goes to carln.
    ''' </summary>
    Private Sub ToolYZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolYZ.Click
        type = 3
        ia(1) = 1
        angL(1) = -90
        ia(2) = 3
        angL(2) = -90
        ia(3) = 0
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(1)
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' The angled views differ only in the first angle (30, -30, -150 or 150) and the second angle
    ''' (-60 or -30), always on codes 1 and then 3. They all use type 1.
    ''' </summary>
    Private Sub ToolView1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1.Click
        type = 1
        ia(1) = 1
        angL(1) = 30
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView1a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView1a.Click
        type = 1
        ia(1) = 1
        angL(1) = 30
        ia(2) = 3
        angL(2) = -30
        ia(3) = 0
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(1)
        grp.Dispose()
    End Sub


    Private Sub ToolView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView2.Click
        type = 1
        ia(1) = 1
        angL(1) = -30
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3.Click
        type = 1
        ia(1) = 1
        angL(1) = -150
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(1)
        grp.Dispose()
    End Sub
    Private Sub ToolView3a_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView3a.Click
        type = 1
        ia(1) = 1
        angL(1) = -150
        ia(2) = 3
        angL(2) = -30
        ia(3) = 0
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(1)
        grp.Dispose()
    End Sub

    Private Sub ToolView4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolView4.Click
        type = 1
        ia(1) = 1
        angL(1) = 150
        ia(2) = 3
        angL(2) = -60
        ia(3) = 0
        Call rot3dp(ia, angL)
        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(1)
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' Each overlay toggle copies its button's Checked state into the flag and redraws with reset
    ''' 0, so the zoom is kept.
    ''' </summary>
    Private Sub ToolBtnCarline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCarline.Click

        If ToolBtnCarline.Checked Then
            icl = True
        Else
            icl = False
        End If
        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(0)
        grp.Dispose()
    End Sub

    Private Sub ToolBtnCentLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnCentLine.Click

        If ToolBtnCentLine.Checked Then
            ictr = True
        Else
            ictr = False
        End If
        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(0)
        grp.Dispose()

    End Sub

    Private Sub ToolBtnAxis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnAxis.Click


        If ToolBtnAxis.Checked Then
            ixyz = True
        Else
            ixyz = False
        End If

        grp = PictureBox1.CreateGraphics '描画先の設定

        Call CirclePlot(0)
        grp.Dispose()

    End Sub

    ''' <summary>
    ''' Uses the event's own Graphics and does not dispose it. This repaints whatever the
    ''' CreateGraphics drawings lose when the control is invalidated.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        grp = e.Graphics
        Call CirclePlot(0)
    End Sub

    Private Sub ToolEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolEnd.Click
        Me.Close() 'Unloadの実行
    End Sub

    Private Sub ToolBtnCir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBtnCir.Click

        If ToolBtnCir.Checked Then
            icir = True
        Else
            icir = False
        End If

        grp = PictureBox1.CreateGraphics '描画先の設定
        Call CirclePlot(0)
        grp.Dispose()
    End Sub

    ''' <summary>
    ''' startPoint is recorded for any button, but only a left press starts the frame drawing.
    ''' Screen coordinates let the frame follow the mouse outside the picture box.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' ドラッグを開始したことを保持します。
        If e.Button = Windows.Forms.MouseButtons.Left Then
            isDrag = True

        End If
        ' 選択範囲の始点を記憶します。
        ' マウスの座標はクライアント座標であり、スクリーン座標に変換します。
        Dim ctrl As Control = DirectCast(sender, Control)
        startPoint = ctrl.PointToScreen(New Point(e.X, e.Y))
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        ' ドラッグ中の場合、以下の処理を行います。
        If isDrag Then
            ' 以前描画した長方形を消去するため、同じ長方形を重ねて描画します。
            System.Windows.Forms.ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, System.Windows.Forms.FrameStyle.Dashed)
            ' コントロール間の移動をサポートするためスクリーン座標を使用します。
            endPoint = DirectCast(sender, Control).PointToScreen(New Point(e.X, e.Y))
            ' Dragging left or up gives negative width or height, which DrawReversibleFrame
            ' accepts as they are.
            Dim dx As Integer = endPoint.X - startPoint.X
            Dim dy As Integer = endPoint.Y - startPoint.Y
            theRectangle = New Rectangle(startPoint.X, startPoint.Y, dx, dy)
            ' 上に重ねて描画します。
            System.Windows.Forms.ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, System.Windows.Forms.FrameStyle.Dashed)
        End If
    End Sub

    ''' <summary>
    ''' Ends a drag and zooms so that the centre of the dragged box becomes the centre of the
    ''' picture. The larger of the box's width and height ratios sets the new scale, so the whole
    ''' box stays visible.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Try
            isDrag = False
            ' 選択範囲外で余分な範囲を触れないよう、上に重ねていた長方形をクリアします。
            System.Windows.Forms.ControlPaint.DrawReversibleFrame(theRectangle, Me.BackColor, System.Windows.Forms.FrameStyle.Dashed)
            ' カーソルが乗った状態のコントロールの背景色を変更します。
            Dim Ctrl As Integer
            ' Every form control whose screen rectangle touches the final frame gets a BurlyWood
            ' background.
            For Ctrl = 0 To Me.Controls.Count - 1
                Dim ctrlRect As Rectangle = Me.Controls(Ctrl).RectangleToScreen(Me.Controls(Ctrl).ClientRectangle)
                If ctrlRect.IntersectsWith(theRectangle) Then
                    Me.Controls(Ctrl).BackColor = Color.BurlyWood
                End If
            Next
            theRectangle = New Rectangle(0, 0, 0, 0)

            ' (0,0) is the reset value set after each zoom. A click without a left drag leaves
            ' endPoint at that value, so no zoom happens. The early exits leave both points
            ' unchanged.
            If startPoint.X = 0 And startPoint.Y = 0 Then
                Exit Sub
            End If
            If endPoint.X = 0 And endPoint.Y = 0 Then
                Exit Sub
            End If

            ' 座標が小さい場合は抜けます。  (数字は適当です。)
            If Math.Abs(startPoint.X - endPoint.X) < 10 Or _
               Math.Abs(startPoint.Y - endPoint.Y) < 10 Then Exit Sub

            'スクリーン空間からアプリケーション空間に変換します。
            Pos1 = PictureBox1.PointToClient(startPoint)
            Pos2 = PictureBox1.PointToClient(endPoint)

            If Math.Abs(Pos1.X - Pos2.X) < 10 Or _
                Math.Abs(Pos1.Y - Pos2.Y) < 10 Then Exit Sub

            '選択された範囲の中央を新たなオリジンにする

            Dim Scrx0, Scry0 As Integer '新オリジンのスクリーン座標
            Pwidth = PictureBox1.Width

            Pheight = PictureBox1.Height

            ' Integer targets round the halved sizes; for example, a height of 601 gives 300.
            Scrx0 = Pwidth / 2

            Dim Scry00 As Integer

            Scry00 = Pheight / 2

            Dim Rx, Ry, rr As Double  'x,y方向の倍率と2つの倍率の大きい方
            Rx = Math.Abs(Pos2.X - Pos1.X) / Pwidth

            Ry = Math.Abs(Pos2.Y - Pos1.Y) / Pheight

            ' Worked example: a 800x600 picture with a drag from (100,100) to (300,220) gives Rx
            ' 0.25 and Ry 0.2, so rr is 0.25 and the scale becomes four times larger.
            If Rx > Ry Then
                rr = Rx
            Else
                rr = Ry
            End If

            Dim gxpp As Double
            Dim scry As Integer '新画面上の中央のスクリーン座標 
            Dim wp As Integer
            Dim gyp As Double
            wp = (Pos1.X + Pos2.X) / 2
            ' These steps convert the box centre into drawing units, assuming screen x = xp +
            ' x*Scal and screen y = yp - y*Scal. For example, with xp 400, yp 300 and Scal 2, the
            ' centre (200,160) becomes (-100, 70).
            gxpp = (wp - xp) / Scal
            scry = (Pos1.Y + Pos2.Y) / 2
            gyp = (yp - scry) / Scal
            Scal = Scal / rr
            'スクリーン座標のオリジン移動（新オリジンは画面の中心点になる）
            xp = Scrx0 - gxpp * Scal
            yp = Scry00 + gyp * Scal

            grp = PictureBox1.CreateGraphics() '描画先の設定
            Call CirclePlot(0)
            grp.Dispose()

            ' startPoint と endPoint を初期化します。
            startPoint = New Point(0, 0)
            endPoint = New Point(0, 0)

        Catch ex As Exception
            'エラーメッセージを表示する
            MsgBox(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Builds a 3x3 row-major matrix in vm(1..9), starting from the identity. Code 1 rotates in XY
    ''' (about Z), 2 rotates about Y and 3 rotates about X, with angles in degrees. Because vm is an
    ''' array, the caller sees the changes even though it is passed ByVal.
    ''' </summary>
    Private Sub rot3dpV(ByVal ia() As Integer, ByVal ang() As Double, ByVal vm() As Double)
        'ベクトル上回転行列計算。but z-axis, y-axis, x-axisの順
        ' definition of transform vector ; xax}=[Rot]*{xox}

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim kakudo As Double
        Dim xm(9) As Double
        Dim vmx(9) As Double
        Dim matx(27) As Double

        For i = 1 To 9
            vm(i) = 0
        Next
        vm(1) = 1 : vm(5) = 1 : vm(9) = 1
        For i = 1 To 27
            matx(i) = 0 'normal transform matrix
        Next
        For k = 1 To 6
            ' The first code outside 1 to 3 ends the sequence, so unused trailing slots must hold
            ' such a value, as Shikaku ensures with zeros.
            If ia(k) < 1 Or ia(k) > 3 Then Exit For
            kakudo = ang(k) * Math.PI / 180
            If ia(k) = 1 Then
                matx(1) = Math.Cos(kakudo)
                matx(2) = -Math.Sin(kakudo)
                matx(4) = Math.Sin(kakudo)
                matx(5) = Math.Cos(kakudo)
                matx(9) = 1

            ElseIf ia(k) = 2 Then

                matx(10) = Math.Cos(kakudo)
                matx(12) = -Math.Sin(kakudo)
                matx(14) = 1
                matx(16) = Math.Sin(kakudo)
                matx(18) = Math.Cos(kakudo)

            Else

                matx(19) = 1
                matx(23) = Math.Cos(kakudo)
                matx(24) = -Math.Sin(kakudo)
                matx(26) = Math.Sin(kakudo)
                matx(27) = Math.Cos(kakudo)

            End If

            j = 1
            ' Picks the 9-entry block for this axis: code 1 uses entries 1 to 9, code 2 uses 10 to
            ' 18 and code 3 uses 19 to 27. Entries that are never assigned stay 0.
            For i = ia(k) * 9 - 8 To ia(k) * 9

                xm(j) = matx(i)
                j = j + 1
            Next

            ' Left-multiplies the running matrix, so each later rotation is applied after the
            ' earlier ones.
            For i = 1 To 7 Step 3
                For j = 1 To 3
                    vmx(i + j - 1) = xm(i) * vm(j) + xm(i + 1) * vm(j + 3) + xm(i + 2) * vm(j + 6)
                Next
            Next
            For i = 1 To 9
                vm(i) = vmx(i)
            Next

        Next
    End Sub

    ''' <summary>
    ''' Subtracts the origin bxy from the point passed in axyz1..3, multiplies the result by the
    ''' row-major matrix vm, and writes the rotated point back through the same ByRef arguments.
    ''' </summary>
    Public Sub gorot2V(ByVal bxy() As Double, ByVal vm() As Double, _
    ByRef axyz1 As Double, ByRef axyz2 As Double, ByRef axyz3 As Double)
        'ノーマル座標への変換予定値をもとめる

        Dim i, j As Integer
        Dim bx2(3) As Double
        Dim ax2(3) As Double

        bx2(1) = axyz1 - bxy(1)
        bx2(2) = axyz2 - bxy(2)
        bx2(3) = axyz3 - bxy(3)

        i = 1
        For j = 1 To 7 Step 3
            ax2(i) = vm(j) * bx2(1) + vm(j + 1) * bx2(2) + vm(j + 2) * bx2(3)
            i = i + 1
        Next
        axyz1 = ax2(1)
        axyz2 = ax2(2)
        axyz3 = ax2(3)

    End Sub
End Class
