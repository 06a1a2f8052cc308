''' <summary>
''' Finds the center of a rotated rectangle from one of its four corners, its width, its length and
''' a rotation angle. The calculate handler takes the single filled corner pair and validates the
''' angle and sizes, using NotNumeric for the number checks. It then adds a rotated half-size
''' offset, with signs chosen by which corner was entered, and writes the center to four decimals.
''' The English flag, read at load and at every error, chooses English or Japanese captions and
''' messages.
''' </summary>
Public Class FormGetCenter

    ''' <summary>
    ''' Only the text boxes are reset; the Angle value stored by the last calculation is left as it
    ''' was.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' * クリアボタンをクリックするとテキストボックスのデータを消す
        txtAngle.Text = ""
        txtYoko.Text = ""
        txtTate.Text = ""
        txtVx.Text = ""
        txtVy.Text = ""
        txtBy1.Text = ""
        txtBx1.Text = ""
        txtBy2.Text = ""
        txtBx2.Text = ""
        txtBy3.Text = ""
        txtBx3.Text = ""
        txtBy4.Text = ""
        txtBx4.Text = ""
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' * キャンセルボタンをクリックするとフォームが閉じる
        Close()
    End Sub

    Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        ' * 計算ボタンをクリックする
        Dim Vx As Double        ' 座標値
        Dim Vy As Double        ' 座標値
        Dim Tate As Double      ' 細幅
        Dim Yoko As Double      ' 細長
        Dim rad As Double       ' angle
        Dim Tate2 As Double     ' 細幅２
        Dim Yoko2 As Double     ' 細長２
        Dim X As Double         ' 座標値
        Dim Y As Double         ' 座標値
        Dim Xx As Double        ' Vx,Vy への距離
        Dim Yy As Double        ' Vx,Vy への距離
        Dim i As Integer        ' カウント用
        Dim j As Integer        ' カウント用

        ' i counts the filled corner pairs and j keeps the last one; a pair counts only when both
        ' its X and Y boxes are non-empty, so a half-filled pair is skipped without a message.
        i = 0
        j = 0

        If txtBx1.Text <> "" And txtBy1.Text <> "" Then     ' 一つ目のコーナーxが入っていれば
            ' A non-numeric corner aborts here, so its number error appears before the one-corner
            ' check below.
            If NotNumeric(txtBx1.Text, txtBy1.Text) Then Exit Sub
            X = CDbl(txtBx1.Text)
            Y = CDbl(txtBy1.Text)
            i = i + 1
            j = 1
        End If

        If txtBx2.Text <> "" And txtBy2.Text <> "" Then     ' ２つ目のコーナーxが入っていれば
            If NotNumeric(txtBx2.Text, txtBy2.Text) Then Exit Sub
            X = CDbl(txtBx2.Text)
            Y = CDbl(txtBy2.Text)
            i = i + 1
            j = 2
        End If

        If txtBx3.Text <> "" And txtBy3.Text <> "" Then     ' 3つ目のコーナーxが入っていれば
            If NotNumeric(txtBx3.Text, txtBy3.Text) Then Exit Sub
            X = CDbl(txtBx3.Text)
            Y = CDbl(txtBy3.Text)
            i = i + 1
            j = 3
        End If

        If txtBx4.Text <> "" And txtBy4.Text <> "" Then     ' 4つ目のコーナーxが入っていれば
            If NotNumeric(txtBx4.Text, txtBy4.Text) Then Exit Sub
            X = CDbl(txtBx4.Text)
            Y = CDbl(txtBy4.Text)
            i = i + 1
            j = 4
        End If

        ' Zero or several corners are refused, which makes j name the single corner whose X and Y
        ' were kept.
        If i <> 1 Then                                 ' i がイチでないと
            If English = True Then
                MsgBox("Input 1 Corner.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("コーナーは１ヶ所だけ入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        If txtAngle.Text = "" Or txtTate.Text = "" Or txtYoko.Text = "" Then        ' 黄色い部分で空白があると
            If English = True Then
                MsgBox("Fill out the Yellow Blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("黄色の空白部分を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        ' Checking before conversion keeps CDbl from receiving text IsNumeric rejects.
        If NotNumeric(txtAngle.Text, txtTate.Text, txtYoko.Text) Then Exit Sub
        ' Angle is assigned rather than declared in this method, so its value outlives the click;
        ' the range check below includes -360 and 360.
        Angle = CDbl(txtAngle.Text)                 ' 形状の回転角度
        If Angle < -360 Or Angle > 360 Then     ' 角度が範囲を超えていれば
            If English = True Then
                MsgBox("Input Angle between -360 and 360.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("角度は－３６０度から３６０度の間の数値を入れて下さい。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If

        rad = Angle * Math.PI / 180                 ' angleをradに変換
        Tate = CDbl(txtTate.Text)                   ' 細幅
        ' Zero is accepted for width and length; only negatives are refused.
        If Tate < 0 Then                            ' マイナスなら
            If English = True Then
                MsgBox("There is a Minus value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("マイナスの値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        Yoko = CDbl(txtYoko.Text)                   ' 細長さ
        If Yoko < 0 Then                            ' マイナスなら
            If English = True Then
                MsgBox("There is a Minus value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("マイナスの値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        ' Tate2 is half of the length box and Yoko2 half of the width box; together they are the
        ' corner-to-center offset before rotation.
        Tate2 = Yoko / 2                            ' 細幅　　
        Yoko2 = Tate / 2                            ' 縦幅　　

        ' Each branch rotates the half-size vector by rad with signs set per corner: corner 1 adds
        ' (Tate2, Yoko2), and corner 3 subtracts it. Example for corner 1 at (0,0), width 10,
        ' length 20: Tate2 is 10 and Yoko2 is 5. At angle 0 the center is (10,5); at angle 90 Xx
        ' becomes -5 and Yy 10, giving (-5,10).
        If j = 1 Then                            ' 一つ目のエリアの座標出し
            Xx = Tate2 * Math.Cos(rad) - Yoko2 * Math.Sin(rad)
            Yy = Tate2 * Math.Sin(rad) + Yoko2 * Math.Cos(rad)
            Vx = X + Xx
            Vy = Y + Yy
        ElseIf j = 2 Then                       ' ２つ目のエリアの座標出し
            ' Here Xx is the negated x and Yy the y of the rotated (-Tate2, Yoko2), hence X - Xx
            ' but Y + Yy.
            Xx = Tate2 * Math.Cos(rad) + Yoko2 * Math.Sin(rad)
            Yy = Yoko2 * Math.Cos(rad) - Tate2 * Math.Sin(rad)
            Vx = X - Xx
            Vy = Y + Yy
        ElseIf j = 3 Then
            Xx = Tate2 * Math.Cos(rad) - Yoko2 * Math.Sin(rad)
            Yy = Tate2 * Math.Sin(rad) + Yoko2 * Math.Cos(rad)
            Vx = X - Xx
            Vy = Y - Yy
        Else
            ' The corner 2 terms are reused with opposite signs, giving the rotated (Tate2,
            ' -Yoko2).
            Xx = Tate2 * Math.Cos(rad) + Yoko2 * Math.Sin(rad)
            Yy = Yoko2 * Math.Cos(rad) - Tate2 * Math.Sin(rad)
            Vx = X + Xx
            Vy = Y - Yy
        End If
        ' Rounding to four decimals affects only the displayed text.
        txtVx.Text = Format(Vx, "0.0000")
        txtVy.Text = Format(Vy, "0.0000")

    End Sub

    ''' <summary>
    ''' Captions are replaced only when English is set; otherwise the design-time texts stay.
    ''' </summary>
    Private Sub FormGetCenter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' * フォームのロードイベント　　英語化
        If English = True Then
            Me.Text = "Rectangle Center Calculation"
            Label1.Text = "Input 1 Corner in the light bule area."
            Label2.Text = "Answer is Copiable."
            Label3.Text = "Width"
            Label4.Text = "Length"
            Label5.Text = "Angle"
            Label6.Text = "Degrees."
            Label9.Text = "X Coordinate"
            Label10.Text = "Y Coordinate"
            Label11.Text = "Result"
            Label12.Text = "Y Coordinate"
            Label13.Text = "X Coordinate"
            Label14.Text = "Y Coordinate"
            Label15.Text = "X Coordinate"
            Label16.Text = "Y Coordinate"
            Label17.Text = "X Coordinate"
            Label18.Text = "Y Coordinate"
            Label19.Text = "X Coordinate"
            btnClear.Text = "CLEAR"
            btnCalc.Text = "CALC"
            btnCancel.Text = "CANCEL"
        End If
    End Sub

    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click

    End Sub

    ''' <summary>
    ''' Shows one error for the first argument IsNumeric rejects and returns True so the caller can
    ''' exit; with every argument numeric, or none given, it returns False.
    ''' </summary>
    Private Function NotNumeric(ByVal ParamArray texts() As String) As Boolean
        For Each s As String In texts
            If Not IsNumeric(s) Then
                If English = True Then
                    MsgBox("Input a Number.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("数値を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Return True
            End If
        Next
        Return False
    End Function
End Class
