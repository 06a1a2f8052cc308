' Checks the machining inputs typed into this form and the rows of its grid, then copies them into
' the form's shared fields for later steps. Each failed check shows one message, in English or
' Japanese according to English, and the function returns False at once. Grid rows are scanned in
' order until an all-zero row, and each row must fit the tool and corner radius. When ist is 1,
' the user may be asked to confirm a wide pocket and is shown the count of accepted rows.
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True only when every check passes; callers should treat the shared fields as partly
    ''' set when it returns False, since assignments happen as checks go.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean

        ' The blank check comes before IsNumeric so an empty box gets the blank message, not the
        ' non-numeric one.
        If txtZrapid.Text = "" Or txtRr.Text = "" Or txtZFchange.Text = "" Or _
            txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" _
            Or txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then

            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        If Not IsNumeric(txtZrapid.Text) Or Not IsNumeric(txtRr.Text) Or Not IsNumeric(txtZFchange.Text) Or _
            Not IsNumeric(txtDia.Text) Or Not IsNumeric(txtD.Text) Or Not IsNumeric(txtFeed.Text) Or Not IsNumeric(txtSpeed.Text) Or Not IsNumeric(txtPitch.Text) _
            Or Not IsNumeric(txtD2.Text) Or Not IsNumeric(txtFeed2.Text) Or Not IsNumeric(txtSpeed2.Text) Or Not IsNumeric(txtKaisu.Text) Then

            If English = True Then
                MsgBox("There is a non-numeric value. Input numbers only.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。数値を入力してください。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' The text already passed IsNumeric above, which the numeric assignments from here on rely
        ' on.
        CutterD = txtDia.Text
        If CutterD <= 0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' CutR is the tool radius used in the corner check below, e.g. diameter 10 gives 5.
        CutR = CutterD / 2

        Pitch = txtPitch.Text
        If Pitch <= 0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' Nokoshi has no sign check and is used as entered in the corner test.
        Nokoshi = txtD.Text

        Feed = txtFeed.Text
        Speed = txtSpeed.Text
        If Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' The finishing tool takes the same diameter as the roughing tool, shown read-only in
        ' LblDia2, with CutR2 half of it.
        CutterD2 = CutterD
        LblDia2.Text = CutterD2
        CutR2 = CutterD2 / 2

        Kaisu = txtKaisu.Text
        If Kaisu <= 0 Then
            If English = True Then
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
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' Zero is accepted for this height, unlike feed and speed, which must be above zero.
        RapidZ = txtZrapid.Text
        If RapidZ < 0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ZFchange = txtZFchange.Text
        If ZFchange < 0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' AprR is taken without any range check.
        AprR = txtRr.Text

        If RdoBtnYes.Checked = True Then
            G92 = 1  'G92 Yes
        Else
            G92 = 0
        End If

        ' Any state other than the first two buttons falls through to 3.
        If rbnUnit1.Checked = True Then
            DataUnit = 1   'NC Data Unit is 1
        ElseIf rbnUnit1000.Checked = True Then
            DataUnit = 2   'NC Data Unit is 0.001
        Else
            DataUnit = 3
        End If

        If rbnNC.Checked = True Then
            NCflag = 1    'NC Data Make
        Else
            NCflag = 0    'Data Only
        End If

        ' All three output paths share one directory, joined with a backslash.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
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

        Dim datac As Integer
        Dim haba As Integer

        ' Num counts accepted rows, Num2 is every grid row, and haba makes sure the confirmation
        ' dialog appears at most once per call.
        Num = 0
        Num2 = DataGridView1.RowCount
        haba = 0

        SimaFlag = 0

        For datac = 0 To Num2 - 1
            Xv = DataGridView1(0, datac).Value
            Yv = DataGridView1(1, datac).Value
            Zv = DataGridView1(2, datac).Value
            Av = DataGridView1(3, datac).Value
            Wv = DataGridView1(4, datac).Value
            Hv = DataGridView1(5, datac).Value
            Rv = DataGridView1(6, datac).Value
            Ev = DataGridView1(7, datac).Value
            Fv = DataGridView1(8, datac).Value

            ' A row with X, Y, Z, width and height all zero ends the scan; later rows are ignored
            ' even if filled. Av and Fv are read but not checked here.
            If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And Hv = 0 Then
                Exit For
            End If

            If Wv <= 0 Or Hv <= 0 Or Rv <= 0 Then
                If English = True Then
                    MsgBox("Width or Length or Corner R is 0 or Minus Value.", , "Error!")
                Else
                    MsgBox("横幅、縦幅、コーナーＲが０か、マイナス値が入っています。", , "エラー！")
                End If
                analysis = False
                Exit Function
            End If

            If Ev <= 0 Then
                If English = True Then
                    MsgBox("Rough Height is 0 or Minus Value.", , "Error!")
                Else
                    MsgBox("荒取り高さが０か、マイナス値が入っています。", , "エラー！")
                End If
                analysis = False
                Exit Function
            End If

            ' The straight part of the width must stay positive after removing both corners, e.g.
            ' width 20 with corner 10 gives 0 and is rejected.
            If Wv - Rv * 2 <= 0 Then
                If English = True Then
                    MsgBox("Width Line is 0 or Minus Value.", , "Error!")
                Else
                    MsgBox("横幅の直線が０か、マイナス値になります。", , "エラー！")
                End If
                analysis = False
                Exit Function
            End If

            If Hv - Rv * 2 <= 0 Then
                If English = True Then
                    MsgBox("Length is 0 or Minus Value.", , "Error!")
                Else
                    MsgBox("縦幅の直線が０か、マイナス値になります。", , "エラー！")
                End If
                analysis = False
                Exit Function
            End If

            ' The tool radius must fit inside the corner radius less the remaining stock, e.g.
            ' corner 6, stock 0.5, radius 5 passes (5 ≤ 5.5), while stock 1.5 fails (5 > 4.5).
            If CutR > Rv - Nokoshi Or CutR2 > Rv - Nokoshi2 Then
                If English = True Then
                    MsgBox("Cutter Radius is bigger than Corner Radius.", , "Error!")
                Else
                    MsgBox("工具がコーナーＲに入りません。 ", , "エラー！")
                End If
                analysis = False
                Exit Function
            End If

            If ist = 1 Then
                ' Both sides must exceed twice the diameter plus one, e.g. diameter 10 needs width
                ' and height over 21; OK sets haba so later rows do not ask again.
                If haba = 0 And Hv > (CutterD * 2 + 1) And Wv > (CutterD * 2 + 1) Then
                    ' Cancel stops the whole run, even if earlier rows were fine.
                    If Dialog4kaku.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
                        If English = True Then
                            MsgBox("Cancel the NC Data Making.", , "Warning!")
                        Else
                            MsgBox("ＮＣデータの作成を中止します。", , "警告！")
                        End If
                        analysis = False
                        Exit Function
                    Else
                        haba = 1
                    End If
                End If
            End If

            ' A row is counted only after every check on it passes.
            Num = Num + 1
        Next

        ' Num stays 0 when the grid is empty or its first row is the all-zero terminator.
        If Num = 0 Then
            If English = True Then
                MsgBox("There is no data for cutting.", , "Error!")
            Else
                MsgBox("切削データがありません。", , "エラー！")
            End If
            analysis = False
        Else

            ' The row count is shown only when ist is 1, matching the dialog above.
            If ist = 1 Then
                If English = True Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")
                End If
            End If
            analysis = True

        End If

    End Function

End Class
