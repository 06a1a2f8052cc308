' Validates the form's milling inputs and writes three NC programs for a U slot from them: a
' roughing file, a finishing file and a confirmation file. analysis reads the text boxes into
' shared fields, stops at the first blank, non-numeric or out-of-range value with a message in
' English or Japanese, reads the option radio buttons, builds the three output paths and counts
' the usable rows of DataGridView1. btnExe_Click must run analysis first, because its writing code
' depends on those fields and on Num. It then writes each file's header, calls HonsuCalc with that
' pass's remainder, and calls NagaAra, NagaSiage or NagaCheck once for each grid row.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class FormUmizo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False at the first failing check, after its message. Fields assigned before that
    ''' point keep their new values. ist = 1 turns on the interactive prompts, the Dialog4kaku
    ''' choice and the row-count messages, and btnExe_Click passes 1.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean
        ' The blank check runs first, so the IsNumeric tests and the implicit text-to-number
        ' assignments that Option Strict Off allows only ever see filled-in boxes.
        If txtZrapid.Text = "" Or txtRr.Text = "" Or txtRH.Text = "" Or txtFH.Text = "" Or txtZFchange.Text = "" Or txtYoko.Text = "" Or txtTate.Text = "" Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' Each box tested here is later assigned straight to a numeric field, so this guard makes
        ' sure those implicit conversions get numeric text.
        If Not IsNumeric(txtZrapid.Text) Or Not IsNumeric(txtRr.Text) Or Not IsNumeric(txtRH.Text) Or Not IsNumeric(txtFH.Text) Or Not IsNumeric(txtZFchange.Text) Or Not IsNumeric(txtYoko.Text) Or Not IsNumeric(txtTate.Text) Or Not IsNumeric(txtDia.Text) Or Not IsNumeric(txtD.Text) Or Not IsNumeric(txtFeed.Text) Or Not IsNumeric(txtSpeed.Text) Or Not IsNumeric(txtPitch.Text) Or Not IsNumeric(txtD2.Text) Or Not IsNumeric(txtFeed2.Text) Or Not IsNumeric(txtSpeed2.Text) Or Not IsNumeric(txtKaisu.Text) Then
            If English Then
                MsgBox("There is a non-numeric value. Input numbers only.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。数値を入力してください。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        CutterD = txtDia.Text
        If CutterD <= 0.0# Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' CutR is half the diameter, e.g. 10 gives 5. It feeds the approach-distance check below.
        CutR = CutterD / 2.0#
        Pitch = txtPitch.Text
        If Pitch <= 0.0# Then
            If English Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        Nokoshi = txtD.Text
        Feed = txtFeed.Text
        Speed = txtSpeed.Text
        If Feed <= 0 Or Speed <= 0 Then
            If English Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' The finishing diameter is not read from a box. It is set equal to CutterD and shown in
        ' LblDia2, so CutR2 always equals CutR.
        CutterD2 = CutterD
        LblDia2.Text = CutterD2
        CutR2 = CutterD2 / 2.0#
        Kaisu = txtKaisu.Text
        If Kaisu <= 0 Then
            If English Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        Nokoshi2 = txtD2.Text
        Feed2 = txtFeed2.Text
        Speed2 = txtSpeed2.Text
        If Feed2 <= 0 Or Speed2 <= 0 Then
            If English Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数が０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        RapidZ = txtZrapid.Text
        ' Zero is accepted for this height and for ZFchange below; only negative values are
        ' rejected.
        If RapidZ < 0.0# Then
            If English Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ZFchange = txtZFchange.Text
        If ZFchange < 0.0# Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        AprR = txtRr.Text
        ' AprR must clear the tool radius plus both Nokoshi and Nokoshi2. For example, CutterD 10,
        ' Nokoshi 0.5 and Nokoshi2 0.2 require AprR of at least 5.5.
        If AprR < CutR + Nokoshi Or AprR < CutR + Nokoshi2 Then
            If English Then
                MsgBox("Approach Length is less than Cutter R + Remainder.", , "Error!")
            Else
                MsgBox("アプローチ距離が　工具半径＋残し量　より、小さいです。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If


        Yoko = txtYoko.Text
        Tate = txtTate.Text
        ' CornerR is half of Tate. The checks below require Yoko > Tate > 0 and AprR <= CornerR,
        ' e.g. Tate 20 allows AprR up to 10. CornerR is computed before the positivity test but is
        ' used only after it passes.
        CornerR = Tate / 2.0#
        If Yoko <= 0.0# Or Tate <= 0.0# Then
            If English Then
                MsgBox("Width or Length is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("横幅、縦幅に０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        ElseIf Yoko - Tate <= 0.0# Then
            If English Then
                MsgBox("Width Line is less than Length Line.", , "Error!")
            Else
                MsgBox("横幅が縦幅より短いです。", , "エラー！")
            End If
            analysis = False
            Exit Function
        ElseIf CornerR < AprR Then
            If English Then
                MsgBox("Approach length is over than 1/2 Width.", , "Error!")
            Else
                MsgBox("アプローチ長さが縦幅の半分より大きい。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        RoughH = txtRH.Text
        FinishH = txtFH.Text
        If RoughH <= 0.0# Then
            If English Then
                MsgBox("Rough Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り高さが０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' SimaFlag is cleared first so an earlier run's value does not carry over. On the
        ' interactive run it becomes 1 when Tate exceeds twice CutterD plus 1 (above 21 for
        ' CutterD 10), and Dialog4kaku is shown; Cancel aborts the whole generation.
        SimaFlag = 0
        If ist = 1 Then
            If Tate > CutterD * 2.0# + 1.0# Then
                SimaFlag = 1
                If Dialog4kaku.ShowDialog() = DialogResult.Cancel Then
                    If English Then
                        MsgBox("Cancel the NC Data Making.", , "Warning!")
                    Else
                        MsgBox("ＮＣデータの作成を中止します。", , "警告！")
                    End If
                    analysis = False
                    Exit Function
                End If

            End If
        End If

        ' These flags are copied from the radio buttons into shared fields. G92 = 1 selects the
        ' G92 header line that btnExe_Click writes into each file.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If

        If rbnUnit1.Checked = True Then
            DataUnit = 1    '1mmunit
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2    '0.001mmunit
        Else
            DataUnit = 3    'inch
        End If

        If rbnNC.Checked = True Then
            NCflag = 1
        Else
            NCflag = 0
        End If


        ' ReturnHeight is 1 only when rbnRapid is checked.
        If rbnRapid.Checked = True Then
            ReturnHeight = 1
        Else
            ReturnHeight = 0
        End If

        ' All three file names are required because btnExe_Click always writes all three files.
        ' Each path joins the folder and the name with a backslash.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFile3.Text


        ' Num counts rows from the top up to the first row whose four cells are all zero; that row
        ' and any after it are ignored. For example, rows (1,2,0,0), (3,4,0,0), (0,0,0,0),
        ' (5,5,0,0) give Num = 2.
        Num = 0
        Num2 = DataGridView1.RowCount
        For u As Integer = 0 To Num2 - 1
            Xv = DataGridView1.Item(0, u).Value
            Yv = DataGridView1.Item(1, u).Value
            Zv = DataGridView1.Item(2, u).Value
            Av = DataGridView1.Item(3, u).Value
            If Xv = 0.0# And Yv = 0.0# And Zv = 0.0# And Av = 0.0# Then
                Exit For
            End If
            Num += 1
        Next u

        ' With no usable rows, Num is forced to 1, so each output loop still runs once on grid row
        ' 0, which the message reports as X0Y0Z0.
        If Num = 0 Then
            If ist = 1 Then
                If English Then
                    MsgBox("There is no data for cutting, so Make NC data X0Y0Z0.", MsgBoxStyle.OkOnly, "Confirmation")
                Else
                    MsgBox("切削データがありません。Ｘ０Ｙ０Ｚ０で作成します。", MsgBoxStyle.OkOnly, "確認")
                End If
            End If
            Num = 1
        Else
            If ist = 1 Then
                If English Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")
                End If
            End If
        End If
        analysis = True

    End Function
    ''' <summary>
    ''' Generates the three files in sequence. Any exception closes whichever writers exist and
    ''' shows the exception text, and files already written stay on disk.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim i As Integer
        Try
            ' Both counters are reset so each run starts from 0.
            SimaKakou = 0
            TeimenSiage = 0

            If analysis(1) = False Then
                Exit Sub
            End If

            'file open
            If System.IO.File.Exists(FilePath) = True Or System.IO.File.Exists(FilePath2) = True Or System.IO.File.Exists(FilePath3) = True Then
                ' One prompt covers all three paths. If any of them exists, OK overwrites all
                ' three and Cancel writes nothing.
                If English Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        Exit Sub
                    End If

                End If
            End If
            ' StreamWriter(path) creates the file or truncates an existing one.
            swr = New StreamWriter(FilePath)

            'File Header write
            swr.WriteLine("%")
            swr.WriteLine("(U SLOT ROUGHING -TOOL CENTER)")
            swr.WriteLine("(------------------------------------------)")
            ' Lines in parentheses are NC comments that record the parameters used for this file.
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            swr.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " R)")
            ' In G92 mode the current position is declared as X0 Y0 at the rapid height. Otherwise
            ' the program moves in absolute G90 coordinates to the rapid height and then to X0 Y0.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If

            ' The "0" format rounds spindle speed and feed to whole numbers, and M03 then starts
            ' the spindle.
            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(Feed, "0"))
            swr.WriteLine("M03")

            'Caclulation Honsu
            HonsuCalc(Nokoshi)

            ' HonsuCalc was just given the roughing remainder. NagaAra takes no arguments, so each
            ' row's values are placed in the shared fields Xv, Yv, Zv, Av and Angle before it is
            ' called.
            For i = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                Angle = Av

                swr.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swr.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                NagaAra()
            Next i

            ' Returns to X0 Y0, stops the spindle with M05 and ends the program with M02.
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()

            'Fianish Cutting File
            swf = New StreamWriter(FilePath2)

            'File Header write
            swf.WriteLine("%")
            ' The finishing file follows the roughing structure but uses CutterD2, Nokoshi2,
            ' FinishH, Speed2 and Feed2, and its header leaves out the corner value.
            swf.WriteLine("(U SLOT FINISH -TOOL CENTER)")
            swf.WriteLine("(------------------------------------------)")
            swf.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swf.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGHT " & Format(Tate, "0.000") & ")")
            swf.WriteLine("(DEPTH " & Format(FinishH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " )")
            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If
            swf.WriteLine("S" & Format(Speed2, "0"))
            swf.WriteLine("F" & Format(Feed2, "0"))
            swf.WriteLine("M03")

            'Caclulation Honsu
            HonsuCalc(Nokoshi2)

            ' HonsuCalc was rerun with Nokoshi2, so NagaSiage works from the finishing remainder
            ' for every row.
            For i = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                Angle = Av

                swf.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swf.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                NagaSiage()

            Next i


            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")
            swf.WriteLine("M02")
            swf.WriteLine("%")
            swf.Close()

            'Check File Making
            swc = New StreamWriter(FilePath3)

            'File Header write
            swc.WriteLine("%")
            ' The confirmation file reuses the roughing tool, remainder, depth, speed and feed.
            swc.WriteLine("(U SLOT CONFIRMATION -TOOL CENTER)")
            swc.WriteLine("(------------------------------------------)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGHT " & Format(Tate, "0.000") & ")")
            swc.WriteLine("(DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " )")
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(Feed, "0"))
            swc.WriteLine("M03")

            'Caclulation Honsu
            HonsuCalc(Nokoshi)

            ' HonsuCalc was called with Nokoshi again, because the finishing pass had changed its
            ' input. NagaCheck is then run once for each row, in the same way as the other two
            ' loops.
            For i = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                Angle = Av
                swc.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swc.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                NagaCheck()

            Next i

            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()

            ' This message is reached only after all three writers have been closed without an
            ' exception.
            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As Exception
            ' Only writers that were created are closed, so a failure partway through still
            ' releases any open file.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
