' Generates roughing, finishing and confirmation G-code for a line offset cut, saves and restores
' the form's settings and point grid, and opens plot previews of the generated files. The three
' generators share one pattern: each calls Kakudo with a remainder, a direction sign and a cutter
' radius, then writes moves from the form-level xy point arrays offset by Xv and Yv. Kakudo must
' therefore run again whenever the remainder or direction changes. The writers swr, swf and swc
' must already be open, and Xv, Yv, Zv and the tool settings must be set before a generator runs.
' FormLine_Load and FormLine_FormClosing read and write LineOff.ini and LineOffData.ini in the
' same line order.
Imports System
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports HorikomiC.CommonModule

Partial Public Class FormLine
    Inherits System.Windows.Forms.Form

    '*****************************************************************************************
    '   プログラム　座標計算（荒取り）　　2011/06/05
    '*****************************************************************************************
    Private Sub LineAra()
        Try
            AprR2 = Tate + AprR
            Dim kak2 As Double
            Dim ary, LeftDir, ni As Integer
            Dim kykZ As Double
            Dim Nok As Double = Nokoshi
            LeftDir = 1
            ' The first Kakudo call uses the roughing remainder Nokoshi and direction 1, and the
            ' xy1 read afterwards gives the start point for the rapid move below.
            Call Kakudo(Nok, LeftDir, CutR)         '刃の角度計算
            swr.WriteLine("G00X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000"))
            ' With a positive ZFchange the rapid descent stops ZFchange above Zv, and a G01 feeds
            ' the rest of the way. For example, Zv 10 and ZFchange 2 give G00Z12.000 then
            ' G01Z10.000. Otherwise the tool rapids straight to Zv.
            If ZFchange > 0 Then kykZ = Zv + ZFchange Else kykZ = Zv
            swr.WriteLine("G00Z" + Format(kykZ, "0.000"))
            If ZFchange > 0 Then swr.WriteLine("G01Z" + Format(Zv, "0.000"))
            ' kak2 is the depth below Zv for the current pass, and ary marks the first pass.
            ' Depths step by Pitch and the last one is clamped to RoughH. With RoughH 2.5 and
            ' Pitch 1, the passes cut at 1, 2 and 2.5; kak2 then becomes 3.5 and the loop ends.
            kak2 = Math.Min(Pitch, RoughH) : ary = 0
            ' kak2 starts at one Pitch, or at RoughH if RoughH is less than Pitch.
            Do While kak2 <= RoughH
                AprR2 = Tate + AprR
                ' Nok, LeftDir and the point arrays are restored for every pass, because the
                ' inner-line block below leaves them at the last line's remainder and a flipped
                ' direction.
                Nok = Nokoshi
                LeftDir = 1
                Call Kakudo(Nok, LeftDir, CutR)         '刃の角度計算
                ' The first pass begins where the entry moves left the tool, so no repositioning
                ' is written; later passes start from wherever the previous pass ended.
                If ary = 0 Then
                    ary = 1
                ElseIf ReturnHeight = 1 Then
                    swr.WriteLine("G00Z" + Format(RapidZ, "0.000"))
                    swr.WriteLine("G00X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000"))
                    swr.WriteLine("G00Z" + Format(kykZ, "0.000"))
                Else
                    ' Otherwise the tool feeds straight back to xy1 at the previous depth without
                    ' lifting.
                    swr.WriteLine("G01X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000"))
                End If
                ' The parenthesised line tags each pass in the output with its absolute Z, which
                ' is Zv minus kak2.
                swr.WriteLine("(--- Z " + Format(Zv - kak2, "0.000") + " ---)")
                swr.WriteLine("G01Z" + Format(Zv - kak2, "0.000"))
                swr.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                swr.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                If SimaFlag = 1 And SimaKakou = 1 Then        '熔解間隙をとる場合
                    swr.WriteLine("(-- INNER --)")
                    For ni = 2 To Honsu           '本数分繰り返す
                        Nok = tateAry(ni)
                        LeftDir = LeftDir * -1         '逆転
                        Call Kakudo(Nok, LeftDir, CutR)
                        swr.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                        swr.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                    Next
                    ' xy4 is written only when LeftDir is back to 1, that is after an even number
                    ' of flips. Honsu 3 flips twice and writes it; Honsu 2 flips once, so the pass
                    ' ends at the last line's xy3.
                    If LeftDir > 0 Then swr.WriteLine("G01X" + Format(Xv + xy4(1), "0.000") + "Y" + Format(Yv + xy4(2), "0.000"))
                Else
                    ' Without the extra lines, each pass ends at xy4.
                    swr.WriteLine("G01X" + Format(Xv + xy4(1), "0.000") + "Y" + Format(Yv + xy4(2), "0.000"))
                End If
                ' There are three cases. If more than a Pitch is left, kak2 steps a full Pitch. If
                ' kak2 already equals RoughH, it is pushed past RoughH to end the loop. Otherwise
                ' the rest is taken in one clamped pass. With RoughH 2 and Pitch 1, the difference
                ' after the first pass equals Pitch, so the clamp gives 2 and no extra pass is
                ' cut.
                If RoughH - kak2 > Pitch Then
                    kak2 += Pitch
                ElseIf RoughH = kak2 Then
                    kak2 += Pitch
                Else
                    kak2 = RoughH
                End If
            Loop
            ' After the deepest pass the tool retracts to RapidZ by rapid move.
            swr.WriteLine("G00Z" + Format(RapidZ, "0.000"))

        Catch ex As Exception
            ' Any exception ends generation with a message box; lines already written stay in swr.
            MsgBox(ex.Message)
        End Try
    End Sub
    '*****************************************************************************************
    '   プログラム　座標計算（（仕上げ））
    '*****************************************************************************************
    Private Sub LineSiage()
        Try
            AprR2 = Tate + AprR
            Dim ki, LeftDir, ni As Integer
            Dim kykZ2, kykZ As Double
            ' Finishing uses its own remainder Nokoshi2 and cutter radius CutR2, so its path is
            ' computed separately from the roughing path.
            Dim Nok As Double = Nokoshi2
            LeftDir = 1
            Call Kakudo(Nok, LeftDir, CutR2)           '刃の角度計算
            ' Every finishing pass cuts at this single depth, FinishH below Zv, rather than
            ' stepping down.
            kykZ = Zv - FinishH                               '仕上げ位置
            swf.WriteLine("G00X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000"))
            If ZFchange > 0 Then kykZ2 = Zv + ZFchange Else kykZ2 = Zv
            swf.WriteLine("G00Z" + Format(kykZ2, "0.000"))
            ' Unlike roughing, this feed is written unconditionally, because it continues past Zv
            ' to the finish depth.
            swf.WriteLine("G01Z" + Format(kykZ, "0.000"))
            ' Kaisu passes repeat the xy2 to xy3 cut at the same depth. Between passes the tool
            ' returns by xy6 then xy5, but not after the last pass, so Kaisu 3 writes two return
            ' legs. With Kaisu 0, no cut along the line is written.
            For ki = 1 To Kaisu                         '仕上げの回数
                swf.WriteLine("(-- " + Format(ki, "0") + " TIMES --)")
                swf.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                swf.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                If ki < Kaisu Then
                    swf.WriteLine("G01X" + Format(Xv + xy6(1), "0.000") + "Y" + Format(Yv + xy6(2), "0.000"))
                    swf.WriteLine("G01X" + Format(Xv + xy5(1), "0.000") + "Y" + Format(Yv + xy5(2), "0.000"))
                End If
            Next
            ' The extra lines are cut once, after all repeated passes, and only when TeimenSiage
            ' is set together with SimaFlag.
            If SimaFlag = 1 And TeimenSiage = 1 Then        '熔解間隙をとる場合
                swf.WriteLine("(-- INNER --)")
                For ni = 2 To Honsu           '本数分繰り返す
                    Nok = tateAry(ni)
                    LeftDir = LeftDir * -1         '逆転
                    Call Kakudo(Nok, LeftDir, CutR2)
                    swf.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                    swf.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                Next
            End If
            ' The end move depends on the final direction: xy4 when LeftDir is 1, otherwise xy1
            ' from the last Kakudo call with LeftDir -1.
            If LeftDir > 0 Then
                swf.WriteLine("G01X" + Format(Xv + xy4(1), "0.000") + "Y" + Format(Yv + xy4(2), "0.000"))
            Else
                swf.WriteLine("G01X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000"))
            End If
            swf.WriteLine("G00Z" + Format(RapidZ, "0.000"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    '*****************************************************************************************
    '   プログラム　（確認用）
    '*****************************************************************************************
    Private Sub LineCheck()
        Try
            AprR2 = Tate + AprR
            Dim kykZ As Double
            ' The confirmation path traces the roughing lines once at height Zv, with no depth
            ' steps, using the roughing remainder and cutter radius.
            Dim Nok As Double = Nokoshi
            Dim LeftDir As Integer = 1
            Call Kakudo(Nok, LeftDir, CutR)         '刃の角度計算
            swc.WriteLine("G00X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000"))
            If ZFchange > 0 Then kykZ = Zv + ZFchange Else kykZ = Zv
            swc.WriteLine("G00Z" + Format(kykZ, "0.000"))
            If ZFchange > 0 Then swc.WriteLine("G01Z" + Format(Zv, "0.000"))
            ' M01 is an optional stop and M03 starts the spindle forward; both are written after
            ' the tool reaches Zv and before any move along the line.
            swc.WriteLine("M01")
            swc.WriteLine("M03")
            swc.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
            swc.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
            If SimaFlag = 1 And SimaKakou = 1 Then        '熔解間隙をとる場合
                swc.WriteLine("(-- INNER --)")
                Dim ni As Integer
                For ni = 2 To Honsu           '本数分繰り返す
                    Nok = tateAry(ni)
                    LeftDir = LeftDir * -1         '逆転
                    Call Kakudo(Nok, LeftDir, CutR)
                    swc.WriteLine("G01X" + Format(Xv + xy2(1), "0.000") + "Y" + Format(Yv + xy2(2), "0.000"))
                    swc.WriteLine("G01X" + Format(Xv + xy3(1), "0.000") + "Y" + Format(Yv + xy3(2), "0.000"))
                Next
                ' The same flip rule as in roughing applies: xy4 is written only after an even
                ' number of direction changes.
                If LeftDir > 0 Then swc.WriteLine("G01X" + Format(Xv + xy4(1), "0.000") + "Y" + Format(Yv + xy4(2), "0.000"))
            Else
                swc.WriteLine("G01X" + Format(Xv + xy4(1), "0.000") + "Y" + Format(Yv + xy4(2), "0.000"))
            End If
            ' With ReturnHeight 0 the tool feeds back over xy1 at the same height before the
            ' retract; with 1 it retracts directly from where the path ended.
            If ReturnHeight = 0 Then
                swc.WriteLine("G01X" + Format(Xv + xy1(1), "0.000") + "Y" + Format(Yv + xy1(2), "0.000"))  '最初の位置へＸＹを戻す
            End If
            swc.WriteLine("G00Z" + Format(RapidZ, "0.000"))

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' The dialog opens at the current folder text, and the text box changes only when the user
        ' confirms with OK.
        FolderBrowserDialog1.SelectedPath = txtDir.Text

        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtDir.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing raises FormLine_FormClosing, which saves the settings and grid before the form
        ' goes away.
        Me.Close()
    End Sub

    Private Sub FormLine_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim di As Integer
            Dim swo As System.IO.StreamWriter    'LineOff.ini
            ' The order of these lines must match the reads in FormLine_Load. It is sixteen
            ' text fields, then the G92, unit, NC and return-height flags, then the folder and
            ' three file names.
            swo = New System.IO.StreamWriter(Curdr & "\" & "LineOff.ini") '書き込み用ファイルを開く
            swo.WriteLine(txtDia.Text)
            swo.WriteLine(txtD.Text)
            swo.WriteLine(txtPitch.Text)
            swo.WriteLine(txtFeed.Text)
            swo.WriteLine(txtSpeed.Text)
            swo.WriteLine(txtD2.Text)
            swo.WriteLine(txtKaisu.Text)
            swo.WriteLine(txtFeed2.Text)
            swo.WriteLine(txtSpeed2.Text)
            swo.WriteLine(txtZrapid.Text)
            swo.WriteLine(txtZFchange.Text)
            swo.WriteLine(txtRH.Text)
            swo.WriteLine(txtFH.Text)
            swo.WriteLine(txtYoko.Text)
            swo.WriteLine(txtTate.Text)
            swo.WriteLine(txtAppr.Text)
            If RdoBtnYes.Checked = True Then
                swo.WriteLine("1")
            Else
                swo.WriteLine("0")
            End If
            ' The unit choice is stored as 1 for rbnUnit1, 2 for rbnUnit1000 and 3 otherwise;
            ' FormLine_Load maps any value other than 1 or 2 to rbnUnit100.
            If rbnUnit1.Checked = True Then swo.WriteLine("1") Else _
                If rbnUnit1000.Checked = True Then swo.WriteLine("2") Else swo.WriteLine("3")
            If rbnNC.Checked = True Then swo.WriteLine("1") Else swo.WriteLine("0")
            If rbnRapid.Checked = True Then swo.WriteLine("1") Else swo.WriteLine("0")
            swo.WriteLine(txtDir.Text)
            swo.WriteLine(txtFile.Text)
            swo.WriteLine(txtFile2.Text)
            swo.WriteLine(txtFile3.Text)

            swo.Close()
            ' Each saved grid row is written as X, Y, Z and angle separated by single spaces, the
            ' format FormLine_Load splits on.
            Using swi As New System.IO.StreamWriter(Curdr & "\" & "LineOffData.ini") '書き込み用ファイルを開く
            ' The loop copies cells through the shared Xv, Yv, Zv and Av fields, so after closing
            ' these fields hold the last row read.
            Num2 = DataGridView1.RowCount  'データの数
            For di = 0 To Num2 - 1
                Xv = DataGridView1.Item(0, di).Value
                Yv = DataGridView1.Item(1, di).Value
                Zv = DataGridView1.Item(2, di).Value
                Av = DataGridView1.Item(3, di).Value
                ' A row whose four values are all zero ends the save, so it and every row after it
                ' are dropped. For example, rows A, then all-zero, then B save only A.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
                swi.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next
            End Using

        Catch ex As Exception
            ' A failure in either file gives one combined message, and the form still closes
            ' because e.Cancel is never set.
            If English = True Then
                MsgBox(Curdr & "LineOff.ini or LineOffData.ini file is can't Write." & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox(Curdr & "LineOff.ini または、LineOffData.iniファイルが書き込めません。" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "エラー！")
            End If
        End Try

    End Sub

    Private Sub FormLine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Curdr is set before the Try, so both settings files are looked up in the startup folder,
        ' the same place FormLine_FormClosing writes them.
        Curdr = System.Windows.Forms.Application.StartupPath
        Try
            Dim Allstr As String
            Dim di As Integer
            Dim Allary() As String
            ' If a file is missing, the controls keep their designer values.
            If System.IO.File.Exists(Curdr & "\" & "LineOff.ini") Then
                Dim sr As System.IO.StreamReader
                sr = New System.IO.StreamReader(Curdr & "\" & "LineOff.ini") '読み込み用ファイルを開く
                Using sr
                txtDia.Text = sr.ReadLine
                txtD.Text = sr.ReadLine
                txtPitch.Text = sr.ReadLine
                txtFeed.Text = sr.ReadLine
                txtSpeed.Text = sr.ReadLine
                txtD2.Text = sr.ReadLine
                txtKaisu.Text = sr.ReadLine
                txtFeed2.Text = sr.ReadLine
                txtSpeed2.Text = sr.ReadLine
                txtZrapid.Text = sr.ReadLine
                txtZFchange.Text = sr.ReadLine
                txtRH.Text = sr.ReadLine
                txtFH.Text = sr.ReadLine
                txtYoko.Text = sr.ReadLine
                txtTate.Text = sr.ReadLine
                txtAppr.Text = sr.ReadLine
                ' The four flag lines go into the shared G92, DataUnit, NCflag and ReturnHeight
                ' fields, which the generators read, and the matching radio buttons are then
                ' checked from them.
                G92 = sr.ReadLine
                DataUnit = sr.ReadLine
                NCflag = sr.ReadLine
                ReturnHeight = sr.ReadLine
                ' Any value other than 1, or 2 for the unit, selects the alternative button.
                If G92 = 1 Then RdoBtnYes.Checked = True Else RdoBtnNo.Checked = True
                If DataUnit = 1 Then rbnUnit1.Checked = True Else _
                    If DataUnit = 2 Then rbnUnit1000.Checked = True Else rbnUnit100.Checked = True
                If NCflag = 1 Then rbnNC.Checked = True Else rbnNoNC.Checked = True
                If ReturnHeight = 1 Then rbnRapid.Checked = True Else rbnSame.Checked = True
                txtDir.Text = sr.ReadLine
                txtFile.Text = sr.ReadLine
                txtFile2.Text = sr.ReadLine
                txtFile3.Text = sr.ReadLine
                sr.Close()
                End Using
            End If

            If System.IO.File.Exists(Curdr & "\" & "LineOffData.ini") Then
                Dim sr As System.IO.StreamReader
                sr = New System.IO.StreamReader(Curdr & "\" & "LineOffData.ini") '読み込み用ファイルを開く
                Using sr
                ' Each line becomes one grid row and must hold at least four space-separated
                ' numbers; a shorter or non-numeric line raises an exception that stops reading at
                ' that row.
                di = 0
                Do
                    Allstr = sr.ReadLine            '一旦１行読み込む
                    If Allstr Is Nothing Then Exit Do     '無かったら抜ける
                    Allary = Allstr.Split(CType(" ", Char))
                    ' The row is added first and then filled by index di, which counts the rows
                    ' added from this file.
                    Call DataGridView1.Rows.Add()
                    DataGridView1.Item(0, di).Value = CDbl(Allary(0))
                    DataGridView1.Item(1, di).Value = CDbl(Allary(1))
                    DataGridView1.Item(2, di).Value = CDbl(Allary(2))
                    DataGridView1.Item(3, di).Value = CDbl(Allary(3))
                    di += 1
                Loop
                sr.Close()
                End Using
            End If
            ' The English captions are set inside the same Try, so they are applied only when both
            ' files read without an exception.
            If English = True Then
                Me.Text = "LINE OFFSET (TOOL CENTER)"
                Label1.Text = "LINE OFFSET"    'Line Offset
                Label45.Text = "(TOOL CENTER)"    'Tool Center
                Label19.Text = "Height of Rapid Move"    '早送りする高さ:
                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"
                Label37.Text = "Roughing Depth(+)"
                Label38.Text = "Finish Depth(+)"
                Label33.Text = "Width"
                Label34.Text = "Length"
                Label35.Text = "Approach"
                Label36.Text = "Angle"
                Label22.Text = "ROUGHING TOOL"    '荒取りツールの設定
                Label2.Text = "Diameter :"    '刃径
                Label18.Text = "Remainder :"  '削り残し
                Label39.Text = "Cut Deep Rate :"  '切り込み倍率:
                Label7.Text = "Feed Rate :"    '送り速度:
                Label14.Text = "Spindle Speed :"    '回転速度:
                Label23.Text = "FINISH TOOL"    '仕上げツールの設定
                Label29.Text = "Diameter :"    '刃径
                Label26.Text = "Remainder :"  '削り残し:
                Label25.Text = "Cut Times :"    '切り込み回数:
                Label24.Text = "Times"
                Label32.Text = "Feed Rate :"     '送り速度:
                Label28.Text = "Spindle Speed :"    '回転速度:

                RdoBtnYes.Text = "Yes"    ' はい
                RdoBtnNo.Text = "No"     'いいえ
                Label3.Text = "Return H"    'Z軸の戻り
                rbnRapid.Text = "Rapid H"    'Rapid Move
                rbnSame.Text = "Same H"    '切り上げ点 & 切り下げ点
                Label4.Text = "When No D Point"
                rbnNC.Text = "NC Data"
                rbnNoNC.Text = "Others"
                btnRead.Text = "Add Read Data"    '加工データ読み込み
                btnWrite.Text = "Write Data"      'データ書込
                btnClear.Text = "Clear Data"   'データ削除
                btnInsert.Text = "Insert Line"    '行挿入
                btnInputZ.Text = "Input Value"
                btnSelect.Text = "SELECT"      '選択
                Label17.Text = "Write Folder"    '書き込むフォルダ名
                Label42.Text = "Comfirm File Name"
                Label16.Text = "Roughing Fie Name"    '荒取りのファイル名
                Label15.Text = "Finish File Name"    '仕上げのファイル名
                btnEditC.Text = "EDIT"      '編集
                btnEditR.Text = "EDIT"      '編集
                btnEditF.Text = "EDIT"      '編集
                BtnTimeA.Text = "TIME"
                BtnTimeS.Text = "TIME"
                btnExe.Text = "START"    '実行
                btnCancel.Text = "CANCEL"      'キャンセル
                BtnDisp.Text = "ROUGHING"     '荒取り
                BtnDisp2.Text = "FINISH"    '仕上げ
                btnKakunin.Text = "CONFIRM"
                DataGridView1.Columns(3).HeaderText = "Angle"
            End If
        Catch ex As Exception
            If English = True Then
                MsgBox(Curdr & "\" & "LineOff.ini or \LineOffData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\" & "LineOff.iniまたは、\LineOffData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try

    End Sub
    '*****************************************************************************************
    '   グラフ表示（荒取り）
    '*****************************************************************************************
    Private Sub BtnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp.Click
        ' The graph form is created in a Using block, so it is disposed on every exit, including
        ' the early Exit Sub when the file is missing.
        Using SubForm2 As New FormGraphCircle

        '編集　全てチェック ****************************************************
        If analysis(0) = True Then
            If System.IO.File.Exists(FilePath) = False Then
                If English = True Then MessageBox.Show("There is no Roughing file.", "Confirmation") Else _
                    MessageBox.Show("荒取りファイル名が存在しません。", "確認")
                Exit Sub
            End If
            ' ZukeiPlot(1) runs before ncplotC reads the file; a return of 1 from ncplotC is
            ' treated as an error, and the graph is not shown.
            ZukeiPlot(1)                    '作図のための計算
            If ncplotC(FilePath) = 1 Then   'データチェックもしてる
                If English = True Then MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation") Else _
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
            Else
                Call SubForm2.ShowDialog()
            End If
        End If
        End Using
    End Sub
    '*****************************************************************************************
    '   グラフ表示（仕上げ）
    '*****************************************************************************************
    Private Sub BtnDisp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Using SubForm2 As New FormGraphCircle

        '編集　全てチェック ****************************************************
        If analysis(0) = True Then
            If System.IO.File.Exists(FilePath2) = False Then
                If English = True Then MessageBox.Show("There is no Finish File.", "Confirmation") Else _
                    MessageBox.Show("仕上げファイル名が存在しません。", "確認")
                Exit Sub
            End If
            ' The finishing preview passes 2 to ZukeiPlot, while the roughing and confirmation
            ' previews pass 1.
            ZukeiPlot(2)                    '作図のための計算
            If ncplotC(FilePath2) = 1 Then   'データチェックもしてる
                If English = True Then MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation") Else _
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
                Exit Sub
            Else
                Call SubForm2.ShowDialog()
            End If
        End If
        End Using
    End Sub
    '*****************************************************************************************
    '   グラフ表示（確認のファイル）
    '*****************************************************************************************
    Private Sub btnKakunin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKakunin.Click
        Using SubForm2 As New FormGraphCircle

        '編集　全てチェック ****************************************************
        If analysis(0) = True Then
            ' The confirmation preview checks FilePath3 and then uses the same ZukeiPlot(1)
            ' preparation as the roughing preview.
            If System.IO.File.Exists(FilePath3) = False Then
                If English = True Then MessageBox.Show("There is no Confirmation File.", "Confirmation") Else _
                    MessageBox.Show("確認ファイル名が存在しません。", "確認")
                Exit Sub
            End If
            ZukeiPlot(1)                    '作図のための計算
            If ncplotC(FilePath3) = 1 Then   'データチェックもしてる
                If English = True Then MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation") Else _
                    MessageBox.Show("エラーがあるので描画できません。", "確認")
            Else
                Call SubForm2.ShowDialog()
            End If
        End If
        End Using
    End Sub

End Class
