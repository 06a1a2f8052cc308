' Holds the form's field state and its lifetime: the constructor builds the designer controls, and
' Dispose frees the component container before the base form cleans up.
Imports HorikomiC_UserMath

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormOpenSikaku
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String
    Dim CenFlag As Integer
    Dim Xv, Yv, Zv, Av As Double
    Dim YokoX As Double
    Dim OrgColorF As Color
    Dim OrgColorB As Color
    ''' <summary>
    ''' A bound of 3 gives four elements, indices 0 to 3, as with each array below.
    ''' </summary>
    Dim xy1(3) As Double
    Dim xy2(3) As Double
    Dim xy3(3) As Double
    Dim xy4(3) As Double
    Dim xy5(3) As Double
    Dim xy6(3) As Double
    Dim xy22(3) As Double
    Dim xy7(3) As Double
    Dim xy8(3) As Double
    Dim cnt1(3) As Double
    Dim cnt2(3) As Double

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is freed only when disposing is True, never from a finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
