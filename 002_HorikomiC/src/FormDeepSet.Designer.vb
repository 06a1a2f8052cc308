<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDeepSet
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDepth = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkZup = New System.Windows.Forms.CheckBox()
        Me.txtZup = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkDwell = New System.Windows.Forms.CheckBox()
        Me.txtDwell = New System.Windows.Forms.TextBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "１回の切込深さ"
        '
        'txtDepth
        '
        Me.txtDepth.Location = New System.Drawing.Point(300, 20)
        Me.txtDepth.Name = "txtDepth"
        Me.txtDepth.Size = New System.Drawing.Size(70, 23)
        Me.txtDepth.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(376, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "mm"
        '
        'chkZup
        '
        Me.chkZup.AutoSize = True
        Me.chkZup.Location = New System.Drawing.Point(20, 57)
        Me.chkZup.Name = "chkZup"
        Me.chkZup.Size = New System.Drawing.Size(250, 20)
        Me.chkZup.TabIndex = 3
        Me.chkZup.Text = "層間のＺ逃げ量（切込上面から）"
        Me.chkZup.UseVisualStyleBackColor = True
        '
        'txtZup
        '
        Me.txtZup.Location = New System.Drawing.Point(300, 55)
        Me.txtZup.Name = "txtZup"
        Me.txtZup.Size = New System.Drawing.Size(70, 23)
        Me.txtZup.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(376, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "mm"
        '
        'chkDwell
        '
        Me.chkDwell.AutoSize = True
        Me.chkDwell.Location = New System.Drawing.Point(20, 92)
        Me.chkDwell.Name = "chkDwell"
        Me.chkDwell.Size = New System.Drawing.Size(340, 20)
        Me.chkDwell.TabIndex = 6
        Me.chkDwell.Text = "層間に挿入するＮＣ（１行ずつ、２０行まで）"
        Me.chkDwell.UseVisualStyleBackColor = True
        '
        'txtDwell
        '
        Me.txtDwell.Location = New System.Drawing.Point(20, 120)
        Me.txtDwell.Multiline = True
        Me.txtDwell.Name = "txtDwell"
        Me.txtDwell.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDwell.Size = New System.Drawing.Size(390, 160)
        Me.txtDwell.TabIndex = 7
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(220, 295)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 31)
        Me.OK_Button.TabIndex = 8
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(320, 295)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 31)
        Me.Cancel_Button.TabIndex = 9
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'FormDeepSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(430, 340)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.txtDwell)
        Me.Controls.Add(Me.chkDwell)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtZup)
        Me.Controls.Add(Me.chkZup)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtDepth)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormDeepSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "深穴サイクル設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDepth As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkZup As System.Windows.Forms.CheckBox
    Friend WithEvents txtZup As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkDwell As System.Windows.Forms.CheckBox
    Friend WithEvents txtDwell As System.Windows.Forms.TextBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
