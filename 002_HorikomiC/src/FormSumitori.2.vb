' Validates the machining parameters typed into this form, copies them into shared numeric fields,
' and builds the corner point table and the cutting-row arrays. analysis checks the boxes in a
' fixed order, shows an English or Japanese message and returns False at the first failure. On
' success it fills the geometry values, OX/OY, G92, DataUnit, NCflag, CornerType, the three output
' paths and the Xvv..Avv rows, then returns True. Fields assigned before a failing check keep
' their new values.
Partial Public Class FormSumitori
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ist = 1 shows the row-count or no-data message at the end; any other value skips those
    ''' messages and gives the same result.
    ''' </summary>
    Private Function analysis(ByVal ist As Integer) As Boolean

        ' Or evaluates every operand, so all twenty boxes are read and each must be non-empty
        ' before any conversion is tried.
        If txtZrapid.Text = "" Or txtAprR.Text = "" Or
            txtRH.Text = "" Or txtFH.Text = "" Or
            txtZFchange.Text = "" Or txtYoko.Text = "" Or
            txtTate.Text = "" Or txtCornerR.Text = "" Or
            txtSpace.Text = "" Or txtPreToolR.Text = "" Or
            txtExtend.Text = "" Or
            txtDia.Text = "" Or txtD.Text = "" Or txtFeed.Text = "" Or txtSpeed.Text = "" Or txtPitch.Text = "" Or
            txtD2.Text = "" Or txtFeed2.Text = "" Or txtSpeed2.Text = "" Or txtKaisu.Text = "" Then

            ' English selects the message language, and every later check repeats this pattern
            ' before returning False.
            If English = True Then
                MsgBox("Fill out the Blank, except light blue blank.", , "Error!")
            Else
                MsgBox("空白のデータがあります。水色以外の空白部分を入力してください。", , "エラー！")
            End If

            analysis = False
            Exit Function
        End If

        ' IsNumeric passing lets the CDbl and CInt calls below convert without error, but CInt
        ' rounds fractions half to even, so a feed of 2.5 becomes 2.
        If Not IsNumeric(txtZrapid.Text) Or Not IsNumeric(txtAprR.Text) Or
            Not IsNumeric(txtRH.Text) Or Not IsNumeric(txtFH.Text) Or
            Not IsNumeric(txtZFchange.Text) Or Not IsNumeric(txtYoko.Text) Or
            Not IsNumeric(txtTate.Text) Or Not IsNumeric(txtCornerR.Text) Or
            Not IsNumeric(txtSpace.Text) Or Not IsNumeric(txtPreToolR.Text) Or
            Not IsNumeric(txtExtend.Text) Or
            Not IsNumeric(txtDia.Text) Or Not IsNumeric(txtD.Text) Or Not IsNumeric(txtFeed.Text) Or Not IsNumeric(txtSpeed.Text) Or Not IsNumeric(txtPitch.Text) Or
            Not IsNumeric(txtD2.Text) Or Not IsNumeric(txtFeed2.Text) Or Not IsNumeric(txtSpeed2.Text) Or Not IsNumeric(txtKaisu.Text) Then

            If English = True Then
                MsgBox("There is a non-numeric value. Input numbers only.", , "Error!")
            Else
                MsgBox("数値以外のデータがあります。数値を入力してください。", , "エラー！")
            End If

            analysis = False
            Exit Function
        End If

        CutterD = CDbl(txtDia.Text)    '工具直径
        If CutterD <= 0.0 Then
            If English = True Then
                MsgBox("There is no Tool Diameter or Minus Value.", , "Error!")
            Else
                MsgBox("直径が入っていないか、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' The tool radius is half the diameter, e.g. 10 gives 5, and is compared with the corner
        ' radius further down.
        CutR = CutterD / 2.0   '工具 Ｒ
        Pitch = CDbl(txtPitch.Text)    '切込ピッチ
        If Pitch <= 0.0 Then
            If English = True Then
                MsgBox("Cutting Deep Rate is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切込ピッチが０かマイナスです。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        Nokoshi = CDbl(txtD.Text)    '仕上代
        Feed = CInt(txtFeed.Text)    '送り速度
        Speed = CInt(txtSpeed.Text)    '回転数
        If Feed <= 0 Or Speed <= 0 Then
            If English = True Then
                MsgBox("Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' The finish tool takes the same diameter as the rough tool, so CutR2 always equals CutR
        ' and the label only echoes it.
        CutterD2 = CutterD
        LblDia2.Text = CStr(CutterD2)
        CutR2 = CutterD2 / 2.0   '工具 Ｒ
        Kaisu = CInt(txtKaisu.Text)    '切削回数
        If Kaisu <= 0 Then
            If English = True Then
                MsgBox("Cutting Times is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("切削回数が０かマイナスです。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        Nokoshi2 = CDbl(txtD2.Text)    '仕上代
        Feed2 = CInt(txtFeed2.Text)    '送り速度
        Speed2 = CInt(txtSpeed2.Text)    '回転数
        If Feed2 <= 0 Or Speed2 <= 0 Then
            If English = True Then
                MsgBox("Finish Feed Rate or Spindle Speed is Zero, or Minus Value.", , "Error!")
            Else
                MsgBox("仕上げ送り速度　または　回転数に０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' Zero is accepted for both heights; only negative values are rejected.
        RapidZ = CDbl(txtZrapid.Text)    '早送り高さ
        If RapidZ < 0.0 Then
            If English = True Then
                MsgBox("Hight of Rapid Move is Minus Value.", , "Error!")
            Else
                MsgBox("早送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ZFchange = CDbl(txtZFchange.Text)    '切削送り高さ
        If ZFchange < 0.0 Then
            If English = True Then
                MsgBox("Cutting Feed Height is Minus Value.", , "Error!")
            Else
                MsgBox("切削送り高さに、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' AprR has no range check, unlike Space and Extend.
        AprR = CDbl(txtAprR.Text)    'アプローチＲ
        Space = CDbl(txtSpace.Text)    '隙間
        Extend = CDbl(txtExtend.Text)    '延長
        If Space < 0.0 Or Extend < 0.0 Then
            If English = True Then
                MsgBox("Space or Expand is Minus Value.", , "Error!")
            Else
                MsgBox("隙間、延長にマイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        Yoko = CDbl(txtYoko.Text)    '幅
        Tate = CDbl(txtTate.Text)    '長さ
        CornerR = CDbl(txtCornerR.Text)  'コーナーＲ
        PreToolR = CDbl(txtPreToolR.Text)  '前工具Ｒ
        If Yoko <= 0.0 Or Tate <= 0.0 Or CornerR <= 0.0 Or PreToolR <= 0.0 Then
            If English = True Then
                MsgBox("Width or Length or Corner_R or PreTool_R is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("横幅、縦幅、コーナーＲ、前工具Ｒが０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' The corner arcs use the larger of the two radii, e.g. CornerR 8 with PreToolR 5 makes
        ' PreToolR 8.
        If PreToolR < CornerR Then
            PreToolR = CornerR
        End If
        ' The straight part of each side, after both corner arcs and the extension, must not be
        ' negative; e.g. Yoko 40, PreToolR 8, Extend 5 leaves 40 - 16 - 5 = 19 and passes.
        If Yoko - (PreToolR * 2.0) - Extend < 0.0 Then
            If English = True Then
                MsgBox("Width has Tool Interference.", , "Error!")
            Else
                MsgBox("横幅が工具干渉します。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        If Tate - (PreToolR * 2.0) - Extend < 0.0 Then
            If English = True Then
                MsgBox("Length has Tool Interference.", , "Error!")
            Else
                MsgBox("縦幅が工具干渉します。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' FinishH is read but not range checked.
        RoughH = CDbl(txtRH.Text)  '荒取り高さ
        FinishH = CDbl(txtFH.Text)  '仕上げ高さ
        If RoughH <= 0.0 Then
            If English = True Then
                MsgBox("Rough Height is 0 or Minus Value.", , "Error!")
            Else
                MsgBox("荒取り高さが０か、マイナス値が入っています。", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If

        ' The cutter must fit inside the corner radius minus the stock left; e.g. CornerR 8 and
        ' stock 0.2 allow a radius up to 7.8, so a 16 mm cutter fails.
        If CutR > CornerR - Nokoshi Or CutR2 > CornerR - Nokoshi2 Then
            If English = True Then
                MsgBox("Cutter Radius is bigger than Corner Radius.", , "Error!")
            Else
                MsgBox("工具がコーナーＲに入りません。 ", , "エラー！")
            End If
            analysis = False
            Exit Function
        End If
        ' The rectangle is centred on the origin, so each edge sits at plus or minus half the
        ' width or length.
        Tate2 = Tate / 2      ' 縦幅の半分
        Yoko2 = Yoko / 2         '　横幅の半分
        ' Points 1 to 8 are where the straight sides meet the corner arcs, going anticlockwise
        ' from the bottom edge; with Yoko 40, Tate 30 and PreToolR 8 they are (-12,-15), (12,-15),
        ' (20,-7), (20,7), (12,15), (-12,15), (-20,7) and (-20,-7).
        OX(1) = -Yoko2 + PreToolR
        OY(1) = -Tate2
        OX(2) = Yoko2 - PreToolR
        OY(2) = OY(1)
        OX(3) = Yoko2
        OY(3) = -Tate2 + PreToolR
        OX(4) = OX(3)
        OY(4) = Tate2 - PreToolR
        OX(5) = OX(2)
        OY(5) = Tate2
        OX(6) = OX(1)
        OY(6) = OY(5)
        OX(7) = -Yoko2
        OY(7) = OY(4)
        OX(8) = OX(7)
        OY(8) = OY(3)
        ' Point 9 repeats point 1, and points 10 to 13 are the arc centres in the order bottom
        ' right, top right, top left, bottom left, e.g. (12,-7), (12,7), (-12,7) and (-12,-7) for
        ' the values above.
        OX(9) = OX(1)
        OY(9) = OY(1)
        OX(10) = OX(2)
        OY(10) = OY(3)
        OX(11) = OX(5)
        OY(11) = OY(4)
        OX(12) = OX(6)
        OY(12) = OY(7)
        OX(13) = OX(1)
        OY(13) = OY(8)


        If RdoBtnYes.Checked = True Then   'G92を使うか
            G92 = 1
        Else
            G92 = 0
        End If

        ' DataUnit becomes 3 whenever neither of the first two unit buttons is checked.
        If rbnUnit1.Checked = True Then   '単位
            DataUnit = 1
        ElseIf rbnUnit1000.Checked = True Then   '単位
            DataUnit = 2
        Else
            DataUnit = 3
        End If

        If rbnNC.Checked = True Then    'NC用のフラグ
            NCflag = 1
        Else
            NCflag = 0
        End If

        '　コーナータイプセット
        Dim auj As Integer
        ' Index 0 is unused; slots 1 to 4 take the four combo boxes in the order shown.
        Dim corner(4) As String
        corner(1) = CmboxRD.Text
        corner(2) = CmboxRU.Text
        corner(3) = CmboxLU.Text
        corner(4) = CmboxLD.Text

        ' Any text other than the four type names gives CornerType 0.
        For auj = 1 To 4
            If corner(auj) = "Type1" Then
                CornerType(auj) = 1
            ElseIf corner(auj) = "Type2" Then
                CornerType(auj) = 2
            ElseIf corner(auj) = "Type3" Then
                CornerType(auj) = 3
            ElseIf corner(auj) = "Type4" Then
                CornerType(auj) = 4
            Else
                CornerType(auj) = 0
            End If
        Next

        ' This runs after all numeric fields are already assigned, so a missing directory or file
        ' name still leaves them updated.
        If txtDir.Text = "" Or txtFile.Text = "" Or txtFile2.Text = "" Or txtFile3.Text = "" Then       'ディレクトリとファイル名があるか
            If English = True Then
                MessageBox.Show("There is no Holder or File name.", "Error!")
            Else
                MessageBox.Show("ディレクトリまたはファイル名がありません。", "エラー！")

            End If
            analysis = False
            Exit Function
        End If

        ' The names are joined with a backslash, so a directory that already ends in one gets a
        ' doubled separator.
        FilePath = txtDir.Text & "\" & txtFile.Text
        FilePath2 = txtDir.Text & "\" & txtFile2.Text
        FilePath3 = txtDir.Text & "\" & txtFile3.Text

        ' Rows are copied into 1-based arrays until the first row whose four values are all zero;
        ' later rows are ignored. A cell whose Value is Nothing converts to 0, so a blank row also
        ' ends the copy.
        Num = 0
        Dim aui As Integer
        Num2 = DataGridView1.RowCount
        For aui = 0 To Num2 - 1
            Xv = CDbl(DataGridView1.Item(0, aui).Value)
            Yv = CDbl(DataGridView1.Item(1, aui).Value)
            Zv = CDbl(DataGridView1.Item(2, aui).Value)
            Av = CDbl(DataGridView1.Item(3, aui).Value)
            If Xv = 0 And Yv = 0 And Zv = 0 And Av = 0 Then
                Exit For
            End If
            Num = Num + 1
            Xvv(Num) = Xv
            Yvv(Num) = Yv
            Zvv(Num) = Zv
            Avv(Num) = Av
        Next

        ' With no usable rows, a single origin point is stored so that Num is never 0 after a
        ' successful call.
        If Num = 0 Then
            If ist = 1 Then
                If English = True Then
                    MsgBox("There is no data for cutting, so Make NC data X0Y0Z0.", , "Error!")
                Else
                    MsgBox("切削データがありません。Ｘ０Ｙ０Ｚ０で作成します。", , "エラー！")
                End If
            End If
            Num = 1
            Xvv(1) = 0
            Yvv(1) = 0
            Zvv(1) = 0
            Avv(1) = 0
        Else
            If ist = 1 Then
                If English = True Then
                    MsgBox("Data is " & Num & " Lines.")
                Else
                    MsgBox("データは " & Num & " 行です。")

                End If
            End If
        End If

        analysis = True
    End Function
End Class
