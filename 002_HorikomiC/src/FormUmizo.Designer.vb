Partial Class FormUmizo
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDia = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtD = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtPitch = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtFeed = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtSpeed = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.LblDia2 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtD2 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtKaisu = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtFeed2 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtSpeed2 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.RdoBtnYes = New System.Windows.Forms.RadioButton()
        Me.RdoBtnNo = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.rbnRapid = New System.Windows.Forms.RadioButton()
        Me.rbnSame = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtZrapid = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtRH = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtFH = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRr = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtTate = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtYoko = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtZFchange = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rbnUnit1 = New System.Windows.Forms.RadioButton()
        Me.rbnUnit1000 = New System.Windows.Forms.RadioButton()
        Me.rbnUnit100 = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.rbnNC = New System.Windows.Forms.RadioButton()
        Me.rbnNoNC = New System.Windows.Forms.RadioButton()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnInsert = New System.Windows.Forms.Button()
        Me.btnWrite = New System.Windows.Forms.Button()
        Me.TextZ = New System.Windows.Forms.TextBox()
        Me.TextA = New System.Windows.Forms.TextBox()
        Me.btnInputZ = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtFile3 = New System.Windows.Forms.TextBox()
        Me.btnEditC = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnEditR = New System.Windows.Forms.Button()
        Me.BtnTimeA = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtFile2 = New System.Windows.Forms.TextBox()
        Me.btnEditF = New System.Windows.Forms.Button()
        Me.BtnTimeS = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnKakunin = New System.Windows.Forms.Button()
        Me.BtnDisp = New System.Windows.Forms.Button()
        Me.BtnDisp2 = New System.Windows.Forms.Button()
        Me.btnExe = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.X = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Y = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Z = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Ang = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.Label44)
        Me.Panel5.Location = New System.Drawing.Point(12, 12)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(256, 72)
        Me.Panel5.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(243, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ｕ溝　掘り込み"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(48, 41)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(144, 24)
        Me.Label44.TabIndex = 1
        Me.Label44.Text = "（ 工具中心 ）"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel3.Controls.Add(Me.Label22)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.txtDia)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label18)
        Me.Panel3.Controls.Add(Me.txtD)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label39)
        Me.Panel3.Controls.Add(Me.txtPitch)
        Me.Panel3.Controls.Add(Me.Label20)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.txtFeed)
        Me.Panel3.Controls.Add(Me.Label8)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.txtSpeed)
        Me.Panel3.Controls.Add(Me.Label13)
        Me.Panel3.Location = New System.Drawing.Point(12, 92)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(256, 184)
        Me.Panel3.TabIndex = 1
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(19, 11)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(102, 19)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "荒取り工具"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(9, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "工具径："
        '
        'txtDia
        '
        Me.txtDia.Location = New System.Drawing.Point(116, 36)
        Me.txtDia.Name = "txtDia"
        Me.txtDia.Size = New System.Drawing.Size(64, 23)
        Me.txtDia.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(184, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "mm"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(6, 67)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(92, 16)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "側面残し量："
        '
        'txtD
        '
        Me.txtD.Location = New System.Drawing.Point(116, 63)
        Me.txtD.Name = "txtD"
        Me.txtD.Size = New System.Drawing.Size(50, 23)
        Me.txtD.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(184, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "mm"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(4, 92)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(82, 16)
        Me.Label39.TabIndex = 7
        Me.Label39.Text = "切込ピッチ："
        '
        'txtPitch
        '
        Me.txtPitch.Location = New System.Drawing.Point(116, 89)
        Me.txtPitch.Name = "txtPitch"
        Me.txtPitch.Size = New System.Drawing.Size(51, 23)
        Me.txtPitch.TabIndex = 8
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(183, 94)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(62, 16)
        Me.Label20.TabIndex = 9
        Me.Label20.Text = "mm/rev"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 123)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "送り速度："
        '
        'txtFeed
        '
        Me.txtFeed.Location = New System.Drawing.Point(116, 118)
        Me.txtFeed.Name = "txtFeed"
        Me.txtFeed.Size = New System.Drawing.Size(64, 23)
        Me.txtFeed.TabIndex = 11
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(183, 120)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 16)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "mm/min"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 153)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 13
        Me.Label14.Text = "回転数："
        '
        'txtSpeed
        '
        Me.txtSpeed.Location = New System.Drawing.Point(116, 146)
        Me.txtSpeed.Name = "txtSpeed"
        Me.txtSpeed.Size = New System.Drawing.Size(64, 23)
        Me.txtSpeed.TabIndex = 14
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(182, 148)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 16)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "rev/min"
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.Label23)
        Me.Panel7.Controls.Add(Me.Label29)
        Me.Panel7.Controls.Add(Me.LblDia2)
        Me.Panel7.Controls.Add(Me.Label30)
        Me.Panel7.Controls.Add(Me.Label26)
        Me.Panel7.Controls.Add(Me.txtD2)
        Me.Panel7.Controls.Add(Me.Label42)
        Me.Panel7.Controls.Add(Me.Label25)
        Me.Panel7.Controls.Add(Me.txtKaisu)
        Me.Panel7.Controls.Add(Me.Label24)
        Me.Panel7.Controls.Add(Me.Label32)
        Me.Panel7.Controls.Add(Me.txtFeed2)
        Me.Panel7.Controls.Add(Me.Label31)
        Me.Panel7.Controls.Add(Me.Label28)
        Me.Panel7.Controls.Add(Me.txtSpeed2)
        Me.Panel7.Controls.Add(Me.Label27)
        Me.Panel7.Location = New System.Drawing.Point(11, 284)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(256, 184)
        Me.Panel7.TabIndex = 2
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(10, 14)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(106, 19)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "仕上げ工具"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(11, 43)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(64, 16)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "工具径："
        '
        'LblDia2
        '
        Me.LblDia2.Location = New System.Drawing.Point(116, 37)
        Me.LblDia2.Name = "LblDia2"
        Me.LblDia2.Size = New System.Drawing.Size(51, 22)
        Me.LblDia2.TabIndex = 2
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(184, 40)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(32, 16)
        Me.Label30.TabIndex = 3
        Me.Label30.Text = "mm"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(6, 67)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(92, 16)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "側面残し量："
        '
        'txtD2
        '
        Me.txtD2.Location = New System.Drawing.Point(116, 65)
        Me.txtD2.Name = "txtD2"
        Me.txtD2.Size = New System.Drawing.Size(50, 23)
        Me.txtD2.TabIndex = 5
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(184, 68)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(32, 16)
        Me.Label42.TabIndex = 6
        Me.Label42.Text = "mm"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(6, 96)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(80, 16)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "切削回数："
        '
        'txtKaisu
        '
        Me.txtKaisu.Location = New System.Drawing.Point(116, 93)
        Me.txtKaisu.Name = "txtKaisu"
        Me.txtKaisu.Size = New System.Drawing.Size(51, 23)
        Me.txtKaisu.TabIndex = 8
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(186, 96)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(24, 16)
        Me.Label24.TabIndex = 9
        Me.Label24.Text = "回"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 127)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(74, 16)
        Me.Label32.TabIndex = 10
        Me.Label32.Text = "送り速度："
        '
        'txtFeed2
        '
        Me.txtFeed2.Location = New System.Drawing.Point(116, 120)
        Me.txtFeed2.Name = "txtFeed2"
        Me.txtFeed2.Size = New System.Drawing.Size(64, 23)
        Me.txtFeed2.TabIndex = 11
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(183, 120)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(63, 16)
        Me.Label31.TabIndex = 12
        Me.Label31.Text = "mm/min"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(9, 151)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(64, 16)
        Me.Label28.TabIndex = 13
        Me.Label28.Text = "回転数："
        '
        'txtSpeed2
        '
        Me.txtSpeed2.Location = New System.Drawing.Point(116, 146)
        Me.txtSpeed2.Name = "txtSpeed2"
        Me.txtSpeed2.Size = New System.Drawing.Size(64, 23)
        Me.txtSpeed2.TabIndex = 14
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(182, 148)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(61, 16)
        Me.Label27.TabIndex = 15
        Me.Label27.Text = "rev/min"
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel9.Controls.Add(Me.Label10)
        Me.Panel9.Controls.Add(Me.RdoBtnYes)
        Me.Panel9.Controls.Add(Me.RdoBtnNo)
        Me.Panel9.Location = New System.Drawing.Point(12, 475)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(160, 31)
        Me.Panel9.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(3, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "G92"
        '
        'RdoBtnYes
        '
        Me.RdoBtnYes.Location = New System.Drawing.Point(47, 6)
        Me.RdoBtnYes.Name = "RdoBtnYes"
        Me.RdoBtnYes.Size = New System.Drawing.Size(41, 16)
        Me.RdoBtnYes.TabIndex = 1
        Me.RdoBtnYes.TabStop = True
        Me.RdoBtnYes.Text = "あり"
        '
        'RdoBtnNo
        '
        Me.RdoBtnNo.Location = New System.Drawing.Point(94, 6)
        Me.RdoBtnNo.Name = "RdoBtnNo"
        Me.RdoBtnNo.Size = New System.Drawing.Size(42, 16)
        Me.RdoBtnNo.TabIndex = 2
        Me.RdoBtnNo.TabStop = True
        Me.RdoBtnNo.Text = "なし"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label47)
        Me.Panel1.Controls.Add(Me.rbnRapid)
        Me.Panel1.Controls.Add(Me.rbnSame)
        Me.Panel1.Location = New System.Drawing.Point(11, 513)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(255, 31)
        Me.Panel1.TabIndex = 4
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(3, 6)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(65, 16)
        Me.Label47.TabIndex = 0
        Me.Label47.Text = "戻り高さ"
        '
        'rbnRapid
        '
        Me.rbnRapid.Location = New System.Drawing.Point(91, 8)
        Me.rbnRapid.Name = "rbnRapid"
        Me.rbnRapid.Size = New System.Drawing.Size(75, 16)
        Me.rbnRapid.TabIndex = 1
        Me.rbnRapid.TabStop = True
        Me.rbnRapid.Text = "早送り高さ"
        '
        'rbnSame
        '
        Me.rbnSame.Location = New System.Drawing.Point(183, 8)
        Me.rbnSame.Name = "rbnSame"
        Me.rbnSame.Size = New System.Drawing.Size(60, 16)
        Me.rbnSame.TabIndex = 2
        Me.rbnSame.TabStop = True
        Me.rbnSame.Text = "そのまま"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(379, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(120, 16)
        Me.Label19.TabIndex = 5
        Me.Label19.Text = "　　　早送りＺ高さ"
        '
        'txtZrapid
        '
        Me.txtZrapid.Location = New System.Drawing.Point(420, 38)
        Me.txtZrapid.Name = "txtZrapid"
        Me.txtZrapid.Size = New System.Drawing.Size(65, 23)
        Me.txtZrapid.TabIndex = 6
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(379, 87)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(127, 16)
        Me.Label37.TabIndex = 7
        Me.Label37.Text = "　 　荒取り深さ (+)"
        '
        'txtRH
        '
        Me.txtRH.Location = New System.Drawing.Point(541, 77)
        Me.txtRH.Name = "txtRH"
        Me.txtRH.Size = New System.Drawing.Size(63, 23)
        Me.txtRH.TabIndex = 8
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(381, 104)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(125, 16)
        Me.Label38.TabIndex = 9
        Me.Label38.Text = "　　仕上げ深さ (+)"
        '
        'txtFH
        '
        Me.txtFH.Location = New System.Drawing.Point(541, 105)
        Me.txtFH.Name = "txtFH"
        Me.txtFH.Size = New System.Drawing.Size(63, 23)
        Me.txtFH.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(394, 150)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "アプローチ距離"
        '
        'txtRr
        '
        Me.txtRr.Location = New System.Drawing.Point(397, 169)
        Me.txtRr.Name = "txtRr"
        Me.txtRr.Size = New System.Drawing.Size(60, 23)
        Me.txtRr.TabIndex = 12
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(527, 226)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(40, 16)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = "縦幅"
        '
        'txtTate
        '
        Me.txtTate.Location = New System.Drawing.Point(521, 246)
        Me.txtTate.Name = "txtTate"
        Me.txtTate.Size = New System.Drawing.Size(63, 23)
        Me.txtTate.TabIndex = 14
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(399, 238)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(50, 16)
        Me.Label36.TabIndex = 15
        Me.Label36.Text = "角度A"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(361, 316)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(40, 16)
        Me.Label33.TabIndex = 16
        Me.Label33.Text = "横幅"
        '
        'txtYoko
        '
        Me.txtYoko.Location = New System.Drawing.Point(430, 314)
        Me.txtYoko.Name = "txtYoko"
        Me.txtYoko.Size = New System.Drawing.Size(69, 23)
        Me.txtYoko.TabIndex = 17
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(289, 348)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(126, 16)
        Me.Label40.TabIndex = 18
        Me.Label40.Text = "　　　切削送り高さ"
        '
        'txtZFchange
        '
        Me.txtZFchange.Location = New System.Drawing.Point(430, 345)
        Me.txtZFchange.Name = "txtZFchange"
        Me.txtZFchange.Size = New System.Drawing.Size(61, 23)
        Me.txtZFchange.TabIndex = 19
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(497, 348)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(24, 16)
        Me.Label41.TabIndex = 20
        Me.Label41.Text = "上"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(304, 452)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(57, 16)
        Me.Label43.TabIndex = 21
        Me.Label43.Text = "２７０°"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(379, 452)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 16)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "１８０°"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(462, 452)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 16)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "９０°"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(538, 452)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(35, 16)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "０°"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.rbnUnit1)
        Me.Panel2.Controls.Add(Me.rbnUnit1000)
        Me.Panel2.Controls.Add(Me.rbnUnit100)
        Me.Panel2.Location = New System.Drawing.Point(625, 9)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(354, 31)
        Me.Panel2.TabIndex = 25
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "小数点がない時"
        '
        'rbnUnit1
        '
        Me.rbnUnit1.AutoSize = True
        Me.rbnUnit1.Location = New System.Drawing.Point(100, 6)
        Me.rbnUnit1.Name = "rbnUnit1"
        Me.rbnUnit1.Size = New System.Drawing.Size(51, 16)
        Me.rbnUnit1.TabIndex = 1
        Me.rbnUnit1.TabStop = True
        Me.rbnUnit1.Text = "１／１"
        '
        'rbnUnit1000
        '
        Me.rbnUnit1000.AutoSize = True
        Me.rbnUnit1000.Location = New System.Drawing.Point(165, 6)
        Me.rbnUnit1000.Name = "rbnUnit1000"
        Me.rbnUnit1000.Size = New System.Drawing.Size(75, 16)
        Me.rbnUnit1000.TabIndex = 2
        Me.rbnUnit1000.TabStop = True
        Me.rbnUnit1000.Text = "１／１０００"
        '
        'rbnUnit100
        '
        Me.rbnUnit100.AutoSize = True
        Me.rbnUnit100.Location = New System.Drawing.Point(268, 6)
        Me.rbnUnit100.Name = "rbnUnit100"
        Me.rbnUnit100.Size = New System.Drawing.Size(67, 16)
        Me.rbnUnit100.TabIndex = 3
        Me.rbnUnit100.TabStop = True
        Me.rbnUnit100.Text = "１／１００"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.rbnNC)
        Me.Panel4.Controls.Add(Me.rbnNoNC)
        Me.Panel4.Location = New System.Drawing.Point(626, 49)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(151, 31)
        Me.Panel4.TabIndex = 26
        '
        'rbnNC
        '
        Me.rbnNC.Location = New System.Drawing.Point(9, 6)
        Me.rbnNC.Name = "rbnNC"
        Me.rbnNC.Size = New System.Drawing.Size(69, 16)
        Me.rbnNC.TabIndex = 0
        Me.rbnNC.TabStop = True
        Me.rbnNC.Text = "ＮＣデータ"
        '
        'rbnNoNC
        '
        Me.rbnNoNC.Location = New System.Drawing.Point(88, 5)
        Me.rbnNoNC.Name = "rbnNoNC"
        Me.rbnNoNC.Size = New System.Drawing.Size(54, 16)
        Me.rbnNoNC.TabIndex = 1
        Me.rbnNoNC.TabStop = True
        Me.rbnNoNC.Text = "その他"
        '
        'btnRead
        '
        Me.btnRead.Location = New System.Drawing.Point(823, 47)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(123, 33)
        Me.btnRead.TabIndex = 27
        Me.btnRead.Text = "データ追加読込"
        '
        'DataGridView1
        '
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.X, Me.Y, Me.Z, Me.Ang})
        Me.DataGridView1.Location = New System.Drawing.Point(625, 86)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(354, 235)
        Me.DataGridView1.TabIndex = 28
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(641, 330)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(108, 33)
        Me.btnClear.TabIndex = 29
        Me.btnClear.Text = "データクリアー"
        '
        'btnInsert
        '
        Me.btnInsert.Location = New System.Drawing.Point(641, 369)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(108, 33)
        Me.btnInsert.TabIndex = 30
        Me.btnInsert.Text = "一行挿入"
        '
        'btnWrite
        '
        Me.btnWrite.Location = New System.Drawing.Point(641, 408)
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(108, 33)
        Me.btnWrite.TabIndex = 31
        Me.btnWrite.Text = "データ書出"
        '
        'TextZ
        '
        Me.TextZ.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextZ.Location = New System.Drawing.Point(828, 327)
        Me.TextZ.Name = "TextZ"
        Me.TextZ.Size = New System.Drawing.Size(69, 23)
        Me.TextZ.TabIndex = 32
        '
        'TextA
        '
        Me.TextA.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextA.Location = New System.Drawing.Point(903, 327)
        Me.TextA.Name = "TextA"
        Me.TextA.Size = New System.Drawing.Size(69, 23)
        Me.TextA.TabIndex = 33
        '
        'btnInputZ
        '
        Me.btnInputZ.Location = New System.Drawing.Point(847, 356)
        Me.btnInputZ.Name = "btnInputZ"
        Me.btnInputZ.Size = New System.Drawing.Size(110, 33)
        Me.btnInputZ.TabIndex = 34
        Me.btnInputZ.Text = "一定値代入"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(291, 493)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(120, 16)
        Me.Label35.TabIndex = 35
        Me.Label35.Text = "確認ファイル名："
        '
        'txtFile3
        '
        Me.txtFile3.Location = New System.Drawing.Point(432, 490)
        Me.txtFile3.Name = "txtFile3"
        Me.txtFile3.Size = New System.Drawing.Size(165, 23)
        Me.txtFile3.TabIndex = 36
        '
        'btnEditC
        '
        Me.btnEditC.Location = New System.Drawing.Point(612, 487)
        Me.btnEditC.Name = "btnEditC"
        Me.btnEditC.Size = New System.Drawing.Size(65, 28)
        Me.btnEditC.TabIndex = 37
        Me.btnEditC.Text = "編集"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(291, 528)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(119, 16)
        Me.Label16.TabIndex = 38
        Me.Label16.Text = "荒取りファイル名："
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(432, 521)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(165, 23)
        Me.txtFile.TabIndex = 39
        '
        'btnEditR
        '
        Me.btnEditR.Location = New System.Drawing.Point(612, 521)
        Me.btnEditR.Name = "btnEditR"
        Me.btnEditR.Size = New System.Drawing.Size(65, 28)
        Me.btnEditR.TabIndex = 40
        Me.btnEditR.Text = "編集"
        '
        'BtnTimeA
        '
        Me.BtnTimeA.Location = New System.Drawing.Point(705, 516)
        Me.BtnTimeA.Name = "BtnTimeA"
        Me.BtnTimeA.Size = New System.Drawing.Size(65, 28)
        Me.BtnTimeA.TabIndex = 41
        Me.BtnTimeA.Text = "時間"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(291, 559)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(122, 16)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "仕上げファイル名："
        '
        'txtFile2
        '
        Me.txtFile2.Location = New System.Drawing.Point(432, 554)
        Me.txtFile2.Name = "txtFile2"
        Me.txtFile2.Size = New System.Drawing.Size(165, 23)
        Me.txtFile2.TabIndex = 43
        '
        'btnEditF
        '
        Me.btnEditF.Location = New System.Drawing.Point(612, 554)
        Me.btnEditF.Name = "btnEditF"
        Me.btnEditF.Size = New System.Drawing.Size(65, 28)
        Me.btnEditF.TabIndex = 44
        Me.btnEditF.Text = "編集"
        '
        'BtnTimeS
        '
        Me.BtnTimeS.Location = New System.Drawing.Point(705, 551)
        Me.BtnTimeS.Name = "BtnTimeS"
        Me.BtnTimeS.Size = New System.Drawing.Size(65, 28)
        Me.BtnTimeS.TabIndex = 45
        Me.BtnTimeS.Text = "時間"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(20, 566)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(134, 16)
        Me.Label17.TabIndex = 46
        Me.Label17.Text = "書き込みフォルダー："
        '
        'txtDir
        '
        Me.txtDir.Location = New System.Drawing.Point(23, 594)
        Me.txtDir.Name = "txtDir"
        Me.txtDir.Size = New System.Drawing.Size(574, 23)
        Me.txtDir.TabIndex = 47
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(603, 589)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(80, 33)
        Me.btnSelect.TabIndex = 48
        Me.btnSelect.Text = "選択"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(750, 452)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(170, 16)
        Me.Label21.TabIndex = 49
        Me.Label21.Text = "---Graphic Display---"
        '
        'btnKakunin
        '
        Me.btnKakunin.Location = New System.Drawing.Point(787, 473)
        Me.btnKakunin.Name = "btnKakunin"
        Me.btnKakunin.Size = New System.Drawing.Size(99, 33)
        Me.btnKakunin.TabIndex = 50
        Me.btnKakunin.Text = "確認表示"
        '
        'BtnDisp
        '
        Me.BtnDisp.Location = New System.Drawing.Point(787, 511)
        Me.BtnDisp.Name = "BtnDisp"
        Me.BtnDisp.Size = New System.Drawing.Size(99, 33)
        Me.BtnDisp.TabIndex = 51
        Me.BtnDisp.Text = "荒取り表示"
        '
        'BtnDisp2
        '
        Me.BtnDisp2.Location = New System.Drawing.Point(787, 550)
        Me.BtnDisp2.Name = "BtnDisp2"
        Me.BtnDisp2.Size = New System.Drawing.Size(99, 33)
        Me.BtnDisp2.TabIndex = 52
        Me.BtnDisp2.Text = "仕上げ表示"
        '
        'btnExe
        '
        Me.btnExe.Location = New System.Drawing.Point(731, 599)
        Me.btnExe.Name = "btnExe"
        Me.btnExe.Size = New System.Drawing.Size(99, 33)
        Me.btnExe.TabIndex = 53
        Me.btnExe.Text = "実行"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(847, 599)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(99, 33)
        Me.btnCancel.TabIndex = 54
        Me.btnCancel.Text = "キャンセル"
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(280, 382)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(337, 94)
        Me.PictureBox2.TabIndex = 55
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(280, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(337, 364)
        Me.PictureBox1.TabIndex = 56
        Me.PictureBox1.TabStop = False
        '
        'X
        '
        Me.X.HeaderText = "X"
        Me.X.Name = "X"
        Me.X.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.X.Width = 75
        '
        'Y
        '
        Me.Y.HeaderText = "Y"
        Me.Y.Name = "Y"
        Me.Y.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Y.Width = 75
        '
        'Z
        '
        Me.Z.HeaderText = "Z"
        Me.Z.Name = "Z"
        Me.Z.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Z.Width = 75
        '
        'Ang
        '
        Me.Ang.HeaderText = "角度A"
        Me.Ang.Name = "Ang"
        Me.Ang.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Ang.Width = 75
        '
        'FormUmizo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1001, 648)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.txtZrapid)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.txtRH)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.txtFH)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtRr)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.txtTate)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.txtYoko)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.txtZFchange)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.btnRead)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnInsert)
        Me.Controls.Add(Me.btnWrite)
        Me.Controls.Add(Me.TextZ)
        Me.Controls.Add(Me.TextA)
        Me.Controls.Add(Me.btnInputZ)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.txtFile3)
        Me.Controls.Add(Me.btnEditC)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.btnEditR)
        Me.Controls.Add(Me.BtnTimeA)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtFile2)
        Me.Controls.Add(Me.btnEditF)
        Me.Controls.Add(Me.BtnTimeS)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.btnKakunin)
        Me.Controls.Add(Me.BtnDisp)
        Me.Controls.Add(Me.BtnDisp2)
        Me.Controls.Add(Me.btnExe)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "FormUmizo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ｕ溝　掘り込み　（工具中心）"
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents txtDir As System.Windows.Forms.TextBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtZrapid As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtFeed As System.Windows.Forms.TextBox
    Friend WithEvents txtDia As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnExe As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents BtnDisp As System.Windows.Forms.Button
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents RdoBtnNo As System.Windows.Forms.RadioButton
    Friend WithEvents RdoBtnYes As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSpeed As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents txtPitch As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtRr As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents rbnUnit1000 As System.Windows.Forms.RadioButton
    Friend WithEvents rbnUnit1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents rbnUnit100 As System.Windows.Forms.RadioButton
    Friend WithEvents btnInputZ As System.Windows.Forms.Button
    Friend WithEvents TextZ As System.Windows.Forms.TextBox
    Friend WithEvents txtFile2 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnKakunin As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents rbnNoNC As System.Windows.Forms.RadioButton
    Friend WithEvents rbnNC As System.Windows.Forms.RadioButton
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtKaisu As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSpeed2 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents txtFeed2 As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtYoko As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtTate As System.Windows.Forms.TextBox
End Class
