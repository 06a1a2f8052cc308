' Holds the state of a Windows Forms form: three path strings, several Double working values, two
' seven-element arrays and two saved colours, and it releases the designer's components on
' disposal.
Option Strict On
Option Explicit On

Imports HorikomiC_UserMath.MathClass

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSumitori
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Private FilePath As String
    Private FilePath2 As String
    Private FilePath3 As String
    Private Xv As Double
    Private Yv As Double
    Private Zv As Double
    Private Av As Double
    Private Apr2 As Double
    Private zvw As Double
    Private Vij As Double
    ''' <summary>
    ''' The square root of 2, rounded to eight decimal places.
    ''' </summary>
    Private Root2 As Double = 1.41421356
    ''' <summary>
    ''' A bound of 6 gives indices 0 through 6, so seven elements; angL is sized the same way.
    ''' </summary>
    Private ia(6) As Integer
    Private angL(6) As Double
    Private OrgColorF As Color
    Private OrgColorB As Color

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, and only if the designer created a
        ' container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
