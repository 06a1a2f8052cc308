' Validates the form's slot inputs into shared fields and then writes three NC programs: roughing,
' finishing and confirmation. The analysis function reads the text boxes, radio buttons and data
' grid. It rejects blank, non-numeric, out-of-range or inconsistent values and sets the tool
' radius, flags, file paths and row count Num. btnExe_Click must call analysis(1) first, because
' every later step reads the fields it fills. Each program is then opened with its own
' StreamWriter field and gets a comment header and a start block. After a HonsuCalc call with that
' program's remainder, one per-row routine call follows for each of the Num grid rows, and a fixed
' end block closes the file.
Partial Public Class FormLcharacter
    Inherits System.Windows.Forms.Form

    '分析　チェック
    Private Function analysis(ByVal ist As Integer) As Boolean

        ' Every required field is tested for blank, then for non-numeric text, before any CDbl or
        ' CInt call.
        If txtZrapid.Text = "" Or txtRH.Text = "" Or txtFH.Text = "" Or txtZFchange.Text = "" Or txtYoko.Text = "" Or txtTate.Text = "" Or txtCornerR.Text = "" Or txtAppr.Text = "" Or txtDia.Text = "" _
            Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then
            ' Every error path picks the English or Japanese message from the English flag and
            ' returns False. Fields assigned before the failing check keep their new values.
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            Return False
        End If

        If Not IsNumeric(txtZrapid.Text) Or Not IsNumeric(txtRH.Text) Or Not IsNumeric(txtFH.Text) Or Not IsNumeric(txtZFchange.Text) Or Not IsNumeric(txtYoko.Text) Or Not IsNumeric(txtTate.Text) Or Not IsNumeric(txtCornerR.Text) Or Not IsNumeric(txtAppr.Text) Or Not IsNumeric(txtDia.Text) _
            Or Not IsNumeric(txtD.Text) Or Not IsNumeric(txtFeed.Text) Or Not IsNumeric(txtSpeed.Text) Or Not IsNumeric(txtPitch.Text) Or Not IsNumeric(txtD2.Text) Or Not IsNumeric(txtFeed2.Text) Or Not IsNumeric(txtSpeed2.Text) Or Not IsNumeric(txtKaisu.Text) Then
            If English = True Then
                MsgBox("There is a non-numeric value. Input numbers only.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。数値を入力してください。", , "エラー！")
            End If
            Return False
        End If

        '工具径の分析
        CutterD = CDbl(txtDia.Text)
        ' The diameter is checked before CutR is derived, so CutR is always positive when the
        ' later geometry checks use it.
        If CutterD <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If
        ' The tool radius is half the diameter: a 10 mm tool gives CutR 5. The corner radius and
        ' slot sides are compared with it below.
        CutR = CutterD / 2

        'ピッチの分析
        Pitch = CDbl(txtPitch.Text)
        ' The pitch only has to be positive here. It is stored in the shared Pitch field.
        If Pitch <= 0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        '側面残し　分析
        Nokoshi = CDbl(txtD.Text)

        '送り速度、回転数の分析
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)
        ' Feed and Speed come from CInt, so a decimal entry is rounded to an integer before this
        ' test. For example, 0.4 becomes 0 and is rejected, while 2.5 becomes 2.
        If Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        '仕上げ用工具直径の分析
        CutterD2 = CutterD
        ' The finishing diameter is not read from any input. It copies the roughing diameter and
        ' is shown in LblDia2, so CutR2 always equals CutR.
        LblDia2.Text = CutterD2
        CutR2 = CutterD2 / 2

        '仕上げ切削回数の分析
        Kaisu = CInt(txtKaisu.Text)
        ' Kaisu is also converted with CInt, so an entry such as 0.3 rounds to 0 and fails here.
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            Return False
        End If

        '仕上げ側面残し分析
        Nokoshi2 = CDbl(txtD2.Text)

        '仕上げ送り速度、回転数の分析
        Feed2 = CInt(txtFeed2.Text)
        Speed2 = CInt(txtSpeed2.Text)
        ' Like the roughing values, Feed2 and Speed2 are rounded by CInt before the positivity
        ' test.
        If Feed2 <= 0 Or Speed2 <= 0 Then
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If


        '早送り高さの分析
        RapidZ = CDbl(txtZrapid.Text)
        ' A rapid height of exactly 0 is accepted. Only negative values are rejected.
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        '切削送り高さの分析
        ZFchange = CDbl(txtZFchange.Text)
        ' Like the rapid height, the cutting feed height accepts 0 and rejects only negative
        ' values.
        If ZFchange < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        'スロット幅、長さ、コーナーR、アプローチRの分析
        Yoko = CDbl(txtYoko.Text)
        Tate = CDbl(txtTate.Text)
        CornerR = CDbl(txtCornerR.Text)
        AprR = CDbl(txtAppr.Text)
        ' The checks run as one ElseIf chain, so only the first failed rule is reported per run.
        If Yoko <= 0 Or Tate <= 0 Or CornerR <= 0 Then
            If English = True Then
                MsgBox("Width or Length or Corner R is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("横幅、縦幅、コーナーＲが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        ElseIf Yoko <= CornerR Or Tate <= CornerR Then
            If English = True Then
                MsgBox("Width or Length is less than Corner R.", , "Error!")
            Else
                MsgBox("横幅か縦幅がコーナーＲ以下です。", , "エラー！")
            End If
            Return False
        ElseIf CornerR < CutR + Nokoshi Or CornerR < CutR2 + Nokoshi2 Then
            If English = True Then
                MsgBox("Corner Radius is less than Cutter R + Remainder.", , "Error!")
            Else
                MsgBox("コーナーＲが、工具半径＋側面残し量より、小さいです。", , "エラー！")
            End If
            Return False
        ElseIf Yoko < CutR + Nokoshi Or Tate < CutR + Nokoshi Or Yoko < CutR2 + Nokoshi2 Or Tate < CutR2 + Nokoshi2 Then
            If English = True Then
                MsgBox("Width or Length is less than Cutter R + Remainder.", , "Error!")
            Else
                MsgBox("横幅か縦幅が、工具半径＋側面残し量より、小さいです。", , "エラー！")
            End If
            Return False
        End If


        '切込深さの分析
        RoughH = CDbl(txtRH.Text)
        FinishH = CDbl(txtFH.Text)
        ' Only the rough depth is checked here. FinishH is taken as entered.
        If RoughH <= 0 Then
            If English = True Then
                MsgBox("Rough Depth is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り深さが０か、マイナス値が入っています。", , "エラー！")
            End If
            Return False
        End If

        'Flgの初期化と　四角がタレ大の時の処理
        SimaFlag = 0
        ' Only ist = 1 shows the dialog and the row-count messages. Any other value validates
        ' silently.
        If ist = 1 Then
            ' Both sides must be at least 1.5 times the tool diameter, e.g. 15 for a 10 mm tool.
            ' Only then is SimaFlag set and the extra dialog shown. Cancelling it stops the whole
            ' run.
            If Tate >= CutterD * 1.5 And Yoko >= CutterD * 1.5 Then
                SimaFlag = 1
                ' Any dialog result other than Cancel lets validation continue with SimaFlag
                ' already set to 1.
                If Dialog4kaku2.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    If English = True Then
                        MsgBox("Cancel the NC Data Making.", , "Warning!")
                    Else
                        MsgBox("ＮＣデータの作成を中止します。", , "警告！")
                    End If
                    Return False
                End If
            End If
        End If

        'G92　フラグの分析
        If (RdoBtnYes.Checked = True) Then
            ' G92 = 1 makes each program start with a single G90G92X0Y0Z line at the rapid height
            ' instead of the G00 Z and G00 X0Y0 pair.
            G92 = 1
        Else
            G92 = 0
        End If

        'データ単位フラグ
        If rbnUnit1.Checked = True Then
            ' DataUnit becomes 3 whenever neither rbnUnit1 nor rbnUnit1000 is checked.
            DataUnit = 1
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2
        Else
            DataUnit = 3
        End If

        '制御方式フラグの分析
        If rbnNC.Checked = True Then
            ' NCflag, ReturnHeight and DataUnit are only stored here. Of the flags set in this
            ' function, btnExe_Click itself reads only G92.
            NCflag = 1
        Else
            NCflag = 0
        End If

        'リターン高さフラグの分析
        If rbnRapid.Checked = True Then
            ReturnHeight = 1
        Else
            ReturnHeight = 0
        End If

        'ファイル名
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            Return False
        End If

        ' The folder and file name are joined with a single backslash, so txtDir is expected
        ' without a trailing one.
        FilePath = txtDir.Text + "\" + txtFile.Text
        ' For example, a folder of data and a file name of rough.nc give data\rough.nc.
        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        FilePath3 = txtDir.Text + "\" + txtFile3.Text

        'データ数の取得
        Num = 0
        ' Rows are read from the top until the first row whose four cells are all 0, and later
        ' rows are ignored. A cell whose Value is Nothing converts to 0, so an empty row also ends
        ' the list.
        Num2 = DataGridView1.RowCount
        For i As Integer = 0 To Num2 - 1
            Xv = DataGridView1(0, i).Value
            Yv = DataGridView1(1, i).Value
            Zv = DataGridView1(2, i).Value
            Av = DataGridView1(3, i).Value
            ' Only a row with all four cells zero ends the count. A row of 0, 0, 0, 90 still
            ' counts as data.
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            End If
            Num = Num + 1
        Next

        ' With no usable rows, Num is forced to 1 so each output loop still writes one slot from
        ' row 0, which is all zero here. That gives a slot at X0 Y0 Z0.
        If Num = 0 Then
            ' The row-count messages appear only for ist = 1, matching the dialog rule above.
            If ist = 1 Then
                If English = True Then
                    MsgBox("There is no data for cutting, so Make NC data X0Y0Z0.", , "Error!")
                Else
                    MsgBox("切削データがありません。Ｘ０Ｙ０Ｚ０で作成します。", , "エラー！")
                End If
            End If
            ' Setting Num to 1 makes each output loop in btnExe_Click run exactly once, for i = 0.
            Num = 1
        Else
            If ist = 1 Then
                If English = True Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")
                End If
            End If
        End If


        ' On success CutR, CutR2, the flags, FilePath to FilePath3 and Num are all set for
        ' btnExe_Click to use.
        Return True

    End Function

    ''' <summary>
    ''' Runs validation, confirms any overwrite, and then writes the roughing, finishing and
    ''' confirmation files in that fixed order. Each file is closed before the next one is opened.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnExe.Click

        ' Any conversion or file error from validation or writing ends the run with only the
        ' exception message. Files written before the error stay on disk.
        Try

            '加工フラグの初期化
            SimaKakou = 0
            ' Both flags are cleared at the start of every run, before validation, so values from
            ' a previous run never carry into this one.
            TeimenSiage = 0

            '初期値チェック
            If analysis(1) = False Then
                ' A failed validation has already shown its own message, so the run simply stops.
                Exit Sub
            End If

            'ファイルの存在チェック
            If System.IO.File.Exists(FilePath) = True Or System.IO.File.Exists(FilePath2) = True Or System.IO.File.Exists(FilePath3) = True Then
                If English = True Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If
            End If

            '荒取り処理
            swr = New System.IO.StreamWriter(FilePath)
            swr.WriteLine("%")
            swr.WriteLine("(L SLOT ROUGHING -TOOL CENTER)")
            swr.WriteLine("(------------------------------------------)")
            ' The "0.00" format writes a 10 mm tool as 10.00, while the size lines use three
            ' decimals.
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swr.WriteLine("(DEPTH " & Format(RoughH, "0.000") & " )")
            'ここから詳細設定1
            If G92 = 1 Then
                ' With RapidZ 50, this line is G90G92X0Y0Z50.000.
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            ' Speed and Feed are integers after CInt, so the "0" format writes them with no
            ' decimals, for example S1200.
            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")
            '剥くデータの作成
            HonsuCalc(Nokoshi)
            'データ（四角）
            For i = 0 To Num - 1
                ' Rows are read again with CDbl, and only the first Num rows are used. When Num
                ' was forced to 1, row 0 gives all zeros.
                Xv = CDbl(DataGridView1(0, i).Value)
                Yv = CDbl(DataGridView1(1, i).Value)
                Zv = CDbl(DataGridView1(2, i).Value)
                Av = CDbl(DataGridView1(3, i).Value)
                ' SikakuAra takes no arguments, so Angle and Xv to Av must be set before each
                ' call.
                Angle = Av
                ' The slot number is the row index plus one, so row 0 is labelled NO 1.
                swr.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swr.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                Call SikakuAra()
            Next
            ' Every program ends by returning to X0 Y0, stopping the spindle with M05 and ending
            ' with M02, followed by the closing % marker.
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()

            '仕上げ処理
            swf = New System.IO.StreamWriter(FilePath2)
            swf.WriteLine("%")
            swf.WriteLine("(L SLOT FINISH -TOOL CENTER)")
            swf.WriteLine("(------------------------------------------)")
            swf.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swf.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGHT " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swf.WriteLine("(DEPTH " & Format(FinishH, "0.000") & " )")
            'ここから詳細設定1
            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If
            swf.WriteLine("S" & Format(Speed2, "0"))
            swf.WriteLine("F" & Format(Feed2, "0"))
            swf.WriteLine("M03")

            '剥くデータの作成
            HonsuCalc(Nokoshi2)
            'データ（四角）
            For i = 0 To Num - 1
                Xv = CDbl(DataGridView1(0, i).Value)
                Yv = CDbl(DataGridView1(1, i).Value)
                Zv = CDbl(DataGridView1(2, i).Value)
                Av = CDbl(DataGridView1(3, i).Value)
                Angle = Av
                swf.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swf.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                ' SikakuSiage is called after the same per-row setup of Xv to Av and Angle that
                ' precedes SikakuAra.
                Call SikakuSiage()
            Next
            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")
            swf.WriteLine("M02")
            swf.WriteLine("%")
            swf.Close()

            '確認処理
            swc = New System.IO.StreamWriter(FilePath3)
            swc.WriteLine("%")
            swc.WriteLine("(L SLOT CONFIRMATION -TOOL CENTER)")
            swc.WriteLine("(------------------------------------------)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGHT " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swc.WriteLine("(DEPTH " & Format(RoughH, "0.000") & " )")
            'ここから詳細設定1
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))
            swc.WriteLine("M03")
            '剥くデータの作成
            HonsuCalc(Nokoshi)
            'データ（四角）
            For i = 0 To Num - 1
                Xv = CDbl(DataGridView1(0, i).Value)
                Yv = CDbl(DataGridView1(1, i).Value)
                Zv = CDbl(DataGridView1(2, i).Value)
                Av = CDbl(DataGridView1(3, i).Value)
                Angle = Av
                swc.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swc.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")
                Call SikakuCheck()
            Next
            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()

            ' The completion message appears only after all three writers have been closed.
            If English = True Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As System.Exception
            ' Calling Close on a writer that is already closed has no effect, so each non-Nothing
            ' writer field is closed again here whatever stage failed.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            ' Only the exception text is shown, with no English or Japanese prefix and no title.
            MsgBox(ex.Message)
        End Try


    End Sub


End Class
