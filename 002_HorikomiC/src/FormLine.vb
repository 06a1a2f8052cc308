' Holds this form's per-instance fields, constructor and disposal; disposal releases the
' designer's component container before the base form's own cleanup.
Imports HorikomiC_UserMath

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormLine
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String
    Dim Xv As Double
    Dim Yv As Double
    Dim Zv As Double
    Dim Av As Double
    Dim AprR2 As Double
    Dim Cpich As Double
    Dim OrgColorF As System.Drawing.Color
    Dim OrgColorB As System.Drawing.Color
    ''' <summary>
    ''' In Visual Basic an upper bound of 3 gives each array four elements, indexes 0 through 3.
    ''' </summary>
    Dim xy1(3), xy2(3), xy3(3), xy4(3), xy5(3), xy6(3) As Double

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call, not during finalization, and
        ' only if the container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
