' Writes the grid's rows to a user-chosen text file, one line per row with eight space-separated
' cell values, stopping at the first row whose columns 0, 1, 2, 4 and 5 are all zero.
Imports System.IO

Partial Public Class FormKey2
    Inherits System.Windows.Forms.Form

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click

        Try

            SaveFileDialog1.FileName = "KeyData2"
            ' Cancelling leaves any existing file untouched, because the writer is only opened
            ' after this check.
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Dim row As Integer
            Using sw As New StreamWriter(SaveFileDialog1.FileName)
            Num2 = DataGridView1.RowCount

            For row = 0 To Num2 - 1
                Xv = DataGridView1(0, row).Value
                Yv = DataGridView1(1, row).Value
                Zv = DataGridView1(2, row).Value
                Av = DataGridView1(3, row).Value
                Wv = DataGridView1(4, row).Value
                Hv = DataGridView1(5, row).Value
                Rv = DataGridView1(6, row).Value
                Fv = DataGridView1(7, row).Value


                ' This all-zero row acts as an end marker: it is not written, and no later row is
                ' written either.
                If Xv = 0 And Yv = 0 And Zv = 0 And Wv = 0 And Hv = 0 Then Exit For
                sw.WriteLine(Xv & " " & Yv & " " & Zv & " " & Av & " " & Wv & " " & Hv & " " & Rv & " " & Fv)

            Next

            sw.Close()
            End Using
        Catch ex As Exception
            ' Any failure, such as a file that can't be opened, is shown in a message box and the
            ' handler returns.
            MsgBox(ex.Message)
        End Try

    End Sub
End Class
