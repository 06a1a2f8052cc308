' Holds state for a Windows Forms form: text file paths, a centering flag, coordinate values and
' arrays, and saved colors. Construction runs designer initialization, and disposal releases the
' designer component container before the base form cleans up.
Imports HorikomiC_UserMath

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormLcharacter
    Inherits System.Windows.Forms.Form

    'Rem テキストファイルパス
    Dim FilePath As String
    Dim FilePath2 As String
    Dim FilePath3 As String
    Dim CenFlag As Integer '0-Zero,1-Center

    Dim Xv As Double
    Dim Yv As Double
    Dim Zv As Double
    Dim Av As Double


    Dim YokoX As Double
    Dim TateX As Double


#Region "Lキャラに関する宣言"
    Dim OrgColorF As Color
    Dim OrgColorB As Color '背景色

    ''' <summary>
    ''' VB array bounds are upper indices, so each xy array and cnt1 holds four elements, indices 0
    ''' through 3.
    ''' </summary>
    Dim xy1(3) As Double
    Dim xy2(3) As Double
    Dim xy3(3) As Double
    Dim xy4(3) As Double
    Dim xy5(3) As Double
    Dim xy6(3) As Double
    Dim cnt1(3) As Double
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, managed objects are left alone; the Nothing check covers a form
        ' with no designer components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both cases so the base form always frees its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

#Region "Lキャラ関連"

#End Region
End Class
