<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormNCdisp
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.chkDisp1 = New System.Windows.Forms.CheckBox()
        Me.cmbColor1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.chkDisp2 = New System.Windows.Forms.CheckBox()
        Me.cmbColor2 = New System.Windows.Forms.ComboBox()
        Me.btnDraw = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "フォルダ"
        '
        'txtDir
        '
        Me.txtDir.Location = New System.Drawing.Point(12, 38)
        Me.txtDir.Name = "txtDir"
        Me.txtDir.Size = New System.Drawing.Size(300, 23)
        Me.txtDir.TabIndex = 1
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(222, 68)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(90, 31)
        Me.btnSelect.TabIndex = 2
        Me.btnSelect.Text = "選択"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "ＮＣデータ１"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Location = New System.Drawing.Point(12, 132)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(300, 148)
        Me.ListBox1.TabIndex = 4
        '
        'chkDisp1
        '
        Me.chkDisp1.AutoSize = True
        Me.chkDisp1.Location = New System.Drawing.Point(12, 290)
        Me.chkDisp1.Name = "chkDisp1"
        Me.chkDisp1.Size = New System.Drawing.Size(59, 20)
        Me.chkDisp1.TabIndex = 5
        Me.chkDisp1.Text = "表示"
        Me.chkDisp1.UseVisualStyleBackColor = True
        '
        'cmbColor1
        '
        Me.cmbColor1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColor1.FormattingEnabled = True
        Me.cmbColor1.Items.AddRange(New Object() {"Cyan", "Magenta", "Yellow", "Lime", "Orange", "White"})
        Me.cmbColor1.Location = New System.Drawing.Point(100, 288)
        Me.cmbColor1.Name = "cmbColor1"
        Me.cmbColor1.Size = New System.Drawing.Size(120, 24)
        Me.cmbColor1.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 330)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "ＮＣデータ２"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 16
        Me.ListBox2.Location = New System.Drawing.Point(12, 352)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(300, 148)
        Me.ListBox2.TabIndex = 8
        '
        'chkDisp2
        '
        Me.chkDisp2.AutoSize = True
        Me.chkDisp2.Location = New System.Drawing.Point(12, 510)
        Me.chkDisp2.Name = "chkDisp2"
        Me.chkDisp2.Size = New System.Drawing.Size(59, 20)
        Me.chkDisp2.TabIndex = 9
        Me.chkDisp2.Text = "表示"
        Me.chkDisp2.UseVisualStyleBackColor = True
        '
        'cmbColor2
        '
        Me.cmbColor2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbColor2.FormattingEnabled = True
        Me.cmbColor2.Items.AddRange(New Object() {"Cyan", "Magenta", "Yellow", "Lime", "Orange", "White"})
        Me.cmbColor2.Location = New System.Drawing.Point(100, 508)
        Me.cmbColor2.Name = "cmbColor2"
        Me.cmbColor2.Size = New System.Drawing.Size(120, 24)
        Me.cmbColor2.TabIndex = 10
        '
        'btnDraw
        '
        Me.btnDraw.Location = New System.Drawing.Point(12, 555)
        Me.btnDraw.Name = "btnDraw"
        Me.btnDraw.Size = New System.Drawing.Size(140, 40)
        Me.btnDraw.TabIndex = 11
        Me.btnDraw.Text = "描画"
        Me.btnDraw.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(172, 555)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(140, 40)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Black
        Me.PictureBox1.Location = New System.Drawing.Point(330, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(640, 583)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'FormNCdisp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(984, 608)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDraw)
        Me.Controls.Add(Me.cmbColor2)
        Me.Controls.Add(Me.chkDisp2)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmbColor1)
        Me.Controls.Add(Me.chkDisp1)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormNCdisp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ＮＣ作図（重ね書き）"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDir As System.Windows.Forms.TextBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents chkDisp1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbColor1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents chkDisp2 As System.Windows.Forms.CheckBox
    Friend WithEvents cmbColor2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnDraw As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
End Class
