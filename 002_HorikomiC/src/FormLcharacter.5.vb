' Opens the finish NC file in an external editor, shows run times for the roughing and finish NC
' files, and saves the grid's rows to a text file. Each time handler runs analysis(0), checks that
' its file exists, sets Pmd(3) from RapidZ and calls GetNcTime before showing FormNcTime. The
' roughing handler uses FilePath and the finish handler uses FilePath2, both shared state, and
' FilePath2 is also set by the edit handler.
Imports System.IO
Partial Public Class FormLcharacter
    Inherits System.Windows.Forms.Form

    '***************************************
    '       編集ボタン クリック時    NCプログラムの編集
    '***************************************
    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click
        If txtDir.Text = "" Or txtFile2.Text = "" Then
            If English Then
                MsgBox("Fill out the Directory & FileName.", , "Error!")
            Else
                MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！")
            End If
            Exit Sub
        End If
        ' This value of FilePath2 stays set afterwards, so the finish time handler later reads the
        ' path built here.
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        ' Chr(34) wraps the path in double quotes so that a directory or file name with spaces
        ' reaches the editor as one argument.
        Shell(UseEditor & " " & Chr(34) & FilePath2 & Chr(34) & " ", AppWinStyle.NormalFocus)
    End Sub
    '***************************************
    '       荒取りＮｃ 実行時間　クリック時
    '***************************************
    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click
        Using Fm As New FormNcTime
        ' Every Exit Sub inside the Using block still disposes the unshown form.
        If analysis(0) = False Then Exit Sub
        If Not System.IO.File.Exists(FilePath) Then
            If English Then
                MessageBox.Show("There is no Roughing NC file.", "Confirmation")
            Else
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ         '早送り判定用の Z高さ　３行目
        ' A result of 1 means failure; any other value goes on to show the dialog.
        If GetNcTime(FilePath) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        Fm.LblFile.Text = txtFile.Text
        Fm.ShowDialog()
        End Using
    End Sub
    '***************************************
    '         仕上実行時間 クリック時
    '***************************************
    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click
        Using Fm As New FormNcTime
        If analysis(0) = False Then Exit Sub
        If Not System.IO.File.Exists(FilePath2) Then
            If English Then
                MessageBox.Show("There is no Finish NC file.", "Confirmation")
            Else
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認")
            End If
            Exit Sub
        End If
        Pmd(3) = RapidZ         '早送り判定用の Z高さ　３行目
        If GetNcTime(FilePath2) = 1 Then
            If English Then
                MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation")
            Else
                MessageBox.Show("エラーがあるので実行できません。", "確認")
            End If
            Exit Sub
        End If
        Fm.LblFile.Text = txtFile2.Text
        Fm.ShowDialog()
        End Using
    End Sub
    '***************************************
    '            グリッドを書き込む  クリック時
    '***************************************
    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Dim index As Integer

        Try

            SaveFileDialog1.FileName = "KonojiData"
            If SaveFileDialog1.ShowDialog = DialogResult.Cancel Then
                Exit Sub
            End If

            Using wr As New StreamWriter(SaveFileDialog1.FileName)

            ' RowCount can include the grid's blank new row, whose empty cells CDbl turns into 0,
            ' so that row ends the loop below.
            Num2 = DataGridView1.RowCount

            For index = 0 To Num2 - 1

                ' A cell holding non-numeric text makes CDbl throw, and the Catch shows the
                ' message; lines already written stay in the file when the writer is disposed.
                Xv = CDbl(DataGridView1.Item(0, index).Value)
                Yv = CDbl(DataGridView1.Item(1, index).Value)
                Zv = CDbl(DataGridView1.Item(2, index).Value)
                Av = CDbl(DataGridView1.Item(3, index).Value)
                ' A row of 0 0 0 0 ends writing, while 0 0 5 0 is still written. Each row becomes
                ' one space-separated line, such as "1.5 2 0 90".
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
                wr.WriteLine(CStr(Xv) + " " + CStr(Yv) + " " + CStr(Zv) + " " + CStr(Av))

            Next

            wr.Close()
            End Using

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

    End Sub

End Class
