''' <summary>
''' Rotates a pair of non-negative coordinates by an angle from 0 to 90 degrees and shows results
''' for two cases: the point as entered, and the point with its second value negated. btnCalc_Click
''' validates the three inputs, converts degrees to radians and writes four results formatted to
''' four decimals, plus the negated value in LblXM. btnClear_Click empties every box and restores
''' LblXM's placeholder. FormAngle_Load swaps the captions to English when the English flag is set.
''' </summary>
Public Class FormAngle

    ''' <summary>
    ''' Resets LblXM as well as the boxes, because each calculation overwrites its placeholder with
    ''' the negated second value.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtAngle.Text = ""
        txtXP.Text = ""
        txtY.Text = ""
        txtV1x.Text = ""
        txtV1y.Text = ""
        txtV2x.Text = ""
        txtV2y.Text = ""
        If English = True Then
            LblXM.Text = "auto"
        Else
            LblXM.Text = "自動"
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalc.Click
        Dim Ang As Double
        Dim V1 As Double       'V1 座標が同じ軸
        Dim V2 As Double       'V2 座標の逆向き軸
        Dim xp As Double       '回転後の同じ軸
        Dim YP As Double       '回転後の逆の軸
        Dim XP2 As Double      '回転後の逆向き軸
        Dim YP2 As Double      '回転後の同じ軸
        ' Text that is not a number, including empty text or only spaces, counts as blank and never reaches CDbl.
        If Not IsNumeric(txtAngle.Text) Or Not IsNumeric(txtY.Text) Or Not IsNumeric(txtXP.Text) Then
            If English = True Then
                MsgBox("Fill out the Blank.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("空白のデータがあります。空白部分を入力してください。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        ' Angle is not local to this handler, so the entered degrees remain stored after the
        ' click; the limits 0 and 90 themselves are accepted.
        Angle = CDbl(txtAngle.Text)
        If Angle < 0 Or Angle > 90 Then
            If English = True Then
                MsgBox("Input Angle between 0 and 90.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("角度は０度から９０度の間の数値を入れて下さい。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        Ang = Angle * Math.PI / 180
        V1 = CDbl(txtY.Text)
        If V1 < 0 Then
            If English = True Then
                MsgBox("There is a Minus value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("マイナスの値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        V2 = CDbl(txtXP.Text)
        If V2 < 0 Then
            If English = True Then
                MsgBox("There is a Minus value.", MsgBoxStyle.OkOnly, "Error!")
            Else
                MsgBox("マイナスの値が入っています。", MsgBoxStyle.OkOnly, "エラー！")
            End If
            Exit Sub
        End If
        ' For example, Angle 30, V1 2 and V2 1 give sin 0.5 and cos 0.8660, so xp is 1.8660 and YP
        ' is 1.2321.
        xp = V1 * Math.Sin(Ang) + V2 * Math.Cos(Ang)
        YP = V1 * Math.Cos(Ang) - V2 * Math.Sin(Ang)
        txtV1x.Text = Format(xp, "0.0000")
        txtV1y.Text = Format(YP, "0.0000")
        ' The second case repeats the rotation with V2 negated; with the same inputs XP2 is -1,
        ' YP2 is 0.1340, and xp, reused here, becomes 2.2321.
        XP2 = -V2
        YP2 = V1 * Math.Sin(Ang) + XP2 * Math.Cos(Ang)
        xp = V1 * Math.Cos(Ang) - XP2 * Math.Sin(Ang)
        ' YP2 goes to the x box and xp to the y box, the reverse of the order used for the first
        ' pair.
        LblXM.Text = Format(XP2, "0.00")
        txtV2x.Text = Format(YP2, "0.0000")
        txtV2y.Text = Format(xp, "0.0000")
    End Sub

    Private Sub FormAngle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Without the English flag the form keeps its existing captions.
        If English = True Then
            Me.Text = "Angle Calculation"
            Label1.Text = "Input Plus Value."
            Label5.Text = "Angle"
            Label6.Text = "Degrees."
            LblXM.Text = "auto"
            LblV1x.Text = "Answer"
            LblV1y.Text = "Answer"
            LblV2x.Text = "Answer"
            LblV2y.Text = "Answer"
            Label2.Text = "Answer is Copiable."
            btnClear.Text = "CLEAR"
            btnCalc.Text = "CALCULATE"
            btnCancel.Text = "CANCEL"
        End If
    End Sub
End Class
