Partial Class FormLine
    Inherits System.Windows.Forms.Form

End Class
