' Event handlers for a form that opens NC files in an external editor, times them and exports grid
' data. The three edit handlers join txtDir with one of three file-name boxes, store the result in
' FilePath3, FilePath or FilePath2, and pass it to the program named by UseEditor. BtnTimeA_Click
' reads FilePath and BtnTimeS_Click reads FilePath2, so those paths must already hold a value, for
' example from btnEditR_Click or btnEditF_Click. btnWrite_Click writes grid rows to a text file
' the user picks.
Partial Public Class FormUmizo
    Inherits System.Windows.Forms.Form

    Private Sub btnEditC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditC.Click

        ' If either box is blank, the handler returns without assigning FilePath3, so its earlier
        ' value stays.
        If txtDir.Text = "" Or txtFile3.Text = "" Then  'ディレクトリが指定されていない。

            ' Exit Sub on this line means the Japanese message below shows only when English is
            ' not True.
            If English = True Then Call MsgBox("Fill out the Directory & FileName.", , "Error!") : Exit Sub
            Call MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！") : Exit Sub

        Else
            ' For example, "C:\work" and "a.nc" give "C:\work\a.nc".
            FilePath3 = txtDir.Text & "\" & txtFile3.Text

            ' The quotes keep a path with spaces as one argument. Shell starts the editor and does
            ' not wait for it.
            Call Shell(UseEditor & " """ & FilePath3 & """ ", AppWinStyle.NormalFocus)

        End If

    End Sub

    Private Sub btnEditR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditR.Click

        If txtDir.Text = "" Or txtFile.Text = "" Then  'ディレクトリが指定されていない。

            If English = True Then Call MsgBox("Fill out the Directory & FileName.", , "Error!") : Exit Sub
            Call MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！") : Exit Sub

        Else
            ' BtnTimeA_Click later reads this same FilePath.
            FilePath = txtDir.Text & "\" & txtFile.Text

            Call Shell(UseEditor & " """ & FilePath & """ ", AppWinStyle.NormalFocus)

        End If

    End Sub

    Private Sub btnEditF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditF.Click

        If txtDir.Text = "" Or txtFile2.Text = "" Then  'ディレクトリが指定されていない。

            If English = True Then Call MsgBox("Fill out the Directory & FileName.", , "Error!") : Exit Sub
            Call MsgBox("ディレクトリとファイル名を埋めてください。", , "エラー！") : Exit Sub

        Else
            ' BtnTimeS_Click later reads this same FilePath2.
            FilePath2 = txtDir.Text & "\" & txtFile2.Text

            Call Shell(UseEditor & " """ & FilePath2 & """ ", AppWinStyle.NormalFocus)

        End If

    End Sub

    Private Sub BtnTimeA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeA.Click

        Using FormNcTime As New FormNcTime

        ' When analysis(0) is False, nothing happens and the unused dialog is disposed.
        If analysis(0) Then    'ＦＯＲＭ＿ＬＯＡＤ　時のＮＣ解析

            ' An Exit Sub inside Using still disposes the dialog.
            If System.IO.File.Exists(FilePath) = False Then

                If English = True Then MessageBox.Show("There is no Roughing NC file.", "Confirmation") : Exit Sub
                MessageBox.Show("荒取りＮＣファイル名が存在しません。", "確認") : Exit Sub

            End If

            ' Pmd(3) is set before GetNcTime runs, so the call sees this value.
            Pmd(3) = RapidZ

            'ＮＣタイムを計算する。
            If GetNcTime(FilePath) = 1 Then

                ' A result of 1 stops the handler, and any other result shows the dialog.
                If English = True Then MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation") : Exit Sub
                MessageBox.Show("エラーがあるので実行できません。", "確認") : Exit Sub

            End If

            ' Only the file name is shown, not the directory.
            FormNcTime.LblFile.Text = txtFile.Text
            ' The dialog is modal, and Using disposes it after it closes.
            FormNcTime.ShowDialog()

        End If

        End Using
    End Sub

    Private Sub BtnTimeS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTimeS.Click

        Using FormNcTime As New FormNcTime

        If analysis(0) Then    'ＦＯＲＭ＿ＬＯＡＤ　時のＮＣ解析

            If System.IO.File.Exists(FilePath2) = False Then

                If English = True Then MessageBox.Show("There is no Finish NC file.", "Confirmation") : Exit Sub
                MessageBox.Show("仕上ＮＣファイル名が存在しません。", "確認") : Exit Sub

            End If

            Pmd(3) = RapidZ

            'ＮＣタイムを計算する。
            If GetNcTime(FilePath2) = 1 Then

                If English = True Then MessageBox.Show("Ther is an Error. and Can't Excecute.", "Confirmation") : Exit Sub
                MessageBox.Show("エラーがあるので実行できません。", "確認") : Exit Sub

            End If

            FormNcTime.LblFile.Text = txtFile2.Text
            FormNcTime.ShowDialog()

        End If

        End Using
    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click


        Try
            SaveFileDialog1.FileName = "NagaAnaData"

            ' Cancel returns before any file is created.
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

            ' An existing file at the chosen name is overwritten.
            Using outfile As New IO.StreamWriter(SaveFileDialog1.FileName)        'ファイルを開く
            Num2 = DataGridView1.RowCount

            For i As Integer = 0 To Num2 - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                ' Output stops at the first all-zero row. With rows (1,2,0,0), (0,0,0,0) and
                ' (5,5,5,5), only "1 2 0 0" is written.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
                outfile.WriteLine(CStr(Xv) & " " & CStr(Yv) & " " & CStr(Zv) & " " & CStr(Av))
            Next

            End Using

        Catch ex As Exception
            ' Using has already closed the writer, so any lines written before the error stay in
            ' the file.
            MsgBox(ex.Message)
        End Try

    End Sub

End Class
