' Program-wide settings and working state live here as public module fields, so any code in the
' project reads and writes them directly instead of passing them as arguments.
Imports System.IO
Module CommonModule
    ''' <summary>
    ''' A comma list before one As shares that type, so English and LangButton are both Boolean; the
    ''' same holds on the lines below.
    ''' </summary>
    Public English, LangButton As Boolean, ProgDate As Date = #7/23/2020#
    Public Curdr As String                   '©Ì¸ÝÌ×°¸
    Public UseEditor As String
    ''' <summary>
    ''' Bounds are upper indexes, so each array here has 21 elements, 0 to 20.
    ''' </summary>
    Public tateAry(20) As Double, yokoAry(20) As Double
    Public CornerAry(20) As Double, CornerType(4) As Integer '×°ÀÞÝ
    Public StdHi, MaxHi As Integer, RapidZ As Double
    Public G01Mode As Integer, DataUnit As Integer, NCflag As Integer, Herical As Integer, SLeft As Integer
    Public Yoko, Tate, CornerR, Angle, RoughH, FinishH, AprR As Double, ZFchange As Double, Num, Num2 As Integer, ShowMessage As Integer, ReturnHeight As Integer

    Public CutterD, CutR As Double, Feed As Integer, Nokoshi As Double, Speed As Integer, Pitch, MinusRr As Double, ZFeed As Integer, G92 As Integer
    Public CutterD2, CutR2 As Double, Feed2 As Integer, Nokoshi2 As Double, Speed2 As Integer, Kaisu As Integer
    Public SimaKakou As Integer, TeimenSiage As Integer, SimaFlag As Integer, SimaHaba As Double, StdHaba As Double, MaxHaba As Double
    ''' <summary>
    ''' Declared without New, these writers are Nothing until assigned.
    ''' </summary>
    Public swr As StreamWriter, swf As StreamWriter, swc As StreamWriter
    Public Xvv(100) As Double, Yvv(100) As Double, Zvv(100) As Double, Avv(100) As Double, OX(13) As Double, OY(13) As Double
    Public Honsu As Integer, Space As Double, PreToolR As Double, Extend As Double, Yoko2 As Double, Tate2 As Double, DeepMode As Integer, ZUpFlag As Integer
    Public DepthPich As Double, Zup As Double, DwellFlag As Integer, DwellStr(20) As String
    Public ListCount As Integer, DispNC1, DispNC2 As Boolean, ColorNC1, ColorNC2 As System.Drawing.Color
    Public DirName As String, DNo, Dno2 As Integer

End Module
