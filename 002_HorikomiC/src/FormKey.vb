' Windows Forms designer partial class for a form whose state is a set of labels, text boxes,
' buttons, a save-file dialog and four grid columns (X, Y, Z, Ang), plus private file-path
' strings, scalar doubles, colours and fixed-size coordinate arrays. The constructor builds the
' controls, and Dispose releases the designer's component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormKey
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The control fields below stay Nothing until InitializeComponent assigns them, so it must run
    ''' before anything touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only on explicit disposal. The Nothing check covers
        ' a form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs even when components is Nothing, so the form itself is always
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtRH As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtFH As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents txtZFchange As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents txtFile3 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents BtnDisp2 As System.Windows.Forms.Button
    Friend WithEvents txtDia2 As System.Windows.Forms.TextBox
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents btnEditC As System.Windows.Forms.Button
    Friend WithEvents btnEditR As System.Windows.Forms.Button
    Friend WithEvents btnEditF As System.Windows.Forms.Button
    Friend WithEvents btnWrite As System.Windows.Forms.Button
    Friend WithEvents BtnTimeA As System.Windows.Forms.Button
    Friend WithEvents BtnTimeS As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TextA As System.Windows.Forms.TextBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these grid columns' events.
    ''' </summary>
    Friend WithEvents X As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Y As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Z As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ang As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' The path strings start as Nothing, not as empty strings, until assigned.
    ''' </summary>
    Private FilePath As String

    Private FilePath2 As String
    Private FilePath3 As String
    Private isxx As Integer
    Private Xv As Double
    Private Yv As Double
    Private Zv As Double
    Private Av As Double

    ''' <summary>
    ''' These Color fields hold Color.Empty until assigned.
    ''' </summary>
    Private OrgColorF As System.Drawing.Color
    Private OrgColorB As System.Drawing.Color

    ''' <summary>
    ''' In VB, Dim xy1(3) sets an upper bound of 3, so each array holds four Doubles (indices 0 to
    ''' 3), all starting at 0.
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
    ''' <summary>
    ''' The same bound rule applies here, giving each cnt array four zeroed elements.
    ''' </summary>
    Dim cnt1(3) As Double
    Dim cnt2(3) As Double
    Dim cnt3(3) As Double
    Dim cnt4(3) As Double
    Dim cnt5(3) As Double

End Class
