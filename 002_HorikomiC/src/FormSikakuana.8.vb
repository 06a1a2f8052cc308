' Handles the form's buttons for two NC files, roughing and finish, which share the txtDir
' directory: opening either file in an external editor, computing its machining time for a result
' dialog, saving grid rows to a text file, and switching deep mode. The time buttons read FilePath
' and FilePath2 as last assigned, for example by the edit buttons; they do not rebuild the paths
' from the text boxes.
Imports System
Imports System.IO

Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click
        ' Both the directory and the roughing file name must be filled in, or nothing is built or
        ' launched.
        If txtDir.Text = "" Or txtFile.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", 0, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", 0, "エラー！")
            End If
            Exit Sub
        End If
        ' Stored in the shared FilePath, which BtnTimeA_Click later checks and reads.
        FilePath = txtDir.Text & "\" & txtFile.Text
        ' The path is wrapped in double quotes so spaces survive on the command line, and window
        ' style 1 opens the editor normally with focus.
        Shell(UseEditor & " " & Chr(34) & FilePath & Chr(34) & " ", 1)
    End Sub
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", 0, "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", 0, "エラー！")
            End If
            Exit Sub
        End If
        ' Same as the roughing path but kept in FilePath2, which BtnTimeS_Click uses.
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", 1)
    End Sub
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Using fNCT As New FormNcTime()
        ' If analysis(0) is False, the handler stops; the Using block still disposes the unshown
        ' dialog.
        If analysis(0) = False Then Exit Sub
        If File.Exists(FilePath) = False Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        ' RapidZ is copied into Pmd(3) on every press, before the time calculation runs.
        Pmd(3) = RapidZ
        ' A return value of 1 counts as failure, so the dialog is never shown with a failed
        ' result.
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        ' The label takes the current text box value, which may differ from FilePath if the text
        ' was edited after the path was set.
        fNCT.LblFile.Text = txtFile.Text
        fNCT.ShowDialog()
        End Using
    End Sub
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Using fNCT As New FormNcTime()
        ' Same sequence as the roughing handler, applied to FilePath2 and txtFile2.
        If analysis(0) = False Then Exit Sub
        If File.Exists(FilePath2) = False Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        fNCT.LblFile.Text = txtFile2.Text
        fNCT.ShowDialog()
        End Using
    End Sub
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim J As Integer
        Try
            SaveFileDialog1.FileName = "ShikakuData"
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            Using file As New System.IO.StreamWriter(SaveFileDialog1.FileName)
            Dim Line As String

            ' Writing stops at the first row whose four values are all zero; for example, rows
            ' (1,2,0,0), (0,0,0,0), (3,4,5,6) write only "1 2 0 0".
            Num2 = DataGridView1.RowCount
            For J = 0 To (Num2 - 1)
                Xv = DataGridView1.Item(0, J).Value
                Yv = DataGridView1.Item(1, J).Value
                Zv = DataGridView1.Item(2, J).Value
                Av = DataGridView1.Item(3, J).Value
                If Xv = 0.0 And Yv = 0.0 And Zv = 0.0 And Av = 0.0 Then Exit For
                Line = Xv & " " & Yv & " " & Zv & " " & Av
                file.WriteLine(Line)
            Next
            End Using
        Catch ex As Exception
            ' Any failure, including one when opening the chosen file, only shows its message.
            MsgBox(ex.Message)
        End Try
    End Sub
    Private Sub BtnSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSet.Click
        Using FSD As New FormDeepSet()
        FSD.ShowDialog()
        End Using
    End Sub

    Private Sub RbnDeepYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbnDeepYes.CheckedChanged
        ' CheckedChanged fires for the button being unchecked too, so this test lets only the
        ' newly selected option act.
        If RbnDeepYes.Checked = True Then
            DeepMode = 1
            BtnSet.Enabled = True
        End If
    End Sub

    Private Sub RbnDeepNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbnDeepNo.CheckedChanged
        If RbnDeepNo.Checked = True Then
            DeepMode = 0
            BtnSet.Enabled = False
        End If
    End Sub

End Class
