' Exports the grid's rows to a user-chosen text file, one space-separated line of the first four
' column values per row, using variables declared outside this method.
Imports System.IO

Partial Public Class FormOpenSikaku
    Inherits System.Windows.Forms.Form

    Private Sub btnWrite_Click(sender As Object, e As EventArgs) Handles btnWrite.Click
        Dim i As Integer
        Dim sw As StreamWriter = Nothing

        Try
            SaveFileDialog1.FileName = "KonojiData"
            If (SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel) Then
                Exit Sub
            End If
            'Ň»s“ÇI‚Ý
            sw = New StreamWriter(SaveFileDialog1.FileName)

            Num2 = DataGridView1.RowCount

            For i = 0 To (Num2 - 1)
                Xv = DataGridView1.Item(0, i).Value
                Yv = DataGridView1.Item(1, i).Value
                Zv = DataGridView1.Item(2, i).Value
                Av = DataGridView1.Item(3, i).Value

                ' A row of four zeros ends the export: rows (1,2,3,4),(0,0,0,0),(5,6,7,8) write
                ' only "1 2 3 4".
                If (Xv = 0.0 And Yv = 0.0 And Zv = 0.0 And Av = 0.0) Then
                    Exit For
                End If
                sw.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av)

            Next i

            sw.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Still closes the file when an error skipped the Close above.
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Sub

End Class
