Partial Class DX_taisetF
    Inherits System.Windows.Forms.Form

#Region "Windows Form デザイナで生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_taisetF))
		Me.deluxeP = New System.Windows.Forms.Panel
		Me.GB2 = New System.Windows.Forms.GroupBox
		Me.tai_hospPriCB = New System.Windows.Forms.CheckBox
		Me.qrRB = New System.Windows.Forms.RadioButton
		Me.directionL = New System.Windows.Forms.Label
		Me.directionCH0 = New System.Windows.Forms.CheckBox
		Me.spaceRB = New System.Windows.Forms.RadioButton
		Me.baseL28 = New System.Windows.Forms.Label
		Me.commentRB = New System.Windows.Forms.RadioButton
		Me.imageRB = New System.Windows.Forms.RadioButton
		Me.commentT = New System.Windows.Forms.TextBox
		Me.baseL27 = New System.Windows.Forms.Label
		Me.sizeCO0 = New System.Windows.Forms.ComboBox
		Me.sizeL = New System.Windows.Forms.Label
		Me.PaperSourceL = New System.Windows.Forms.Label
		Me.paperCO0 = New System.Windows.Forms.ComboBox
		Me.t_noT7 = New System.Windows.Forms.TextBox
		Me.t_noT6 = New System.Windows.Forms.TextBox
		Me.t_noT5 = New System.Windows.Forms.TextBox
		Me.t_noT4 = New System.Windows.Forms.TextBox
		Me.t_noT3 = New System.Windows.Forms.TextBox
		Me.t_noT2 = New System.Windows.Forms.TextBox
		Me.t_noT1 = New System.Windows.Forms.TextBox
		Me.t_noT0 = New System.Windows.Forms.TextBox
		Me.printer_drLI = New System.Windows.Forms.ListBox
		Me.baiCO0 = New System.Windows.Forms.ComboBox
		Me.printerT0 = New System.Windows.Forms.TextBox
		Me.naiT = New System.Windows.Forms.TextBox
		Me.gaiT = New System.Windows.Forms.TextBox
		Me.tonT = New System.Windows.Forms.TextBox
		Me.offset_xT0 = New System.Windows.Forms.TextBox
		Me.offset_yT0 = New System.Windows.Forms.TextBox
		Me.taiL15 = New System.Windows.Forms.Label
		Me.taiL14 = New System.Windows.Forms.Label
		Me.taiL13 = New System.Windows.Forms.Label
		Me.taiL12 = New System.Windows.Forms.Label
		Me.taiL11 = New System.Windows.Forms.Label
		Me.taiL10 = New System.Windows.Forms.Label
		Me.taiL9 = New System.Windows.Forms.Label
		Me.taiL8 = New System.Windows.Forms.Label
		Me.taiL2 = New System.Windows.Forms.Label
		Me.taiL0 = New System.Windows.Forms.Label
		Me.baseL3 = New System.Windows.Forms.Label
		Me.baseL4 = New System.Windows.Forms.Label
		Me.baseL5 = New System.Windows.Forms.Label
		Me.baseL6 = New System.Windows.Forms.Label
		Me.baseL7 = New System.Windows.Forms.Label
		Me.baseL8 = New System.Windows.Forms.Label
		Me.baseL9 = New System.Windows.Forms.Label
		Me.baseL10 = New System.Windows.Forms.Label
		Me.baseL11 = New System.Windows.Forms.Label
		Me.baseL12 = New System.Windows.Forms.Label
		Me.baseL13 = New System.Windows.Forms.Label
		Me.baseL14 = New System.Windows.Forms.Label
		Me.baseL15 = New System.Windows.Forms.Label
		Me.baseL16 = New System.Windows.Forms.Label
		Me.baseL17 = New System.Windows.Forms.Label
		Me.baseL18 = New System.Windows.Forms.Label
		Me.baseL19 = New System.Windows.Forms.Label
		Me.baseL20 = New System.Windows.Forms.Label
		Me.activ_prL = New System.Windows.Forms.Label
		Me.baseL21 = New System.Windows.Forms.Label
		Me.baseL22 = New System.Windows.Forms.Label
		Me.naiL0 = New System.Windows.Forms.Label
		Me.gaiL0 = New System.Windows.Forms.Label
		Me.tonL0 = New System.Windows.Forms.Label
		Me.baseL23 = New System.Windows.Forms.Label
		Me.baseL24 = New System.Windows.Forms.Label
		Me.baseL25 = New System.Windows.Forms.Label
		Me.baseL26 = New System.Windows.Forms.Label
		Me.GB3 = New System.Windows.Forms.GroupBox
		Me.tai_all_printCH = New System.Windows.Forms.CheckBox
		Me.taidrRB5 = New System.Windows.Forms.RadioButton
		Me.taidrRB4 = New System.Windows.Forms.RadioButton
		Me.tai_autoCH = New System.Windows.Forms.CheckBox
		Me.taidrRB3 = New System.Windows.Forms.RadioButton
		Me.taidrRB2 = New System.Windows.Forms.RadioButton
		Me.taidrRB1 = New System.Windows.Forms.RadioButton
		Me.taidrRB0 = New System.Windows.Forms.RadioButton
		Me.GB1 = New System.Windows.Forms.GroupBox
		Me.parTyanOP1 = New System.Windows.Forms.RadioButton
		Me.parTyanOP0 = New System.Windows.Forms.RadioButton
		Me.t_sizeCH4 = New System.Windows.Forms.CheckBox
		Me.t_sizeCH3 = New System.Windows.Forms.CheckBox
		Me.t_sizeCH2 = New System.Windows.Forms.CheckBox
		Me.t_sizeCH1 = New System.Windows.Forms.CheckBox
		Me.t_sizeCH0 = New System.Windows.Forms.CheckBox
		Me.t_outT0 = New System.Windows.Forms.TextBox
		Me.t_zaiCH0 = New System.Windows.Forms.CheckBox
		Me.t_zaiCH1 = New System.Windows.Forms.CheckBox
		Me.t_zaiCH2 = New System.Windows.Forms.CheckBox
		Me.t_outT1 = New System.Windows.Forms.TextBox
		Me.t_outT2 = New System.Windows.Forms.TextBox
		Me.t_outT3 = New System.Windows.Forms.TextBox
		Me.t_outT4 = New System.Windows.Forms.TextBox
		Me.taiL17 = New System.Windows.Forms.Label
		Me.taiL1 = New System.Windows.Forms.Label
		Me.taiL3 = New System.Windows.Forms.Label
		Me.taiL4 = New System.Windows.Forms.Label
		Me.taiL5 = New System.Windows.Forms.Label
		Me.taiL6 = New System.Windows.Forms.Label
		Me.taiL7 = New System.Windows.Forms.Label
		Me.taiL16 = New System.Windows.Forms.Label
		Me.t_owariC = New System.Windows.Forms.Button
		Me.t_imgOFD = New System.Windows.Forms.OpenFileDialog
		Me.t_taiCD = New System.Windows.Forms.ColorDialog
		Me.t_outFBD = New System.Windows.Forms.FolderBrowserDialog
		Me.deluxeP.SuspendLayout()
		Me.GB2.SuspendLayout()
		Me.GB3.SuspendLayout()
		Me.GB1.SuspendLayout()
		Me.SuspendLayout()
		'
		'deluxeP
		'
		Me.deluxeP.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.deluxeP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.deluxeP.Controls.Add(Me.GB2)
		Me.deluxeP.Controls.Add(Me.GB3)
		Me.deluxeP.Controls.Add(Me.GB1)
		Me.deluxeP.Controls.Add(Me.t_owariC)
		Me.deluxeP.Cursor = System.Windows.Forms.Cursors.Default
		Me.deluxeP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.deluxeP.Location = New System.Drawing.Point(0, 0)
		Me.deluxeP.Name = "deluxeP"
		Me.deluxeP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.deluxeP.Size = New System.Drawing.Size(709, 638)
		Me.deluxeP.TabIndex = 0
		Me.deluxeP.TabStop = True
		'
		'GB2
		'
		Me.GB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.GB2.Controls.Add(Me.tai_hospPriCB)
		Me.GB2.Controls.Add(Me.qrRB)
		Me.GB2.Controls.Add(Me.directionL)
		Me.GB2.Controls.Add(Me.directionCH0)
		Me.GB2.Controls.Add(Me.spaceRB)
		Me.GB2.Controls.Add(Me.baseL28)
		Me.GB2.Controls.Add(Me.commentRB)
		Me.GB2.Controls.Add(Me.imageRB)
		Me.GB2.Controls.Add(Me.commentT)
		Me.GB2.Controls.Add(Me.baseL27)
		Me.GB2.Controls.Add(Me.sizeCO0)
		Me.GB2.Controls.Add(Me.sizeL)
		Me.GB2.Controls.Add(Me.PaperSourceL)
		Me.GB2.Controls.Add(Me.paperCO0)
		Me.GB2.Controls.Add(Me.t_noT7)
		Me.GB2.Controls.Add(Me.t_noT6)
		Me.GB2.Controls.Add(Me.t_noT5)
		Me.GB2.Controls.Add(Me.t_noT4)
		Me.GB2.Controls.Add(Me.t_noT3)
		Me.GB2.Controls.Add(Me.t_noT2)
		Me.GB2.Controls.Add(Me.t_noT1)
		Me.GB2.Controls.Add(Me.t_noT0)
		Me.GB2.Controls.Add(Me.printer_drLI)
		Me.GB2.Controls.Add(Me.baiCO0)
		Me.GB2.Controls.Add(Me.printerT0)
		Me.GB2.Controls.Add(Me.naiT)
		Me.GB2.Controls.Add(Me.gaiT)
		Me.GB2.Controls.Add(Me.tonT)
		Me.GB2.Controls.Add(Me.offset_xT0)
		Me.GB2.Controls.Add(Me.offset_yT0)
		Me.GB2.Controls.Add(Me.taiL15)
		Me.GB2.Controls.Add(Me.taiL14)
		Me.GB2.Controls.Add(Me.taiL13)
		Me.GB2.Controls.Add(Me.taiL12)
		Me.GB2.Controls.Add(Me.taiL11)
		Me.GB2.Controls.Add(Me.taiL10)
		Me.GB2.Controls.Add(Me.taiL9)
		Me.GB2.Controls.Add(Me.taiL8)
		Me.GB2.Controls.Add(Me.taiL2)
		Me.GB2.Controls.Add(Me.taiL0)
		Me.GB2.Controls.Add(Me.baseL3)
		Me.GB2.Controls.Add(Me.baseL4)
		Me.GB2.Controls.Add(Me.baseL5)
		Me.GB2.Controls.Add(Me.baseL6)
		Me.GB2.Controls.Add(Me.baseL7)
		Me.GB2.Controls.Add(Me.baseL8)
		Me.GB2.Controls.Add(Me.baseL9)
		Me.GB2.Controls.Add(Me.baseL10)
		Me.GB2.Controls.Add(Me.baseL11)
		Me.GB2.Controls.Add(Me.baseL12)
		Me.GB2.Controls.Add(Me.baseL13)
		Me.GB2.Controls.Add(Me.baseL14)
		Me.GB2.Controls.Add(Me.baseL15)
		Me.GB2.Controls.Add(Me.baseL16)
		Me.GB2.Controls.Add(Me.baseL17)
		Me.GB2.Controls.Add(Me.baseL18)
		Me.GB2.Controls.Add(Me.baseL19)
		Me.GB2.Controls.Add(Me.baseL20)
		Me.GB2.Controls.Add(Me.activ_prL)
		Me.GB2.Controls.Add(Me.baseL21)
		Me.GB2.Controls.Add(Me.baseL22)
		Me.GB2.Controls.Add(Me.naiL0)
		Me.GB2.Controls.Add(Me.gaiL0)
		Me.GB2.Controls.Add(Me.tonL0)
		Me.GB2.Controls.Add(Me.baseL23)
		Me.GB2.Controls.Add(Me.baseL24)
		Me.GB2.Controls.Add(Me.baseL25)
		Me.GB2.Controls.Add(Me.baseL26)
		Me.GB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.GB2.ForeColor = System.Drawing.Color.Yellow
		Me.GB2.Location = New System.Drawing.Point(10, 8)
		Me.GB2.Name = "GB2"
		Me.GB2.Padding = New System.Windows.Forms.Padding(0)
		Me.GB2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GB2.Size = New System.Drawing.Size(691, 408)
		Me.GB2.TabIndex = 33
		Me.GB2.TabStop = False
		Me.GB2.Text = "印刷"
		'
		'tai_hospPriCB
		'
		Me.tai_hospPriCB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.tai_hospPriCB.Cursor = System.Windows.Forms.Cursors.Default
		Me.tai_hospPriCB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.tai_hospPriCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.tai_hospPriCB.Location = New System.Drawing.Point(470, 248)
		Me.tai_hospPriCB.Name = "tai_hospPriCB"
		Me.tai_hospPriCB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tai_hospPriCB.Size = New System.Drawing.Size(106, 18)
		Me.tai_hospPriCB.TabIndex = 155
		Me.tai_hospPriCB.Text = "医療機関印刷"
		Me.tai_hospPriCB.UseVisualStyleBackColor = False
		'
		'qrRB
		'
		Me.qrRB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.qrRB.Cursor = System.Windows.Forms.Cursors.Default
		Me.qrRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.qrRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.qrRB.Location = New System.Drawing.Point(468, 384)
		Me.qrRB.Name = "qrRB"
		Me.qrRB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.qrRB.Size = New System.Drawing.Size(122, 16)
		Me.qrRB.TabIndex = 154
		Me.qrRB.TabStop = True
		Me.qrRB.Text = "お薬手帳QR印刷"
		Me.qrRB.UseVisualStyleBackColor = False
		'
		'directionL
		'
		Me.directionL.BackColor = System.Drawing.Color.Transparent
		Me.directionL.Cursor = System.Windows.Forms.Cursors.Default
		Me.directionL.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.directionL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.directionL.Location = New System.Drawing.Point(648, 104)
		Me.directionL.Name = "directionL"
		Me.directionL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.directionL.Size = New System.Drawing.Size(38, 28)
		Me.directionL.TabIndex = 153
		Me.directionL.Text = "横向印刷"
		'
		'directionCH0
		'
		Me.directionCH0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.directionCH0.Cursor = System.Windows.Forms.Cursors.Default
		Me.directionCH0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.directionCH0.Location = New System.Drawing.Point(660, 132)
		Me.directionCH0.Name = "directionCH0"
		Me.directionCH0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.directionCH0.Size = New System.Drawing.Size(16, 24)
		Me.directionCH0.TabIndex = 152
		Me.directionCH0.UseVisualStyleBackColor = False
		'
		'spaceRB
		'
		Me.spaceRB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.spaceRB.Cursor = System.Windows.Forms.Cursors.Default
		Me.spaceRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.spaceRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.spaceRB.Location = New System.Drawing.Point(468, 336)
		Me.spaceRB.Name = "spaceRB"
		Me.spaceRB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.spaceRB.Size = New System.Drawing.Size(97, 16)
		Me.spaceRB.TabIndex = 151
		Me.spaceRB.TabStop = True
		Me.spaceRB.Text = "印刷しない"
		Me.spaceRB.UseVisualStyleBackColor = False
		'
		'baseL28
		'
		Me.baseL28.BackColor = System.Drawing.Color.Transparent
		Me.baseL28.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL28.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL28.Location = New System.Drawing.Point(468, 316)
		Me.baseL28.Name = "baseL28"
		Me.baseL28.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL28.Size = New System.Drawing.Size(76, 16)
		Me.baseL28.TabIndex = 150
		Me.baseL28.Text = "左下余白"
		Me.baseL28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'commentRB
		'
		Me.commentRB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.commentRB.Cursor = System.Windows.Forms.Cursors.Default
		Me.commentRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.commentRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.commentRB.Location = New System.Drawing.Point(468, 368)
		Me.commentRB.Name = "commentRB"
		Me.commentRB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.commentRB.Size = New System.Drawing.Size(97, 16)
		Me.commentRB.TabIndex = 149
		Me.commentRB.TabStop = True
		Me.commentRB.Text = "コメント印刷"
		Me.commentRB.UseVisualStyleBackColor = False
		'
		'imageRB
		'
		Me.imageRB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.imageRB.Cursor = System.Windows.Forms.Cursors.Default
		Me.imageRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.imageRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.imageRB.Location = New System.Drawing.Point(468, 352)
		Me.imageRB.Name = "imageRB"
		Me.imageRB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.imageRB.Size = New System.Drawing.Size(97, 16)
		Me.imageRB.TabIndex = 148
		Me.imageRB.TabStop = True
		Me.imageRB.Text = "画像印刷"
		Me.imageRB.UseVisualStyleBackColor = False
		'
		'commentT
		'
		Me.commentT.AcceptsReturn = True
		Me.commentT.BackColor = System.Drawing.SystemColors.Window
		Me.commentT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.commentT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.commentT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.commentT.Location = New System.Drawing.Point(116, 338)
		Me.commentT.MaxLength = 0
		Me.commentT.Multiline = True
		Me.commentT.Name = "commentT"
		Me.commentT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.commentT.Size = New System.Drawing.Size(344, 62)
		Me.commentT.TabIndex = 147
		'
		'baseL27
		'
		Me.baseL27.BackColor = System.Drawing.Color.Transparent
		Me.baseL27.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL27.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL27.Location = New System.Drawing.Point(59, 338)
		Me.baseL27.Name = "baseL27"
		Me.baseL27.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL27.Size = New System.Drawing.Size(52, 16)
		Me.baseL27.TabIndex = 146
		Me.baseL27.Text = "コメント"
		Me.baseL27.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'sizeCO0
		'
		Me.sizeCO0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.sizeCO0.FormattingEnabled = True
		Me.sizeCO0.Location = New System.Drawing.Point(542, 132)
		Me.sizeCO0.Name = "sizeCO0"
		Me.sizeCO0.Size = New System.Drawing.Size(114, 20)
		Me.sizeCO0.TabIndex = 145
		'
		'sizeL
		'
		Me.sizeL.BackColor = System.Drawing.Color.Transparent
		Me.sizeL.Cursor = System.Windows.Forms.Cursors.Default
		Me.sizeL.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.sizeL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.sizeL.Location = New System.Drawing.Point(542, 116)
		Me.sizeL.Name = "sizeL"
		Me.sizeL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.sizeL.Size = New System.Drawing.Size(92, 14)
		Me.sizeL.TabIndex = 144
		Me.sizeL.Text = "トレイ用紙サイズ"
		'
		'PaperSourceL
		'
		Me.PaperSourceL.BackColor = System.Drawing.Color.Transparent
		Me.PaperSourceL.Cursor = System.Windows.Forms.Cursors.Default
		Me.PaperSourceL.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.PaperSourceL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.PaperSourceL.Location = New System.Drawing.Point(420, 116)
		Me.PaperSourceL.Name = "PaperSourceL"
		Me.PaperSourceL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PaperSourceL.Size = New System.Drawing.Size(92, 14)
		Me.PaperSourceL.TabIndex = 143
		Me.PaperSourceL.Text = "給紙トレイ"
		'
		'paperCO0
		'
		Me.paperCO0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.paperCO0.FormattingEnabled = True
		Me.paperCO0.Location = New System.Drawing.Point(420, 132)
		Me.paperCO0.Name = "paperCO0"
		Me.paperCO0.Size = New System.Drawing.Size(120, 20)
		Me.paperCO0.TabIndex = 142
		'
		't_noT7
		'
		Me.t_noT7.AcceptsReturn = True
		Me.t_noT7.BackColor = System.Drawing.SystemColors.Window
		Me.t_noT7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_noT7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_noT7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_noT7.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_noT7.Location = New System.Drawing.Point(658, 382)
		Me.t_noT7.MaxLength = 0
		Me.t_noT7.Name = "t_noT7"
		Me.t_noT7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_noT7.Size = New System.Drawing.Size(25, 19)
		Me.t_noT7.TabIndex = 77
		Me.t_noT7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		't_noT6
		'
		Me.t_noT6.AcceptsReturn = True
		Me.t_noT6.BackColor = System.Drawing.SystemColors.Window
		Me.t_noT6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_noT6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_noT6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_noT6.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_noT6.Location = New System.Drawing.Point(658, 364)
		Me.t_noT6.MaxLength = 0
		Me.t_noT6.Name = "t_noT6"
		Me.t_noT6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_noT6.Size = New System.Drawing.Size(25, 19)
		Me.t_noT6.TabIndex = 76
		Me.t_noT6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		't_noT5
		'
		Me.t_noT5.AcceptsReturn = True
		Me.t_noT5.BackColor = System.Drawing.SystemColors.Window
		Me.t_noT5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_noT5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_noT5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_noT5.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_noT5.Location = New System.Drawing.Point(658, 346)
		Me.t_noT5.MaxLength = 0
		Me.t_noT5.Name = "t_noT5"
		Me.t_noT5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_noT5.Size = New System.Drawing.Size(25, 19)
		Me.t_noT5.TabIndex = 75
		Me.t_noT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		't_noT4
		'
		Me.t_noT4.AcceptsReturn = True
		Me.t_noT4.BackColor = System.Drawing.SystemColors.Window
		Me.t_noT4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_noT4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_noT4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_noT4.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_noT4.Location = New System.Drawing.Point(658, 328)
		Me.t_noT4.MaxLength = 0
		Me.t_noT4.Name = "t_noT4"
		Me.t_noT4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_noT4.Size = New System.Drawing.Size(25, 19)
		Me.t_noT4.TabIndex = 74
		Me.t_noT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		't_noT3
		'
		Me.t_noT3.AcceptsReturn = True
		Me.t_noT3.BackColor = System.Drawing.SystemColors.Window
		Me.t_noT3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_noT3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_noT3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_noT3.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_noT3.Location = New System.Drawing.Point(658, 310)
		Me.t_noT3.MaxLength = 0
		Me.t_noT3.Name = "t_noT3"
		Me.t_noT3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_noT3.Size = New System.Drawing.Size(25, 19)
		Me.t_noT3.TabIndex = 73
		Me.t_noT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		't_noT2
		'
		Me.t_noT2.AcceptsReturn = True
		Me.t_noT2.BackColor = System.Drawing.SystemColors.Window
		Me.t_noT2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_noT2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_noT2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_noT2.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_noT2.Location = New System.Drawing.Point(658, 292)
		Me.t_noT2.MaxLength = 0
		Me.t_noT2.Name = "t_noT2"
		Me.t_noT2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_noT2.Size = New System.Drawing.Size(25, 19)
		Me.t_noT2.TabIndex = 72
		Me.t_noT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		't_noT1
		'
		Me.t_noT1.AcceptsReturn = True
		Me.t_noT1.BackColor = System.Drawing.SystemColors.Window
		Me.t_noT1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_noT1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_noT1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_noT1.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_noT1.Location = New System.Drawing.Point(658, 274)
		Me.t_noT1.MaxLength = 0
		Me.t_noT1.Name = "t_noT1"
		Me.t_noT1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_noT1.Size = New System.Drawing.Size(25, 19)
		Me.t_noT1.TabIndex = 71
		Me.t_noT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		't_noT0
		'
		Me.t_noT0.AcceptsReturn = True
		Me.t_noT0.BackColor = System.Drawing.SystemColors.Window
		Me.t_noT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_noT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_noT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_noT0.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_noT0.Location = New System.Drawing.Point(658, 256)
		Me.t_noT0.MaxLength = 0
		Me.t_noT0.Name = "t_noT0"
		Me.t_noT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_noT0.Size = New System.Drawing.Size(25, 19)
		Me.t_noT0.TabIndex = 70
		Me.t_noT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'printer_drLI
		'
		Me.printer_drLI.BackColor = System.Drawing.SystemColors.Window
		Me.printer_drLI.Cursor = System.Windows.Forms.Cursors.Default
		Me.printer_drLI.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.printer_drLI.ForeColor = System.Drawing.SystemColors.WindowText
		Me.printer_drLI.Location = New System.Drawing.Point(116, 246)
		Me.printer_drLI.Name = "printer_drLI"
		Me.printer_drLI.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.printer_drLI.Size = New System.Drawing.Size(341, 69)
		Me.printer_drLI.TabIndex = 41
		'
		'baiCO0
		'
		Me.baiCO0.BackColor = System.Drawing.SystemColors.Window
		Me.baiCO0.Cursor = System.Windows.Forms.Cursors.Default
		Me.baiCO0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baiCO0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.baiCO0.Location = New System.Drawing.Point(56, 132)
		Me.baiCO0.Name = "baiCO0"
		Me.baiCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baiCO0.Size = New System.Drawing.Size(56, 20)
		Me.baiCO0.TabIndex = 40
		'
		'printerT0
		'
		Me.printerT0.AcceptsReturn = True
		Me.printerT0.BackColor = System.Drawing.SystemColors.Window
		Me.printerT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.printerT0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.printerT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.printerT0.Location = New System.Drawing.Point(182, 132)
		Me.printerT0.MaxLength = 0
		Me.printerT0.Name = "printerT0"
		Me.printerT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.printerT0.Size = New System.Drawing.Size(236, 19)
		Me.printerT0.TabIndex = 39
		'
		'naiT
		'
		Me.naiT.AcceptsReturn = True
		Me.naiT.BackColor = System.Drawing.SystemColors.Window
		Me.naiT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.naiT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.naiT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.naiT.Location = New System.Drawing.Point(348, 38)
		Me.naiT.MaxLength = 0
		Me.naiT.Name = "naiT"
		Me.naiT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.naiT.Size = New System.Drawing.Size(336, 20)
		Me.naiT.TabIndex = 38
		'
		'gaiT
		'
		Me.gaiT.AcceptsReturn = True
		Me.gaiT.BackColor = System.Drawing.SystemColors.Window
		Me.gaiT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.gaiT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.gaiT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.gaiT.Location = New System.Drawing.Point(348, 60)
		Me.gaiT.MaxLength = 0
		Me.gaiT.Name = "gaiT"
		Me.gaiT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.gaiT.Size = New System.Drawing.Size(336, 20)
		Me.gaiT.TabIndex = 37
		'
		'tonT
		'
		Me.tonT.AcceptsReturn = True
		Me.tonT.BackColor = System.Drawing.SystemColors.Window
		Me.tonT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.tonT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.tonT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.tonT.Location = New System.Drawing.Point(348, 82)
		Me.tonT.MaxLength = 0
		Me.tonT.Name = "tonT"
		Me.tonT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tonT.Size = New System.Drawing.Size(336, 20)
		Me.tonT.TabIndex = 36
		'
		'offset_xT0
		'
		Me.offset_xT0.AcceptsReturn = True
		Me.offset_xT0.BackColor = System.Drawing.SystemColors.Window
		Me.offset_xT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.offset_xT0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.offset_xT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.offset_xT0.Location = New System.Drawing.Point(116, 132)
		Me.offset_xT0.MaxLength = 0
		Me.offset_xT0.Name = "offset_xT0"
		Me.offset_xT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.offset_xT0.Size = New System.Drawing.Size(30, 19)
		Me.offset_xT0.TabIndex = 35
		'
		'offset_yT0
		'
		Me.offset_yT0.AcceptsReturn = True
		Me.offset_yT0.BackColor = System.Drawing.SystemColors.Window
		Me.offset_yT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.offset_yT0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.offset_yT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.offset_yT0.Location = New System.Drawing.Point(148, 132)
		Me.offset_yT0.MaxLength = 0
		Me.offset_yT0.Name = "offset_yT0"
		Me.offset_yT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.offset_yT0.Size = New System.Drawing.Size(30, 19)
		Me.offset_yT0.TabIndex = 34
		'
		'taiL15
		'
		Me.taiL15.BackColor = System.Drawing.Color.Transparent
		Me.taiL15.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL15.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL15.Location = New System.Drawing.Point(610, 386)
		Me.taiL15.Name = "taiL15"
		Me.taiL15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL15.Size = New System.Drawing.Size(46, 14)
		Me.taiL15.TabIndex = 87
		Me.taiL15.Text = "200～"
		Me.taiL15.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL14
		'
		Me.taiL14.BackColor = System.Drawing.Color.Transparent
		Me.taiL14.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL14.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL14.Location = New System.Drawing.Point(596, 368)
		Me.taiL14.Name = "taiL14"
		Me.taiL14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL14.Size = New System.Drawing.Size(60, 14)
		Me.taiL14.TabIndex = 86
		Me.taiL14.Text = "100～200"
		Me.taiL14.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL13
		'
		Me.taiL13.BackColor = System.Drawing.Color.Transparent
		Me.taiL13.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL13.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL13.Location = New System.Drawing.Point(602, 350)
		Me.taiL13.Name = "taiL13"
		Me.taiL13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL13.Size = New System.Drawing.Size(54, 14)
		Me.taiL13.TabIndex = 85
		Me.taiL13.Text = "50～100"
		Me.taiL13.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL12
		'
		Me.taiL12.BackColor = System.Drawing.Color.Transparent
		Me.taiL12.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL12.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL12.Location = New System.Drawing.Point(606, 332)
		Me.taiL12.Name = "taiL12"
		Me.taiL12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL12.Size = New System.Drawing.Size(50, 14)
		Me.taiL12.TabIndex = 84
		Me.taiL12.Text = "30～50"
		Me.taiL12.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL11
		'
		Me.taiL11.BackColor = System.Drawing.Color.Transparent
		Me.taiL11.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL11.Location = New System.Drawing.Point(608, 314)
		Me.taiL11.Name = "taiL11"
		Me.taiL11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL11.Size = New System.Drawing.Size(48, 14)
		Me.taiL11.TabIndex = 83
		Me.taiL11.Text = "15～30"
		Me.taiL11.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL10
		'
		Me.taiL10.BackColor = System.Drawing.Color.Transparent
		Me.taiL10.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL10.Location = New System.Drawing.Point(612, 296)
		Me.taiL10.Name = "taiL10"
		Me.taiL10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL10.Size = New System.Drawing.Size(44, 14)
		Me.taiL10.TabIndex = 82
		Me.taiL10.Text = "5～15"
		Me.taiL10.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL9
		'
		Me.taiL9.BackColor = System.Drawing.Color.Transparent
		Me.taiL9.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL9.Location = New System.Drawing.Point(610, 278)
		Me.taiL9.Name = "taiL9"
		Me.taiL9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL9.Size = New System.Drawing.Size(46, 14)
		Me.taiL9.TabIndex = 81
		Me.taiL9.Text = "0～5"
		Me.taiL9.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL8
		'
		Me.taiL8.BackColor = System.Drawing.Color.Transparent
		Me.taiL8.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL8.Location = New System.Drawing.Point(634, 260)
		Me.taiL8.Name = "taiL8"
		Me.taiL8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL8.Size = New System.Drawing.Size(22, 14)
		Me.taiL8.TabIndex = 80
		Me.taiL8.Text = "0"
		Me.taiL8.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL2
		'
		Me.taiL2.BackColor = System.Drawing.Color.Transparent
		Me.taiL2.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL2.Location = New System.Drawing.Point(644, 242)
		Me.taiL2.Name = "taiL2"
		Me.taiL2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL2.Size = New System.Drawing.Size(44, 14)
		Me.taiL2.TabIndex = 79
		Me.taiL2.Text = "薬袋No"
		Me.taiL2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL0
		'
		Me.taiL0.BackColor = System.Drawing.Color.Transparent
		Me.taiL0.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL0.Location = New System.Drawing.Point(610, 242)
		Me.taiL0.Name = "taiL0"
		Me.taiL0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL0.Size = New System.Drawing.Size(36, 14)
		Me.taiL0.TabIndex = 78
		Me.taiL0.Text = "薬積"
		Me.taiL0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'baseL3
		'
		Me.baseL3.BackColor = System.Drawing.Color.Transparent
		Me.baseL3.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL3.ForeColor = System.Drawing.Color.Yellow
		Me.baseL3.Location = New System.Drawing.Point(2, 22)
		Me.baseL3.Name = "baseL3"
		Me.baseL3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL3.Size = New System.Drawing.Size(77, 16)
		Me.baseL3.TabIndex = 69
		Me.baseL3.Text = "文字色設定"
		'
		'baseL4
		'
		Me.baseL4.BackColor = System.Drawing.Color.Transparent
		Me.baseL4.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL4.Location = New System.Drawing.Point(16, 42)
		Me.baseL4.Name = "baseL4"
		Me.baseL4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL4.Size = New System.Drawing.Size(57, 15)
		Me.baseL4.TabIndex = 68
		Me.baseL4.Text = "内用薬"
		Me.baseL4.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'baseL5
		'
		Me.baseL5.BackColor = System.Drawing.Color.Transparent
		Me.baseL5.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL5.Location = New System.Drawing.Point(16, 60)
		Me.baseL5.Name = "baseL5"
		Me.baseL5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL5.Size = New System.Drawing.Size(57, 15)
		Me.baseL5.TabIndex = 67
		Me.baseL5.Text = "外用薬"
		Me.baseL5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'baseL6
		'
		Me.baseL6.BackColor = System.Drawing.Color.Transparent
		Me.baseL6.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL6.Location = New System.Drawing.Point(16, 80)
		Me.baseL6.Name = "baseL6"
		Me.baseL6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL6.Size = New System.Drawing.Size(57, 15)
		Me.baseL6.TabIndex = 66
		Me.baseL6.Text = "頓服薬"
		Me.baseL6.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'baseL7
		'
		Me.baseL7.BackColor = System.Drawing.Color.Transparent
		Me.baseL7.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL7.Location = New System.Drawing.Point(82, 22)
		Me.baseL7.Name = "baseL7"
		Me.baseL7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL7.Size = New System.Drawing.Size(41, 15)
		Me.baseL7.TabIndex = 65
		Me.baseL7.Text = "患者名"
		'
		'baseL8
		'
		Me.baseL8.BackColor = System.Drawing.Color.Transparent
		Me.baseL8.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL8.Location = New System.Drawing.Point(128, 22)
		Me.baseL8.Name = "baseL8"
		Me.baseL8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL8.Size = New System.Drawing.Size(36, 15)
		Me.baseL8.TabIndex = 64
		Me.baseL8.Text = "用法"
		'
		'baseL9
		'
		Me.baseL9.BackColor = System.Drawing.Color.Transparent
		Me.baseL9.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL9.Location = New System.Drawing.Point(168, 22)
		Me.baseL9.Name = "baseL9"
		Me.baseL9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL9.Size = New System.Drawing.Size(52, 15)
		Me.baseL9.TabIndex = 63
		Me.baseL9.Text = "処方数"
		'
		'baseL10
		'
		Me.baseL10.BackColor = System.Drawing.Color.Transparent
		Me.baseL10.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL10.Location = New System.Drawing.Point(216, 22)
		Me.baseL10.Name = "baseL10"
		Me.baseL10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL10.Size = New System.Drawing.Size(44, 15)
		Me.baseL10.TabIndex = 62
		Me.baseL10.Text = "１回量"
		'
		'baseL11
		'
		Me.baseL11.BackColor = System.Drawing.Color.Transparent
		Me.baseL11.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL11.Location = New System.Drawing.Point(260, 22)
		Me.baseL11.Name = "baseL11"
		Me.baseL11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL11.Size = New System.Drawing.Size(50, 15)
		Me.baseL11.TabIndex = 61
		Me.baseL11.Text = "用法表"
		'
		'baseL12
		'
		Me.baseL12.BackColor = System.Drawing.Color.Transparent
		Me.baseL12.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL12.Location = New System.Drawing.Point(310, 22)
		Me.baseL12.Name = "baseL12"
		Me.baseL12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL12.Size = New System.Drawing.Size(38, 15)
		Me.baseL12.TabIndex = 60
		Me.baseL12.Text = "薬局"
		'
		'baseL13
		'
		Me.baseL13.BackColor = System.Drawing.Color.Transparent
		Me.baseL13.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL13.ForeColor = System.Drawing.Color.Yellow
		Me.baseL13.Location = New System.Drawing.Point(4, 116)
		Me.baseL13.Name = "baseL13"
		Me.baseL13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL13.Size = New System.Drawing.Size(62, 14)
		Me.baseL13.TabIndex = 59
		Me.baseL13.Text = "用紙設定"
		'
		'baseL14
		'
		Me.baseL14.BackColor = System.Drawing.Color.Transparent
		Me.baseL14.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL14.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL14.Location = New System.Drawing.Point(16, 136)
		Me.baseL14.Name = "baseL14"
		Me.baseL14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL14.Size = New System.Drawing.Size(41, 15)
		Me.baseL14.TabIndex = 58
		Me.baseL14.Text = "No.1"
		Me.baseL14.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'baseL15
		'
		Me.baseL15.BackColor = System.Drawing.Color.Transparent
		Me.baseL15.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL15.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL15.Location = New System.Drawing.Point(16, 158)
		Me.baseL15.Name = "baseL15"
		Me.baseL15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL15.Size = New System.Drawing.Size(41, 15)
		Me.baseL15.TabIndex = 57
		Me.baseL15.Text = "No.2"
		Me.baseL15.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'baseL16
		'
		Me.baseL16.BackColor = System.Drawing.Color.Transparent
		Me.baseL16.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL16.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL16.Location = New System.Drawing.Point(16, 180)
		Me.baseL16.Name = "baseL16"
		Me.baseL16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL16.Size = New System.Drawing.Size(41, 15)
		Me.baseL16.TabIndex = 56
		Me.baseL16.Text = "No.3"
		Me.baseL16.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'baseL17
		'
		Me.baseL17.BackColor = System.Drawing.Color.Transparent
		Me.baseL17.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL17.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL17.Location = New System.Drawing.Point(16, 202)
		Me.baseL17.Name = "baseL17"
		Me.baseL17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL17.Size = New System.Drawing.Size(41, 15)
		Me.baseL17.TabIndex = 55
		Me.baseL17.Text = "No.4"
		Me.baseL17.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'baseL18
		'
		Me.baseL18.BackColor = System.Drawing.Color.Transparent
		Me.baseL18.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL18.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL18.Location = New System.Drawing.Point(16, 224)
		Me.baseL18.Name = "baseL18"
		Me.baseL18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL18.Size = New System.Drawing.Size(41, 15)
		Me.baseL18.TabIndex = 54
		Me.baseL18.Text = "No.5"
		Me.baseL18.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'baseL19
		'
		Me.baseL19.BackColor = System.Drawing.Color.Transparent
		Me.baseL19.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL19.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL19.Location = New System.Drawing.Point(64, 116)
		Me.baseL19.Name = "baseL19"
		Me.baseL19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL19.Size = New System.Drawing.Size(48, 14)
		Me.baseL19.TabIndex = 53
		Me.baseL19.Text = "倍率(%)"
		'
		'baseL20
		'
		Me.baseL20.BackColor = System.Drawing.Color.Transparent
		Me.baseL20.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL20.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL20.Location = New System.Drawing.Point(182, 116)
		Me.baseL20.Name = "baseL20"
		Me.baseL20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL20.Size = New System.Drawing.Size(92, 14)
		Me.baseL20.TabIndex = 52
		Me.baseL20.Text = "印刷プリンタ"
		'
		'activ_prL
		'
		Me.activ_prL.BackColor = System.Drawing.Color.Transparent
		Me.activ_prL.Cursor = System.Windows.Forms.Cursors.Default
		Me.activ_prL.ForeColor = System.Drawing.Color.Red
		Me.activ_prL.Location = New System.Drawing.Point(116, 316)
		Me.activ_prL.Name = "activ_prL"
		Me.activ_prL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.activ_prL.Size = New System.Drawing.Size(343, 19)
		Me.activ_prL.TabIndex = 51
		Me.activ_prL.Text = "activ_prL"
		'
		'baseL21
		'
		Me.baseL21.BackColor = System.Drawing.Color.Transparent
		Me.baseL21.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL21.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL21.Location = New System.Drawing.Point(20, 316)
		Me.baseL21.Name = "baseL21"
		Me.baseL21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL21.Size = New System.Drawing.Size(91, 15)
		Me.baseL21.TabIndex = 50
		Me.baseL21.Text = "通常使うプリンタ"
		Me.baseL21.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'baseL22
		'
		Me.baseL22.BackColor = System.Drawing.Color.Transparent
		Me.baseL22.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL22.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL22.Location = New System.Drawing.Point(16, 248)
		Me.baseL22.Name = "baseL22"
		Me.baseL22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL22.Size = New System.Drawing.Size(95, 15)
		Me.baseL22.TabIndex = 49
		Me.baseL22.Text = "すべてのプリンタ"
		Me.baseL22.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'naiL0
		'
		Me.naiL0.BackColor = System.Drawing.SystemColors.Control
		Me.naiL0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.naiL0.Cursor = System.Windows.Forms.Cursors.Default
		Me.naiL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.naiL0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.naiL0.Location = New System.Drawing.Point(78, 40)
		Me.naiL0.Name = "naiL0"
		Me.naiL0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.naiL0.Size = New System.Drawing.Size(43, 19)
		Me.naiL0.TabIndex = 48
		'
		'gaiL0
		'
		Me.gaiL0.BackColor = System.Drawing.SystemColors.Control
		Me.gaiL0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.gaiL0.Cursor = System.Windows.Forms.Cursors.Default
		Me.gaiL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.gaiL0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.gaiL0.Location = New System.Drawing.Point(78, 60)
		Me.gaiL0.Name = "gaiL0"
		Me.gaiL0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.gaiL0.Size = New System.Drawing.Size(43, 17)
		Me.gaiL0.TabIndex = 47
		'
		'tonL0
		'
		Me.tonL0.BackColor = System.Drawing.SystemColors.Control
		Me.tonL0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.tonL0.Cursor = System.Windows.Forms.Cursors.Default
		Me.tonL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.tonL0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tonL0.Location = New System.Drawing.Point(78, 78)
		Me.tonL0.Name = "tonL0"
		Me.tonL0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tonL0.Size = New System.Drawing.Size(43, 19)
		Me.tonL0.TabIndex = 46
		'
		'baseL23
		'
		Me.baseL23.BackColor = System.Drawing.Color.Transparent
		Me.baseL23.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL23.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL23.Location = New System.Drawing.Point(350, 22)
		Me.baseL23.Name = "baseL23"
		Me.baseL23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL23.Size = New System.Drawing.Size(83, 15)
		Me.baseL23.TabIndex = 45
		Me.baseL23.Text = "画像ファイル"
		'
		'baseL24
		'
		Me.baseL24.BackColor = System.Drawing.Color.Transparent
		Me.baseL24.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL24.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL24.Location = New System.Drawing.Point(120, 102)
		Me.baseL24.Name = "baseL24"
		Me.baseL24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL24.Size = New System.Drawing.Size(62, 14)
		Me.baseL24.TabIndex = 44
		Me.baseL24.Text = "オフセット"
		'
		'baseL25
		'
		Me.baseL25.BackColor = System.Drawing.Color.Transparent
		Me.baseL25.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL25.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL25.Location = New System.Drawing.Point(122, 116)
		Me.baseL25.Name = "baseL25"
		Me.baseL25.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL25.Size = New System.Drawing.Size(17, 15)
		Me.baseL25.TabIndex = 43
		Me.baseL25.Text = "X"
		'
		'baseL26
		'
		Me.baseL26.BackColor = System.Drawing.Color.Transparent
		Me.baseL26.Cursor = System.Windows.Forms.Cursors.Default
		Me.baseL26.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.baseL26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.baseL26.Location = New System.Drawing.Point(154, 116)
		Me.baseL26.Name = "baseL26"
		Me.baseL26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.baseL26.Size = New System.Drawing.Size(17, 15)
		Me.baseL26.TabIndex = 42
		Me.baseL26.Text = "Y"
		'
		'GB3
		'
		Me.GB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.GB3.Controls.Add(Me.tai_all_printCH)
		Me.GB3.Controls.Add(Me.taidrRB5)
		Me.GB3.Controls.Add(Me.taidrRB4)
		Me.GB3.Controls.Add(Me.tai_autoCH)
		Me.GB3.Controls.Add(Me.taidrRB3)
		Me.GB3.Controls.Add(Me.taidrRB2)
		Me.GB3.Controls.Add(Me.taidrRB1)
		Me.GB3.Controls.Add(Me.taidrRB0)
		Me.GB3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.GB3.ForeColor = System.Drawing.Color.Yellow
		Me.GB3.Location = New System.Drawing.Point(500, 424)
		Me.GB3.Name = "GB3"
		Me.GB3.Padding = New System.Windows.Forms.Padding(0)
		Me.GB3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GB3.Size = New System.Drawing.Size(201, 166)
		Me.GB3.TabIndex = 23
		Me.GB3.TabStop = False
		Me.GB3.Text = "医薬品名印刷"
		'
		'tai_all_printCH
		'
		Me.tai_all_printCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.tai_all_printCH.Cursor = System.Windows.Forms.Cursors.Default
		Me.tai_all_printCH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.tai_all_printCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.tai_all_printCH.Location = New System.Drawing.Point(102, 142)
		Me.tai_all_printCH.Name = "tai_all_printCH"
		Me.tai_all_printCH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tai_all_printCH.Size = New System.Drawing.Size(93, 17)
		Me.tai_all_printCH.TabIndex = 31
		Me.tai_all_printCH.Text = "全数量印刷"
		Me.tai_all_printCH.UseVisualStyleBackColor = False
		'
		'taidrRB5
		'
		Me.taidrRB5.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.taidrRB5.Cursor = System.Windows.Forms.Cursors.Default
		Me.taidrRB5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taidrRB5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taidrRB5.Location = New System.Drawing.Point(10, 120)
		Me.taidrRB5.Name = "taidrRB5"
		Me.taidrRB5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taidrRB5.Size = New System.Drawing.Size(181, 16)
		Me.taidrRB5.TabIndex = 30
		Me.taidrRB5.TabStop = True
		Me.taidrRB5.Text = "6 医薬品名 + 作用 + 写真"
		Me.taidrRB5.UseVisualStyleBackColor = False
		'
		'taidrRB4
		'
		Me.taidrRB4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.taidrRB4.Cursor = System.Windows.Forms.Cursors.Default
		Me.taidrRB4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taidrRB4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taidrRB4.Location = New System.Drawing.Point(10, 100)
		Me.taidrRB4.Name = "taidrRB4"
		Me.taidrRB4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taidrRB4.Size = New System.Drawing.Size(181, 16)
		Me.taidrRB4.TabIndex = 29
		Me.taidrRB4.TabStop = True
		Me.taidrRB4.Text = "5 医薬品名 + 効能 + 写真"
		Me.taidrRB4.UseVisualStyleBackColor = False
		'
		'tai_autoCH
		'
		Me.tai_autoCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.tai_autoCH.Cursor = System.Windows.Forms.Cursors.Default
		Me.tai_autoCH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.tai_autoCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.tai_autoCH.Location = New System.Drawing.Point(10, 142)
		Me.tai_autoCH.Name = "tai_autoCH"
		Me.tai_autoCH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.tai_autoCH.Size = New System.Drawing.Size(93, 17)
		Me.tai_autoCH.TabIndex = 28
		Me.tai_autoCH.Text = "自動調整"
		Me.tai_autoCH.UseVisualStyleBackColor = False
		'
		'taidrRB3
		'
		Me.taidrRB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.taidrRB3.Cursor = System.Windows.Forms.Cursors.Default
		Me.taidrRB3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taidrRB3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taidrRB3.Location = New System.Drawing.Point(10, 80)
		Me.taidrRB3.Name = "taidrRB3"
		Me.taidrRB3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taidrRB3.Size = New System.Drawing.Size(165, 16)
		Me.taidrRB3.TabIndex = 27
		Me.taidrRB3.TabStop = True
		Me.taidrRB3.Text = "4 医薬品名 + 写真"
		Me.taidrRB3.UseVisualStyleBackColor = False
		'
		'taidrRB2
		'
		Me.taidrRB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.taidrRB2.Cursor = System.Windows.Forms.Cursors.Default
		Me.taidrRB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taidrRB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taidrRB2.Location = New System.Drawing.Point(10, 60)
		Me.taidrRB2.Name = "taidrRB2"
		Me.taidrRB2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taidrRB2.Size = New System.Drawing.Size(143, 16)
		Me.taidrRB2.TabIndex = 26
		Me.taidrRB2.TabStop = True
		Me.taidrRB2.Text = "3 医薬品名 + 効能"
		Me.taidrRB2.UseVisualStyleBackColor = False
		'
		'taidrRB1
		'
		Me.taidrRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.taidrRB1.Cursor = System.Windows.Forms.Cursors.Default
		Me.taidrRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taidrRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taidrRB1.Location = New System.Drawing.Point(10, 40)
		Me.taidrRB1.Name = "taidrRB1"
		Me.taidrRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taidrRB1.Size = New System.Drawing.Size(97, 16)
		Me.taidrRB1.TabIndex = 25
		Me.taidrRB1.TabStop = True
		Me.taidrRB1.Text = "2 医薬品名"
		Me.taidrRB1.UseVisualStyleBackColor = False
		'
		'taidrRB0
		'
		Me.taidrRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.taidrRB0.Cursor = System.Windows.Forms.Cursors.Default
		Me.taidrRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taidrRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taidrRB0.Location = New System.Drawing.Point(10, 20)
		Me.taidrRB0.Name = "taidrRB0"
		Me.taidrRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taidrRB0.Size = New System.Drawing.Size(97, 16)
		Me.taidrRB0.TabIndex = 24
		Me.taidrRB0.TabStop = True
		Me.taidrRB0.Text = "1 印刷しない"
		Me.taidrRB0.UseVisualStyleBackColor = False
		'
		'GB1
		'
		Me.GB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.GB1.Controls.Add(Me.parTyanOP1)
		Me.GB1.Controls.Add(Me.parTyanOP0)
		Me.GB1.Controls.Add(Me.t_sizeCH4)
		Me.GB1.Controls.Add(Me.t_sizeCH3)
		Me.GB1.Controls.Add(Me.t_sizeCH2)
		Me.GB1.Controls.Add(Me.t_sizeCH1)
		Me.GB1.Controls.Add(Me.t_sizeCH0)
		Me.GB1.Controls.Add(Me.t_outT0)
		Me.GB1.Controls.Add(Me.t_zaiCH0)
		Me.GB1.Controls.Add(Me.t_zaiCH1)
		Me.GB1.Controls.Add(Me.t_zaiCH2)
		Me.GB1.Controls.Add(Me.t_outT1)
		Me.GB1.Controls.Add(Me.t_outT2)
		Me.GB1.Controls.Add(Me.t_outT3)
		Me.GB1.Controls.Add(Me.t_outT4)
		Me.GB1.Controls.Add(Me.taiL17)
		Me.GB1.Controls.Add(Me.taiL1)
		Me.GB1.Controls.Add(Me.taiL3)
		Me.GB1.Controls.Add(Me.taiL4)
		Me.GB1.Controls.Add(Me.taiL5)
		Me.GB1.Controls.Add(Me.taiL6)
		Me.GB1.Controls.Add(Me.taiL7)
		Me.GB1.Controls.Add(Me.taiL16)
		Me.GB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.GB1.ForeColor = System.Drawing.Color.Yellow
		Me.GB1.Location = New System.Drawing.Point(10, 424)
		Me.GB1.Name = "GB1"
		Me.GB1.Padding = New System.Windows.Forms.Padding(0)
		Me.GB1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GB1.Size = New System.Drawing.Size(477, 200)
		Me.GB1.TabIndex = 2
		Me.GB1.TabStop = False
		Me.GB1.Text = "印刷命令ファイル"
		'
		'parTyanOP1
		'
		Me.parTyanOP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.parTyanOP1.Cursor = System.Windows.Forms.Cursors.Default
		Me.parTyanOP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.parTyanOP1.Location = New System.Drawing.Point(152, 170)
		Me.parTyanOP1.Name = "parTyanOP1"
		Me.parTyanOP1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.parTyanOP1.Size = New System.Drawing.Size(123, 24)
		Me.parTyanOP1.TabIndex = 31
		Me.parTyanOP1.TabStop = True
		Me.parTyanOP1.Text = "ParTyan2 形式"
		Me.parTyanOP1.UseVisualStyleBackColor = False
		'
		'parTyanOP0
		'
		Me.parTyanOP0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.parTyanOP0.Cursor = System.Windows.Forms.Cursors.Default
		Me.parTyanOP0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.parTyanOP0.Location = New System.Drawing.Point(24, 170)
		Me.parTyanOP0.Name = "parTyanOP0"
		Me.parTyanOP0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.parTyanOP0.Size = New System.Drawing.Size(123, 24)
		Me.parTyanOP0.TabIndex = 30
		Me.parTyanOP0.TabStop = True
		Me.parTyanOP0.Text = "ParTyan 形式"
		Me.parTyanOP0.UseVisualStyleBackColor = False
		'
		't_sizeCH4
		'
		Me.t_sizeCH4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.t_sizeCH4.Cursor = System.Windows.Forms.Cursors.Default
		Me.t_sizeCH4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.t_sizeCH4.Location = New System.Drawing.Point(370, 131)
		Me.t_sizeCH4.Name = "t_sizeCH4"
		Me.t_sizeCH4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_sizeCH4.Size = New System.Drawing.Size(13, 13)
		Me.t_sizeCH4.TabIndex = 22
		Me.t_sizeCH4.UseVisualStyleBackColor = False
		'
		't_sizeCH3
		'
		Me.t_sizeCH3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.t_sizeCH3.Cursor = System.Windows.Forms.Cursors.Default
		Me.t_sizeCH3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.t_sizeCH3.Location = New System.Drawing.Point(370, 109)
		Me.t_sizeCH3.Name = "t_sizeCH3"
		Me.t_sizeCH3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_sizeCH3.Size = New System.Drawing.Size(13, 13)
		Me.t_sizeCH3.TabIndex = 21
		Me.t_sizeCH3.UseVisualStyleBackColor = False
		'
		't_sizeCH2
		'
		Me.t_sizeCH2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.t_sizeCH2.Cursor = System.Windows.Forms.Cursors.Default
		Me.t_sizeCH2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.t_sizeCH2.Location = New System.Drawing.Point(370, 87)
		Me.t_sizeCH2.Name = "t_sizeCH2"
		Me.t_sizeCH2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_sizeCH2.Size = New System.Drawing.Size(13, 13)
		Me.t_sizeCH2.TabIndex = 20
		Me.t_sizeCH2.UseVisualStyleBackColor = False
		'
		't_sizeCH1
		'
		Me.t_sizeCH1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.t_sizeCH1.Cursor = System.Windows.Forms.Cursors.Default
		Me.t_sizeCH1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.t_sizeCH1.Location = New System.Drawing.Point(370, 65)
		Me.t_sizeCH1.Name = "t_sizeCH1"
		Me.t_sizeCH1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_sizeCH1.Size = New System.Drawing.Size(13, 13)
		Me.t_sizeCH1.TabIndex = 19
		Me.t_sizeCH1.UseVisualStyleBackColor = False
		'
		't_sizeCH0
		'
		Me.t_sizeCH0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.t_sizeCH0.Cursor = System.Windows.Forms.Cursors.Default
		Me.t_sizeCH0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.t_sizeCH0.Location = New System.Drawing.Point(370, 43)
		Me.t_sizeCH0.Name = "t_sizeCH0"
		Me.t_sizeCH0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_sizeCH0.Size = New System.Drawing.Size(13, 13)
		Me.t_sizeCH0.TabIndex = 18
		Me.t_sizeCH0.UseVisualStyleBackColor = False
		'
		't_outT0
		'
		Me.t_outT0.AcceptsReturn = True
		Me.t_outT0.BackColor = System.Drawing.SystemColors.Window
		Me.t_outT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_outT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_outT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_outT0.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_outT0.Location = New System.Drawing.Point(36, 38)
		Me.t_outT0.MaxLength = 0
		Me.t_outT0.Name = "t_outT0"
		Me.t_outT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_outT0.Size = New System.Drawing.Size(329, 20)
		Me.t_outT0.TabIndex = 10
		'
		't_zaiCH0
		'
		Me.t_zaiCH0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.t_zaiCH0.Cursor = System.Windows.Forms.Cursors.Default
		Me.t_zaiCH0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.t_zaiCH0.Location = New System.Drawing.Point(396, 38)
		Me.t_zaiCH0.Name = "t_zaiCH0"
		Me.t_zaiCH0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_zaiCH0.Size = New System.Drawing.Size(66, 24)
		Me.t_zaiCH0.TabIndex = 9
		Me.t_zaiCH0.Text = "内服"
		Me.t_zaiCH0.UseVisualStyleBackColor = False
		'
		't_zaiCH1
		'
		Me.t_zaiCH1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.t_zaiCH1.Cursor = System.Windows.Forms.Cursors.Default
		Me.t_zaiCH1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.t_zaiCH1.Location = New System.Drawing.Point(396, 60)
		Me.t_zaiCH1.Name = "t_zaiCH1"
		Me.t_zaiCH1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_zaiCH1.Size = New System.Drawing.Size(66, 24)
		Me.t_zaiCH1.TabIndex = 8
		Me.t_zaiCH1.Text = "屯服"
		Me.t_zaiCH1.UseVisualStyleBackColor = False
		'
		't_zaiCH2
		'
		Me.t_zaiCH2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
		Me.t_zaiCH2.Cursor = System.Windows.Forms.Cursors.Default
		Me.t_zaiCH2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.t_zaiCH2.Location = New System.Drawing.Point(396, 82)
		Me.t_zaiCH2.Name = "t_zaiCH2"
		Me.t_zaiCH2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_zaiCH2.Size = New System.Drawing.Size(66, 24)
		Me.t_zaiCH2.TabIndex = 7
		Me.t_zaiCH2.Text = "外用"
		Me.t_zaiCH2.UseVisualStyleBackColor = False
		'
		't_outT1
		'
		Me.t_outT1.AcceptsReturn = True
		Me.t_outT1.BackColor = System.Drawing.SystemColors.Window
		Me.t_outT1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_outT1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_outT1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_outT1.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_outT1.Location = New System.Drawing.Point(36, 60)
		Me.t_outT1.MaxLength = 0
		Me.t_outT1.Name = "t_outT1"
		Me.t_outT1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_outT1.Size = New System.Drawing.Size(329, 20)
		Me.t_outT1.TabIndex = 6
		'
		't_outT2
		'
		Me.t_outT2.AcceptsReturn = True
		Me.t_outT2.BackColor = System.Drawing.SystemColors.Window
		Me.t_outT2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_outT2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_outT2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_outT2.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_outT2.Location = New System.Drawing.Point(36, 82)
		Me.t_outT2.MaxLength = 0
		Me.t_outT2.Name = "t_outT2"
		Me.t_outT2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_outT2.Size = New System.Drawing.Size(329, 20)
		Me.t_outT2.TabIndex = 5
		'
		't_outT3
		'
		Me.t_outT3.AcceptsReturn = True
		Me.t_outT3.BackColor = System.Drawing.SystemColors.Window
		Me.t_outT3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_outT3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_outT3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_outT3.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_outT3.Location = New System.Drawing.Point(36, 104)
		Me.t_outT3.MaxLength = 0
		Me.t_outT3.Name = "t_outT3"
		Me.t_outT3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_outT3.Size = New System.Drawing.Size(329, 20)
		Me.t_outT3.TabIndex = 4
		'
		't_outT4
		'
		Me.t_outT4.AcceptsReturn = True
		Me.t_outT4.BackColor = System.Drawing.SystemColors.Window
		Me.t_outT4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.t_outT4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_outT4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.t_outT4.ImeMode = System.Windows.Forms.ImeMode.Disable
		Me.t_outT4.Location = New System.Drawing.Point(36, 126)
		Me.t_outT4.MaxLength = 0
		Me.t_outT4.Name = "t_outT4"
		Me.t_outT4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_outT4.Size = New System.Drawing.Size(329, 20)
		Me.t_outT4.TabIndex = 3
		'
		'taiL17
		'
		Me.taiL17.BackColor = System.Drawing.Color.Transparent
		Me.taiL17.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL17.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL17.Location = New System.Drawing.Point(26, 154)
		Me.taiL17.Name = "taiL17"
		Me.taiL17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL17.Size = New System.Drawing.Size(98, 14)
		Me.taiL17.TabIndex = 32
		Me.taiL17.Text = "出力ファイル形式"
		'
		'taiL1
		'
		Me.taiL1.BackColor = System.Drawing.Color.Transparent
		Me.taiL1.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL1.Location = New System.Drawing.Point(84, 18)
		Me.taiL1.Name = "taiL1"
		Me.taiL1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL1.Size = New System.Drawing.Size(104, 14)
		Me.taiL1.TabIndex = 17
		Me.taiL1.Text = "出力先フォルダ"
		Me.taiL1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL3
		'
		Me.taiL3.BackColor = System.Drawing.Color.Transparent
		Me.taiL3.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL3.Location = New System.Drawing.Point(4, 42)
		Me.taiL3.Name = "taiL3"
		Me.taiL3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL3.Size = New System.Drawing.Size(28, 14)
		Me.taiL3.TabIndex = 16
		Me.taiL3.Text = "No1"
		Me.taiL3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL4
		'
		Me.taiL4.BackColor = System.Drawing.Color.Transparent
		Me.taiL4.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL4.Location = New System.Drawing.Point(4, 64)
		Me.taiL4.Name = "taiL4"
		Me.taiL4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL4.Size = New System.Drawing.Size(28, 14)
		Me.taiL4.TabIndex = 15
		Me.taiL4.Text = "No2"
		Me.taiL4.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL5
		'
		Me.taiL5.BackColor = System.Drawing.Color.Transparent
		Me.taiL5.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL5.Location = New System.Drawing.Point(4, 86)
		Me.taiL5.Name = "taiL5"
		Me.taiL5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL5.Size = New System.Drawing.Size(28, 14)
		Me.taiL5.TabIndex = 14
		Me.taiL5.Text = "No3"
		Me.taiL5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL6
		'
		Me.taiL6.BackColor = System.Drawing.Color.Transparent
		Me.taiL6.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL6.Location = New System.Drawing.Point(4, 108)
		Me.taiL6.Name = "taiL6"
		Me.taiL6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL6.Size = New System.Drawing.Size(28, 14)
		Me.taiL6.TabIndex = 13
		Me.taiL6.Text = "No4"
		Me.taiL6.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL7
		'
		Me.taiL7.BackColor = System.Drawing.Color.Transparent
		Me.taiL7.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL7.Location = New System.Drawing.Point(4, 130)
		Me.taiL7.Name = "taiL7"
		Me.taiL7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL7.Size = New System.Drawing.Size(28, 14)
		Me.taiL7.TabIndex = 12
		Me.taiL7.Text = "No5"
		Me.taiL7.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'taiL16
		'
		Me.taiL16.BackColor = System.Drawing.Color.Transparent
		Me.taiL16.Cursor = System.Windows.Forms.Cursors.Default
		Me.taiL16.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.taiL16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.taiL16.Location = New System.Drawing.Point(348, 18)
		Me.taiL16.Name = "taiL16"
		Me.taiL16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.taiL16.Size = New System.Drawing.Size(58, 16)
		Me.taiL16.TabIndex = 11
		Me.taiL16.Text = "自動印刷"
		Me.taiL16.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		't_owariC
		'
		Me.t_owariC.BackColor = System.Drawing.SystemColors.Control
		Me.t_owariC.Cursor = System.Windows.Forms.Cursors.Default
		Me.t_owariC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.t_owariC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.t_owariC.Location = New System.Drawing.Point(500, 600)
		Me.t_owariC.Name = "t_owariC"
		Me.t_owariC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_owariC.Size = New System.Drawing.Size(201, 24)
		Me.t_owariC.TabIndex = 1
		Me.t_owariC.Text = "終了"
		Me.t_owariC.UseVisualStyleBackColor = False
		'
		't_outFBD
		'
		Me.t_outFBD.RootFolder = System.Environment.SpecialFolder.MyComputer
		'
		'DX_taisetF
		'
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(708, 633)
        Me.Controls.Add(Me.deluxeP)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(204, 79)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DX_taisetF"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "薬袋設定"
        Me.deluxeP.ResumeLayout(False)
        Me.GB2.ResumeLayout(False)
        Me.GB2.PerformLayout()
        Me.GB3.ResumeLayout(False)
        Me.GB1.ResumeLayout(False)
        Me.GB1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
