' Holds the form's shared state and lifecycle: three String paths, two Integer fields, four Double
' values, two Color fields and eighteen Double arrays, plus a constructor that calls
' InitializeComponent and a Dispose override that frees the component container before the base
' form.
Imports System.Math
Imports HorikomiC_UserMath.UserMath

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSikakuana
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String
    Dim isxx As Integer
    Dim CenFlag As Integer
    Dim Xv As Double
    Dim Yv As Double
    Dim Zv As Double
    Dim Av As Double
    Dim OrgColorF As Color
    Dim OrgColorB As Color

    ''' <summary>
    ''' Each array is declared with upper bound 3, so it has four elements indexed 0 to 3.
    ''' </summary>
    Dim xy1(3) As Double
    Dim xy2(3) As Double
    Dim xy3(3) As Double
    Dim xy4(3) As Double
    Dim xy5(3) As Double
    Dim xy6(3) As Double
    Dim xy7(3) As Double
    Dim xy8(3) As Double
    Dim xy9(3) As Double
    Dim xy10(3) As Double
    Dim xy11(3) As Double
    Dim xy22(3) As Double
    Dim xy33(3) As Double
    Dim cnt1(3) As Double
    Dim cnt2(3) As Double
    Dim cnt3(3) As Double
    Dim cnt4(3) As Double
    Dim cnt5(3) As Double

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Contained components are released only when disposing is True, while the base Dispose
        ' runs in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
