' Restores the slot inputs and the X, Y, Z, angle grid from two files in the startup folder, and
' lets the user fill, edit and extend that grid before previewing NC output. Every preview button
' runs the same sequence: analysis(0) must succeed, the chosen NC file must exist, ZukeiPlot draws
' each grid row's outline into Area1 and writes it as records to File9, then ncplotC parses the NC
' file and FormGraphCircle is shown unless it returned 1. The count Num set by btnInputZ is the
' row count ZukeiPlot loops over. The grid editing handlers share class fields such as DataUnit,
' NCflag, OrgColorB and OrgColorF.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Math

Partial Public Class FormUmizo
    Inherits System.Windows.Forms.Form

    Private Sub FormUmizo_Load(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Fn As String 'ファイル名の格納
        Dim N As Integer
        Dim SubWord() As String

        ' Curdr must be set first because every file path in this form, including File9 in
        ' ZukeiPlot, is built from it.
        Curdr = Application.StartupPath

        'データの初期配置は下のように行う
        Try

            ' One Try covers both files and the label switch, so an error reading Umizo.ini also
            ' skips UmizoData.ini and leaves the labels untranslated.
            If File.Exists(Curdr & "\Umizo.ini") Then
                'ファイルから読み込み
                Using fin As New StreamReader(Curdr & "\Umizo.ini")
                ' Umizo.ini is read positionally with one value per line, so the read order here
                ' must match whatever order writes the file; inserting or removing a line shifts
                ' every later field.
                txtDia.Text = fin.ReadLine()
                txtD.Text = fin.ReadLine()
                txtPitch.Text = fin.ReadLine()
                txtFeed.Text = fin.ReadLine()
                txtSpeed.Text = fin.ReadLine()
                txtD2.Text = fin.ReadLine()
                txtKaisu.Text = fin.ReadLine()
                txtFeed2.Text = fin.ReadLine()
                txtSpeed2.Text = fin.ReadLine()
                txtZrapid.Text = fin.ReadLine()
                txtRr.Text = fin.ReadLine()
                txtZFchange.Text = fin.ReadLine()
                txtRH.Text = fin.ReadLine()
                txtFH.Text = fin.ReadLine()
                txtYoko.Text = fin.ReadLine()
                txtTate.Text = fin.ReadLine()
                ' With Option Strict Off, these four lines are converted implicitly from the text
                ' read, so a non-numeric line throws and lands in the Catch below.
                G92 = fin.ReadLine
                DataUnit = fin.ReadLine
                NCflag = fin.ReadLine
                ReturnHeight = fin.ReadLine
                If G92 = 1 Then
                    RdoBtnYes.Checked = True
                Else
                    RdoBtnNo.Checked = True
                End If
                ' The unit mapping here is 1 for rbnUnit1, 2 for rbnUnit1000 and any other value
                ' for rbnUnit100, which is the same mapping btnRead uses when it sets DataUnit.
                If DataUnit = 1 Then
                    rbnUnit1.Checked = True
                ElseIf DataUnit = 2 Then
                    rbnUnit1000.Checked = True
                Else
                    rbnUnit100.Checked = True
                End If
                If NCflag = 1 Then
                    rbnNC.Checked = True
                Else
                    rbnNoNC.Checked = True
                End If
                If ReturnHeight = 1 Then
                    rbnRapid.Checked = True
                Else
                    rbnSame.Checked = True
                End If
                ' The folder and three file names come after the four option flags, so they are
                ' the last lines of the file.
                txtDir.Text = fin.ReadLine()
                txtFile.Text = fin.ReadLine()
                txtFile2.Text = fin.ReadLine()
                txtFile3.Text = fin.ReadLine()

                'ファイルクローズ
                fin.Close()
                End Using
            End If

            'データファイル読み込み
            If File.Exists(Curdr & "\UmizoData.ini") Then
                'ファイルから読み込み
                Using fin As New StreamReader(Curdr & "\UmizoData.ini")

                ' N indexes the row just added, which holds only because the grid starts empty
                ' when the form loads.
                N = 0

                Do 'データがある間繰り返す
                    Fn = fin.ReadLine

                    If Fn Is Nothing Then
                        Exit Do
                    Else
                        ' Fields are split on single spaces, so a line with fewer than four
                        ' fields, doubled spaces or non-numeric text makes a conversion below
                        ' throw; rows added before that line stay in the grid.
                        SubWord = Fn.Split(" "c)
                        DataGridView1.Rows.Add() 'データがある場合行を追加
                        DataGridView1.Item(0, N).Value = CType(SubWord(0), Double)
                        DataGridView1.Item(1, N).Value = CType(SubWord(1), Double)
                        DataGridView1.Item(2, N).Value = CType(SubWord(2), Double)
                        DataGridView1.Item(3, N).Value = CType(SubWord(3), Double)
                        N = N + 1
                    End If

                Loop

                fin.Close()
                End Using
            End If
            ' Only English swaps the captions; otherwise the captions set in the designer are
            ' kept.
            If English Then
                Me.Text = "U SLOT (TOOL CENTER)"
                Label1.Text = "U SLOT"
                Label44.Text = "(TOOL CENTER)"
                Label19.Text = "Height of Rapid Move"
                Label3.Text = "Approach length"
                Label40.Text = "Cutting Feed Height"
                Label41.Text = "above"
                Label37.Text = "Roughing Depth(+)"
                Label38.Text = "Finish Depth(+)"
                Label33.Text = "Width"
                Label34.Text = "Length"
                Label36.Text = "Angle"
                Label22.Text = "ROUGHING TOOL"
                Label2.Text = "Diameter :"
                Label18.Text = "Remainder :"
                Label39.Text = "Cut Deep Rate :"
                Label7.Text = "Feed Rate :"
                Label14.Text = "Spindle Speed :"
                Label23.Text = "FINISH TOOL"
                Label29.Text = "Diameter :"
                Label26.Text = "Remainder :"
                Label25.Text = "Cut Times :"
                Label24.Text = "Times"
                Label32.Text = "Feed Rate :"
                Label28.Text = "Spindle Speed :"
                RdoBtnYes.Text = "Yes"
                RdoBtnNo.Text = "No"
                Label47.Text = "Return H"
                rbnRapid.Text = "Rapid H"
                rbnSame.Text = "Same H"
                Label4.Text = "When No D Point"
                rbnNC.Text = "NC Data"
                rbnNoNC.Text = "Others"
                btnRead.Text = "Add Read Data"
                btnWrite.Text = "Write Data"
                btnClear.Text = "Clear Data"
                btnInsert.Text = "Insert Line"
                btnInputZ.Text = "Input Value"
                btnSelect.Text = "SELECT"
                Label17.Text = "Write Folder"
                Label35.Text = "Comfirm File Name"
                Label16.Text = "Roughing Fie Name"
                Label15.Text = "Finish File Name"
                btnEditC.Text = "EDIT"
                btnEditR.Text = "EDIT"
                btnEditF.Text = "EDIT"
                BtnTimeA.Text = "TIME"
                BtnTimeS.Text = "TIME"
                btnExe.Text = "START"
                btnCancel.Text = "CANCEL"
                BtnDisp.Text = "ROUGHING"
                BtnDisp2.Text = "FINISH"
                btnKakunin.Text = "CONFIRM"
                DataGridView1.Columns(3).HeaderText = "Angle"
            End If

        Catch ex As Exception
            ' Both files are named in the message because this Catch cannot tell which read
            ' failed.
            If English Then
                MsgBox(Curdr & "\Umizo.ini or \UmizoData.ini can't read." & vbCrLf & ex.Message)
            Else
                MsgBox(Curdr & "\Umizo.iniまたは、\UmizoData.iniファイルが読めません。" & vbCrLf & ex.Message)
            End If
        End Try

    End Sub

    Private Sub BtnDisp_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles BtnDisp.Click
        ' The form is created before the checks, and Using disposes it on every early Exit Sub as
        ' well.
        Using FormGZ As New FormGraphCircle()
        Dim flag As Integer
        ' When analysis(0) returns False, no file check, plot or dialog happens.
        If analysis(0) = False Then
            Exit Sub
        End If

        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing file.", "Confirmation")
            Else
                MessageBox.Show("荒取りファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        '図形をプロットする
        Call ZukeiPlot(1)

        ' A return of 1 is the only value treated as failure; any other value proceeds to the
        ' dialog.
        flag = ncplotC(FilePath)

        If flag = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If


        FormGZ.ShowDialog()

        End Using
    End Sub

    Private Sub BtnDisp2_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles BtnDisp2.Click
        Using FormGZ As New FormGraphCircle()
        Dim flag As Integer
        ' This handler follows the same steps as BtnDisp_Click, except that it uses FilePath2 and
        ' ZukeiPlot(2), so the outline is drawn at the finish depth.
        If analysis(0) = False Then
            Exit Sub
        End If

        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish File.", "Confirmation")
            Else
                MessageBox.Show("仕上げファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If

        '図形をプロットする
        Call ZukeiPlot(2)

        flag = ncplotC(FilePath2)

        If flag = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If


        FormGZ.ShowDialog()

        End Using
    End Sub

    ''' <summary>
    ''' The confirmation preview draws the outline at the roughing depth (ZukeiPlot(1)), the same as
    ''' the roughing preview, and checks FilePath3 instead.
    ''' </summary>
    Private Sub btnKakunin_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles btnKakunin.Click
        Using FormGZ As New FormGraphCircle()
        Dim flag As Integer

        If analysis(0) = False Then
            Exit Sub
        End If

        If File.Exists(FilePath3) = False Then
            If English Then
                MessageBox.Show("There is no Confirmation File.", "Confirmation")
            Else
                MessageBox.Show("確認ファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        '図形をプロットする
        Call ZukeiPlot(1)

        flag = ncplotC(FilePath3)

        If flag = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Display.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので描画できません。", "確認")
            End If
            Exit Sub
        End If


        FormGZ.ShowDialog()

        End Using
    End Sub

    ''' <summary>
    ''' Writes File9 as a series of records, each a code line followed by a data line: 1014 with a
    ''' point and two numbers, 1011 with two end points, and -9988 with an arc centre, CornerR, 3
    ''' and the start and end points; -9999 closes the list. For each row it also plots four points
    ''' at Z and four at the cut height Ht.
    ''' </summary>
    Private Sub ZukeiPlot(ByVal flag As Integer)
        Dim J As Integer
        Dim Ht As Double
        '図形をプロットする
        Ssw = New StreamWriter(Curdr & "\File9")
        ' The writer opens before the Try, but once it is open, Finally closes it even when a grid
        ' read or Kakudo throws, and in that case -9999 is not written.
        Try

        '      表示をクリア
        Area1.clear()
        YokoX = Yoko

        ' The loop reads rows 0 to Num-1, so Num must not exceed the grid's row count.
        For J = 0 To Num - 1
            Xv = DataGridView1.Item(0, J).Value
            Yv = DataGridView1.Item(1, J).Value
            Zv = DataGridView1.Item(2, J).Value
            Av = DataGridView1.Item(3, J).Value
            ' Angle and YokoX are class fields assigned here before Kakudo runs on each row.
            Angle = Av
            '荒取り
            If flag = 1 Then
                ' Flag 1 lowers the second outline by RoughH and any other flag by FinishH; for
                ' example, Zv 0 with RoughH 5 gives Ht -5.
                Ht = Zv - RoughH
            Else    '仕上げ取り
                Ht = Zv - FinishH
            End If
            Ssw.WriteLine("1014")
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & 5.0 & " 1.0")
            Ssw.WriteLine("1014")
            Ssw.WriteLine(Xv & " " & Yv & " " & Zv & " " & 3.0 & " 1.0")
            '割り出し表示
            Kakudo(Tate, Yoko, CornerR, 0)

            ' The points are offsets from the row's X and Y, read from cnt1 and xy2 to xy5 after
            ' Kakudo has been called; CutterD widens the points around cnt1 and CutR widens those
            ' around xy2 and xy5.
            Area1.pnt(Xv + cnt1(1) - CutterD, Yv + cnt1(2) + CutterD, Zv)
            Area1.pnt(Xv + cnt1(1) - CutterD, Yv + cnt1(2) - CutterD, Zv)
            Area1.pnt(Xv + xy2(1) + CutR, Yv + xy2(2) + CutR, Zv)
            Area1.pnt(Xv + xy5(1) + CutR, Yv + xy5(2) - CutR, Zv)

            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy2(1)) & " " & (Yv + xy2(2)) & " " & (Zv) & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & (Zv))
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy4(1)) & " " & (Yv + xy4(2)) & " " & (Zv) & " " & (Xv + xy5(1)) & " " & (Yv + xy5(2)) & " " & (Zv))
            '円弧表示（ＧＯ２，ＧＯ３）
            Ssw.WriteLine("-9988")
            ' Because + binds tighter than &, each sum such as Xv + cnt1(1) is added before it is
            ' joined as text, so each number is written as one absolute coordinate.
            Ssw.WriteLine(Xv + cnt1(1) & " " & Yv + cnt1(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Zv & " " & Xv + xy4(1) & " " & Yv + xy4(2) & " " & Zv)

            '荒取りすみＲ上
            Area1.pnt(Xv + cnt1(1) - CutterD, Yv + cnt1(2) + CutterD, Ht)
            Area1.pnt(Xv + cnt1(1) - CutterD, Yv + cnt1(2) - CutterD, Ht)
            Area1.pnt(Xv + xy2(1) + CutR, Yv + xy2(2) + CutR, Ht)
            Area1.pnt(Xv + xy5(1) + CutR, Yv + xy5(2) - CutR, Ht)
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy2(1)) & " " & (Yv + xy2(2)) & " " & (Ht) & " " & (Xv + xy3(1)) & " " & (Yv + xy3(2)) & " " & (Ht))
            Ssw.WriteLine("1011")
            Ssw.WriteLine((Xv + xy4(1)) & " " & (Yv + xy4(2)) & " " & (Ht) & " " & (Xv + xy5(1)) & " " & (Yv + xy5(2)) & " " & (Ht))
            '円弧表示（ＧＯ２，ＧＯ３）
            Ssw.WriteLine("-9988")
            Ssw.WriteLine(Xv + cnt1(1) & " " & Yv + cnt1(2) & " " & CornerR & " " & 3 & " " & Xv + xy3(1) & " " & Yv + xy3(2) & " " & Ht & " " & Xv + xy4(1) & " " & Yv + xy4(2) & " " & Ht)

        Next J
        Ssw.WriteLine("-9999")
        Finally
            Ssw.Close()
        End Try
    End Sub

    Private Sub btnInputZ_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnInputZ.Click
        Dim I As Integer
        Dim Tz As Double
        Dim TA As Double

        ' At least one of TextZ and TextA must be filled in; a blank box leaves that column
        ' untouched further down.
        If TextZ.Text = "" And TextA.Text = "" Then
            If English Then
                MsgBox("There is no Value.", , "Error!")
            Else
                MsgBox("入力する値がありません。", , "エラー！")
            End If

            Exit Sub
        Else
            Try
            If TextZ.Text <> "" Then
                ' Implicit conversion under Option Strict Off throws on non-numeric text, and the
                ' Catch reports it and exits before any row changes.
                Tz = TextZ.Text
            End If
            If TextA.Text <> "" Then
                TA = TextA.Text
            End If


            ' Num is reset and then counted from the top up to the first row whose four values are
            ' all zero; for example, rows (10,0,0,0), (0,0,0,0), (5,5,0,0) give Num 1. A zero row
            ' in the middle therefore hides every row below it from this update and from
            ' ZukeiPlot.
            Num = 0

            'データのある行を調べる
            Num2 = DataGridView1.RowCount
            For I = 0 To Num2 - 1
                'DataGridView1に取り込む場合
                Xv = DataGridView1.Item(0, I).Value
                Yv = DataGridView1.Item(1, I).Value
                Zv = DataGridView1.Item(2, I).Value
                Av = DataGridView1.Item(3, I).Value

                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                    Exit For
                Else
                    Num = Num + 1
                End If

            Next I
            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Sub
            End Try

            If Num = 0 Then
                If English Then
                    MsgBox("There is no Cutting data.", , "Error!")
                Else
                    MsgBox("切削データがありません。", , "エラー！")
                End If

                Exit Sub
            Else
                If English Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")
                End If

            End If

            'データ取り込み
            For I = 0 To Num - 1
                If TextZ.Text <> "" Then
                    DataGridView1.Item(2, I).Value = Tz
                End If
                If TextA.Text <> "" Then
                    DataGridView1.Item(3, I).Value = TA
                End If
            Next I

        End If


    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnRead.Click
        '目立て場所からデータを読み込む
        Dim NU, Fn As String 'ファイル名の格納

        Dim DatV(4) As Double

        Dim Unit As Double
        Dim K As Integer

        Try

            ' DataUnit and NCflag are stored from the radio buttons before the dialog opens, so
            ' they are updated even if the user cancels.
            If rbnUnit1.Checked = True Then
                DataUnit = 1
            ElseIf rbnUnit1000.Checked = True Then
                DataUnit = 2  'ミリ単位
            Else
                DataUnit = 3
            End If

            If rbnNC.Checked Then
                NCflag = 1
            Else
                NCflag = 0
            End If
            'ファイル名を得る
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            Fn = OpenFileDialog1.FileName

            'データ単位を１にする
            If DataUnit = 2 Then
                Unit = 0.001
            ElseIf DataUnit = 3 Then
                Unit = 0.01
            Else
                Unit = 1
            End If

            'データのある行を調べる
            Ssr = New StreamReader(Fn)
            ' K starts at RowCount - 1, so with the grid's new-row placeholder present, the first
            ' added row lands there and K ends as the total row count, old rows included; the
            ' message below takes K0 off to show only the lines from this file.
            K = DataGridView1.RowCount - 1
            Dim K0 As Integer = K

            Do 'データがある間繰り返す
                NU = Ssr.ReadLine
                If NU Is Nothing Then
                    Exit Do
                Else
                    ' GetData fills DatV(1) to DatV(4) and DatV(0) is not used; lines it rejects,
                    ' and lines whose four values are all zero, add no row.
                    If GetData(Unit, NCflag, NU, 4, DatV) = True Then
                        If DatV(1) = 0 And DatV(2) = 0 And DatV(3) = 0 And DatV(4) = 0 Then
                        Else
                            DataGridView1.Rows.Add() 'データがある場合行を追加
                            DataGridView1.Item(0, K).Value = DatV(1)
                            DataGridView1.Item(1, K).Value = DatV(2)
                            DataGridView1.Item(2, K).Value = DatV(3)
                            DataGridView1.Item(3, K).Value = DatV(4)
                            K = K + 1
                        End If
                    End If

                End If
            Loop Until NU Is Nothing

            Ssr.Close()
            If English Then
                MsgBox((K - K0) & " lines are read.")
            Else
                MsgBox((K - K0) & " 件読み込みました。")
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            ' Rows added before the error are kept; only the reader is closed.
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnClear.Click
        '読み込んだデータをクリアする
        DataGridView1.Rows.Clear()

    End Sub


    Private Sub txtDia_TextChanged(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles txtDia.TextChanged
        ' The diameter label mirrors txtDia on every keystroke.
        LblDia2.Text = txtDia.Text

    End Sub


    Private Sub DataGridView1_CellBeginEdit(ByVal sender As System.Object, _
                                            ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles _
       DataGridView1.CellBeginEdit

        'DataGridView1の選択されている先頭のセルのX,Y座標を返す
        '１つのセルしか選択できない設定の場合や
        'CurrentCell.ColumnIndex,CurrentCell.RowIndexと同じ
        Dim columnIndex As Integer = _
            DataGridView1.CurrentCellAddress.X
        Dim rowIndex As Integer = DataGridView1.CurrentCellAddress.Y
        ' The cell's own colors are saved so that CellEndEdit can restore them; the two fields
        ' hold only one cell at a time, so each begin must be followed by its end.
        OrgColorB = DataGridView1.Item(columnIndex, rowIndex).Style.BackColor
        OrgColorF = DataGridView1.Item(columnIndex, rowIndex).Style.ForeColor

        DataGridView1.Item(columnIndex, rowIndex).Style.BackColor = Color.Aqua
        DataGridView1.Item(columnIndex, rowIndex).Style.ForeColor = Color.DarkBlue

    End Sub

    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, _
                                          ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _
        DataGridView1.CellEndEdit
        ' The cell is found from the current cell address rather than from e, so this restores the
        ' right cell only while the current cell is still the one that was edited.
        Dim columnIndex As Integer = _
            DataGridView1.CurrentCellAddress.X
        Dim rowIndex As Integer = DataGridView1.CurrentCellAddress.Y
        DataGridView1.Item(columnIndex, rowIndex).Style.BackColor = OrgColorB
        DataGridView1.Item(columnIndex, rowIndex).Style.ForeColor = OrgColorF

    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles btnInsert.Click
        ' A current cell is required; the new row goes above it, with "0" in its first column, and
        ' pushes the current row down.
        Dim IndexNo As Integer = DataGridView1.CurrentCell.RowIndex
        Dim myRow As Object = "0"
        DataGridView1.Rows.Insert(IndexNo, myRow)

    End Sub
End Class
