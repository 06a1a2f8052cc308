Imports System.Management

Partial Public Class FormLine
    Inherits System.Windows.Forms.Form

End Class
