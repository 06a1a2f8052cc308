' A modal dialog that picks between cutting only the outside and cutting all, and stores the
' choice in values shared outside the form (SimaKakou, TeimenSiage, StdHaba, MaxHaba). On load it
' fills the width boxes as percentages of CutterD. OK checks those widths before storing them and
' closing with OK, while Cancel closes without writing anything.
Imports HorikomiC.CommonModule

Public Class Dialog4kaku

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If RbtnSoto.Checked Then

            SimaKakou = 0				'shima kako  0-softo 1-all ,sima
            TeimenSiage = 0				'  0-sotogawa only

        ElseIf RbtnAll.Checked Then

            SimaKakou = 1				'shima kako  0-softo 1-all ,sima

            StdHaba = txtStdHaba.Text
            MaxHaba = txtMaxHaba.Text

            ' Equal widths are also rejected, e.g. 5 and 5; Exit Sub keeps the dialog open for
            ' correction.
            If StdHaba >= MaxHaba Then

                If (English) Then
                    MsgBox("Standard Cutting Width is greater than Max Cutting Width.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("標準切削幅が最大切削幅と等しいか、大きいです。", MsgBoxStyle.OkOnly, "エラー！")
                End If

                Exit Sub
            ElseIf StdHaba > CutterD Or MaxHaba > CutterD Then
                If (English) Then
                    MsgBox("Standard Cutting Width or Max Cutting Width is greater than Cutter Diameter.", MsgBoxStyle.OkOnly, "Error!")
                Else
                    MsgBox("標準切削幅か最大切削幅が工具径より大きいです。", MsgBoxStyle.OkOnly, "エラー！")
                End If
                Exit Sub
            End If
            ' If neither finishing button is checked, TeimenSiage keeps whatever value it already
            ' had.
            If RBtnCutAll.Checked Then
                TeimenSiage = 1
            ElseIf RBtnCut1.Checked Then
                TeimenSiage = 0
            End If

        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub Dialog4kaku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If (English) Then
            Me.Text = "Selection of Cutting method."
            Label1.Text = "An island is left in Central."
            Label2.Text = "Choose All or Outside."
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
        ' Setting Checked raises RbtnAll_CheckedChanged only if the state changes, so the group is
        ' also made visible explicitly below.
        RbtnAll.Checked = True
        GroupBox1.Visible = True
        ' StdHi and MaxHi are percentages, e.g. CutterD 10 with StdHi 60 gives 6, and MaxHi 80
        ' gives 8.
        txtStdHaba.Text = CutterD * (StdHi / 100)
        txtMaxHaba.Text = CutterD * (MaxHi / 100)
        RBtnCutAll.Checked = True
    End Sub
    Private Sub RbtnAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnAll.CheckedChanged
        GroupBox1.Visible = True
    End Sub

    Private Sub RbtnSoto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnSoto.CheckedChanged
        ' The width group is hidden because the outside-only path never reads the widths.
        GroupBox1.Visible = False
    End Sub
End Class
