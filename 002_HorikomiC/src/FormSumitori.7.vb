Option Explicit On 

Imports System
Imports System.IO
Imports System.Math

Partial Public Class FormSumitori
    Inherits System.Windows.Forms.Form

#Region "変数"
#End Region

#Region "サブルーチン　隅取りコーナータイプ４"
    ''' <summary>
    ''' Every corner uses the same scheme. The tool starts at point 2, reaches the first wall at
    ''' point 4 and runs along that wall past the corner by Space. It then cuts a half circle of
    ''' radius CornerR - NokoshiX and comes back along the next wall to point 9. It leaves through
    ''' the exit arc to points 10 and 11. In every corner the path runs counter-clockwise around the
    ''' rectangle.
    ''' </summary>
    Private Sub CornerType4(ByVal ssw As StreamWriter, ByVal DataNo As Integer, ByVal DataType As Integer)
        '---DataNo[1:右下、2:右上、3:左上、4:左下]----------------------------
        'DataType[1:粗取り,2:中仕上り,3:仕上り]------------------------------

        '---サブ用変数のデータ型決定---'
        Dim Xs(11), Ys(11) As Double

        '---座標補正---'
        Dim Angle, PreRoughH, ZAdd, NokoshiX, TR As Double
        ' TR is the larger of 2 * CornerR and PreToolR. For example, CornerR 3 with PreToolR 5
        ' gives 6, and PreToolR 8 gives 8.
        TR = 2 * CornerR
        If PreToolR > TR Then TR = PreToolR
        If DataType = 2 Then
            ' 中仕上の場合２
            NokoshiX = CutR + Nokoshi2
        Else
            ' NokoshiX is how far the cutting moves stay from each wall: CutR plus the stock left,
            ' Nokoshi2 for semi-finishing and Nokoshi otherwise. For example, CutR 2 and Nokoshi
            ' 0.1 give NokoshiX 2.1.
            NokoshiX = CutR + Nokoshi
        End If
        ' Point 3 is offset by Vij on both axes from point 2, which is the center of the approach
        ' arc. That arc ends at point 4, which is Apr2 - NokoshiX from the center, so both ends share
        ' one radius only when Root2 holds the square root of two.
        Vij = (Apr2 - NokoshiX) / Root2

        ' Any DataNo other than 1 to 4 leaves every point at zero, but the motion code below still
        ' runs with those zeros.
        If DataNo = 1 Then
            '---右下隅取り---'

            ssw.WriteLine("(--- RIGHT DOWN -- CORNER TYPE 4 ---)")

            '---座標設定---'
            Xs(1) = Yoko2 - TR
            ' Point 1 sits TR in from both walls at the corner.
            Ys(1) = -Tate2 + TR

            ' Point 2 is moved Extend further from the corner along the bottom wall, so the cut
            ' starts before the area the earlier tool reached.
            Xs(2) = Xs(1) - Extend
            ' With no approach radius, point 2 stays at point 1's height and the tool feeds
            ' straight to point 4. Otherwise, point 2 is Apr2 above the wall and serves as the arc
            ' center. For example, Tate2 50, Apr2 5 and NokoshiX 2.1 give Ys(2) -45, Ys(4) -47.9
            ' and an arc radius of 2.9.
            If Apr2 = 0.0 Then
                Ys(2) = Ys(1)
            Else
                Ys(2) = -Tate2 + Apr2
            End If

            Xs(3) = Xs(2) - Vij
            Ys(3) = Ys(2) - Vij

            Xs(4) = Xs(2)
            Ys(4) = -Tate2 + NokoshiX

            ' Point 9 is where the tool finishes climbing the right wall: NokoshiX in from that
            ' wall and TR + Extend above the bottom wall.
            Xs(9) = Yoko2 - NokoshiX
            Ys(9) = -Tate2 + TR + Extend
            ' Point 11 is the center of the exit arc, Apr2 in from the right wall, so the arc from
            ' point 9 has the same radius, Apr2 - NokoshiX, as the approach arc.
            If Apr2 = 0.0 Then
                Xs(11) = Xs(1)
            Else
                Xs(11) = Yoko2 - Apr2
            End If

            Ys(11) = Ys(9)
            Xs(10) = Xs(11) + Vij
            Ys(10) = Ys(11) + Vij

            ' Points 5 and 7 both lie CornerR - NokoshiX from point 8's X, and points 6, 7 and 8
            ' share the line Space beyond the bottom wall. The arc from 6 to 7 is therefore a half
            ' circle around point 8. For example, Yoko2 50, CornerR 5 and NokoshiX 2.1 give X
            ' values 42.1, 45 and 47.9.
            Xs(5) = Yoko2 - 2 * CornerR + NokoshiX
            Ys(5) = Ys(4)

            Xs(6) = Xs(5)
            Ys(6) = -Tate2 - Space

            Xs(7) = Xs(9)
            Ys(7) = Ys(6)

            Xs(8) = Yoko2 - CornerR
            Ys(8) = Ys(6)

        ElseIf DataNo = 2 Then
            '---右上隅取り---'

            ssw.WriteLine("(--- RIGHT UP -- CORNER TYPE 4 ---)")

            '---座標設定---'
            Xs(1) = Yoko2 - TR
            ' In this corner and corner 4, the approach runs along the vertical wall first. Point
            ' 7 is the center of the half circle, and point 8 is where the tool returns to the
            ' horizontal wall. The output code therefore treats points 5 to 8 differently for
            ' DataNo 2 and 4.
            Ys(1) = Tate2 - TR

            If Apr2 = 0.0 Then
                Xs(2) = Xs(1)
            Else
                Xs(2) = Yoko2 - Apr2
            End If

            Ys(2) = Ys(1) - Extend
            Xs(3) = Xs(2) + Vij
            Ys(3) = Ys(2) - Vij

            Xs(4) = Yoko2 - NokoshiX
            Ys(4) = Ys(2)

            Xs(9) = Yoko2 - TR - Extend
            Ys(9) = Tate2 - NokoshiX

            Xs(11) = Xs(9)
            If Apr2 = 0.0 Then
                Ys(11) = Ys(1)
            Else
                Ys(11) = Tate2 - Apr2
            End If

            Xs(10) = Xs(11) - Vij
            Ys(10) = Ys(11) + Vij

            Xs(5) = Xs(4)
            Ys(5) = Tate2 + Space

            Xs(6) = Yoko2 - 2 * CornerR + NokoshiX
            Ys(6) = Ys(5)

            Xs(7) = Yoko2 - CornerR
            Ys(7) = Ys(5)

            Xs(8) = Xs(6)
            Ys(8) = Ys(9)

        ElseIf DataNo = 3 Then
            '---左上隅取り---'

            ssw.WriteLine("(--- LEFT UP -- CORNER TYPE 4 ---)")

            '---座標設定---'
            Xs(1) = -Yoko2 + TR
            Ys(1) = Tate2 - TR

            Xs(2) = Xs(1) + Extend
            If Apr2 = 0.0 Then
                Ys(2) = Ys(1)
            Else
                Ys(2) = Tate2 - Apr2
            End If

            Xs(3) = Xs(2) + Vij
            Ys(3) = Ys(2) + Vij

            Xs(4) = Xs(2)
            Ys(4) = Tate2 - NokoshiX

            Xs(9) = -Yoko2 + NokoshiX
            Ys(9) = Tate2 - TR - Extend
            If Apr2 = 0.0 Then
                Xs(11) = Xs(1)
            Else
                Xs(11) = -Yoko2 + Apr2
            End If

            Ys(11) = Ys(9)
            Xs(10) = Xs(11) - Vij
            Ys(10) = Ys(11) - Vij

            Xs(5) = -Yoko2 + 2 * CornerR - NokoshiX
            Ys(5) = Ys(4)

            Xs(6) = Xs(5)
            Ys(6) = Tate2 + Space

            Xs(7) = Xs(9)
            Ys(7) = Ys(6)

            Xs(8) = -Yoko2 + CornerR
            Ys(8) = Ys(6)


        ElseIf DataNo = 4 Then
            '---左下隅取り---'

            ssw.WriteLine("(--- LEFT DOWN -- CORNER TYPE 4 ---)")

            '---座標設定---'
            Xs(1) = -Yoko2 + TR
            Ys(1) = -Tate2 + TR

            If Apr2 = 0.0 Then
                Xs(2) = Xs(1)
            Else
                Xs(2) = -Yoko2 + Apr2
            End If
            Ys(2) = Ys(1) + Extend

            Xs(3) = Xs(2) - Vij
            Ys(3) = Ys(2) + Vij

            Xs(4) = -Yoko2 + NokoshiX
            Ys(4) = Ys(2)

            Xs(9) = -Yoko2 + TR + Extend
            Ys(9) = -Tate2 + NokoshiX
            Xs(11) = Xs(9)
            If Apr2 = 0.0 Then
                Ys(11) = Ys(1)
            Else
                Ys(11) = -Tate2 + Apr2
            End If

            Xs(10) = Xs(11) + Vij
            Ys(10) = Ys(11) - Vij

            Xs(5) = Xs(4)
            Ys(5) = -Tate2 - Space

            Xs(6) = -Yoko2 + 2 * CornerR - NokoshiX
            Ys(6) = Ys(5)

            Xs(7) = -Yoko2 + CornerR
            Ys(7) = Ys(5)

            Xs(8) = Xs(6)
            Ys(8) = Ys(9)
        End If

        '---回転---'
        Angle = 0
        ' Angle is fixed at 0 before the loop. Indexes 1 to 11 are the path points; index 0 is not
        ' part of the path.
        For i As Integer = 1 To 11
            DispModule.gorot2(Xs(i), Ys(i), Angle)
        Next i

        '---プログラムデータ作成---'
        If DataType = 1 Then
            '---粗取り用---
            PreRoughH = Math.Min(Pitch, RoughH)
            ' The tool moves to point 2 in XY before any Z move.
            ssw.WriteLine("G00X" & Format(Xv + Xs(2), "0.000") & "Y" & Format(Yv + Ys(2), "0.000"))
            ' When ZFchange is positive, the tool rapids to ZFchange above Zv and then feeds down
            ' to Zv. For example, Zv 10 with ZFchange 2 writes G00Z12.000 and then G01Z10.000.
            If ZFchange > 0.0 Then
                ZAdd = Zv + ZFchange
            Else
                ZAdd = Zv
            End If
            ssw.WriteLine("G00Z" & Format(ZAdd, "0.000"))
            If ZFchange > 0.0 Then
                ssw.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If
            '---
            While PreRoughH <= RoughH
                ' PreRoughH is the depth below Zv for this pass. It starts at the smaller of Pitch
                ' and RoughH, so a Pitch at least as large as RoughH gives one pass at full depth.
                ssw.WriteLine("(--- Z " & Format(Zv - PreRoughH, "0.000") & " ---)")
                If Apr2 > 0.0 Then
                    ' During roughing, the Z drop is combined with the first move to point 3 or
                    ' point 4, so the tool descends along that segment.
                    ssw.WriteLine("G01X" & Format(Xv + Xs(3), "0.000") & "Y" & Format(Yv + Ys(3), "0.000") & "Z" & Format(Zv - PreRoughH, "0.000"))
                    ' アプローチR>0の場合
                    ssw.WriteLine("G03X" & Format(Xv + Xs(4), "0.000") & "Y" & Format(Yv + Ys(4), "0.000") & "I" & Format(Xs(2) - Xs(3), "0.000") & "J" & Format(Ys(2) - Ys(3), "0.000"))
                Else
                    ssw.WriteLine("G01X" & Format(Xv + Xs(4), "0.000") & "Y" & Format(Yv + Ys(4), "0.000") & "Z" & Format(Zv - PreRoughH, "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + Xs(5), "0.000") & "Y" & Format(Yv + Ys(5), "0.000"))

                ' For DataNo 2 and 4, the half circle runs from point 5 to point 6 about point 7,
                ' and point 8 brings the tool back to the wall line.
                If DataNo = 2 Or DataNo = 4 Then
                    If NokoshiX < CornerR Then
                        ssw.WriteLine("G03X" & Format(Xv + Xs(6), "0.000") & "Y" & Format(Yv + Ys(6), "0.000") & "I" & Format(Xs(7) - Xs(5), "0.000") & "J" & Format(Ys(7) - Ys(5), "0.000"))
                    End If
                    ssw.WriteLine("G01X" & Format(Xv + Xs(8), "0.000") & "Y" & Format(Yv + Ys(8), "0.000"))
                Else
                    ssw.WriteLine("G01X" & Format(Xv + Xs(6), "0.000") & "Y" & Format(Yv + Ys(6), "0.000"))
                    ' The corner arc turns about point 8 with radius CornerR - NokoshiX, so it is
                    ' written only while that radius is positive; otherwise the tool goes straight
                    ' from point 6 to point 9. For example, CornerR 5 with NokoshiX 2.1 gives a 2.9
                    ' radius.
                    If NokoshiX < CornerR Then
                        ssw.WriteLine("G03X" & Format(Xv + Xs(7), "0.000") & "Y" & Format(Yv + Ys(7), "0.000") & "I" & Format(Xs(8) - Xs(6), "0.000") & "J" & Format(Ys(8) - Ys(6), "0.000"))
                    End If
                End If
                ssw.WriteLine("G01X" & Format(Xv + Xs(9), "0.000") & "Y" & Format(Yv + Ys(9), "0.000"))
                If Apr2 > 0.0 Then
                    ssw.WriteLine("G03X" & Format(Xv + Xs(10), "0.000") & "Y" & Format(Yv + Ys(10), "0.000") & "I" & Format(Xs(11) - Xs(9), "0.000") & "J" & Format(Ys(11) - Ys(9), "0.000"))
                    ' アプローチR>0の場合
                End If
                ssw.WriteLine("G01X" & Format(Xv + Xs(11), "0.000") & "Y" & Format(Yv + Ys(11), "0.000"))

                ' The depth grows by Pitch while more than one Pitch remains, and the last pass
                ' lands exactly on RoughH. Reaching RoughH adds Pitch once more so the loop ends.
                ' For example, RoughH 5 with Pitch 2 cuts at 2, 4 and 5. RoughH 4 with Pitch 2
                ' cuts at 2 and 4.
                If RoughH - PreRoughH > Pitch Then
                    PreRoughH = PreRoughH + Pitch
                ElseIf RoughH = PreRoughH Then
                    PreRoughH = PreRoughH + Pitch
                Else
                    PreRoughH = RoughH
                End If

                ' The tool returns to point 2 only when another pass follows. The last pass ends
                ' at point 11 and then lifts to RapidZ.
                If PreRoughH <= RoughH Then
                    ssw.WriteLine("G01X" & Format(Xv + Xs(2), "0.000") & "Y" & Format(Yv + Ys(2), "0.000"))
                End If
            End While
            ssw.WriteLine("G00Z" & Format(RapidZ, "0.000"))


        ElseIf DataType = 2 Then
            '---中仕上げ取り用---
            PreRoughH = Zv - FinishH
            ssw.WriteLine("G00X" & Format(Xv + Xs(2), "0.000") & "Y" & Format(Yv + Ys(2), "0.000"))
            If ZFchange > 0.0 Then
                ZAdd = Zv + ZFchange
            Else
                ZAdd = Zv
            End If
            ssw.WriteLine("G00Z" & Format(ZAdd, "0.000"))
            ssw.WriteLine("G01Z" & Format(PreRoughH, "0.000"))
            ' Azはマイナス

            For ii As Integer = 1 To Kaisu
                '---
                ssw.WriteLine("( " & Format(ii, "0") & " TIMES )")
                If Apr2 > 0.0 Then
                    ssw.WriteLine("G01X" & Format(Xv + Xs(3), "0.000") & "Y" & Format(Yv + Ys(3), "0.000"))
                    ' アプローチR>0の場合
                    ssw.WriteLine("G03X" & Format(Xv + Xs(4), "0.000") & "Y" & Format(Yv + Ys(4), "0.000") & "I" & Format(Xs(2) - Xs(3), "0.000") & "J" & Format(Ys(2) - Ys(3), "0.000"))
                Else
                    ssw.WriteLine("G01X" & Format(Xv + Xs(4), "0.000") & "Y" & Format(Yv + Ys(4), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + Xs(5), "0.000") & "Y" & Format(Yv + Ys(5), "0.000"))

                If DataNo = 2 Or DataNo = 4 Then
                    If NokoshiX < CornerR Then
                        ssw.WriteLine("G03X" & Format(Xv + Xs(6), "0.000") & "Y" & Format(Yv + Ys(6), "0.000") & "I" & Format(Xs(7) - Xs(5), "0.000") & "J" & Format(Ys(7) - Ys(5), "0.000"))
                    End If
                    ssw.WriteLine("G01X" & Format(Xv + Xs(8), "0.000") & "Y" & Format(Yv + Ys(8), "0.000"))
                Else
                    ssw.WriteLine("G01X" & Format(Xv + Xs(6), "0.000") & "Y" & Format(Yv + Ys(6), "0.000"))
                    If NokoshiX < CornerR Then
                        ssw.WriteLine("G03X" & Format(Xv + Xs(7), "0.000") & "Y" & Format(Yv + Ys(7), "0.000") & "I" & Format(Xs(8) - Xs(6), "0.000") & "J" & Format(Ys(8) - Ys(6), "0.000"))
                    End If
                End If
                ssw.WriteLine("G01X" & Format(Xv + Xs(9), "0.000") & "Y" & Format(Yv + Ys(9), "0.000"))
                If Apr2 > 0.0 Then
                    ssw.WriteLine("G03X" & Format(Xv + Xs(10), "0.000") & "Y" & Format(Yv + Ys(10), "0.000") & "I" & Format(Xs(11) - Xs(9), "0.000") & "J" & Format(Ys(11) - Ys(9), "0.000"))
                    ' アプローチR>0の場合
                End If
                ssw.WriteLine("G01X" & Format(Xv + Xs(11), "0.000") & "Y" & Format(Yv + Ys(11), "0.000"))
                ' The tool goes back to point 2 between passes but not after the last one.
                If ii < Kaisu Then
                    ssw.WriteLine("G01X" & Format(Xv + Xs(2), "0.000") & "Y" & Format(Yv + Ys(2), "0.000"))
                End If
            Next ii
            ssw.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        ElseIf DataType = 3 Then
            '---仕上げ取り用---
            ssw.WriteLine("G00X" & Format(Xv + Xs(2), "0.000") & "Y" & Format(Yv + Ys(2), "0.000"))
            If ZFchange > 0.0 Then
                ZAdd = Zv + ZFchange
            Else
                ZAdd = Zv
            End If
            ssw.WriteLine("G00Z" & Format(ZAdd, "0.000"))
            If ZFchange > 0.0 Then
                ssw.WriteLine("G01Z" & Format(Zv, "0.000"))
            End If
            ' The finishing pass cuts at Zv itself. It writes M01, an optional stop, and M03,
            ' spindle on, before the contour.
            ssw.WriteLine("M01")
            ssw.WriteLine("M03")
            If Apr2 > 0.0 Then
                ssw.WriteLine("G01X" & Format(Xv + Xs(3), "0.000") & "Y" & Format(Yv + Ys(3), "0.000"))
                ' アプローチR>0の場合
                ssw.WriteLine("G03X" & Format(Xv + Xs(4), "0.000") & "Y" & Format(Yv + Ys(4), "0.000") & "I" & Format(Xs(2) - Xs(3), "0.000") & "J" & Format(Ys(2) - Ys(3), "0.000"))
            Else
                ssw.WriteLine("G01X" & Format(Xv + Xs(4), "0.000") & "Y" & Format(Yv + Ys(4), "0.000"))
            End If
            ssw.WriteLine("G01X" & Format(Xv + Xs(5), "0.000") & "Y" & Format(Yv + Ys(5), "0.000"))

            If DataNo = 2 Or DataNo = 4 Then
                If NokoshiX < CornerR Then
                    ssw.WriteLine("G03X" & Format(Xv + Xs(6), "0.000") & "Y" & Format(Yv + Ys(6), "0.000") & "I" & Format(Xs(7) - Xs(5), "0.000") & "J" & Format(Ys(7) - Ys(5), "0.000"))
                End If
                ssw.WriteLine("G01X" & Format(Xv + Xs(8), "0.000") & "Y" & Format(Yv + Ys(8), "0.000"))
            Else
                ssw.WriteLine("G01X" & Format(Xv + Xs(6), "0.000") & "Y" & Format(Yv + Ys(6), "0.000"))
                If NokoshiX < CornerR Then
                    ssw.WriteLine("G03X" & Format(Xv + Xs(7), "0.000") & "Y" & Format(Yv + Ys(7), "0.000") & "I" & Format(Xs(8) - Xs(6), "0.000") & "J" & Format(Ys(8) - Ys(6), "0.000"))
                End If
            End If
            ssw.WriteLine("G01X" & Format(Xv + Xs(9), "0.000") & "Y" & Format(Yv + Ys(9), "0.000"))
            If Apr2 > 0.0 Then
                ssw.WriteLine("G03X" & Format(Xv + Xs(10), "0.000") & "Y" & Format(Yv + Ys(10), "0.000") & "I" & Format(Xs(11) - Xs(9), "0.000") & "J" & Format(Ys(11) - Ys(9), "0.000"))
                ' アプローチR>0の場合
            End If
            ssw.WriteLine("G01X" & Format(Xv + Xs(11), "0.000") & "Y" & Format(Yv + Ys(11), "0.000"))
            ' The tool lifts to RapidZ at the end, as in the other two modes.
            ssw.WriteLine("G00Z" & Format(RapidZ, "0.000"))

        End If

    End Sub
#End Region

#Region "ボタン　フォルダー選択"
    ''' <summary>
    ''' The dialog opens at the folder already in txtDir, and the text box is changed only when the
    ''' user confirms with OK.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        'ボタンをクリックしたとき、ディレクトリを選択するダイアログを表示する
        FolderBrowserDialog1.SelectedPath = txtDir.Text     'ダイアログボックスが最初に選択するディレクトリを取得または設定します。
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub
#End Region

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Try
            SaveFileDialog1.FileName = "SumitoriData"
            ' Only Cancel stops the export. Any other dialog result goes on to write the file.
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' Using closes the file even when a cell conversion throws part way through. The
            ' message box then reports the error.
            Using sw As New StreamWriter(SaveFileDialog1.FileName)
            For i As Integer = 0 To DataGridView1.RowCount - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                ' A row whose four values are all zero ends the export, so rows after it are not
                ' written.
                If Xv = 0.0 And Yv = 0.0 And Zv = 0.0 And Av = 0.0 Then Exit For
                ' Each written row is X, Y, Z and A, separated by single spaces, in the default
                ' number format.
                sw.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The settings file is written first, one value per line. Its line order is its layout, so
    ''' inserting or moving a setting shifts every later line.
    ''' </summary>
    Private Sub FormSumitori_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim i As Integer
            '---書き込み用ファイルオープン---'
            Dim ssw As New StreamWriter(Curdr & "\Sumitori.ini")
            ssw.WriteLine(txtDia.Text)
            ssw.WriteLine(txtD.Text)
            ssw.WriteLine(txtPitch.Text)
            ssw.WriteLine(txtFeed.Text)
            ssw.WriteLine(txtSpeed.Text)
            ssw.WriteLine(txtD2.Text)
            ssw.WriteLine(txtKaisu.Text)
            ssw.WriteLine(txtFeed2.Text)
            ssw.WriteLine(txtSpeed2.Text)
            ssw.WriteLine(txtZrapid.Text)
            ssw.WriteLine(txtAprR.Text)
            ssw.WriteLine(txtZFchange.Text)
            ssw.WriteLine(txtRH.Text)
            ssw.WriteLine(txtFH.Text)
            ssw.WriteLine(txtYoko.Text)
            ssw.WriteLine(txtTate.Text)
            ssw.WriteLine(txtCornerR.Text)
            ssw.WriteLine(txtSpace.Text)
            ssw.WriteLine(txtExtend.Text)
            ssw.WriteLine(txtPreToolR.Text)
            ssw.WriteLine(CmboxRD.Text)
            ssw.WriteLine(CmboxRU.Text)
            ssw.WriteLine(CmboxLU.Text)
            ssw.WriteLine(CmboxLD.Text)
            ' Radio choices are stored as codes: 1 or 0 here, 1, 2 or 3 for the unit, and 1 or 0
            ' for rbnNC.
            If RdoBtnYes.Checked = True Then
                ssw.WriteLine("1")
            Else
                ssw.WriteLine("0")
            End If
            If rbnUnit1.Checked = True Then
                ssw.WriteLine("1")
            ElseIf rbnUnit1000.Checked = True Then
                ssw.WriteLine("2")
            Else
                ' Code 3 is written whenever neither rbnUnit1 nor rbnUnit1000 is checked.
                ssw.WriteLine("3")
            End If
            If rbnNC.Checked = True Then
                ssw.WriteLine("1")
            Else
                ssw.WriteLine("0")
            End If
            ssw.WriteLine(txtDir.Text)
            ssw.WriteLine(txtFile.Text)
            ssw.WriteLine(txtFile2.Text)
            ssw.WriteLine(txtFile3.Text)
            ssw.Close()

            ' The grid is saved in the same "X Y Z A" format as btnWrite_Click, and it also stops
            ' at the first all-zero row.
            Using sw As New StreamWriter(Curdr & "\SumitoriData.ini")

            ' Num2 keeps the grid's row count, including any rows after an all-zero row that are
            ' not written.
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                If Xv = 0.0 And Yv = 0.0 And Zv = 0.0 And Av = 0.0 Then Exit For
                sw.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next i
            End Using

        Catch ex As Exception
            ' One handler covers both files, so the message names both whichever file failed.
            If English = True Then
                MsgBox(Curdr & "Sumitori.ini or SumitoriData.ini file is can't Write." & vbCrLf & ex.Message, vbOKOnly, "Error!")
            Else
                MsgBox(Curdr & "Sumitori.ini または、SumitoriData.iniファイルが書き込めません。" & vbCrLf & ex.Message, vbOKOnly, "エラー！")
            End If
        End Try
    End Sub

End Class
