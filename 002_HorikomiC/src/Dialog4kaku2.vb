''' <summary>
''' Collects the cutting mode and, for the all-area mode, the standard and maximum cutting widths
''' and the finishing choice, writing them to shared fields such as SimaKakou, TeimenSiage, StdHaba
''' and MaxHaba. On load it selects the all-area mode and fills the width boxes from CutterD scaled
''' by the percentages StdHi and MaxHi. OK checks the widths only in all-area mode and keeps the
''' dialog open on an error. Choosing outside-only hides the width group and sets both flags to 0.
''' </summary>
Public Class Dialog4kaku2
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If RbtnSoto.Checked = True Then
            '側面だけ加工するとき
            SimaKakou = 0
            TeimenSiage = 0
        ElseIf RbtnAll.Checked = True Then
            SimaKakou = 1
            'この時点で、切削幅が工具径より大きいとダメ

            StdHaba = txtStdHaba.Text
            MaxHaba = txtMaxHaba.Text
            ' Equal widths are rejected too, e.g. 5 and 5.
            If StdHaba >= MaxHaba Then
                If English Then
                    MsgBox("Standard Cutting Width is greater than Max Cutting Width.", MsgBoxStyle.OkOnly, "Error!")
                    Exit Sub
                Else
                    MsgBox("標準切削幅が最大切削幅と等しいか、大きいです。", MsgBoxStyle.OkOnly, "エラー！")
                    Exit Sub
                End If
            End If

            ' With CutterD 10, a maximum of 12 fails, while a width of exactly 10 passes.
            If StdHaba > CutterD Or MaxHaba > CutterD Then
                If English Then
                    MsgBox("Standard Cutting Width or Max Cutting Width is greater than Cutter Diameter.", MsgBoxStyle.OkOnly, "Error!")
                    Exit Sub
                Else
                    MsgBox("標準切削幅か最大切削幅が工具径より大きいです。", MsgBoxStyle.OkOnly, "エラー！")
                    Exit Sub
                End If
            End If



            ' Left unchanged if neither finishing button is checked.
            If RBtnCutAll.Checked = True Then
                TeimenSiage = 1
            ElseIf RBtnCut1.Checked = True Then
                TeimenSiage = 0
            End If
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog4kaku2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If English Then
            Me.Text = "Selection of Cutting method."
            Label1.Text = "Choose All or Outside."
            RbtnSoto.Text = "Only outside"
            RbtnAll.Text = "All"
            GroupBox1.Text = "For All cutting"
            Label4.Text = "The standard width"
            Label5.Text = "The maximum width"
            Label8.Text = "Finishing"
            RBtnCutAll.Text = "All"
            RBtnCut1.Text = "Only outside"
            OK_Button.Text = "OK"
            Cancel_Button.Text = "CANCEL"
        End If

        RbtnAll.Checked = True
        GroupBox1.Visible = True
        ' With CutterD 10 and StdHi 40 the box shows 4.
        txtStdHaba.Text = CutterD * (StdHi / 100)
        txtMaxHaba.Text = CutterD * (MaxHi / 100)
        RBtnCutAll.Checked = True
    End Sub

    Private Sub RbtnAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnAll.CheckedChanged
        GroupBox1.Visible = True
    End Sub

    Private Sub RbtnSoto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnSoto.CheckedChanged
        ' The hidden boxes keep their values, but OK ignores them in this mode.
        GroupBox1.Visible = False
    End Sub

End Class
