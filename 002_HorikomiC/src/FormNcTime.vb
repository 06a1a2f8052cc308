Public Class FormNcTime

    ' Seconds as h:mm:ss, e.g. 3725 gives 1:02:05.
    Private Function HMS(ByVal sec As Double) As String
        Dim s As Long = CLng(sec)
        Return (s \ 3600) & ":" & Format((s \ 60) Mod 60, "00") & ":" & Format(s Mod 60, "00")
    End Function

    Private Sub FormNcTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If CommonModule.English Then
            Me.Text = "Machining Time"
            Label1.Text = "Rapid Move Time"
            Label2.Text = "Cutting Time"
            Label3.Text = "Total Time"
            btnClose.Text = "CLOSE"
        End If

        ' GetNcTime has just summed the program's times.
        LblRapid.Text = HMS(DispModule.RapidTime)
        LblCut.Text = HMS(DispModule.CutTime)
        LblTotal.Text = HMS(DispModule.TotalTime)

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
