' Writes three CNC part programs for a rectangle with rounded corners, using tool-centre paths: a
' roughing pass, a finish pass and a confirmation pass. Each file gets the same frame: a header, a
' start position chosen by the G92 setting, spindle speed, feed and M03. Then, for every grid row,
' it sets the rotation from that row's angle and emits the four corners through the CornerType
' routines. The last argument to those routines selects the pass. Form fields such as Angle, Apr2
' and the rotation arrays are shared, and each step overwrites them before the next reads them.
Imports System.IO
Partial Public Class FormSumitori
    Inherits System.Windows.Forms.Form

#Region "変数定義"

#End Region

#Region "実行"
    ''' <summary>
    ''' Validation runs first, then the overwrite prompt, then the three files are written in order,
    ''' and the completion message comes last.
    ''' </summary>
    Private Sub btnExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExe.Click
        Dim sw1 As StreamWriter = Nothing, sw2 As StreamWriter = Nothing, sw3 As StreamWriter = Nothing
        Try

            ' Nothing is written unless analysis accepts the current inputs.
            If analysis(1) = False Then Exit Sub

            ' A single prompt covers all three target files; if the user cancels, none of them is
            ' touched.
            If IO.File.Exists(FilePath) Or IO.File.Exists(FilePath2) Or IO.File.Exists(FilePath3) Then
                If English Then
                    If MessageBox.Show("File is already exist.  Over Write? ", _
                                       "Confirmation", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub

                Else
                    If MessageBox.Show("ファイル名が既に存在します。上書きしますか？", _
                                       "確認", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
                End If
            End If

            Dim i, j As Integer


            sw1 = New StreamWriter(FilePath)

            ' The approach radius is kept only when it exceeds the cutter radius plus the
            ' remainder. For example, AprR 5 with CutR 3 and Nokoshi 0.5 keeps 5, while AprR 3
            ' gives 0, meaning no approach arc.
            If (AprR <= CutR + Nokoshi) Then
                Apr2 = 0
            Else
                Apr2 = AprR
            End If

            sw1.WriteLine("%")
            sw1.WriteLine("(RECTANGLE CORNER ROUGHING -TOOL CENTER)")
            sw1.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            sw1.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            sw1.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            sw1.WriteLine("(ANGLE " & Format(Angle, "0.000") & " DEGREE  DEPTH " & Format(RoughH, "0.000") & "  APPROACH " & Format(Apr2, "0.000") & " R)")
            ' When G92 is 1, the current position is declared as X0 Y0 at the rapid height.
            ' Otherwise the tool moves absolutely to the rapid height and then to the origin.
            If G92 = 1 Then
                sw1.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw1.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw1.WriteLine("G00X0Y0")
            End If
            sw1.WriteLine("S" & Format(Speed, "0"))
            sw1.WriteLine("F" & Format(Feed, "0"))
            sw1.WriteLine("M03")

            ' Each grid row from 0 to Num-1 is one pocket: columns 0 to 3 hold X, Y, Z and the
            ' angle. If Num is 0, only the header and footer are written.
            For i = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                Angle = Av

                ' The rotation for this row is set up before any corner is generated, so that the
                ' CornerType routines see the current angle. bxy is cleared so that each row
                ' starts from a zero base offset.
                ia(1) = 1 : ia(2) = 0
                angL(1) = Angle
                rot3dp(ia, angL)
                bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0

                sw1.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                sw1.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & _
                              "  ANG " & Format(Av, "0.000") & ")")
                ' CornerType(j) picks the routine for corner j, from 1 to 4. A corner whose type
                ' is not 1 to 4 produces no output.
                For j = 1 To 4
                    If CornerType(j) = 1 Then
                        CornerType1(sw1, j, 1)
                    ElseIf CornerType(j) = 2 Then
                        CornerType2(sw1, j, 1)
                    ElseIf CornerType(j) = 3 Then
                        CornerType3(sw1, j, 1)
                    ElseIf CornerType(j) = 4 Then
                        CornerType4(sw1, j, 1)
                    End If
                Next
            Next

            ' The footer returns to the origin, stops the spindle with M05 and ends the program
            ' with M02.
            sw1.WriteLine("G00X0Y0")
            sw1.WriteLine("M05")
            sw1.WriteLine("M02")
            sw1.WriteLine("%")
            sw1.Close()

            sw2 = New StreamWriter(FilePath2)

            ' This is the same approach test as in the roughing file, but it uses the finishing
            ' tool's radius and remainder.
            If (AprR <= CutR2 + Nokoshi2) Then
                Apr2 = 0
            Else
                Apr2 = AprR
            End If

            sw2.WriteLine("%")
            sw2.WriteLine("(RECTANGLE CORNER FINISH -TOOL CENTER)")
            sw2.WriteLine("(TOOL " & Format(CutterD2, "0.00") & " PAI  REMAIANDER " & Format(Nokoshi2, "0.00") & ")")
            sw2.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            sw2.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGHT " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            ' Angle here still holds the last row's value from the roughing loop, so the header
            ' reports that angle rather than a per-row one.
            sw2.WriteLine("(ANGLE " & Format(Angle, "0.000") & " DEGREE  DEPTH " & Format(FinishH, "0.000") & "  APPROACH " & Format(Apr2, "0.000") & " R)")

            If G92 = 1 Then
                sw2.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw2.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw2.WriteLine("G00X0Y0")
            End If
            sw2.WriteLine("S" & Format(Speed2, "0"))
            sw2.WriteLine("F" & Format(Feed2, "0"))
            sw2.WriteLine("M03")

            For i = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                Angle = Av

                ia(1) = 1 : ia(2) = 0
                angL(1) = Angle
                rot3dp(ia, angL)
                bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0

                sw2.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                sw2.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & _
                              "  ANG " & Format(Av, "0.000") & ")")
                For j = 1 To 4
                    If CornerType(j) = 1 Then
                        CornerType1(sw2, j, 2)
                    ElseIf CornerType(j) = 2 Then
                        CornerType2(sw2, j, 2)
                    ElseIf CornerType(j) = 3 Then
                        CornerType3(sw2, j, 2)
                    ElseIf CornerType(j) = 4 Then
                        CornerType4(sw2, j, 2)
                    End If
                Next
            Next

            sw2.WriteLine("G00X0Y0")
            sw2.WriteLine("M05")
            sw2.WriteLine("M02")
            sw2.WriteLine("%")
            sw2.Close()

            ' The confirmation file reuses the roughing tool's diameter, remainder, speed and
            ' feed, and its header carries no depth.
            sw3 = New StreamWriter(FilePath3)

            If (AprR <= CutR + Nokoshi) Then
                Apr2 = 0
            Else
                Apr2 = AprR
            End If

            sw3.WriteLine("%")
            sw3.WriteLine("(RECTANGLE CORNER CONFIRMATION -TOOL CENTER)")
            sw3.WriteLine("(TOOL " & Format(CutterD, "0.00") & " PAI  REMAINDER " & Format(Nokoshi, "0.00") & ")")
            sw3.WriteLine("(RAPID MOVE Z HEIGHT " & Format(RapidZ, "0.00") & ")")
            sw3.WriteLine("(WIDTH " & Format(Yoko, "0.000") & "  LENGTH " & Format(Tate, "0.000") & "  CORNER " & Format(CornerR, "0.000") & " R)")
            sw3.WriteLine("(ANGLE " & Format(Angle, "0.000") & " DEGREE  APPROACH " & Format(Apr2, "0.000") & " R)")
            If G92 = 1 Then
                sw3.WriteLine("G90G92X0Y0Z" & Format(RapidZ, "0.000"))
            Else
                sw3.WriteLine("G90G00Z" & Format(RapidZ, "0.000"))
                sw3.WriteLine("G00X0Y0")
            End If
            sw3.WriteLine("S" & Format(Speed, "0"))
            sw3.WriteLine("F" & Format(Feed, "0"))
            sw3.WriteLine("M03")

            For i = 0 To Num - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                Angle = Av

                ia(1) = 1 : ia(2) = 0
                angL(1) = Angle
                rot3dp(ia, angL)
                bxy(1) = 0 : bxy(2) = 0 : bxy(3) = 0

                sw3.WriteLine("(----  NO " & Format(i + 1, "0") & "  ----)")
                sw3.WriteLine("(X " & Format(Xv, "0.000") & "  Y " & Format(Yv, "0.000") & "  Z " & Format(Zv, "0.000") & _
                              "  ANG " & Format(Av, "0.000") & ")")
                ' Pass code 3 tells each corner routine to write the confirmation variant.
                For j = 1 To 4
                    If CornerType(j) = 1 Then
                        CornerType1(sw3, j, 3)
                    ElseIf CornerType(j) = 2 Then
                        CornerType2(sw3, j, 3)
                    ElseIf CornerType(j) = 3 Then
                        CornerType3(sw3, j, 3)
                    ElseIf CornerType(j) = 4 Then
                        CornerType4(sw3, j, 3)
                    End If
                Next
            Next

            sw3.WriteLine("G00X0Y0")
            sw3.WriteLine("M05")
            sw3.WriteLine("M02")
            sw3.WriteLine("%")
            sw3.Close()

            If English Then
                MessageBox.Show("finished!", "Confirmation")
            Else
                MessageBox.Show("完了！", "確認")
            End If


        Catch ex As Exception
            ' Any failure shows its message and stops the remaining files. Files already created
            ' stay on disk, possibly incomplete.
            MsgBox(ex.Message)
        Finally
            ' Each writer is closed here as well, in case an exception left one open. Closing a
            ' StreamWriter a second time has no effect.
            If sw1 IsNot Nothing Then sw1.Close()
            If sw2 IsNot Nothing Then sw2.Close()
            If sw3 IsNot Nothing Then sw3.Close()
        End Try


    End Sub
#End Region

End Class
