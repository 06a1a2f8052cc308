Option Strict On
Option Explicit On

Namespace My.Resources

    'フォームが表示する画像です。Resources フォルダーの PNG を埋め込みリソースとしてアセンブリに入れ、
    'ここで読み出します。
    '''<summary>
    '''  画像を検索するための、厳密に型指定されたリソース モジュールです。
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private Function GetBitmap(ByVal name As String) As System.Drawing.Bitmap
            Dim stream As Global.System.IO.Stream = GetType(Resources).Assembly.GetManifestResourceStream("HorikomiC.Resources." & name & ".png")
            Return New System.Drawing.Bitmap(stream)
        End Function

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property GetCenter1() As System.Drawing.Bitmap
            Get
                Return GetBitmap("GetCenter1")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property kaku22() As System.Drawing.Bitmap
            Get
                Return GetBitmap("kaku22")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property KeyAngle() As System.Drawing.Bitmap
            Get
                Return GetBitmap("KeyAngle")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Keymizo2x() As System.Drawing.Bitmap
            Get
                Return GetBitmap("Keymizo2x")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Keymizo2y() As System.Drawing.Bitmap
            Get
                Return GetBitmap("Keymizo2y")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property LineOff1() As System.Drawing.Bitmap
            Get
                Return GetBitmap("LineOff1")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property LineOffx2() As System.Drawing.Bitmap
            Get
                Return GetBitmap("LineOffx2")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property NCsoft_for_Machineshop() As System.Drawing.Bitmap
            Get
                Return GetBitmap("NCsoft_for_Machineshop")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property ObdeNo() As System.Drawing.Bitmap
            Get
                Return GetBitmap("ObdeNo")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Rectangle2() As System.Drawing.Bitmap
            Get
                Return GetBitmap("Rectangle2")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property sumitori1() As System.Drawing.Bitmap
            Get
                Return GetBitmap("sumitori1")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property sumitori2() As System.Drawing.Bitmap
            Get
                Return GetBitmap("sumitori2")
            End Get
        End Property

        '''<summary>
        '''  型 System.Drawing.Bitmap のリソースを検索します。
        '''</summary>
        Friend ReadOnly Property 現場で使う() As System.Drawing.Bitmap
            Get
                Return GetBitmap("現場で使う")
            End Get
        End Property
    End Module
End Namespace
