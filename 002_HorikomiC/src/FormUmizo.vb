' Declares a form that holds file paths, a flag, axis movement amounts, two colors and
' four-element coordinate arrays; the constructor builds its controls through InitializeComponent,
' and Dispose releases the designer component container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormUmizo
    Inherits System.Windows.Forms.Form

    '埋込設定画面

#Region "宣言"

    Private FilePath As String

    Private FilePath2 As String

    Private FilePath3 As String 'カスタムファイル

    Private CenFlag As Integer

    Dim Xv As Double 'X移動量
    Dim Yv As Double 'Y移動量
    Dim Zv As Double 'Z移動量
    Dim Av As Double 'A移動量(方向)
    Dim YokoX As Double 'X1とX2の差

    Dim OrgColorF As Color
    Dim OrgColorB As Color

    'カスタムの頂点用
    Dim xy1(3) As Double
    ''' <summary>
    ''' Each array declared with upper bound 3 holds four Doubles, indices 0 through 3.
    ''' </summary>
    Dim xy2(3) As Double
    Dim xy3(3) As Double
    Dim xy4(3) As Double
    Dim xy5(3) As Double
    Dim xy6(3) As Double

    'カスタムの頂点用
    Dim xy22(3) As Double
    Dim cnt1(3) As Double

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on explicit disposal and only when it exists; base class
        ' disposal runs in every case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

End Class
