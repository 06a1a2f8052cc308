' Turns each counted grid row into a rounded-rectangle outline at two depths and writes it as line
' and arc records to File9 under Curdr, plotting four points per depth on DispModule.Area1. It
' also lets the user stamp one set of values onto every counted row. btnInputZ_Click checks the
' text boxes, counts leading rows until one whose X, Y, Z, W and H are all zero, keeps that count
' in Num and overwrites the chosen columns. ZukeiPlot2 then reads the same Num rows through shared
' fields (Xv to Fv, Angle, Yoko, Tate, CornerR) and calls Kakudo for each row before using the xy
' and cnt arrays.
Imports HorikomiC_UserMath
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    'Data

    Private Sub ZukeiPlot2(ByVal flag As Integer)

        'データ保存ファイルを開く
        DispModule.Ssw = New System.IO.StreamWriter(Curdr & "\File9")
        ' The writer is opened before Try, so Finally only guards an already open file; once open,
        ' it is closed even when a cell fails to convert.
        Try

        'グラフをクリアーする
        DispModule.Area1.clear()
        Dim i As Integer
        Dim z As Double

        ' Walks only the first Num rows, the same count that btnInputZ_Click leaves in Num.
        For i = 0 To Num - 1

            ' Empty cells hold Nothing, which CDbl turns into 0, while non-numeric text throws.
            Xv = CDbl(DataGridView1.Item(0, i).Value)
            Yv = CDbl(DataGridView1.Item(1, i).Value)
            Zv = CDbl(DataGridView1.Item(2, i).Value)
            Av = CDbl(DataGridView1.Item(3, i).Value)
            Wv = CDbl(DataGridView1.Item(4, i).Value)
            Hv = CDbl(DataGridView1.Item(5, i).Value)
            Rv = CDbl(DataGridView1.Item(6, i).Value)
            Ev = CDbl(DataGridView1.Item(7, i).Value)
            Fv = CDbl(DataGridView1.Item(8, i).Value)

            ' Tate, Yoko and CornerR feed the Kakudo call below, and CornerR is also the radius
            ' written into every arc record.
            Angle = Av : Yoko = Wv : Tate = Hv : CornerR = Rv

            ' flag picks the end depth: 1 uses column 7 (Ev), any other value column 8 (Fv); for
            ' example Zv = 10, Ev = 3 and flag = 1 give z = 7.
            If flag = 1 Then
                z = Zv - Ev
            Else
                z = Zv - Fv
            End If

            'データをファイルに書き込む
            DispModule.Ssw.WriteLine("1014")
            ' Per-row header record 1014 carries the centre position, start depth, CutR and a
            ' fixed 1.0 ahead of that row's geometry.
            DispModule.Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & CutR & " 1.0")

            ' xy3 to xy10 and cnt2 to cnt5 are used from here on as offsets added to Xv and Yv, so
            ' this call has to come before any point or record of the row.
            Kakudo(Tate, Yoko, CornerR, 0.0, 0)

            '始点での加工データ作成
            DispModule.Area1.pnt(Xv + xy4(1) - CutR, Yv + xy3(2) + CutR, Zv)
            ' Each plotted point takes the x of one offset and the y of its neighbour and pushes
            ' both CutR outward, such as xy4(1) - CutR with xy3(2) + CutR.
            DispModule.Area1.pnt(Xv + xy5(1) - CutR, Yv + xy6(2) - CutR, Zv)
            DispModule.Area1.pnt(Xv + xy8(1) + CutR, Yv + xy7(2) - CutR, Zv)
            DispModule.Area1.pnt(Xv + xy9(1) + CutR, Yv + xy10(2) + CutR, Zv)


            '直線の書き込み(逃げ部分含め)
            DispModule.Ssw.WriteLine("1011")
            ' The 1011 records are straight segments xy10 to xy3, xy4 to xy5, xy6 to xy7 and xy8
            ' to xy9; each sum is worked out before & joins the text, because + binds tighter than
            ' &.
            DispModule.Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv)
            DispModule.Ssw.WriteLine("1011")
            DispModule.Ssw.WriteLine(Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zv & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zv)
            DispModule.Ssw.WriteLine("1011")
            DispModule.Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv)
            DispModule.Ssw.WriteLine("1011")
            DispModule.Ssw.WriteLine(Xv + xy8(1) & " " & Yv + xy8(2) & " " & Zv & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & Zv)
            '円弧の書き込み
            DispModule.Ssw.WriteLine("-9988")
            ' Each -9988 record gives an arc centre, radius CornerR, a fixed 3, then start and end
            ' points; the arcs join xy3 to xy4, xy5 to xy6, xy7 to xy8 and xy9 to xy10, closing
            ' one loop with the lines.
            DispModule.Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv & " " & Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zv)
            DispModule.Ssw.WriteLine("-9988")
            DispModule.Ssw.WriteLine(Xv + cnt3(1) & " " & Yv + cnt3(2) & " " & CornerR & " " & 3 & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & Zv & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv)
            DispModule.Ssw.WriteLine("-9988")
            DispModule.Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv & " " & Xv + xy8(1) & " " & Yv + xy8(2) & " " & Zv)
            DispModule.Ssw.WriteLine("-9988")
            DispModule.Ssw.WriteLine(Xv + cnt5(1) & " " & Yv + cnt5(2) & " " & CornerR & " " & 3 & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & Zv & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv)

            '終点での加工データの作成
            DispModule.Area1.pnt(Xv + xy4(1) - CutR, Yv + xy3(2) + CutR, z)
            DispModule.Area1.pnt(Xv + xy5(1) - CutR, Yv + xy6(2) - CutR, z)
            DispModule.Area1.pnt(Xv + xy8(1) + CutR, Yv + xy7(2) - CutR, z)
            DispModule.Area1.pnt(Xv + xy9(1) + CutR, Yv + xy10(2) + CutR, z)

            '直線の書き込み(逃げ部分含め)
            DispModule.Ssw.WriteLine("1011")
            DispModule.Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & z & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & z)
            DispModule.Ssw.WriteLine("1011")
            DispModule.Ssw.WriteLine(Xv + xy4(1) & " " & Yv + xy4(2) & " " & z & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & z)
            DispModule.Ssw.WriteLine("1011")
            DispModule.Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & z & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & z)
            DispModule.Ssw.WriteLine("1011")
            DispModule.Ssw.WriteLine(Xv + xy8(1) & " " & Yv + xy8(2) & " " & z & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & z)
            '円弧の書き込み
            DispModule.Ssw.WriteLine("-9988")
            DispModule.Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & z & " " & Xv + xy4(1) & " " & Yv + xy4(2) & " " & z)
            DispModule.Ssw.WriteLine("-9988")
            DispModule.Ssw.WriteLine(Xv + cnt3(1) & " " & Yv + cnt3(2) & " " & CornerR & " " & 3 & " " & Xv + xy5(1) & " " & Yv + xy5(2) & " " & z & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & z)
            DispModule.Ssw.WriteLine("-9988")
            DispModule.Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & z & " " & Xv + xy8(1) & " " & Yv + xy8(2) & " " & z)
            DispModule.Ssw.WriteLine("-9988")
            DispModule.Ssw.WriteLine(Xv + cnt5(1) & " " & Yv + cnt5(2) & " " & CornerR & " " & 3 & " " & Xv + xy9(1) & " " & Yv + xy9(2) & " " & z & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & z)

        Next i
        ' The -9999 terminator is written once, after all rows.
        DispModule.Ssw.WriteLine("-9999")

        'データ保存ファイルを閉じる
        Finally
            DispModule.Ssw.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Copies each filled text box into its column on every counted row, while empty boxes leave
    ''' their column as it is.
    ''' </summary>
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click

        ' Stops only when all seven boxes are empty; one filled box is enough to go on.
        If TextZ.Text = "" And TextA.Text = "" And TextW.Text = "" And TextH.Text = "" _
            And textCR.Text = "" And TextR.Text = "" And TextF.Text = "" Then

            If English = True Then
                MsgBox("There is no Value.", , "Error!")
            Else
                MsgBox("入力する値がありません。", , "エラー！")
            End If

            Exit Sub
        End If

        ' Blank boxes are allowed, but each filled one must pass IsNumeric, and one bad box stops
        ' the click before any row changes.
        If (TextZ.Text <> "" And Not IsNumeric(TextZ.Text)) Or (TextA.Text <> "" And Not IsNumeric(TextA.Text)) Or _
            (TextW.Text <> "" And Not IsNumeric(TextW.Text)) Or (TextH.Text <> "" And Not IsNumeric(TextH.Text)) Or _
            (textCR.Text <> "" And Not IsNumeric(textCR.Text)) Or (TextR.Text <> "" And Not IsNumeric(TextR.Text)) Or _
            (TextF.Text <> "" And Not IsNumeric(TextF.Text)) Then
            If English = True Then
                MsgBox("The value is not a number.", , "Error!")
            Else
                MsgBox("数値を入力してください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' Num2 is the grid's full row count, which takes in a new-row placeholder if the grid
        ' shows one, while Num counts only the data rows found below.
        Num = 0
        Num2 = DataGridView1.RowCount

        Dim i As Integer
        Dim z As Double

        Try
        ' Two filled rows followed by an empty row give Num = 2, because the empty row reads as
        ' all zeros; a filled row after it is never counted.
        For i = 0 To Num2 - 1

            Xv = CDbl(DataGridView1.Item(0, i).Value)
            Yv = CDbl(DataGridView1.Item(1, i).Value)
            Zv = CDbl(DataGridView1.Item(2, i).Value)
            Av = CDbl(DataGridView1.Item(3, i).Value)
            Wv = CDbl(DataGridView1.Item(4, i).Value)
            Hv = CDbl(DataGridView1.Item(5, i).Value)
            Rv = CDbl(DataGridView1.Item(6, i).Value)
            Ev = CDbl(DataGridView1.Item(7, i).Value)
            Fv = CDbl(DataGridView1.Item(8, i).Value)

            ' Columns A, R, E and F are not tested, so a row whose X, Y, Z, W and H are zero ends
            ' the count whatever they hold.
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And Hv = 0 Then
                Exit For
            End If
            Num = Num + 1

        Next i
        Catch ex As Exception
            ' Text that CDbl cannot convert ends up here, and no column has been changed yet.
            MsgBox(ex.Message)
            Exit Sub
        End Try

        If Num = 0 Then
            If English = True Then
                MsgBox("There is no Cutting data.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If

            Exit Sub
        End If

        If English = True Then
            MsgBox("Data is " & Num & " Lines.")
        Else
            MsgBox("データは " & Num & " 行です。")
        End If

        ' Columns 2 to 8 take Z, A, W, H, CR, R and F in that order, and z only holds each
        ' converted value for a moment.
        For i = 0 To Num - 1

            If TextZ.Text <> "" Then
                z = CDbl(TextZ.Text)
                DataGridView1.Item(2, i).Value = z
            End If
            If TextA.Text <> "" Then
                z = CDbl(TextA.Text)
                DataGridView1.Item(3, i).Value = z
            End If
            If TextW.Text <> "" Then
                z = CDbl(TextW.Text)
                DataGridView1.Item(4, i).Value = z
            End If
            If TextH.Text <> "" Then
                z = CDbl(TextH.Text)
                DataGridView1.Item(5, i).Value = z
            End If
            If textCR.Text <> "" Then
                z = CDbl(textCR.Text)
                DataGridView1.Item(6, i).Value = z
            End If
            If TextR.Text <> "" Then
                z = CDbl(TextR.Text)
                DataGridView1.Item(7, i).Value = z
            End If
            If TextF.Text <> "" Then
                z = CDbl(TextF.Text)
                DataGridView1.Item(8, i).Value = z
            End If

        Next i

    End Sub


End Class
