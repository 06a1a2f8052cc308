Public Class FormWeb

    ' The address FormMain's news link (LinkLabel1) shows.
    Friend Address As String

    Private Sub FormWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If CommonModule.English Then
            Me.Text = "New Information"
        End If

        Address = FormMain.LinkLabel1.Text
        WebBrowser1.Navigate(Address)

    End Sub

End Class
