Imports System.Reflection

''' <summary>
''' Answers the message boxes and file dialogs a click opens: under Mono each is a Form in
''' Application.OpenForms while it is open, so a timer started before the click finds it there.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The button to press in a message box ("OK", "Cancel", "Yes", "No").</summary>
    Public Answer As String = "OK"
    ''' <summary>A file name typed into a file dialog before it is accepted.</summary>
    Public FileName As String
    Private ReadOnly Known As New HashSet(Of Form)
    Private WithEvents Tick As New Timer With {.Interval = 100}

    Public Sub New()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Known.Add(f)
        Next
        Tick.Start()
    End Sub

    Private Sub Tick_Tick(sender As Object, e As EventArgs) Handles Tick.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Known.Contains(f) OrElse Not f.Visible Then Continue For
            Dim name As String = f.GetType().Name
            If name = "MessageBoxForm" Then
                Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Messages.Add(CStr(fi.GetValue(f)))
                Known.Add(f)
                Dim b As Button = AllControls(f).OfType(Of Button)().FirstOrDefault(Function(x) x.Text.Replace("&", "") = Answer)
                If b Is Nothing Then b = AllControls(f).OfType(Of Button)().First()
                b.PerformClick()
            ElseIf name = "DialogForm" AndAlso FileName IsNot Nothing Then
                ' Mono's file dialog (one form for every showing): the file name box stands level with
                ' its "File name:" label.
                Dim lbl As Control = AllControls(f).First(Function(x) x.Text = "File name:")
                AllControls(f).OfType(Of ComboBox)().First(Function(c) Math.Abs(c.Top - lbl.Top) < 10).Text = FileName
                AllControls(f).OfType(Of Button)().First(Function(x) x.Text.Replace("&", "") = "Open" OrElse x.Text.Replace("&", "") = "Save").PerformClick()
            End If
        Next
    End Sub

    Public Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Tick.Stop()
        Tick.Dispose()
    End Sub
End Class
