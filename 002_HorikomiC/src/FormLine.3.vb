' Validates the line-offset form and then writes three NC programs from the same grid rows: a
' roughing file, a finishing file and a confirmation file. analysis copies every field into shared
' form-level variables and counts the usable grid rows. btnExe_Click must call it first, because
' its writers, headers and loops read only those variables. For each row, the click handler loads
' Xv, Yv, Zv, Av and Angle into shared fields and then calls LineAra, LineSiage or LineCheck,
' which take no arguments and so work from that state. Kakudo builds six points from the width, a
' row height and Cpich, and passes each one through gorot after feeding Angle to rot3dp.
Imports System.IO

Partial Public Class FormLine
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks every form field and copies it into the shared fields the generators use, stopping at
    ''' the first failure. An ist of 1 means an interactive run, which shows the strip dialog and
    ''' the row-count message. Text that is not a number is refused with a message before any
    ''' CDbl or CInt.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean

        ' Only the sixteen parameter boxes are tested here. The directory and file-name boxes are
        ' checked later, after the option flags have been set.
        If txtZrapid.Text = "" Or txtRH.Text = "" Or txtFH.Text = "" Or txtZFchange.Text = "" Or txtYoko.Text = "" _
                Or txtTate.Text = "" Or txtAppr.Text = "" Or txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" _
                Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then
            If English Then
                MsgBox("Fill out the Blank, except light blue blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Return False
        End If

        ' IsNumeric accepts a leading minus sign, so the sign and zero checks further down are
        ' still needed.
        If Not IsNumeric(txtZrapid.Text) Or Not IsNumeric(txtRH.Text) Or Not IsNumeric(txtFH.Text) Or Not IsNumeric(txtZFchange.Text) Or Not IsNumeric(txtYoko.Text) _
                Or Not IsNumeric(txtTate.Text) Or Not IsNumeric(txtAppr.Text) Or Not IsNumeric(txtDia.Text) Or Not IsNumeric(txtD.Text) Or Not IsNumeric(txtFeed.Text) Or Not IsNumeric(txtSpeed.Text) Or Not IsNumeric(txtPitch.Text) _
                Or Not IsNumeric(txtD2.Text) Or Not IsNumeric(txtFeed2.Text) Or Not IsNumeric(txtSpeed2.Text) Or Not IsNumeric(txtKaisu.Text) Then
            If English Then
                MsgBox("There is a non-numeric value. Input numbers only.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("数値以外のデータがあります。数値を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Return False
        End If

        ' Values are parsed and range-checked in the order of the messages, so an earlier bad
        ' value hides any later ones. Shared fields assigned before a failing check keep their new
        ' values.
        CutterD = CDbl(txtDia.Text)
        If CutterD <= 0 Then
            If English Then
                MsgBox("There is no Tool Diameter or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Return False

        End If
        ' CutR is the radius, for example a diameter of 10 gives 5.
        CutR = CutterD / 2
        Pitch = CDbl(txtPitch.Text)
        If Pitch <= 0 Then
            If English Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Return False
        End If

        Nokoshi = CDbl(txtD.Text)
        ' Feed and Speed go through CInt, which rounds. An input of 0.4 becomes 0 and fails the
        ' check below, and 2.5 becomes 2 under banker's rounding.
        Feed = CInt(txtFeed.Text)
        Speed = CInt(txtSpeed.Text)
        If Feed <= 0 Or Speed <= 0 Then
            If English Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Return False
        End If
        ' The finishing tool diameter is not read from the form. It is copied from CutterD and
        ' shown in LblDia2, and CutR2 is half of it.
        CutterD2 = CutterD : LblDia2.Text = CStr(CutterD2) : CutR2 = CutterD2 / 2
        Kaisu = CInt(txtKaisu.Text)

        If Kaisu <= 0 Then
            If English Then
                MsgBox("Cutting Times is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Return False
        End If

        Nokoshi2 = CDbl(txtD2.Text)
        Feed2 = CInt(txtFeed2.Text)
        Speed2 = CInt(txtSpeed2.Text)
        If Feed2 <= 0 Or Speed2 <= 0 Then
            If English Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Return False
        End If

        ' RapidZ and ZFchange may be zero, unlike the width, length, approach and rough depth
        ' below, which must be strictly positive.
        RapidZ = CDbl(txtZrapid.Text)
        If RapidZ < 0 Then
            If English Then
                MsgBox("Hight of Rapid Move is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Return False
        End If

        ZFchange = CDbl(txtZFchange.Text)
        If ZFchange < 0 Then
            If English Then
                MsgBox("Cutting Feed Height is Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Return False
        End If

        Yoko = CDbl(txtYoko.Text)
        Tate = CDbl(txtTate.Text)
        AprR = CDbl(txtAppr.Text)
        If Yoko <= 0 Or Tate <= 0 Or AprR <= 0 Then
            If English Then
                MsgBox("Width or Length or Approach is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("横幅、縦幅、アプローチ距離が０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Return False
        End If

        RoughH = CDbl(txtRH.Text)
        FinishH = CDbl(txtFH.Text)

        If RoughH <= 0 Then
            If English Then
                MsgBox("Rough Depth is 0 or Minus Value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("荒取り深さが０か、マイナス値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If

            Return False
        End If

        ' SimaFlag is reset on every call, so a call with ist other than 1 leaves it at 0 and
        ' never opens Dialog4kaku2.
        SimaFlag = 0
        If ist = 1 Then
            ' For example, CutterD 10 gives a threshold of 9, so Tate 9 opens the dialog and Tate
            ' 8.9 does not. Cancel in the dialog aborts the whole run.
            If Tate >= CutterD * 0.9 Then
                SimaFlag = 1
                If Dialog4kaku2.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    If English Then
                        MsgBox("Cancel the NC Data Making.", MsgBoxStyle.OkOnly, "Warning!")
                    Else
                        MsgBox("ＮＣデータの作成を中止します。", MsgBoxStyle.OkOnly, "警告！")
                    End If

                    Return False
                End If
            End If
        End If

        ' Radio choices become integer codes. G92 = 1 makes each file start with a G92 line
        ' instead of G00 moves. DataUnit is 1, 2 or 3 for rbnUnit1, rbnUnit1000 or the remaining
        ' button.
        If RdoBtnYes.Checked = True Then
            G92 = 1
        Else
            G92 = 0
        End If

        If rbnUnit1.Checked = True Then
            DataUnit = 1
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2
        Else
            DataUnit = 3
        End If

        If rbnNC.Checked = True Then
            NCflag = 1
        Else
            NCflag = 0
        End If
        If rbnRapid.Checked = True Then
            ReturnHeight = 1
        Else
            ReturnHeight = 0
        End If


        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")
            End If

            Return False
        End If
        ' Each path is the directory, a backslash and the file name, so all three outputs land in
        ' the same folder.
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFile3.Text


        ' Rows are counted from the top until the first row whose four cells all parse to zero.
        ' That row and every row below it are ignored, even if later rows hold data.
        Num = 0
        Num2 = DataGridView1.RowCount
        For i As Integer = 0 To Num2 - 1

            Xv = CDbl(DataGridView1.Item(0, i).Value)
            Yv = CDbl(DataGridView1.Item(1, i).Value)
            Zv = CDbl(DataGridView1.Item(2, i).Value)
            Av = CDbl(DataGridView1.Item(3, i).Value)
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            End If
            Num += 1
        Next i
        If Num = 0 Then
            If ist = 1 Then
                If English Then
                    MsgBox("There is no data for cutting, so Make NC data X0Y0Z0.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("切削データがありません。Ｘ０Ｙ０Ｚ０で作成します。", MsgBoxStyle.OkOnly, "エラー！")
                End If

            End If

            ' With no usable rows, Num is forced to 1 so each generator still runs once on row 0,
            ' whose values read as zero, matching the X0Y0Z0 message.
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

        Return True
    End Function

    Private Sub btnExe_Click(ByVal sender As Object, ByVal e As EventArgs) _
            Handles btnExe.Click

        Try

            ' SimaKakou and TeimenSiage are cleared before analysis, so the strip block below runs
            ' only if SimaKakou becomes 1 during analysis(1).
            SimaKakou = 0 : TeimenSiage = 0

            If analysis(1) = False Then Exit Sub

            ' One prompt covers all three files. OK lets the StreamWriters below replace the
            ' contents of every existing file.
            If File.Exists(FilePath) = True Or File.Exists(FilePath2) = True Or File.Exists(FilePath3) = True Then
                If English Then
                    If MessageBox.Show("File is already exist.  Over Write? ", "Confirmation", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", "確認", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                End If

            End If
            ' The roughing file echoes the main parameters as parenthesised comment lines, then
            ' sets the start position, spindle speed, feed and M03 before any row is cut.
            swr = New StreamWriter(FilePath)
            swr.WriteLine("%")
            swr.WriteLine("(LINE OFFSET ROUGHING -TOOL CENTER)")
            swr.WriteLine("(------------------------------------------)")
            swr.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swr.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swr.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " )")
            swr.WriteLine("(DEPTH " & Format(RoughH, "0.000") & " )")
            ' With G92, the current point is declared X0Y0 at RapidZ. Otherwise the tool moves in
            ' absolute mode to RapidZ and then to X0Y0.
            If G92 = 1 Then
                swr.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swr.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swr.WriteLine("G00X0Y0")
            End If
            swr.WriteLine("S" & Format(Speed, "0"))
            swr.WriteLine("F" & Format(CInt(Feed), "0"))
            swr.WriteLine("M03")

            Dim Tf As Double, TR As Double
            Dim j, i As Integer
            ' Tate is split into Honsu equal strips of width Cpich, with Honsu forced to 1 when
            ' Tate is below StdHaba. Example: Tate 25 and StdHaba 10 give Fix(2.5)=2 and Cpich
            ' 12.5. If MaxHaba were 12, Honsu becomes 3 and Cpich 8.333, so tateAry(1..3) holds 0,
            ' 8.333 and 16.667.
            If SimaKakou = 1 Then
                Tf = CDbl(Tate)
                Honsu = CInt(Fix(Tf / StdHaba))
                If Honsu = 0 Then Honsu = 1
                Cpich = Tf / Honsu
                If Cpich > MaxHaba Then
                    Honsu += 1
                    Cpich = Tf / Honsu
                End If
                TR = 0
                For j = 1 To Honsu
                    tateAry(j) = TR
                    TR += Cpich
                Next j
            End If

            ' Each row reloads Xv, Yv, Zv, Av and Angle before LineAra, which takes no arguments,
            ' so these assignments must stay ahead of the call.
            For i = 0 To Num - 1

                Xv = CDbl(DataGridView1.Item(0, i).Value)
                Yv = CDbl(DataGridView1.Item(1, i).Value)
                Zv = CDbl(DataGridView1.Item(2, i).Value)
                Av = CDbl(DataGridView1.Item(3, i).Value)

                Angle = Av

                swr.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swr.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                LineAra()

            Next i

            ' Every file ends the same way: a return to X0Y0, then M05, M02 and the closing
            ' percent sign.
            swr.WriteLine("G00X0Y0")
            swr.WriteLine("M05")
            swr.WriteLine("M02")
            swr.WriteLine("%")
            swr.Close()

            ' The finishing file uses the second parameter set (CutterD2, Nokoshi2, FinishH,
            ' Speed2, Feed2) with the same width, length and approach as roughing.
            swf = New StreamWriter(FilePath2)
            swf.WriteLine("%")
            swf.WriteLine("(LINE OFFSET FINISH -TOOL CENTER)")
            swf.WriteLine("(------------------------------------------)")
            swf.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAINDER " & Format(Nokoshi2, "0.00") & ")")
            swf.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swf.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " )")
            swf.WriteLine("(DEPTH " & Format(FinishH, "0.000") & " )")
            If G92 = 1 Then
                swf.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swf.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swf.WriteLine("G00X0Y0")
            End If
            swf.WriteLine("S" & Format(Speed2, "0"))
            swf.WriteLine("F" & Format(CInt(Feed2), "0"))
            swf.WriteLine("M03")

            For i = 0 To Num - 1

                Xv = CDbl(DataGridView1.Item(0, i).Value)
                Yv = CDbl(DataGridView1.Item(1, i).Value)
                Zv = CDbl(DataGridView1.Item(2, i).Value)
                Av = CDbl(DataGridView1.Item(3, i).Value)

                Angle = Av

                swf.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swf.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                LineSiage()

            Next i

            swf.WriteLine("G00X0Y0")
            swf.WriteLine("M05")
            swf.WriteLine("M02")
            swf.WriteLine("%")
            swf.Close()

            ' The confirmation file repeats the roughing header values (CutterD, Nokoshi, RoughH,
            ' Speed, Feed) and runs LineCheck for each row.
            swc = New StreamWriter(FilePath3)
            swc.WriteLine("%")
            swc.WriteLine("(LINE OFFSET CONFIRMATION -TOOL CENTER)")
            swc.WriteLine("(------------------------------------------)")
            swc.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            swc.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            swc.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  APPROACH " & Format(AprR, "0.000") & " )")
            swc.WriteLine("(DEPTH " & Format(RoughH, "0.000") & " )")
            If G92 = 1 Then
                swc.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                swc.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                swc.WriteLine("G00X0Y0")
            End If
            swc.WriteLine("S" & Format(Speed, "0"))
            swc.WriteLine("F" & Format(CInt(Feed), "0"))
            swc.WriteLine("M03")

            For i = 0 To Num - 1

                Xv = CDbl(DataGridView1.Item(0, i).Value)
                Yv = CDbl(DataGridView1.Item(1, i).Value)
                Zv = CDbl(DataGridView1.Item(2, i).Value)
                Av = CDbl(DataGridView1.Item(3, i).Value)

                Angle = Av

                swc.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                swc.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & "  ANGLE " & Format(Av, "0.000") & ")")

                LineCheck()

            Next i

            swc.WriteLine("G00X0Y0")
            swc.WriteLine("M05")
            swc.WriteLine("M02")
            swc.WriteLine("%")
            swc.Close()

            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If

        Catch ex As System.Exception
            ' Any exception closes whichever writers exist and shows its message. Lines already
            ' written stay in the files on disk.
            If swr IsNot Nothing Then swr.Close()
            If swf IsNot Nothing Then swf.Close()
            If swc IsNot Nothing Then swc.Close()
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sets up the rotation for Angle, then builds six points in the unrotated frame. TateA plus
    ''' CutA sets the height of the xy2/xy3 pass, and xy5/xy6 lie Cpich above it. The sign of Yokof
    ''' picks the direction: a positive value runs from x 0 to Yoko, otherwise from Yoko back to 0.
    ''' </summary>
    Private Sub Kakudo(ByVal TateA As Double, ByVal Yokof As Integer, ByVal CutA As Double)
        Dim ia(6) As Integer
        Dim angL(6) As Double
        ' Only the first slots of ia and angL are filled. Element 0 and slots 3 to 6 keep their
        ' default of zero.
        ia(1) = 1 : ia(2) = 0
        angL(1) = Angle
        rot3dp(ia, angL)
        bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0

        ' Example: TateA 0, CutA 2 and Cpich 5 put xy2 and xy3 at y 2 and xy5 and xy6 at y 7.
        ' Meanwhile xy1 and xy4 sit at y AprR2, at the two ends of the width.
        xy1(1) = 0 : xy1(2) = AprR2
        xy2(2) = TateA + CutA : xy3(2) = TateA + CutA
        xy4(1) = Yoko : xy4(2) = AprR2
        xy5(2) = xy2(2) + Cpich : xy6(2) = xy3(2) + Cpich

        If Yokof > 0 Then
            xy2(1) = 0 : xy3(1) = Yoko : xy5(1) = 0 : xy6(1) = Yoko
        Else
            xy2(1) = Yoko : xy3(1) = 0 : xy5(1) = Yoko : xy6(1) = 0
        End If

        ' gorot is called on all six points only after rot3dp has been given Angle and bxy has
        ' been zeroed.
        gorot(xy1) : gorot(xy2) : gorot(xy3) : gorot(xy4) : gorot(xy5) : gorot(xy6)
    End Sub

End Class
