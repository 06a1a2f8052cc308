' Loads, edits and saves rows of nine numbers shown in a grid, opens NC files in an external
' editor and shows NC time results in a dialog. btnRead parses each text line through GetData and
' appends the rows that are not all zero, while btnWrite writes the grid back as space-separated
' lines and stops at the first empty row. The edit buttons build FilePath, FilePath2 and FilePath3
' from the directory and file boxes. The time buttons then read FilePath or FilePath2, so the
' matching edit button must be pressed first in the session. State is shared through form-level
' fields such as DataUnit, NCflag, DeepMode, Ssr, OrgColorB/OrgColorF and the English language
' flag.
Imports System.IO
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the chosen text file line by line and appends to the grid each row that GetData
    ''' accepts. It reports how many rows were added, not how many lines were in the file.
    ''' </summary>
    Private Sub btnRead_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnRead.Click
        Dim value As String
        ' GetData is called with 9 and this array, and only p(1) to p(9) are copied into the nine
        ' grid columns, so p(0) is not used here.
        Dim p(9) As Double
        Try

            ' DataUnit is 1 for rbnUnit1, 2 for rbnUnit1000 and 3 for any other choice. It is
            ' turned into the scale factor UnitV below, so a new radio button would need a case in
            ' both places.
            If rbnUnit1.Checked = True Then
                DataUnit = 1
            ElseIf rbnUnit1000.Checked Then
                DataUnit = 2
            Else
                DataUnit = 3
            End If

            If rbnNC.Checked = True Then
                NCflag = 1
            Else
                NCflag = 0
            End If

            '↓ファイル選択ダイアログを表示
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            Dim StrFName As String
            Dim UnitV As Double
            Dim Datacnt As Integer

            '↓読み出しファイル名
            StrFName = OpenFileDialog1.FileName

            ' With rbnUnit1000 checked, DataUnit = 2 gives UnitV = 0.001. That factor and NCflag
            ' are handed to GetData with every line.
            If DataUnit = 2 Then
                UnitV = 0.001
            ElseIf DataUnit = 3 Then
                UnitV = 0.01
            Else
                UnitV = 1
            End If

            Ssr = New StreamReader(StrFName)
            ' Rows are written from index RowCount - 1 onward, so a new read appends after rows
            ' already in the grid, and the count reported at the end takes this value off.
            Datacnt = DataGridView1.RowCount - 1
            Dim Datacnt0 As Integer = Datacnt
            Do
                value = Ssr.ReadLine
                If value Is Nothing Then Exit Do
                If GetData(UnitV, NCflag, value, 9, p) = True Then
                    ' A row is dropped when its first six values are all zero, even if values 7 to
                    ' 9 are set.
                    If Not (p(1) = 0 And p(2) = 0 And p(3) = 0 And
                            p(4) = 0 And p(5) = 0 And p(6) = 0) Then
                        ' A row is added first so that index Datacnt exists before its nine cells
                        ' are written. Datacnt only advances for rows that pass the zero test. For
                        ' example, if RowCount is 5 at the start and two lines are accepted,
                        ' Datacnt goes from 4 to 6 and the message reports 2.
                        DataGridView1.Rows.Add()
                        DataGridView1.Item(0, Datacnt).Value = p(1)
                        DataGridView1.Item(1, Datacnt).Value = p(2)
                        DataGridView1.Item(2, Datacnt).Value = p(3)
                        DataGridView1.Item(3, Datacnt).Value = p(4)
                        DataGridView1.Item(4, Datacnt).Value = p(5)
                        DataGridView1.Item(5, Datacnt).Value = p(6)
                        DataGridView1.Item(6, Datacnt).Value = p(7)
                        DataGridView1.Item(7, Datacnt).Value = p(8)
                        DataGridView1.Item(8, Datacnt).Value = p(9)
                        Datacnt = Datacnt + 1
                    End If
                End If
            Loop Until value Is Nothing
            Ssr.Close()
            If English = True Then
                MsgBox(CStr(Datacnt - Datacnt0) + " lines are read.")
            Else
                MsgBox(CStr(Datacnt - Datacnt0) + " 件読み込みました。")

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            ' Ssr is a form-level reader, so it is closed here as well when a read or parse error
            ' interrupts the loop.
            If Ssr IsNot Nothing Then Ssr.Close()
        End Try
    End Sub

    Private Sub btnClear_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnClear.Click

        DataGridView1.Rows.Clear()

    End Sub

    ''' <summary>
    ''' Saves the cell's own colours in OrgColorB and OrgColorF before highlighting it. CellEndEdit
    ''' restores them, so both handlers must refer to the same current cell.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit

        Dim cx As Integer, cy As Integer

        cx = DataGridView1.CurrentCellAddress.X
        cy = DataGridView1.CurrentCellAddress.Y

        OrgColorB = DataGridView1.Item(cx, cy).Style.BackColor
        OrgColorF = DataGridView1.Item(cx, cy).Style.ForeColor

        DataGridView1.Item(cx, cy).Style.BackColor = System.Drawing.Color.Aqua
        DataGridView1.Item(cx, cy).Style.ForeColor = System.Drawing.Color.DarkBlue

    End Sub

    Private Sub DataGridView1_CellEndEdit( _
            ByVal sender As System.Object, _
            ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        Dim cx As Integer, cy As Integer

        cx = DataGridView1.CurrentCellAddress.X
        cy = DataGridView1.CurrentCellAddress.Y

        DataGridView1.Item(cx, cy).Style.BackColor = OrgColorB
        DataGridView1.Item(cx, cy).Style.ForeColor = OrgColorF

    End Sub

    Private Sub btnInsert_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnInsert.Click

        Dim cidx As Integer
        Dim value As Object

        ' The new row goes in at the current row's index, pushing the current row down. Its first
        ' cell gets "0".
        cidx = DataGridView1.CurrentCell.RowIndex
        value = "0"

        DataGridView1.Rows.Insert(cidx, value)

    End Sub

    Private Sub btnEditC_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnEditC.Click

        If txtDir.Text = "" Or txtFile3.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")

            End If
            Exit Sub
        End If

        ' The path is the directory box, a backslash and the name box joined together. Shell wraps
        ' it in double quotes (Chr(&H22)) so paths with spaces reach UseEditor as one argument,
        ' and style 1 opens a normal, focused window.
        FilePath3 = txtDir.Text + "\" + txtFile3.Text
        '↓エディタ起動
        Shell(UseEditor + " " + Chr(&H22) + FilePath3 + _
            Chr(&H22) + " ", 1)

    End Sub

    Private Sub btnEditR_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnEditR.Click

        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")

            End If
            Exit Sub
        End If

        ' FilePath set here is the file BtnTimeA checks and passes to GetNcTime.
        FilePath = txtDir.Text + "\" + txtFile.Text
        '↓エディタ起動
        Shell(UseEditor + " " + Chr(&H22) + FilePath + _
            Chr(&H22) + " ", 1)

    End Sub

    Private Sub btnEditF_Click( _
           ByVal sender As System.Object, _
           ByVal e As System.EventArgs) Handles btnEditF.Click

        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English = True Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")

            End If
            Exit Sub
        End If

        ' FilePath2 set here is the file BtnTimeS checks and passes to GetNcTime.
        FilePath2 = txtDir.Text + "\" + txtFile2.Text
        '↓エディタ起動
        Shell(UseEditor + " " + Chr(&H22) + FilePath2 + _
            Chr(&H22) + " ", 1)

    End Sub

    Private Sub BtnTimeA_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles BtnTimeA.Click

        Using f As New FormNcTime

        ' Nothing happens unless analysis(0) is True. Pmd(3) is loaded from RapidZ before
        ' GetNcTime runs, and a result of 1 stops before the dialog is shown.
        If analysis(0) = True Then
            If Not File.Exists(FilePath) Then
                If English = True Then
                    MessageBox.Show("There is no Roughing NC file.", "Confirmation")
                Else
                    MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")

                End If
                Exit Sub
            End If
            Pmd(3) = RapidZ
            If GetNcTime(FilePath) = 1 Then
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")

                End If
                Exit Sub
            End If
            f.LblFile.Text = txtFile.Text
            f.ShowDialog()
        End If
        End Using
    End Sub

    Private Sub BtnTimeS_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles BtnTimeS.Click

        Using f As New FormNcTime

        ' Same flow as BtnTimeA, but for FilePath2 with txtFile2 shown as the label.
        If analysis(0) = True Then
            If Not File.Exists(FilePath2) Then
                If English = True Then
                    MessageBox.Show("There is no Finish NC file.", "Confirmation")
                Else
                    MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")

                End If
                Exit Sub
            End If
            Pmd(3) = RapidZ
            If GetNcTime(FilePath2) = 1 Then
                If English = True Then
                    MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
                Else
                    MessageBox.Show("エラーがあるので実行できません。", "確認")

                End If
                Exit Sub
            End If
            f.LblFile.Text = txtFile2.Text
            f.ShowDialog()
        End If
        End Using
    End Sub

    Private Sub btnWrite_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btnWrite.Click
        Try

            '↓書き込みファイル名を定める
            SaveFileDialog1.FileName = "ShikakuData2"

            '↓ファイル選択ダイアログを表示
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            '↓ライタークリエートで書き込みファイル名を開く
            Using swp As New StreamWriter(SaveFileDialog1.FileName)

            '↓書き込み
            Dim i As Integer
            ' Every grid row is visited in order, and the nine columns go into the shared fields
            ' Xv to Fv.
            Num2 = DataGridView1.RowCount

            For i = 0 To Num2 - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                Wv = DataGridView1.Item(4, i).Value
                Hv = DataGridView1.Item(5, i).Value
                Rv = DataGridView1.Item(6, i).Value
                Ev = DataGridView1.Item(7, i).Value
                Fv = DataGridView1.Item(8, i).Value

                ' Writing stops at the first row whose X, Y, Z, W and H are all zero, and any rows
                ' after it are not saved. This test leaves out A (column 3), whereas the read
                ' filter includes it.
                If Xv = 0 And Yv = 0 And Zv = 0 And
                    Wv = 0 And Hv = 0 Then
                    Exit For
                End If

                swp.WriteLine(CStr(Xv) + " " + CStr(Yv) + " " + CStr(Zv) + " " +
                              CStr(Av) + " " + CStr(Wv) + " " + CStr(Hv) + " " +
                              CStr(Rv) + " " + CStr(Ev) + " " + CStr(Fv))
            Next

            End Using

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BtnSet_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles BtnSet.Click

        Using f As New FormDeepSet
        f.ShowDialog()
        End Using
    End Sub

    Private Sub RbnDeepYes_CheckedChanged( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles RbnDeepYes.CheckedChanged

        ' DeepMode is 1 only while RbnDeepYes is checked, and BtnSet, which opens FormDeepSet, is
        ' enabled only in that mode.
        If RbnDeepYes.Checked = True Then
            DeepMode = 1
            BtnSet.Enabled = True
        End If

    End Sub

    Private Sub RbnDeepNo_CheckedChanged( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles RbnDeepNo.CheckedChanged

        If RbnDeepNo.Checked = True Then
            DeepMode = 0
            BtnSet.Enabled = False
        End If

    End Sub

    Private Sub txtDia_TextChanged( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles txtDia.TextChanged

        ' LblDia2 mirrors txtDia on every keystroke.
        LblDia2.Text = txtDia.Text
    End Sub
End Class
