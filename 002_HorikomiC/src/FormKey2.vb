' Windows form that holds file path strings, numeric values, two saved colours and small double
' arrays as fields; its constructor builds the controls, and its Dispose override releases the
' designer container before the base cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormKey2
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

	Dim FilePath As String
	Dim FilePath2 As String
	Dim FilePath3 As String
	Private isxx As Integer
	Private Av As Double
	Private Xv As Double
	Private Yv As Double
	Private Zv As Double
	Private Wv As Double
	Private Hv As Double
	Private Rv As Double
	Private Fv As Double
	Dim OrgColorF As System.Drawing.Color
	Dim OrgColorB As System.Drawing.Color
	Private xy1(3), xy2(3), xy3(3), xy4(3), xy5(3), xy6(3), xy7(3), xy8(3), xy9(3), xy10(3), xy11(3), xy22(3) As Double
	Private cnt1(3), cnt2(3), cnt3(3), cnt4(3), cnt5(3) As Double

    ''' <summary>
    ''' Controls must be built here before any other code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only on an explicit Dispose call, never from the finalizer, and only if the container
        ' exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always runs, so the base form releases its own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
