Imports HorikomiC.CommonModule

Public Class FormDeepSet

    Private Sub FormDeepSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If English Then
            Me.Text = "Cut Deep Cycle Setting"
            Label1.Text = "Depth at 1 time"
            chkZup.Text = "Z up between layers"
            chkDwell.Text = "Insert NC between layers (1 a line, max 20)"
            OK_Button.Text = "OK"
            Cancel_Button.Text = "CANCEL"
        End If

        txtDepth.Text = DepthPich
        chkZup.Checked = (ZUpFlag = 1)
        txtZup.Text = Zup
        chkDwell.Checked = (DwellFlag = 1)
        ' DwellStr is used from index 1 to ListCount, one line each.
        txtDwell.Text = String.Join(vbCrLf, DwellStr, 1, ListCount)

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If Not IsNumeric(txtDepth.Text) Or Not IsNumeric(txtZup.Text) Then
            If English Then
                MsgBox("Depth at 1 time or Z up is Blank, or Not a Number.", , "Error!")
            Else
                MsgBox("１回の切込深さかＺ逃げ量が空白か、数値ではありません。", , "エラー！")
            End If
            Exit Sub
        End If
        ' The roughing writers add DepthPich until the depth is reached, so it must be positive.
        If CDbl(txtDepth.Text) <= 0 Then
            If English Then
                MsgBox("Depth at 1 time is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("１回の切込深さが０かマイナスです。", , "エラー！")
            End If
            Exit Sub
        End If
        ' Blank lines are dropped; DwellStr holds 20 lines (indexes 1 to 20).
        Dim lines(txtDwell.Lines.Length) As String
        Dim count As Integer = 0
        For Each s As String In txtDwell.Lines
            If s.Trim() <> "" Then
                count = count + 1
                lines(count) = s
            End If
        Next
        If count > UBound(DwellStr) Then
            If English Then
                MsgBox("Up to 20 NC lines can be inserted.", , "Error!")
            Else
                MsgBox("挿入するＮＣは２０行までです。", , "エラー！")
            End If
            Exit Sub
        End If

        DepthPich = CDbl(txtDepth.Text)
        If chkZup.Checked Then
            ZUpFlag = 1
        Else
            ZUpFlag = 0
        End If
        Zup = CDbl(txtZup.Text)
        If chkDwell.Checked Then
            DwellFlag = 1
        Else
            DwellFlag = 0
        End If
        ListCount = count
        Array.Copy(lines, 1, DwellStr, 1, count)

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

End Class
