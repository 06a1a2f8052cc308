' Partial Windows Forms class that holds the form's disposal logic, its constructor and its
' private state: three path strings, two Integer values, nine Double values, two saved colors and
' eighteen four-element Double arrays.
Imports System.Math
Imports System.Management

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSikakuana2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when called with disposing True, and only if the container
        ' exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed in every case, after the components.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Private FilePath, FilePath2, FilePath3 As String

    Private isxx As Integer

    Private CenFlag As Integer

    Private Av As Double
    Private Xv As Double
    Private Yv As Double
    Private Zv As Double
    Private Wv As Double
    Private Hv As Double
    Private Rv As Double
    Private Ev As Double
    Private Fv As Double
    Private OrgColorF As Color
    Private OrgColorB As Color
    ''' <summary>
    ''' An upper bound of 3 gives each array four elements, indexes 0 to 3.
    ''' </summary>
    Private xy1(3) As Double
    Private xy2(3) As Double
    Private xy3(3) As Double
    Private xy4(3) As Double
    Private xy5(3) As Double
    Private xy6(3) As Double
    Private xy7(3) As Double
    Private xy8(3) As Double
    Private xy9(3) As Double
    Private xy10(3) As Double
    Private xy11(3) As Double
    Private xy22(3) As Double
    Private xy33(3) As Double
    Private cnt1(3) As Double
    Private cnt2(3) As Double
    Private cnt3(3) As Double
    Private cnt4(3) As Double
    Private cnt5(3) As Double

    ''' <summary>
    ''' InitializeComponent runs first, so the controls exist before later code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
