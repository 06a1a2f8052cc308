' Saves the grid to a text file the user picks, one row per line as four space-separated values,
' and stops at the first all-zero row.
Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        Try
            Dim i As Integer
            SaveFileDialog1.FileName = "NagaAnaData"
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub 'キャンセルが押されたら終了
            Using writer As New System.IO.StreamWriter(SaveFileDialog1.FileName) 'ファイル書込オープン
            Num2 = DataGridView1.RowCount
            For i = 0 To Num2 - 1
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value
                ' A row whose four values are all zero ends the output, so it and any later rows
                ' are not written.
                If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then Exit For
                writer.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)
            Next
            writer.Close() 'ファイル書込クローズ
            End Using
        Catch ex As Exception
            ' Any error while writing is only shown as a message.
            MsgBox(ex.Message)
        End Try
    End Sub
End Class
