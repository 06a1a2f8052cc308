' Handles the buttons and grid of a form whose rows each hold X, Y, Z and A values for one shape.
' Rows come from a file read by btnRead_Click, scaled by the chosen unit, or are typed in by hand.
' btnInputZ_Click counts the leading non-zero rows into Num and can overwrite Z and A. ZukeiPlot
' turns those Num rows into two closed outlines per row, written to File9 and added to Area1. The
' edit buttons set FilePath, FilePath2 and FilePath3 and open them in an external editor; the
' display and NC time buttons check that those paths exist before calling ncplotC or GetNcTime and
' showing a modal form.
Imports System.IO

Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form

    ' DataGridViewのカレントセルのBackColor,ForeColorの保存
    '座標値
#Region " 確認ボタンクリック "
    '----------------------------------------------------------------------------------
    '機能：確認ボタンクリック
    '機能説明：確認・仕上の表示を式で判断して描画する
    '----------------------------------------------------------------------------------
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Dim Fdisp As FormGraphCircle

        Fdisp = New FormGraphCircle
        ' Using disposes the graph form on every exit path, including the early Exit Sub after a
        ' missing file or a plot error, so a form that was never shown is still released.
        Using Fdisp


        '仕上のラインで表示
        If analysis(0) = True Then '描画用の座標作成
            ' Nothing happens unless analysis(0) is True; after that, a missing finish file stops
            ' the handler before File9 is rewritten.
            If System.IO.File.Exists(FilePath2) = False Then
                If English = True Then
                    MessageBox.Show("There is no Finish File.", "Confirmation")
                Else
                    MessageBox.Show("仕上げファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            ' ZukeiPlot runs first with flag 2, so File9 and Area1 already hold the finish-depth
            ' outline of the current grid when ncplotC is given the finish file.
            ZukeiPlot(2) '座標計算

            ' A return of 1 from ncplotC is treated as failure and the dialog is skipped, although
            ' File9 has already been rewritten by then.
            If ncplotC(FilePath2) = 1 Then
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            ' ShowDialog blocks until the graph form is closed; Using then disposes it.
            Fdisp.ShowDialog()
        End If
        End Using

    End Sub
#End Region

#Region " 確認ボタンクリック "
    '----------------------------------------------------------------------------------
    '機能：確認ボタンクリック
    '機能説明：確認で表示の式で判断して描画する
    '----------------------------------------------------------------------------------
    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Dim Fdisp As FormGraphCircle

        Fdisp = New FormGraphCircle
        Using Fdisp


        If analysis(0) = True Then '描画用の座標作成
            ' Same flow as BtnDisp2_Click, but with FilePath3, which in this file is set only by
            ' btnEditC_Click.
            If System.IO.File.Exists(FilePath3) = False Then
                If English = True Then
                    MessageBox.Show("There is no Confirmation File.", "Confirmation")
                Else
                    MessageBox.Show("確認ファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            ' Flag 1 places the lower outline at Z minus RoughH instead of Z minus FinishH.
            ZukeiPlot(1) '座標計算

            If ncplotC(FilePath3) = 1 Then
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                End If
                Exit Sub
            End If
            Fdisp.ShowDialog()
        End If
        End Using

    End Sub
#End Region


#Region " 図形計算＋描画 "
    '----------------------------------------------------------------------------------
    '機能：図形計算＋描画
    '機能説明：座標計算して描画する
    'flag:1=>確認 2=>仕上
    '----------------------------------------------------------------------------------
    Private Sub ZukeiPlot(ByVal flag As Integer)
        Dim d1 As Double
        Dim i As Integer

        ' Opening File9 under Curdr this way overwrites it, so each call replaces the previous
        ' outline; the Finally below closes the writer even if a grid cell fails to convert.
        Ssw = New StreamWriter(Curdr & "\File9")
        Try

        ' Area1 is cleared before any points are added, so it holds only this call's points.
        Area1.clear()

        ' Only the first Num rows are read, and in this file Num is counted only by
        ' btnInputZ_Click; rows after the first all-zero row are never drawn.
        For i = 0 To Num - 1
            '配列
            Xv = DataGridView1.Item(0, i).Value
            Yv = DataGridView1.Item(1, i).Value
            Zv = DataGridView1.Item(2, i).Value
            Av = DataGridView1.Item(3, i).Value
            ' Angle is taken from the row's fourth column before Kakudo is called for this row.
            Angle = Av

            ' With flag 1, Zv = 10 and RoughH = 4, d1 = 6, so the same outline is written once at
            ' Z 10 and once at Z 6. Any flag other than 1 uses FinishH.
            If flag = 1 Then
                d1 = Zv - RoughH
            Else
                d1 = Zv - FinishH
            End If

            '点を打つ
            Ssw.WriteLine("1014") ' 点
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & CutR & " " & "1.0")

            ' Kakudo runs once per row, before xy3, xy6, xy7, xy10, cnt2 and cnt4 are added to Xv
            ' and Yv below.
            Kakudo(Tate, Yoko, CornerR, 0.0, 0)
            ' Each corner is pushed out by CutR in X and Y along the signs used (xy3: -X +Y, xy6:
            ' -X -Y, xy7: +X -Y, xy10: +X +Y). For example, Xv = 100, xy3(1) = -20 and CutR = 3
            ' give X = 77.
            Area1.pnt(Xv + xy3(1) - CutR, Yv + xy3(2) + CutR, Zv)
            Area1.pnt(Xv + xy6(1) - CutR, Yv + xy6(2) - CutR, Zv)
            Area1.pnt(Xv + xy7(1) + CutR, Yv + xy7(2) - CutR, Zv)
            Area1.pnt(Xv + xy10(1) + CutR, Yv + xy10(2) + CutR, Zv)


            ' The two lines and two arcs chain into one closed loop: xy10 to xy3, arc about cnt2
            ' from xy3 to xy6, xy6 to xy7, then arc about cnt4 from xy7 back to xy10.
            Ssw.WriteLine("1011") 'ライン
            Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv)
            Ssw.WriteLine("1011") 'ライン
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv)
            ' Arc record -9988 gives the centre X and Y, the radius CornerR and the literal 3,
            ' then the start and end points with their Z.
            Ssw.WriteLine("-9988") 'アーク
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & Zv)
            Ssw.WriteLine("-9988") 'アーク
            Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & Zv & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & Zv)

            ' The second level repeats the same corners, lines and arcs with d1 in place of Zv, so
            ' each row yields two stacked outlines.
            Area1.pnt(Xv + xy3(1) - CutR, Yv + xy3(2) + CutR, d1)
            Area1.pnt(Xv + xy6(1) - CutR, Yv + xy6(2) - CutR, d1)
            Area1.pnt(Xv + xy7(1) + CutR, Yv + xy7(2) - CutR, d1)
            Area1.pnt(Xv + xy10(1) + CutR, Yv + xy10(2) + CutR, d1)

            Ssw.WriteLine("1011") 'ライン
            Ssw.WriteLine(Xv + xy10(1) & " " & Yv + xy10(2) & " " & d1 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & d1)
            Ssw.WriteLine("1011") 'ライン
            Ssw.WriteLine(Xv + xy6(1) & " " & Yv + xy6(2) & " " & d1 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & d1)
            Ssw.WriteLine("-9988") 'アーク
            Ssw.WriteLine(Xv + cnt2(1) & " " & Yv + cnt2(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & d1 & " " & Xv + xy6(1) & " " & Yv + xy6(2) & " " & d1)
            Ssw.WriteLine("-9988") 'アーク
            Ssw.WriteLine(Xv + cnt4(1) & " " & Yv + cnt4(2) & " " & CornerR & " " & 3 & " " & Xv + xy7(1) & " " & Yv + xy7(2) & " " & d1 & " " & Xv + xy10(1) & " " & Yv + xy10(2) & " " & d1)

        Next
        ' The end marker is written once after the loop, so when Num is 0 it is the only record in
        ' the file.
        Ssw.WriteLine("-9999")   'データ終了
        Finally
            Ssw.Close()
        End Try

    End Sub
#End Region

#Region " Ｚ設定ボタンクリック "
    '----------------------------------------------------------------------------------
    '機能：Ｚ設定ボタンクリック
    '機能説明：Ｚ位置を設定する
    '----------------------------------------------------------------------------------
    Private Sub btnInputZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputZ.Click
        Dim ZValue As Double
        Dim AValue As Double
        Dim i As Integer

        '入力チェック
        If TextZ.Text = "" And TextA.Text = "" Then
            If English = True Then
                MsgBox("There is no Value.", , "Error!")
            Else
                MsgBox("入力する値がありません。", , "エラー！")
            End If
            Exit Sub
        End If

        ' Non-numeric text fails the implicit conversion to Double and goes to the Catch. A blank
        ' box leaves its value at 0, but that value is never written, because the loop below
        ' checks the box text again.
        Try
        If TextZ.Text <> "" Then

            ZValue = TextZ.Text
        End If

        If TextA.Text <> "" Then

            AValue = TextA.Text
        End If
        Catch ex As Exception
            If English = True Then
                MsgBox("The value is not a number.", , "Error!")
            Else
                MsgBox("数値を入力してください。", , "エラー！")
            End If
            Exit Sub
        End Try


        '何件あるか?
        Num = 0
        ' Rows are counted from the top until the first row whose X, Y, Z and A are all 0. For
        ' example, rows (10,5,0,0), (20,5,0,0), (0,0,0,0), (30,5,0,0) give Num = 2, and the fourth
        ' row is ignored here and by ZukeiPlot.
        Num2 = DataGridView1.RowCount

        For i = 0 To Num2 - 1
            Xv = DataGridView1.Item(0, i).Value
            Yv = DataGridView1.Item(1, i).Value
            Zv = DataGridView1.Item(2, i).Value
            Av = DataGridView1.Item(3, i).Value
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next
        ' No row before the first all-zero row means nothing to update, and Num is left at 0 for
        ' ZukeiPlot.
        If Num = 0 Then
            If English = True Then
                MsgBox("There is no Cutting data.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            Exit Sub
        End If

        '幾つ読んだかを表示
        If English = True Then
            MsgBox("Data is " & Num & " Lines.")
        Else
            MsgBox("データは " & Num & " 行です。")
        End If


        '読込完了
        For i = 0 To Num - 1
            ' Only the column of a filled box is overwritten, in each of the Num rows: Z goes to
            ' column 2 and A to column 3.
            If TextZ.Text <> "" Then
                DataGridView1.Item(2, i).Value = ZValue
            End If
            If TextA.Text <> "" Then
                DataGridView1.Item(3, i).Value = AValue
            End If
        Next
    End Sub

#End Region

#Region " RNP読込ボタンクリック "
    '----------------------------------------------------------------------------------
    '機能：RNP読込ボタンクリック
    '機能説明：RNPデータの読込
    '----------------------------------------------------------------------------------
    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        Dim CurrentPath As String
        Dim sik As String
        Dim itm(4) As Double
        Dim cnt As Integer
        Dim DataUnit2 As Double

        ' DataUnit and NCflag are set from the radio buttons before the file dialog opens, so they
        ' change even when the user cancels.
        Try
            '単位選択
            If rbnUnit1.Checked = True Then
                DataUnit = 1
            ElseIf rbnUnit1000.Checked = True Then
                DataUnit = 2
            Else
                DataUnit = 3
            End If

            If rbnNC.Checked = True Then
                NCflag = 1 'NC
            Else
                NCflag = 0 'RNP
            End If


            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                '中止ボタンがクリックされたときの処理
                Exit Sub
            End If


            CurrentPath = OpenFileDialog1.FileName

            ' DataUnit2 is the factor handed to GetData: 1/1000 for DataUnit 2, 1/100 for DataUnit
            ' 3, and 1 otherwise.
            If DataUnit = 2 Then
                DataUnit2 = 1 / 1000

            ElseIf DataUnit = 3 Then
                DataUnit2 = 1 / 100
            Else
                DataUnit2 = 1
            End If


            Ssr = New StreamReader(CurrentPath)    'ファイルを読み込みモードでオープン 
            ' With 3 filled rows plus the grid's new-row line, RowCount is 4 and cnt starts at 3;
            ' Rows.Add places each added row at that index, so two parsed lines fill rows 3 and 4.
            cnt = DataGridView1.RowCount - 1
            Dim cnt0 As Integer = cnt
            Do
                sik = Ssr.ReadLine()
                If sik Is Nothing Then Exit Do
                ' GetData fills itm(1) to itm(4), and itm(0) is never read here. A line for which
                ' it returns False is skipped without a message.
                If GetData(DataUnit2, NCflag, sik, 4, itm) = True Then
                    ' Lines whose four values are all 0 are dropped, matching the all-zero row
                    ' that btnInputZ_Click treats as the end of the data.
                    If itm(1) = 0.0 And itm(2) = 0.0 And itm(3) = 0.0 And itm(4) = 0.0 Then
                    Else
                        DataGridView1.Rows.Add()
                        DataGridView1.Item(0, cnt).Value = itm(1)
                        DataGridView1.Item(1, cnt).Value = itm(2)
                        DataGridView1.Item(2, cnt).Value = itm(3)
                        DataGridView1.Item(3, cnt).Value = itm(4)
                        cnt = cnt + 1
                    End If
                End If

            Loop
            Ssr.Close()

            If English = True Then
                ' cnt starts from RowCount - 1, so the rows already in the grid before the read
                ' are taken off.
                MsgBox((cnt - cnt0) & " lines are read.")
            Else
                MsgBox((cnt - cnt0) & " 件読み込みました。")
            End If

        Catch ex As Exception
            ' Any failure while opening or reading shows the exception text; rows added before the
            ' failure stay in the grid.
            MsgBox(ex.Message)
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try

    End Sub
#End Region

#Region " クリアボタンクリック "
    '----------------------------------------------------------------------------------
    '機能：クリアボタンクリック
    '機能説明：DataGridViewをクリアする
    '----------------------------------------------------------------------------------
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Removes every row, but Num is left unchanged until the next Z set click.
        DataGridView1.Rows.Clear()
    End Sub
#End Region

#Region " TEXT処理 "
    '----------------------------------------------------------------------------------
    Private Sub txtDia_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDia.TextChanged
        'テスト用
        LblDia2.Text = txtDia.Text
    End Sub
#End Region

#Region " DataGridView1用処理 "
    '----------------------------------------------------------------------------------
    '機能：Cell編集中
    '機能説明：背景黄色・文字色黒
    '----------------------------------------------------------------------------------
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object,
                                         ByVal e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' The current cell address is used because the cell being edited is the current cell; its
        ' own Style colors are saved into the shared OrgColorB and OrgColorF.
        Dim columnIndex As Integer = DataGridView1.CurrentCellAddress.X
        Dim rowIndex As Integer = DataGridView1.CurrentCellAddress.Y

        ' DataGridViewCellStyleの変更
        OrgColorB = DataGridView1.Item(columnIndex, rowIndex).Style.BackColor
        OrgColorF = DataGridView1.Item(columnIndex, rowIndex).Style.ForeColor
        ' An aqua background and dark blue text mark the cell while it is being edited.
        DataGridView1.Item(columnIndex, rowIndex).Style.BackColor = Color.Aqua
        DataGridView1.Item(columnIndex, rowIndex).Style.ForeColor = Color.DarkBlue
    End Sub

    '----------------------------------------------------------------------------------
    '機能：Cell編集終了
    '機能説明：編集前の色に戻す
    '----------------------------------------------------------------------------------
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object,
                                        ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        ' Restores the pair saved at the start of the edit; only one pair is kept, so this relies
        ' on one edit ending before the next begins.
        Dim columnIndex1 As Integer = DataGridView1.CurrentCellAddress.X
        Dim rowIndex1 As Integer = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(columnIndex1, rowIndex1).Style.BackColor = OrgColorB
        DataGridView1.Item(columnIndex1, rowIndex1).Style.ForeColor = OrgColorF
    End Sub
#End Region

#Region " データ挿入ボタンクリック "
    '----------------------------------------------------------------------------------
    '機能：データ挿入ボタンクリック
    '機能説明：行挿入してデータを入れる
    '----------------------------------------------------------------------------------
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim cnt1 As Integer
        Dim data1 As Object = "0"

        ' The new row goes in at the current row's index, so the selected row moves down, and
        ' data1 supplies "0" as the inserted value.
        cnt1 = DataGridView1.CurrentCell.RowIndex

        DataGridView1.Rows.Insert(cnt1, data1)

    End Sub
#End Region

#Region " 確認ＮＣ編集ボタンクリック "
    '----------------------------------------------------------------------------------
    '機能：確認ＮＣ編集ボタンクリック
    '機能説明：確認ＮＣ編集ツールの起動
    '----------------------------------------------------------------------------------
    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click
        '入力チェック
        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' FilePath3 is rebuilt from the directory and file boxes, and btnKakunin_Click later
        ' checks this same field.
        FilePath3 = txtDir.Text & "\" & txtFile3.Text
        ' Shell starts UseEditor without waiting for it to close; the path is wrapped in Chr(34)
        ' quotes so a path with spaces stays one argument.
        Shell(UseEditor & " " & Chr(34) & FilePath3 & Chr(34) & " ", AppWinStyle.NormalFocus)

    End Sub
#End Region

#Region " 荒取ＮＣ編集ボタンクリック "
    '----------------------------------------------------------------------------------
    '機能：荒取ＮＣ編集ボタンクリック
    '機能説明：荒取ＮＣ編集ツールの起動
    '----------------------------------------------------------------------------------
    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        '入力チェック
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' FilePath is the roughing path that BtnTimeA_Click checks and passes to GetNcTime.
        FilePath = txtDir.Text & "\" & txtFile.Text
        Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub
#End Region

#Region " 仕上ＮＣ編集ボタンクリック "
    '----------------------------------------------------------------------------------
    '機能：仕上ＮＣ編集ボタンクリック
    '機能説明：仕上ＮＣ編集ツールの起動
    '----------------------------------------------------------------------------------
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        '入力チェック
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If

        ' FilePath2 is read by both BtnDisp2_Click and BtnTimeS_Click.
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub
#End Region

#Region " NC時間計算ボタンクリック "
    '----------------------------------------------------------------------------------
    '機能：ＮＣ時間計算ボタンクリック
    '機能説明：NC時間計算ボタンのクリック
    '----------------------------------------------------------------------------------
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Dim FTime As FormNcTime

        FTime = New FormNcTime
        ' As with the display buttons, Using disposes the time form on each early exit.
        Using FTime

        'NC時間計算(荒取)
        If analysis(0) = True Then '描画用の座標作成
            ' Runs only when analysis(0) is True and the roughing file named by FilePath exists.
            If System.IO.File.Exists(FilePath) = False Then
                If English = True Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            ' RapidZ is copied into Pmd(3) just before GetNcTime is called, on every click.
            Pmd(3) = RapidZ
            ' A return of 1 means the time could not be computed, and the form is then not shown.
            If GetNcTime(FilePath) = 1 Then
                '計算できない場合
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")
                End If
                Exit Sub
            End If

            ' The label shows the file box text rather than the full FilePath.
            FTime.LblFile.Text = txtFile.Text  'ファイル名表示
            FTime.ShowDialog()

        End If
        End Using
    End Sub

    '----------------------------------------------------------------------------------
    '機能：ＮＣ時間計算ボタンクリック
    '機能説明：NC時間計算ボタンのクリック
    '----------------------------------------------------------------------------------
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Dim FTime As FormNcTime

        FTime = New FormNcTime
        Using FTime

        'NC時間計算(仕上)
        If analysis(0) = True Then '描画用の座標作成
            ' Same steps as BtnTimeA_Click, applied to the finish file FilePath2, with txtFile2
            ' shown on the label.
            If System.IO.File.Exists(FilePath2) = False Then
                If English = True Then
                    MessageBox.Show("There is no Finish NC file.", "Confirmation")
                Else
                    MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
                End If
                Exit Sub
            End If
            Pmd(3) = RapidZ
            If GetNcTime(FilePath2) = 1 Then
                '計算できない場合
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")
                End If
                Exit Sub
            End If


            FTime.LblFile.Text = txtFile2.Text  'ファイル名表示
            FTime.ShowDialog()
        End If
        End Using

    End Sub
#End Region


End Class
