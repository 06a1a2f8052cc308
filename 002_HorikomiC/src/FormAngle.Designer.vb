<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAngle
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.txtXP = New System.Windows.Forms.TextBox()
        Me.LblV1y = New System.Windows.Forms.Label()
        Me.txtAngle = New System.Windows.Forms.TextBox()
        Me.LblV1x = New System.Windows.Forms.Label()
        Me.LblV2y = New System.Windows.Forms.Label()
        Me.LblV2x = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnCalc = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblXM = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtV1y = New System.Windows.Forms.TextBox()
        Me.txtV1x = New System.Windows.Forms.TextBox()
        Me.txtV2x = New System.Windows.Forms.TextBox()
        Me.txtV2y = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(593, 582)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(141, 47)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'txtY
        '
        Me.txtY.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtY.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtY.Location = New System.Drawing.Point(363, 180)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(85, 23)
        Me.txtY.TabIndex = 3
        '
        'txtXP
        '
        Me.txtXP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtXP.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtXP.Location = New System.Drawing.Point(251, 261)
        Me.txtXP.Name = "txtXP"
        Me.txtXP.Size = New System.Drawing.Size(85, 23)
        Me.txtXP.TabIndex = 4
        '
        'LblV1y
        '
        Me.LblV1y.AutoSize = True
        Me.LblV1y.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblV1y.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblV1y.Location = New System.Drawing.Point(476, 236)
        Me.LblV1y.Name = "LblV1y"
        Me.LblV1y.Size = New System.Drawing.Size(43, 19)
        Me.LblV1y.TabIndex = 6
        Me.LblV1y.Text = "答え"
        '
        'txtAngle
        '
        Me.txtAngle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtAngle.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAngle.Location = New System.Drawing.Point(178, 193)
        Me.txtAngle.Name = "txtAngle"
        Me.txtAngle.Size = New System.Drawing.Size(64, 23)
        Me.txtAngle.TabIndex = 2
        '
        'LblV1x
        '
        Me.LblV1x.AutoSize = True
        Me.LblV1x.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblV1x.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblV1x.Location = New System.Drawing.Point(283, 355)
        Me.LblV1x.Name = "LblV1x"
        Me.LblV1x.Size = New System.Drawing.Size(43, 19)
        Me.LblV1x.TabIndex = 8
        Me.LblV1x.Text = "答え"
        '
        'LblV2y
        '
        Me.LblV2y.AutoSize = True
        Me.LblV2y.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblV2y.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblV2y.Location = New System.Drawing.Point(95, 275)
        Me.LblV2y.Name = "LblV2y"
        Me.LblV2y.Size = New System.Drawing.Size(43, 19)
        Me.LblV2y.TabIndex = 9
        Me.LblV2y.Text = "答え"
        '
        'LblV2x
        '
        Me.LblV2x.AutoSize = True
        Me.LblV2x.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblV2x.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblV2x.Location = New System.Drawing.Point(199, 514)
        Me.LblV2x.Name = "LblV2x"
        Me.LblV2x.Size = New System.Drawing.Size(43, 19)
        Me.LblV2x.TabIndex = 10
        Me.LblV2x.Text = "答え"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(135, 197)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "角度"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(248, 196)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 16)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "度"
        '
        'btnCalc
        '
        Me.btnCalc.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCalc.Location = New System.Drawing.Point(593, 341)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(141, 47)
        Me.btnCalc.TabIndex = 5
        Me.btnCalc.Text = "計　算"
        Me.btnCalc.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClear.Location = New System.Drawing.Point(593, 261)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(141, 47)
        Me.btnClear.TabIndex = 1
        Me.btnClear.Text = "クリアー"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(218, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(337, 21)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "数値はすべて＋値で入力して下さい。"
        '
        'LblXM
        '
        Me.LblXM.AutoSize = True
        Me.LblXM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblXM.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblXM.Location = New System.Drawing.Point(208, 320)
        Me.LblXM.Name = "LblXM"
        Me.LblXM.Size = New System.Drawing.Size(47, 19)
        Me.LblXM.TabIndex = 15
        Me.LblXM.Text = "自動"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.KeyAngle
        Me.PictureBox1.Location = New System.Drawing.Point(27, 31)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(547, 598)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'txtV1y
        '
        Me.txtV1y.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtV1y.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtV1y.Location = New System.Drawing.Point(467, 258)
        Me.txtV1y.Name = "txtV1y"
        Me.txtV1y.Size = New System.Drawing.Size(98, 26)
        Me.txtV1y.TabIndex = 16
        '
        'txtV1x
        '
        Me.txtV1x.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtV1x.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtV1x.Location = New System.Drawing.Point(271, 377)
        Me.txtV1x.Name = "txtV1x"
        Me.txtV1x.Size = New System.Drawing.Size(98, 26)
        Me.txtV1x.TabIndex = 17
        '
        'txtV2x
        '
        Me.txtV2x.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtV2x.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtV2x.Location = New System.Drawing.Point(187, 536)
        Me.txtV2x.Name = "txtV2x"
        Me.txtV2x.Size = New System.Drawing.Size(98, 26)
        Me.txtV2x.TabIndex = 18
        '
        'txtV2y
        '
        Me.txtV2y.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtV2y.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtV2y.Location = New System.Drawing.Point(79, 297)
        Me.txtV2y.Name = "txtV2y"
        Me.txtV2y.Size = New System.Drawing.Size(98, 26)
        Me.txtV2y.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(352, 596)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(186, 19)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "答えはコピーできます。"
        '
        'FormAngle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.NavajoWhite
        Me.ClientSize = New System.Drawing.Size(754, 656)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtV2y)
        Me.Controls.Add(Me.txtV2x)
        Me.Controls.Add(Me.txtV1x)
        Me.Controls.Add(Me.txtV1y)
        Me.Controls.Add(Me.LblXM)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.LblV2x)
        Me.Controls.Add(Me.LblV2y)
        Me.Controls.Add(Me.LblV1x)
        Me.Controls.Add(Me.txtAngle)
        Me.Controls.Add(Me.LblV1y)
        Me.Controls.Add(Me.txtXP)
        Me.Controls.Add(Me.txtY)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCalc)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "FormAngle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "角度変換"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtXP As System.Windows.Forms.TextBox
    Friend WithEvents LblV1y As System.Windows.Forms.Label
    Friend WithEvents txtAngle As System.Windows.Forms.TextBox
    Friend WithEvents LblV1x As System.Windows.Forms.Label
    Friend WithEvents LblV2y As System.Windows.Forms.Label
    Friend WithEvents LblV2x As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnCalc As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblXM As System.Windows.Forms.Label
    Friend WithEvents txtV1y As System.Windows.Forms.TextBox
    Friend WithEvents txtV1x As System.Windows.Forms.TextBox
    Friend WithEvents txtV2x As System.Windows.Forms.TextBox
    Friend WithEvents txtV2y As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label

End Class
