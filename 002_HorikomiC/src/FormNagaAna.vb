' Holds the shared state of a Windows Forms form: its designer component container and how that is
' disposed, the controls it reaches through WithEvents fields, and form-level values such as file
' paths, integer flags, saved colours and small coordinate arrays. The constructor builds the
' controls before the form is used. Option Strict Off allows late binding and implicit narrowing
' conversions anywhere in the class.
Option Strict Off
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormNagaAna
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only when disposing is True, meaning an explicit Dispose call
        ' rather than finalization, and only if it was ever created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in every case, so the form's own window handle and child controls are
        ' freed even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to a
    ''' field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents txtTate As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtRH As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtFH As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtZFchange As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents LblDia2 As System.Windows.Forms.Label
    Friend WithEvents txtFile3 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents BtnDisp2 As System.Windows.Forms.Button
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents btnEditF As System.Windows.Forms.Button
    Friend WithEvents btnEditR As System.Windows.Forms.Button
    Friend WithEvents btnEditC As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents BtnTimeS As System.Windows.Forms.Button
    Friend WithEvents BtnTimeA As System.Windows.Forms.Button
	Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents TextA As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' These four are grid column objects, while Xv, Yv, Zv and Av below hold plain Double values.
    ''' </summary>
    Friend WithEvents X As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Z As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ang As System.Windows.Forms.DataGridViewTextBoxColumn

    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String
    Dim isxx As Integer
    Dim CenFlag As Integer

    Dim Xv, Yv, Zv, Av As Double

    Dim OrgColorF As Color
    Dim OrgColorB As Color

	'''''表１のＸＹ座標を格納するX配列とY配列
	Dim xy1(3), xy2(3), xy3(3), xy4(3), xy5(3), xy6(3), xy7(3), xy8(3), xy9(3), xy10(3), xy11(3) As Double
	''' <summary>
	''' A declared bound of 3 gives four elements, indices 0 to 3, in every array here and below.
	''' </summary>
	Dim xy22(3), xy33(3) As Double

	'''''表２のＸＹ座標を格納するX配列とY配列
	Dim cnt1(3), cnt2(3), cnt3(3), cnt4(3), cnt5(3) As Double

    ''' <summary>
    ''' InitializeComponent must run first so that the control fields are set before any other code
    ''' touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
