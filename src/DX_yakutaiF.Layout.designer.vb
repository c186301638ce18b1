Partial Class DX_yakutaiF
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_yakutaiF))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.printB = New System.Windows.Forms.Button
		Me.touyo_gridB = New System.Windows.Forms.Button
		Me.hou_kaiC = New System.Windows.Forms.Button
		Me.updateB = New System.Windows.Forms.Button
		Me.d_CH0 = New System.Windows.Forms.CheckBox
		Me.t_CH0 = New System.Windows.Forms.CheckBox
		Me.outB = New System.Windows.Forms.Button
		Me.endB = New System.Windows.Forms.Button
		Me.setteiB = New System.Windows.Forms.Button
		Me.labelB = New System.Windows.Forms.Button
		Me.printRB0 = New System.Windows.Forms.RadioButton
		Me.y_kikimeT0 = New System.Windows.Forms.TextBox
		Me.y_taiT0 = New System.Windows.Forms.TextBox
		Me.houGB = New System.Windows.Forms.GroupBox
		Me.zengoCH = New System.Windows.Forms.CheckBox
		Me.hou_drCH = New System.Windows.Forms.CheckBox
		Me.hou_sizeCO = New System.Windows.Forms.ComboBox
		Me.houCO = New System.Windows.Forms.ComboBox
		Me.houCH5 = New System.Windows.Forms.CheckBox
		Me.houCH4 = New System.Windows.Forms.CheckBox
		Me.houCH3 = New System.Windows.Forms.CheckBox
		Me.houCH2 = New System.Windows.Forms.CheckBox
		Me.houCH1 = New System.Windows.Forms.CheckBox
		Me.houCH0 = New System.Windows.Forms.CheckBox
		Me.houL = New System.Windows.Forms.Label
		Me.y_sizeT0 = New System.Windows.Forms.TextBox
		Me.y_neruT0 = New System.Windows.Forms.TextBox
		Me.y_yuuT0 = New System.Windows.Forms.TextBox
		Me.y_hiruT0 = New System.Windows.Forms.TextBox
		Me.y_asaT0 = New System.Windows.Forms.TextBox
		Me.y_okiT0 = New System.Windows.Forms.TextBox
		Me.y_drugT0 = New System.Windows.Forms.TextBox
		Me.y_taniT0 = New System.Windows.Forms.TextBox
		Me.y_suuT0 = New System.Windows.Forms.TextBox
		Me.y_youhouT0 = New System.Windows.Forms.TextBox
		Me.y_zaiT0 = New System.Windows.Forms.TextBox
		Me.y_autoCH0 = New System.Windows.Forms.CheckBox
		Me.kihonT0 = New System.Windows.Forms.TextBox
		Me.kihonT1 = New System.Windows.Forms.TextBox
		Me.kihonT2 = New System.Windows.Forms.TextBox
		Me.yakutaiL20 = New System.Windows.Forms.Label
		Me.yakutaiL19 = New System.Windows.Forms.Label
		Me.yakutaiL18 = New System.Windows.Forms.Label
		Me.yakutaiL17 = New System.Windows.Forms.Label
		Me.yakutaiL16 = New System.Windows.Forms.Label
		Me.yakutaiL0 = New System.Windows.Forms.Label
		Me.yakutaiL1 = New System.Windows.Forms.Label
		Me.yakutaiL2 = New System.Windows.Forms.Label
		Me.yakutaiL3 = New System.Windows.Forms.Label
		Me.yakutaiL4 = New System.Windows.Forms.Label
		Me.yakutaiL5 = New System.Windows.Forms.Label
		Me.yakutaiL6 = New System.Windows.Forms.Label
		Me.yakutaiL7 = New System.Windows.Forms.Label
		Me.yakutaiL8 = New System.Windows.Forms.Label
		Me.yakutaiL9 = New System.Windows.Forms.Label
		Me.yakutaiL10 = New System.Windows.Forms.Label
		Me.yakutaiL11 = New System.Windows.Forms.Label
		Me.yakutaiL12 = New System.Windows.Forms.Label
		Me.yakutaiL14 = New System.Windows.Forms.Label
		Me.yakutaiL15 = New System.Windows.Forms.Label
		Me.y_noL0 = New System.Windows.Forms.Label
		Me.youhouL0 = New System.Windows.Forms.Label
		Me.bunhouL0 = New System.Windows.Forms.Label
		Me.l_youyouCH0 = New System.Windows.Forms.CheckBox
		Me.l_bunhouCH0 = New System.Windows.Forms.CheckBox
		Me.youhouL1 = New System.Windows.Forms.Label
		Me.youhouL2 = New System.Windows.Forms.Label
		Me.memoriCO0 = New System.Windows.Forms.ComboBox
		Me.senCO0 = New System.Windows.Forms.ComboBox
		Me.labelL = New System.Windows.Forms.Label
		Me.print_allB = New System.Windows.Forms.Button
		Me.yakutaiL13 = New System.Windows.Forms.Label
		Me.y_titleT0 = New System.Windows.Forms.TextBox
		Me.yakutaiL21 = New System.Windows.Forms.Label
		Me.this_pointB = New System.Windows.Forms.Button
		Me.this_pointCH = New System.Windows.Forms.CheckBox
		Me.kihonT3 = New System.Windows.Forms.TextBox
		Me.yakutaiL22 = New System.Windows.Forms.Label
		Me.houGB.SuspendLayout()
		Me.SuspendLayout()
		'
		'printB
		'
		Me.printB.BackColor = System.Drawing.SystemColors.Control
		Me.printB.Cursor = System.Windows.Forms.Cursors.Default
		Me.printB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.printB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.printB.Location = New System.Drawing.Point(194, 0)
		Me.printB.Name = "printB"
		Me.printB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.printB.Size = New System.Drawing.Size(72, 23)
		Me.printB.TabIndex = 59
		Me.printB.Text = "印刷(F3)"
		Me.ToolTip1.SetToolTip(Me.printB, "薬袋を印刷します。")
		Me.printB.UseVisualStyleBackColor = False
		'
		'touyo_gridB
		'
		Me.touyo_gridB.BackColor = System.Drawing.SystemColors.Control
		Me.touyo_gridB.Cursor = System.Windows.Forms.Cursors.Default
		Me.touyo_gridB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.touyo_gridB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.touyo_gridB.Location = New System.Drawing.Point(528, 0)
		Me.touyo_gridB.Name = "touyo_gridB"
		Me.touyo_gridB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.touyo_gridB.Size = New System.Drawing.Size(66, 23)
		Me.touyo_gridB.TabIndex = 56
		Me.touyo_gridB.Text = "投与表"
		Me.ToolTip1.SetToolTip(Me.touyo_gridB, "投与表を表示します。")
		Me.touyo_gridB.UseVisualStyleBackColor = False
		'
		'hou_kaiC
		'
		Me.hou_kaiC.BackColor = System.Drawing.SystemColors.Control
		Me.hou_kaiC.Cursor = System.Windows.Forms.Cursors.Default
		Me.hou_kaiC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.hou_kaiC.Location = New System.Drawing.Point(291, 14)
		Me.hou_kaiC.Name = "hou_kaiC"
		Me.hou_kaiC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.hou_kaiC.Size = New System.Drawing.Size(73, 22)
		Me.hou_kaiC.TabIndex = 50
		Me.hou_kaiC.Text = "一包解除"
		Me.ToolTip1.SetToolTip(Me.hou_kaiC, "一包化薬のT列のチェックを開放します。")
		Me.hou_kaiC.UseVisualStyleBackColor = False
		'
		'updateB
		'
		Me.updateB.BackColor = System.Drawing.SystemColors.Control
		Me.updateB.Cursor = System.Windows.Forms.Cursors.Default
		Me.updateB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.updateB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.updateB.Location = New System.Drawing.Point(50, 0)
		Me.updateB.Name = "updateB"
		Me.updateB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.updateB.Size = New System.Drawing.Size(72, 23)
		Me.updateB.TabIndex = 38
		Me.updateB.Text = "更新(F1)"
		Me.ToolTip1.SetToolTip(Me.updateB, "一包化の場合や、T・D項目を変更した場合にクリックします。")
		Me.updateB.UseVisualStyleBackColor = False
		'
		'd_CH0
		'
		Me.d_CH0.BackColor = System.Drawing.Color.White
		Me.d_CH0.Cursor = System.Windows.Forms.Cursors.Default
		Me.d_CH0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.d_CH0.Location = New System.Drawing.Point(454, 94)
		Me.d_CH0.Name = "d_CH0"
		Me.d_CH0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.d_CH0.Size = New System.Drawing.Size(13, 14)
		Me.d_CH0.TabIndex = 35
		Me.ToolTip1.SetToolTip(Me.d_CH0, "ここにチェックのある医薬品名を印刷します。")
		Me.d_CH0.UseVisualStyleBackColor = False
		'
		't_CH0
		'
		Me.t_CH0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.t_CH0.Cursor = System.Windows.Forms.Cursors.Default
		Me.t_CH0.ForeColor = System.Drawing.Color.Black
		Me.t_CH0.Location = New System.Drawing.Point(438, 94)
		Me.t_CH0.Name = "t_CH0"
		Me.t_CH0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.t_CH0.Size = New System.Drawing.Size(13, 15)
		Me.t_CH0.TabIndex = 34
		Me.ToolTip1.SetToolTip(Me.t_CH0, "個々にチェックの有る薬袋を印刷します。")
		Me.t_CH0.UseVisualStyleBackColor = False
		'
		'outB
		'
		Me.outB.BackColor = System.Drawing.SystemColors.Control
		Me.outB.Cursor = System.Windows.Forms.Cursors.Default
		Me.outB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.outB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.outB.Location = New System.Drawing.Point(122, 0)
		Me.outB.Name = "outB"
		Me.outB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.outB.Size = New System.Drawing.Size(72, 23)
		Me.outB.TabIndex = 33
		Me.outB.Text = "出力(F2)"
		Me.ToolTip1.SetToolTip(Me.outB, "設定されたフォルダに、薬袋印刷コードを出力します。")
		Me.outB.UseVisualStyleBackColor = False
		'
		'endB
		'
		Me.endB.BackColor = System.Drawing.SystemColors.Control
		Me.endB.Cursor = System.Windows.Forms.Cursors.Default
		Me.endB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.endB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.endB.Location = New System.Drawing.Point(266, 0)
		Me.endB.Name = "endB"
		Me.endB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.endB.Size = New System.Drawing.Size(72, 23)
		Me.endB.TabIndex = 32
		Me.endB.Text = "終了(F4)"
		Me.ToolTip1.SetToolTip(Me.endB, "薬袋印刷画面を閉じます。")
		Me.endB.UseVisualStyleBackColor = False
		'
		'setteiB
		'
		Me.setteiB.BackColor = System.Drawing.SystemColors.Control
		Me.setteiB.Cursor = System.Windows.Forms.Cursors.Default
		Me.setteiB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.setteiB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.setteiB.Location = New System.Drawing.Point(0, 0)
		Me.setteiB.Name = "setteiB"
		Me.setteiB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.setteiB.Size = New System.Drawing.Size(50, 23)
		Me.setteiB.TabIndex = 31
		Me.setteiB.Text = "設定"
		Me.ToolTip1.SetToolTip(Me.setteiB, "薬袋印刷設定画面を表示します。")
		Me.setteiB.UseVisualStyleBackColor = False
		'
		'labelB
		'
		Me.labelB.BackColor = System.Drawing.SystemColors.Control
		Me.labelB.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.labelB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labelB.Location = New System.Drawing.Point(446, 0)
		Me.labelB.Name = "labelB"
		Me.labelB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelB.Size = New System.Drawing.Size(82, 23)
		Me.labelB.TabIndex = 60
		Me.labelB.Text = "ラベル印刷"
		Me.ToolTip1.SetToolTip(Me.labelB, "ラベル印刷画面を表示します。")
		Me.labelB.UseVisualStyleBackColor = False
		'
		'printRB0
		'
		Me.printRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.printRB0.Cursor = System.Windows.Forms.Cursors.Default
		Me.printRB0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.printRB0.Location = New System.Drawing.Point(4, 92)
		Me.printRB0.Name = "printRB0"
		Me.printRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.printRB0.Size = New System.Drawing.Size(15, 17)
		Me.printRB0.TabIndex = 58
		Me.printRB0.TabStop = True
		Me.printRB0.Text = "Option1"
		Me.printRB0.UseVisualStyleBackColor = False
		'
		'y_kikimeT0
		'
		Me.y_kikimeT0.AcceptsReturn = True
		Me.y_kikimeT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.y_kikimeT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_kikimeT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_kikimeT0.Location = New System.Drawing.Point(656, 90)
		Me.y_kikimeT0.MaxLength = 0
		Me.y_kikimeT0.Name = "y_kikimeT0"
		Me.y_kikimeT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_kikimeT0.Size = New System.Drawing.Size(112, 19)
		Me.y_kikimeT0.TabIndex = 54
		Me.y_kikimeT0.Text = "Text1"
		'
		'y_taiT0
		'
		Me.y_taiT0.AcceptsReturn = True
		Me.y_taiT0.BackColor = System.Drawing.SystemColors.Window
		Me.y_taiT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_taiT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_taiT0.Location = New System.Drawing.Point(60, 90)
		Me.y_taiT0.MaxLength = 0
		Me.y_taiT0.Name = "y_taiT0"
		Me.y_taiT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_taiT0.Size = New System.Drawing.Size(17, 19)
		Me.y_taiT0.TabIndex = 52
		Me.y_taiT0.Text = "Text1"
		Me.y_taiT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'houGB
		'
		Me.houGB.BackColor = System.Drawing.SystemColors.Control
		Me.houGB.Controls.Add(Me.zengoCH)
		Me.houGB.Controls.Add(Me.hou_drCH)
		Me.houGB.Controls.Add(Me.hou_kaiC)
		Me.houGB.Controls.Add(Me.hou_sizeCO)
		Me.houGB.Controls.Add(Me.houCO)
		Me.houGB.Controls.Add(Me.houCH5)
		Me.houGB.Controls.Add(Me.houCH4)
		Me.houGB.Controls.Add(Me.houCH3)
		Me.houGB.Controls.Add(Me.houCH2)
		Me.houGB.Controls.Add(Me.houCH1)
		Me.houGB.Controls.Add(Me.houCH0)
		Me.houGB.Controls.Add(Me.houL)
		Me.houGB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.houGB.Location = New System.Drawing.Point(610, 2)
		Me.houGB.Name = "houGB"
		Me.houGB.Padding = New System.Windows.Forms.Padding(0)
		Me.houGB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.houGB.Size = New System.Drawing.Size(367, 65)
		Me.houGB.TabIndex = 40
		Me.houGB.TabStop = False
		Me.houGB.Text = "一包化(印刷薬袋にチェック)"
		'
		'zengoCH
		'
		Me.zengoCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.zengoCH.Checked = True
		Me.zengoCH.CheckState = System.Windows.Forms.CheckState.Checked
		Me.zengoCH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.zengoCH.Location = New System.Drawing.Point(235, 40)
		Me.zengoCH.Name = "zengoCH"
		Me.zengoCH.Size = New System.Drawing.Size(49, 17)
		Me.zengoCH.TabIndex = 52
		Me.zengoCH.Text = "前後"
		Me.zengoCH.UseVisualStyleBackColor = True
		'
		'hou_drCH
		'
		Me.hou_drCH.BackColor = System.Drawing.SystemColors.Control
		Me.hou_drCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.hou_drCH.Checked = True
		Me.hou_drCH.CheckState = System.Windows.Forms.CheckState.Checked
		Me.hou_drCH.Cursor = System.Windows.Forms.Cursors.Default
		Me.hou_drCH.ForeColor = System.Drawing.SystemColors.ControlText
		Me.hou_drCH.Location = New System.Drawing.Point(207, 15)
		Me.hou_drCH.Name = "hou_drCH"
		Me.hou_drCH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.hou_drCH.Size = New System.Drawing.Size(77, 20)
		Me.hou_drCH.TabIndex = 51
		Me.hou_drCH.Text = "薬名出力"
		Me.hou_drCH.UseVisualStyleBackColor = False
		'
		'hou_sizeCO
		'
		Me.hou_sizeCO.BackColor = System.Drawing.SystemColors.Window
		Me.hou_sizeCO.Cursor = System.Windows.Forms.Cursors.Default
		Me.hou_sizeCO.ForeColor = System.Drawing.SystemColors.WindowText
		Me.hou_sizeCO.Location = New System.Drawing.Point(325, 38)
		Me.hou_sizeCO.Name = "hou_sizeCO"
		Me.hou_sizeCO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.hou_sizeCO.Size = New System.Drawing.Size(39, 20)
		Me.hou_sizeCO.TabIndex = 49
		'
		'houCO
		'
		Me.houCO.BackColor = System.Drawing.SystemColors.Window
		Me.houCO.Cursor = System.Windows.Forms.Cursors.Default
		Me.houCO.ForeColor = System.Drawing.SystemColors.WindowText
		Me.houCO.Location = New System.Drawing.Point(28, 38)
		Me.houCO.Name = "houCO"
		Me.houCO.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.houCO.Size = New System.Drawing.Size(201, 20)
		Me.houCO.TabIndex = 47
		'
		'houCH5
		'
		Me.houCH5.BackColor = System.Drawing.SystemColors.Control
		Me.houCH5.Cursor = System.Windows.Forms.Cursors.Default
		Me.houCH5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.houCH5.Location = New System.Drawing.Point(10, 40)
		Me.houCH5.Name = "houCH5"
		Me.houCH5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.houCH5.Size = New System.Drawing.Size(15, 17)
		Me.houCH5.TabIndex = 46
		Me.houCH5.Text = "起"
		Me.houCH5.UseVisualStyleBackColor = False
		'
		'houCH4
		'
		Me.houCH4.BackColor = System.Drawing.SystemColors.Control
		Me.houCH4.Cursor = System.Windows.Forms.Cursors.Default
		Me.houCH4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.houCH4.Location = New System.Drawing.Point(166, 16)
		Me.houCH4.Name = "houCH4"
		Me.houCH4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.houCH4.Size = New System.Drawing.Size(35, 19)
		Me.houCH4.TabIndex = 45
		Me.houCH4.Text = "寝"
		Me.houCH4.UseVisualStyleBackColor = False
		'
		'houCH3
		'
		Me.houCH3.BackColor = System.Drawing.SystemColors.Control
		Me.houCH3.Cursor = System.Windows.Forms.Cursors.Default
		Me.houCH3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.houCH3.Location = New System.Drawing.Point(127, 16)
		Me.houCH3.Name = "houCH3"
		Me.houCH3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.houCH3.Size = New System.Drawing.Size(35, 19)
		Me.houCH3.TabIndex = 44
		Me.houCH3.Text = "夕"
		Me.houCH3.UseVisualStyleBackColor = False
		'
		'houCH2
		'
		Me.houCH2.BackColor = System.Drawing.SystemColors.Control
		Me.houCH2.Cursor = System.Windows.Forms.Cursors.Default
		Me.houCH2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.houCH2.Location = New System.Drawing.Point(88, 16)
		Me.houCH2.Name = "houCH2"
		Me.houCH2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.houCH2.Size = New System.Drawing.Size(35, 19)
		Me.houCH2.TabIndex = 43
		Me.houCH2.Text = "昼"
		Me.houCH2.UseVisualStyleBackColor = False
		'
		'houCH1
		'
		Me.houCH1.BackColor = System.Drawing.SystemColors.Control
		Me.houCH1.Cursor = System.Windows.Forms.Cursors.Default
		Me.houCH1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.houCH1.Location = New System.Drawing.Point(49, 16)
		Me.houCH1.Name = "houCH1"
		Me.houCH1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.houCH1.Size = New System.Drawing.Size(35, 19)
		Me.houCH1.TabIndex = 42
		Me.houCH1.Text = "朝"
		Me.houCH1.UseVisualStyleBackColor = False
		'
		'houCH0
		'
		Me.houCH0.BackColor = System.Drawing.SystemColors.Control
		Me.houCH0.Cursor = System.Windows.Forms.Cursors.Default
		Me.houCH0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.houCH0.Location = New System.Drawing.Point(10, 16)
		Me.houCH0.Name = "houCH0"
		Me.houCH0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.houCH0.Size = New System.Drawing.Size(35, 19)
		Me.houCH0.TabIndex = 41
		Me.houCH0.Text = "起"
		Me.houCH0.UseVisualStyleBackColor = False
		'
		'houL
		'
		Me.houL.BackColor = System.Drawing.SystemColors.Control
		Me.houL.Cursor = System.Windows.Forms.Cursors.Default
		Me.houL.ForeColor = System.Drawing.SystemColors.ControlText
		Me.houL.Location = New System.Drawing.Point(287, 42)
		Me.houL.Name = "houL"
		Me.houL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.houL.Size = New System.Drawing.Size(37, 15)
		Me.houL.TabIndex = 48
		Me.houL.Text = "サイズ"
		Me.houL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'y_sizeT0
		'
		Me.y_sizeT0.AcceptsReturn = True
		Me.y_sizeT0.BackColor = System.Drawing.SystemColors.Window
		Me.y_sizeT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_sizeT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_sizeT0.Location = New System.Drawing.Point(40, 90)
		Me.y_sizeT0.MaxLength = 0
		Me.y_sizeT0.Name = "y_sizeT0"
		Me.y_sizeT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_sizeT0.Size = New System.Drawing.Size(18, 19)
		Me.y_sizeT0.TabIndex = 39
		Me.y_sizeT0.Text = "Text1"
		Me.y_sizeT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'y_neruT0
		'
		Me.y_neruT0.AcceptsReturn = True
		Me.y_neruT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.y_neruT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_neruT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_neruT0.Location = New System.Drawing.Point(884, 90)
		Me.y_neruT0.MaxLength = 0
		Me.y_neruT0.Name = "y_neruT0"
		Me.y_neruT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_neruT0.Size = New System.Drawing.Size(23, 19)
		Me.y_neruT0.TabIndex = 30
		Me.y_neruT0.Text = "Text1"
		Me.y_neruT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'y_yuuT0
		'
		Me.y_yuuT0.AcceptsReturn = True
		Me.y_yuuT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.y_yuuT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_yuuT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_yuuT0.Location = New System.Drawing.Point(860, 90)
		Me.y_yuuT0.MaxLength = 0
		Me.y_yuuT0.Name = "y_yuuT0"
		Me.y_yuuT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_yuuT0.Size = New System.Drawing.Size(23, 19)
		Me.y_yuuT0.TabIndex = 29
		Me.y_yuuT0.Text = "Text1"
		Me.y_yuuT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'y_hiruT0
		'
		Me.y_hiruT0.AcceptsReturn = True
		Me.y_hiruT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.y_hiruT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_hiruT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_hiruT0.Location = New System.Drawing.Point(836, 90)
		Me.y_hiruT0.MaxLength = 0
		Me.y_hiruT0.Name = "y_hiruT0"
		Me.y_hiruT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_hiruT0.Size = New System.Drawing.Size(23, 19)
		Me.y_hiruT0.TabIndex = 28
		Me.y_hiruT0.Text = "Text1"
		Me.y_hiruT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'y_asaT0
		'
		Me.y_asaT0.AcceptsReturn = True
		Me.y_asaT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.y_asaT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_asaT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_asaT0.Location = New System.Drawing.Point(812, 90)
		Me.y_asaT0.MaxLength = 0
		Me.y_asaT0.Name = "y_asaT0"
		Me.y_asaT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_asaT0.Size = New System.Drawing.Size(23, 19)
		Me.y_asaT0.TabIndex = 27
		Me.y_asaT0.Text = "Text1"
		Me.y_asaT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'y_okiT0
		'
		Me.y_okiT0.AcceptsReturn = True
		Me.y_okiT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.y_okiT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_okiT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_okiT0.Location = New System.Drawing.Point(770, 90)
		Me.y_okiT0.MaxLength = 0
		Me.y_okiT0.Name = "y_okiT0"
		Me.y_okiT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_okiT0.Size = New System.Drawing.Size(41, 19)
		Me.y_okiT0.TabIndex = 26
		Me.y_okiT0.Text = "Text1"
		Me.y_okiT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'y_drugT0
		'
		Me.y_drugT0.AcceptsReturn = True
		Me.y_drugT0.BackColor = System.Drawing.Color.White
		Me.y_drugT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_drugT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_drugT0.Location = New System.Drawing.Point(490, 90)
		Me.y_drugT0.MaxLength = 0
		Me.y_drugT0.Name = "y_drugT0"
		Me.y_drugT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_drugT0.Size = New System.Drawing.Size(164, 19)
		Me.y_drugT0.TabIndex = 25
		Me.y_drugT0.Text = "Text1"
		'
		'y_taniT0
		'
		Me.y_taniT0.AcceptsReturn = True
		Me.y_taniT0.BackColor = System.Drawing.SystemColors.Window
		Me.y_taniT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_taniT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_taniT0.Location = New System.Drawing.Point(300, 90)
		Me.y_taniT0.MaxLength = 0
		Me.y_taniT0.Name = "y_taniT0"
		Me.y_taniT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_taniT0.Size = New System.Drawing.Size(33, 19)
		Me.y_taniT0.TabIndex = 24
		Me.y_taniT0.Text = "Text1"
		'
		'y_suuT0
		'
		Me.y_suuT0.AcceptsReturn = True
		Me.y_suuT0.BackColor = System.Drawing.SystemColors.Window
		Me.y_suuT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_suuT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_suuT0.Location = New System.Drawing.Point(260, 90)
		Me.y_suuT0.MaxLength = 0
		Me.y_suuT0.Name = "y_suuT0"
		Me.y_suuT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_suuT0.Size = New System.Drawing.Size(39, 19)
		Me.y_suuT0.TabIndex = 23
		Me.y_suuT0.Text = "Text1"
		Me.y_suuT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'y_youhouT0
		'
		Me.y_youhouT0.AcceptsReturn = True
		Me.y_youhouT0.BackColor = System.Drawing.SystemColors.Window
		Me.y_youhouT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_youhouT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_youhouT0.Location = New System.Drawing.Point(114, 90)
		Me.y_youhouT0.MaxLength = 0
		Me.y_youhouT0.Name = "y_youhouT0"
		Me.y_youhouT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_youhouT0.Size = New System.Drawing.Size(145, 19)
		Me.y_youhouT0.TabIndex = 22
		Me.y_youhouT0.Text = "Text1"
		'
		'y_zaiT0
		'
		Me.y_zaiT0.AcceptsReturn = True
		Me.y_zaiT0.BackColor = System.Drawing.SystemColors.Window
		Me.y_zaiT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_zaiT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_zaiT0.Location = New System.Drawing.Point(78, 90)
		Me.y_zaiT0.MaxLength = 0
		Me.y_zaiT0.Name = "y_zaiT0"
		Me.y_zaiT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_zaiT0.Size = New System.Drawing.Size(35, 19)
		Me.y_zaiT0.TabIndex = 21
		Me.y_zaiT0.Text = "Text1"
		'
		'y_autoCH0
		'
		Me.y_autoCH0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.y_autoCH0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.y_autoCH0.Cursor = System.Windows.Forms.Cursors.Default
		Me.y_autoCH0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.y_autoCH0.Location = New System.Drawing.Point(24, 92)
		Me.y_autoCH0.Name = "y_autoCH0"
		Me.y_autoCH0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_autoCH0.Size = New System.Drawing.Size(15, 17)
		Me.y_autoCH0.TabIndex = 20
		Me.y_autoCH0.UseVisualStyleBackColor = False
		'
		'kihonT0
		'
		Me.kihonT0.AcceptsReturn = True
		Me.kihonT0.BackColor = System.Drawing.SystemColors.Window
		Me.kihonT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.kihonT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.kihonT0.Location = New System.Drawing.Point(58, 26)
		Me.kihonT0.MaxLength = 0
		Me.kihonT0.Name = "kihonT0"
		Me.kihonT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.kihonT0.Size = New System.Drawing.Size(93, 19)
		Me.kihonT0.TabIndex = 2
		Me.kihonT0.Text = "Text1"
		'
		'kihonT1
		'
		Me.kihonT1.AcceptsReturn = True
		Me.kihonT1.BackColor = System.Drawing.SystemColors.Window
		Me.kihonT1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.kihonT1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.kihonT1.Location = New System.Drawing.Point(222, 26)
		Me.kihonT1.MaxLength = 0
		Me.kihonT1.Name = "kihonT1"
		Me.kihonT1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.kihonT1.Size = New System.Drawing.Size(93, 19)
		Me.kihonT1.TabIndex = 1
		Me.kihonT1.Text = "Text1"
		'
		'kihonT2
		'
		Me.kihonT2.AcceptsReturn = True
		Me.kihonT2.BackColor = System.Drawing.SystemColors.Window
		Me.kihonT2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.kihonT2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.kihonT2.Location = New System.Drawing.Point(222, 46)
		Me.kihonT2.MaxLength = 0
		Me.kihonT2.Name = "kihonT2"
		Me.kihonT2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.kihonT2.Size = New System.Drawing.Size(93, 19)
		Me.kihonT2.TabIndex = 0
		Me.kihonT2.Text = "Text1"
		'
		'yakutaiL20
		'
		Me.yakutaiL20.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL20.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL20.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.yakutaiL20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.yakutaiL20.Location = New System.Drawing.Point(2, 56)
		Me.yakutaiL20.Name = "yakutaiL20"
		Me.yakutaiL20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL20.Size = New System.Drawing.Size(19, 35)
		Me.yakutaiL20.TabIndex = 57
		Me.yakutaiL20.Text = "印刷"
		'
		'yakutaiL19
		'
		Me.yakutaiL19.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL19.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL19.Location = New System.Drawing.Point(692, 74)
		Me.yakutaiL19.Name = "yakutaiL19"
		Me.yakutaiL19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL19.Size = New System.Drawing.Size(57, 17)
		Me.yakutaiL19.TabIndex = 55
		Me.yakutaiL19.Text = "効能    "
		'
		'yakutaiL18
		'
		Me.yakutaiL18.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL18.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL18.Location = New System.Drawing.Point(60, 62)
		Me.yakutaiL18.Name = "yakutaiL18"
		Me.yakutaiL18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL18.Size = New System.Drawing.Size(18, 27)
		Me.yakutaiL18.TabIndex = 53
		Me.yakutaiL18.Text = "薬名印刷"
		'
		'yakutaiL17
		'
		Me.yakutaiL17.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL17.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL17.Location = New System.Drawing.Point(454, 74)
		Me.yakutaiL17.Name = "yakutaiL17"
		Me.yakutaiL17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL17.Size = New System.Drawing.Size(11, 15)
		Me.yakutaiL17.TabIndex = 37
		Me.yakutaiL17.Text = "D"
		'
		'yakutaiL16
		'
		Me.yakutaiL16.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL16.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL16.Location = New System.Drawing.Point(438, 74)
		Me.yakutaiL16.Name = "yakutaiL16"
		Me.yakutaiL16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL16.Size = New System.Drawing.Size(13, 15)
		Me.yakutaiL16.TabIndex = 36
		Me.yakutaiL16.Text = "T"
		'
		'yakutaiL0
		'
		Me.yakutaiL0.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL0.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL0.Location = New System.Drawing.Point(0, 26)
		Me.yakutaiL0.Name = "yakutaiL0"
		Me.yakutaiL0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL0.Size = New System.Drawing.Size(59, 19)
		Me.yakutaiL0.TabIndex = 19
		Me.yakutaiL0.Text = "患者氏名"
		Me.yakutaiL0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'yakutaiL1
		'
		Me.yakutaiL1.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL1.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL1.Location = New System.Drawing.Point(156, 26)
		Me.yakutaiL1.Name = "yakutaiL1"
		Me.yakutaiL1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL1.Size = New System.Drawing.Size(65, 19)
		Me.yakutaiL1.TabIndex = 18
		Me.yakutaiL1.Text = "調剤年月日"
		Me.yakutaiL1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'yakutaiL2
		'
		Me.yakutaiL2.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL2.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL2.Location = New System.Drawing.Point(178, 46)
		Me.yakutaiL2.Name = "yakutaiL2"
		Me.yakutaiL2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL2.Size = New System.Drawing.Size(43, 19)
		Me.yakutaiL2.TabIndex = 17
		Me.yakutaiL2.Text = "薬剤師"
		Me.yakutaiL2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'yakutaiL3
		'
		Me.yakutaiL3.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL3.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL3.Location = New System.Drawing.Point(468, 74)
		Me.yakutaiL3.Name = "yakutaiL3"
		Me.yakutaiL3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL3.Size = New System.Drawing.Size(19, 15)
		Me.yakutaiL3.TabIndex = 16
		Me.yakutaiL3.Text = "No"
		'
		'yakutaiL4
		'
		Me.yakutaiL4.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL4.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL4.Location = New System.Drawing.Point(24, 62)
		Me.yakutaiL4.Name = "yakutaiL4"
		Me.yakutaiL4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL4.Size = New System.Drawing.Size(16, 25)
		Me.yakutaiL4.TabIndex = 15
		Me.yakutaiL4.Text = "自動印刷"
		'
		'yakutaiL5
		'
		Me.yakutaiL5.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL5.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL5.Location = New System.Drawing.Point(42, 62)
		Me.yakutaiL5.Name = "yakutaiL5"
		Me.yakutaiL5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL5.Size = New System.Drawing.Size(15, 27)
		Me.yakutaiL5.TabIndex = 14
		Me.yakutaiL5.Text = "用紙"
		'
		'yakutaiL6
		'
		Me.yakutaiL6.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL6.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL6.Location = New System.Drawing.Point(80, 74)
		Me.yakutaiL6.Name = "yakutaiL6"
		Me.yakutaiL6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL6.Size = New System.Drawing.Size(35, 15)
		Me.yakutaiL6.TabIndex = 13
		Me.yakutaiL6.Text = "剤型"
		'
		'yakutaiL7
		'
		Me.yakutaiL7.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL7.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL7.Location = New System.Drawing.Point(172, 74)
		Me.yakutaiL7.Name = "yakutaiL7"
		Me.yakutaiL7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL7.Size = New System.Drawing.Size(37, 15)
		Me.yakutaiL7.TabIndex = 12
		Me.yakutaiL7.Text = "用法"
		'
		'yakutaiL8
		'
		Me.yakutaiL8.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL8.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL8.Location = New System.Drawing.Point(258, 74)
		Me.yakutaiL8.Name = "yakutaiL8"
		Me.yakutaiL8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL8.Size = New System.Drawing.Size(44, 14)
		Me.yakutaiL8.TabIndex = 11
		Me.yakutaiL8.Text = "処方数"
		'
		'yakutaiL9
		'
		Me.yakutaiL9.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL9.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL9.Location = New System.Drawing.Point(300, 74)
		Me.yakutaiL9.Name = "yakutaiL9"
		Me.yakutaiL9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL9.Size = New System.Drawing.Size(30, 14)
		Me.yakutaiL9.TabIndex = 10
		Me.yakutaiL9.Text = "単位"
		'
		'yakutaiL10
		'
		Me.yakutaiL10.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL10.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL10.Location = New System.Drawing.Point(538, 74)
		Me.yakutaiL10.Name = "yakutaiL10"
		Me.yakutaiL10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL10.Size = New System.Drawing.Size(57, 15)
		Me.yakutaiL10.TabIndex = 9
		Me.yakutaiL10.Text = "医薬品名"
		'
		'yakutaiL11
		'
		Me.yakutaiL11.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL11.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL11.Location = New System.Drawing.Point(762, 74)
		Me.yakutaiL11.Name = "yakutaiL11"
		Me.yakutaiL11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL11.Size = New System.Drawing.Size(54, 14)
		Me.yakutaiL11.TabIndex = 8
		Me.yakutaiL11.Text = "起又は量"
		'
		'yakutaiL12
		'
		Me.yakutaiL12.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL12.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL12.Location = New System.Drawing.Point(818, 74)
		Me.yakutaiL12.Name = "yakutaiL12"
		Me.yakutaiL12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL12.Size = New System.Drawing.Size(18, 14)
		Me.yakutaiL12.TabIndex = 7
		Me.yakutaiL12.Text = "朝"
		'
		'yakutaiL14
		'
		Me.yakutaiL14.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL14.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL14.Location = New System.Drawing.Point(864, 74)
		Me.yakutaiL14.Name = "yakutaiL14"
		Me.yakutaiL14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL14.Size = New System.Drawing.Size(18, 14)
		Me.yakutaiL14.TabIndex = 5
		Me.yakutaiL14.Text = "夕"
		'
		'yakutaiL15
		'
		Me.yakutaiL15.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL15.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL15.Location = New System.Drawing.Point(888, 74)
		Me.yakutaiL15.Name = "yakutaiL15"
		Me.yakutaiL15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL15.Size = New System.Drawing.Size(18, 14)
		Me.yakutaiL15.TabIndex = 4
		Me.yakutaiL15.Text = "寝"
		'
		'y_noL0
		'
		Me.y_noL0.BackColor = System.Drawing.Color.White
		Me.y_noL0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.y_noL0.Cursor = System.Windows.Forms.Cursors.Default
		Me.y_noL0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.y_noL0.Location = New System.Drawing.Point(468, 90)
		Me.y_noL0.Name = "y_noL0"
		Me.y_noL0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_noL0.Size = New System.Drawing.Size(20, 18)
		Me.y_noL0.TabIndex = 3
		Me.y_noL0.Text = "Label1"
		Me.y_noL0.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'youhouL0
		'
		Me.youhouL0.BackColor = System.Drawing.Color.Transparent
		Me.youhouL0.Cursor = System.Windows.Forms.Cursors.Default
		Me.youhouL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.youhouL0.Location = New System.Drawing.Point(332, 64)
		Me.youhouL0.Name = "youhouL0"
		Me.youhouL0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.youhouL0.Size = New System.Drawing.Size(18, 26)
		Me.youhouL0.TabIndex = 61
		Me.youhouL0.Text = "用法"
		'
		'bunhouL0
		'
		Me.bunhouL0.BackColor = System.Drawing.Color.Transparent
		Me.bunhouL0.Cursor = System.Windows.Forms.Cursors.Default
		Me.bunhouL0.ForeColor = System.Drawing.Color.Purple
		Me.bunhouL0.Location = New System.Drawing.Point(420, 64)
		Me.bunhouL0.Name = "bunhouL0"
		Me.bunhouL0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.bunhouL0.Size = New System.Drawing.Size(16, 26)
		Me.bunhouL0.TabIndex = 62
		Me.bunhouL0.Text = "分包"
		'
		'l_youyouCH0
		'
		Me.l_youyouCH0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.l_youyouCH0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.l_youyouCH0.Cursor = System.Windows.Forms.Cursors.Default
		Me.l_youyouCH0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.l_youyouCH0.Location = New System.Drawing.Point(334, 92)
		Me.l_youyouCH0.Name = "l_youyouCH0"
		Me.l_youyouCH0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.l_youyouCH0.Size = New System.Drawing.Size(16, 16)
		Me.l_youyouCH0.TabIndex = 63
		Me.l_youyouCH0.UseVisualStyleBackColor = False
		'
		'l_bunhouCH0
		'
		Me.l_bunhouCH0.BackColor = System.Drawing.Color.Purple
		Me.l_bunhouCH0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.l_bunhouCH0.Cursor = System.Windows.Forms.Cursors.Default
		Me.l_bunhouCH0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.l_bunhouCH0.Location = New System.Drawing.Point(420, 92)
		Me.l_bunhouCH0.Name = "l_bunhouCH0"
		Me.l_bunhouCH0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.l_bunhouCH0.Size = New System.Drawing.Size(16, 16)
		Me.l_bunhouCH0.TabIndex = 64
		Me.l_bunhouCH0.UseVisualStyleBackColor = False
		'
		'youhouL1
		'
		Me.youhouL1.BackColor = System.Drawing.Color.Transparent
		Me.youhouL1.Cursor = System.Windows.Forms.Cursors.Default
		Me.youhouL1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.youhouL1.Location = New System.Drawing.Point(352, 64)
		Me.youhouL1.Name = "youhouL1"
		Me.youhouL1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.youhouL1.Size = New System.Drawing.Size(30, 26)
		Me.youhouL1.TabIndex = 65
		Me.youhouL1.Text = "目盛番数"
		'
		'youhouL2
		'
		Me.youhouL2.BackColor = System.Drawing.Color.Transparent
		Me.youhouL2.Cursor = System.Windows.Forms.Cursors.Default
		Me.youhouL2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.youhouL2.Location = New System.Drawing.Point(386, 64)
		Me.youhouL2.Name = "youhouL2"
		Me.youhouL2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.youhouL2.Size = New System.Drawing.Size(30, 26)
		Me.youhouL2.TabIndex = 66
		Me.youhouL2.Text = "１回線量"
		'
		'memoriCO0
		'
		Me.memoriCO0.BackColor = System.Drawing.SystemColors.Window
		Me.memoriCO0.Cursor = System.Windows.Forms.Cursors.Default
		Me.memoriCO0.DropDownWidth = 50
		Me.memoriCO0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.memoriCO0.Location = New System.Drawing.Point(350, 90)
		Me.memoriCO0.Name = "memoriCO0"
		Me.memoriCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.memoriCO0.Size = New System.Drawing.Size(36, 20)
		Me.memoriCO0.TabIndex = 67
		'
		'senCO0
		'
		Me.senCO0.BackColor = System.Drawing.SystemColors.Window
		Me.senCO0.Cursor = System.Windows.Forms.Cursors.Default
		Me.senCO0.DropDownWidth = 50
		Me.senCO0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.senCO0.Location = New System.Drawing.Point(384, 90)
		Me.senCO0.Name = "senCO0"
		Me.senCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.senCO0.Size = New System.Drawing.Size(36, 20)
		Me.senCO0.TabIndex = 68
		'
		'labelL
		'
		Me.labelL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.labelL.Cursor = System.Windows.Forms.Cursors.Default
		Me.labelL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.labelL.Location = New System.Drawing.Point(330, 50)
		Me.labelL.Name = "labelL"
		Me.labelL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labelL.Size = New System.Drawing.Size(106, 12)
		Me.labelL.TabIndex = 69
		Me.labelL.Text = "ラベル印刷"
		Me.labelL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'print_allB
		'
		Me.print_allB.BackColor = System.Drawing.SystemColors.Control
		Me.print_allB.Cursor = System.Windows.Forms.Cursors.Default
		Me.print_allB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.print_allB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.print_allB.Location = New System.Drawing.Point(338, 0)
		Me.print_allB.Name = "print_allB"
		Me.print_allB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.print_allB.Size = New System.Drawing.Size(108, 23)
		Me.print_allB.TabIndex = 70
		Me.print_allB.Text = "全薬袋印刷(F5)"
		Me.print_allB.UseVisualStyleBackColor = False
		'
		'yakutaiL13
		'
		Me.yakutaiL13.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL13.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL13.Location = New System.Drawing.Point(840, 74)
		Me.yakutaiL13.Name = "yakutaiL13"
		Me.yakutaiL13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL13.Size = New System.Drawing.Size(18, 14)
		Me.yakutaiL13.TabIndex = 6
		Me.yakutaiL13.Text = "昼"
		'
		'y_titleT0
		'
		Me.y_titleT0.AcceptsReturn = True
		Me.y_titleT0.BackColor = System.Drawing.Color.White
		Me.y_titleT0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.y_titleT0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.y_titleT0.ImeMode = System.Windows.Forms.ImeMode.Hiragana
		Me.y_titleT0.Location = New System.Drawing.Point(908, 90)
		Me.y_titleT0.MaxLength = 0
		Me.y_titleT0.Name = "y_titleT0"
		Me.y_titleT0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.y_titleT0.Size = New System.Drawing.Size(72, 19)
		Me.y_titleT0.TabIndex = 71
		Me.y_titleT0.Text = "Text1"
		'
		'yakutaiL21
		'
		Me.yakutaiL21.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL21.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL21.Location = New System.Drawing.Point(912, 74)
		Me.yakutaiL21.Name = "yakutaiL21"
		Me.yakutaiL21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL21.Size = New System.Drawing.Size(62, 16)
		Me.yakutaiL21.TabIndex = 72
		Me.yakutaiL21.Text = "サブタイトル"
		'
		'this_pointB
		'
		Me.this_pointB.BackColor = System.Drawing.SystemColors.Control
		Me.this_pointB.Cursor = System.Windows.Forms.Cursors.Default
		Me.this_pointB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.this_pointB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.this_pointB.Location = New System.Drawing.Point(456, 46)
		Me.this_pointB.Name = "this_pointB"
		Me.this_pointB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.this_pointB.Size = New System.Drawing.Size(82, 23)
		Me.this_pointB.TabIndex = 73
		Me.this_pointB.Text = "服用時別"
		Me.this_pointB.UseVisualStyleBackColor = False
		'
		'this_pointCH
		'
		Me.this_pointCH.Checked = True
		Me.this_pointCH.CheckState = System.Windows.Forms.CheckState.Checked
		Me.this_pointCH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.this_pointCH.Location = New System.Drawing.Point(540, 50)
		Me.this_pointCH.Name = "this_pointCH"
		Me.this_pointCH.Size = New System.Drawing.Size(60, 16)
		Me.this_pointCH.TabIndex = 74
		Me.this_pointCH.Text = "数量別"
		Me.this_pointCH.UseVisualStyleBackColor = True
		'
		'kihonT3
		'
		Me.kihonT3.AcceptsReturn = True
		Me.kihonT3.BackColor = System.Drawing.SystemColors.Window
		Me.kihonT3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.kihonT3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.kihonT3.Location = New System.Drawing.Point(376, 26)
		Me.kihonT3.MaxLength = 0
		Me.kihonT3.Name = "kihonT3"
		Me.kihonT3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.kihonT3.Size = New System.Drawing.Size(232, 19)
		Me.kihonT3.TabIndex = 75
		Me.kihonT3.Text = "Text1"
		'
		'yakutaiL22
		'
		Me.yakutaiL22.BackColor = System.Drawing.Color.Transparent
		Me.yakutaiL22.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakutaiL22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.yakutaiL22.Location = New System.Drawing.Point(316, 26)
		Me.yakutaiL22.Name = "yakutaiL22"
		Me.yakutaiL22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakutaiL22.Size = New System.Drawing.Size(59, 19)
		Me.yakutaiL22.TabIndex = 76
		Me.yakutaiL22.Text = "医療機関"
		Me.yakutaiL22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'DX_yakutaiF
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(982, 133)
		Me.Controls.Add(Me.kihonT3)
		Me.Controls.Add(Me.yakutaiL22)
		Me.Controls.Add(Me.this_pointCH)
		Me.Controls.Add(Me.this_pointB)
		Me.Controls.Add(Me.yakutaiL21)
		Me.Controls.Add(Me.y_titleT0)
		Me.Controls.Add(Me.print_allB)
		Me.Controls.Add(Me.labelL)
		Me.Controls.Add(Me.senCO0)
		Me.Controls.Add(Me.memoriCO0)
		Me.Controls.Add(Me.youhouL2)
		Me.Controls.Add(Me.youhouL1)
		Me.Controls.Add(Me.l_bunhouCH0)
		Me.Controls.Add(Me.l_youyouCH0)
		Me.Controls.Add(Me.bunhouL0)
		Me.Controls.Add(Me.youhouL0)
		Me.Controls.Add(Me.labelB)
		Me.Controls.Add(Me.printB)
		Me.Controls.Add(Me.printRB0)
		Me.Controls.Add(Me.touyo_gridB)
		Me.Controls.Add(Me.y_kikimeT0)
		Me.Controls.Add(Me.y_taiT0)
		Me.Controls.Add(Me.houGB)
		Me.Controls.Add(Me.y_sizeT0)
		Me.Controls.Add(Me.updateB)
		Me.Controls.Add(Me.d_CH0)
		Me.Controls.Add(Me.t_CH0)
		Me.Controls.Add(Me.outB)
		Me.Controls.Add(Me.endB)
		Me.Controls.Add(Me.setteiB)
		Me.Controls.Add(Me.y_neruT0)
		Me.Controls.Add(Me.y_yuuT0)
		Me.Controls.Add(Me.y_hiruT0)
		Me.Controls.Add(Me.y_asaT0)
		Me.Controls.Add(Me.y_okiT0)
		Me.Controls.Add(Me.y_drugT0)
		Me.Controls.Add(Me.y_taniT0)
		Me.Controls.Add(Me.y_suuT0)
		Me.Controls.Add(Me.y_youhouT0)
		Me.Controls.Add(Me.y_zaiT0)
		Me.Controls.Add(Me.y_autoCH0)
		Me.Controls.Add(Me.kihonT0)
		Me.Controls.Add(Me.kihonT1)
		Me.Controls.Add(Me.kihonT2)
		Me.Controls.Add(Me.yakutaiL20)
		Me.Controls.Add(Me.yakutaiL19)
		Me.Controls.Add(Me.yakutaiL18)
		Me.Controls.Add(Me.yakutaiL17)
		Me.Controls.Add(Me.yakutaiL16)
		Me.Controls.Add(Me.yakutaiL0)
		Me.Controls.Add(Me.yakutaiL1)
		Me.Controls.Add(Me.yakutaiL2)
		Me.Controls.Add(Me.yakutaiL3)
		Me.Controls.Add(Me.yakutaiL4)
		Me.Controls.Add(Me.yakutaiL5)
		Me.Controls.Add(Me.yakutaiL6)
		Me.Controls.Add(Me.yakutaiL7)
		Me.Controls.Add(Me.yakutaiL8)
		Me.Controls.Add(Me.yakutaiL9)
		Me.Controls.Add(Me.yakutaiL10)
		Me.Controls.Add(Me.yakutaiL11)
		Me.Controls.Add(Me.yakutaiL12)
		Me.Controls.Add(Me.yakutaiL13)
		Me.Controls.Add(Me.yakutaiL14)
		Me.Controls.Add(Me.yakutaiL15)
		Me.Controls.Add(Me.y_noL0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(19, 391)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "DX_yakutaiF"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "薬袋印刷"
		Me.houGB.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
