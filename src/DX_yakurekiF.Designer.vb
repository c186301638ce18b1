Partial Class DX_yakurekiF
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_yakurekiF))
        Me.itiCO = New System.Windows.Forms.ComboBox
        Me.yakurekiPA = New System.Windows.Forms.Panel
        Me.taPassB = New System.Windows.Forms.Button
        Me.headCO = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.writerL = New System.Windows.Forms.Label
        Me.changeL = New System.Windows.Forms.Label
        Me.record_dateL = New System.Windows.Forms.Label
        Me.yakuzaisiCO = New System.Windows.Forms.ComboBox
        Me.recordB = New System.Windows.Forms.Button
        Me.SidouContentsT = New System.Windows.Forms.TextBox
        Me.SidouTitleT = New System.Windows.Forms.TextBox
        Me.zyouhouC = New System.Windows.Forms.Button
        Me.bairituCO = New System.Windows.Forms.ComboBox
        Me.sidouT0 = New System.Windows.Forms.TextBox
        Me.baseP = New System.Windows.Forms.Panel
        Me.paperP = New System.Windows.Forms.PictureBox
        Me.yakuCO0 = New System.Windows.Forms.ComboBox
        Me.yakuT0 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dateL = New System.Windows.Forms.Label
        Me.koumoku3L0 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.koumoku2L0 = New System.Windows.Forms.Label
        Me.koumokuL0 = New System.Windows.Forms.Label
        Me.nameL0 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.printB = New System.Windows.Forms.Button
        Me.save_clearB = New System.Windows.Forms.Button
        Me.returnB = New System.Windows.Forms.Button
        Me.deleteB = New System.Windows.Forms.Button
        Me.updateB = New System.Windows.Forms.Button
        Me.addB = New System.Windows.Forms.Button
        Me.cancelB = New System.Windows.Forms.Button
        Me.recordPA = New System.Windows.Forms.Panel
        Me.changePA = New System.Windows.Forms.Panel
        Me.insp_headCO = New System.Windows.Forms.ComboBox
        Me.insp_allRB = New System.Windows.Forms.RadioButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.insp_delRB = New System.Windows.Forms.RadioButton
        Me.insp_rekiRB = New System.Windows.Forms.RadioButton
        Me.insp_log_updateB = New System.Windows.Forms.Button
        Me.insp_printB = New System.Windows.Forms.Button
        Me.insp_numberCO = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.orderPA = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.insp_downRB = New System.Windows.Forms.RadioButton
        Me.insp_upRB = New System.Windows.Forms.RadioButton
        Me.insp_showB = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.inspDateBackDTP = New System.Windows.Forms.DateTimePicker
        Me.inspDateFrontDTP = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.insp_cust_nameCO0 = New System.Windows.Forms.ComboBox
        Me.inspectB = New System.Windows.Forms.Button
        Me.insp_logDGV = New System.Windows.Forms.DataGridView
        Me.insp_choiceB = New System.Windows.Forms.Button
        Me.yakurekiB = New System.Windows.Forms.Button
        Me.insp_recordDGV = New System.Windows.Forms.DataGridView
        Me.insp_cust_nameCO1 = New System.Windows.Forms.ComboBox
        Me.clearB = New System.Windows.Forms.Button
        Me.yakurekiPA.SuspendLayout()
        Me.baseP.SuspendLayout()
        CType(Me.paperP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.recordPA.SuspendLayout()
        Me.changePA.SuspendLayout()
        Me.orderPA.SuspendLayout()
        CType(Me.insp_logDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.insp_recordDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'itiCO
        '
        Me.itiCO.BackColor = System.Drawing.SystemColors.Window
        Me.itiCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.itiCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itiCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.itiCO.Location = New System.Drawing.Point(626, 2)
        Me.itiCO.Name = "itiCO"
        Me.itiCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itiCO.Size = New System.Drawing.Size(65, 20)
        Me.itiCO.TabIndex = 24
        Me.itiCO.Text = "itiCO"
        '
        'yakurekiPA
        '
        Me.yakurekiPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.yakurekiPA.Controls.Add(Me.taPassB)
        Me.yakurekiPA.Controls.Add(Me.headCO)
        Me.yakurekiPA.Controls.Add(Me.Label16)
        Me.yakurekiPA.Controls.Add(Me.Label15)
        Me.yakurekiPA.Controls.Add(Me.Label14)
        Me.yakurekiPA.Controls.Add(Me.Label13)
        Me.yakurekiPA.Controls.Add(Me.writerL)
        Me.yakurekiPA.Controls.Add(Me.changeL)
        Me.yakurekiPA.Controls.Add(Me.record_dateL)
        Me.yakurekiPA.Controls.Add(Me.yakuzaisiCO)
        Me.yakurekiPA.Controls.Add(Me.recordB)
        Me.yakurekiPA.Controls.Add(Me.SidouContentsT)
        Me.yakurekiPA.Controls.Add(Me.SidouTitleT)
        Me.yakurekiPA.Controls.Add(Me.zyouhouC)
        Me.yakurekiPA.Controls.Add(Me.bairituCO)
        Me.yakurekiPA.Controls.Add(Me.sidouT0)
        Me.yakurekiPA.Controls.Add(Me.baseP)
        Me.yakurekiPA.Controls.Add(Me.yakuCO0)
        Me.yakurekiPA.Controls.Add(Me.yakuT0)
        Me.yakurekiPA.Controls.Add(Me.Label3)
        Me.yakurekiPA.Controls.Add(Me.Label2)
        Me.yakurekiPA.Controls.Add(Me.dateL)
        Me.yakurekiPA.Controls.Add(Me.koumoku3L0)
        Me.yakurekiPA.Controls.Add(Me.Label1)
        Me.yakurekiPA.Controls.Add(Me.koumoku2L0)
        Me.yakurekiPA.Controls.Add(Me.koumokuL0)
        Me.yakurekiPA.Controls.Add(Me.nameL0)
        Me.yakurekiPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakurekiPA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.yakurekiPA.Location = New System.Drawing.Point(0, 24)
        Me.yakurekiPA.Name = "yakurekiPA"
        Me.yakurekiPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakurekiPA.Size = New System.Drawing.Size(872, 584)
        Me.yakurekiPA.TabIndex = 23
        Me.yakurekiPA.Text = "Frame1"
        '
        'taPassB
        '
        Me.taPassB.BackColor = System.Drawing.SystemColors.Control
        Me.taPassB.Cursor = System.Windows.Forms.Cursors.Default
        Me.taPassB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.taPassB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.taPassB.Location = New System.Drawing.Point(816, 42)
        Me.taPassB.Name = "taPassB"
        Me.taPassB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.taPassB.Size = New System.Drawing.Size(47, 20)
        Me.taPassB.TabIndex = 293
        Me.taPassB.Text = "Pass"
        Me.taPassB.UseVisualStyleBackColor = False
        Me.taPassB.Visible = False
        '
        'headCO
        '
        Me.headCO.BackColor = System.Drawing.Color.White
        Me.headCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.headCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.headCO.Location = New System.Drawing.Point(426, 24)
        Me.headCO.Name = "headCO"
        Me.headCO.Size = New System.Drawing.Size(108, 20)
        Me.headCO.TabIndex = 292
        Me.headCO.TabStop = False
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(564, 30)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(34, 14)
        Me.Label16.TabIndex = 291
        Me.Label16.Text = "移動"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(392, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(34, 20)
        Me.Label15.TabIndex = 290
        Me.Label15.Text = "項目"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(539, 66)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(59, 14)
        Me.Label14.TabIndex = 289
        Me.Label14.Text = "記入日時"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(552, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(46, 14)
        Me.Label13.TabIndex = 288
        Me.Label13.Text = "記入者"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'writerL
        '
        Me.writerL.BackColor = System.Drawing.Color.Transparent
        Me.writerL.Cursor = System.Windows.Forms.Cursors.Default
        Me.writerL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.writerL.Location = New System.Drawing.Point(601, 48)
        Me.writerL.Name = "writerL"
        Me.writerL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.writerL.Size = New System.Drawing.Size(92, 14)
        Me.writerL.TabIndex = 287
        Me.writerL.Text = "writerL"
        Me.writerL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'changeL
        '
        Me.changeL.BackColor = System.Drawing.Color.Transparent
        Me.changeL.Cursor = System.Windows.Forms.Cursors.Default
        Me.changeL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.changeL.Location = New System.Drawing.Point(602, 30)
        Me.changeL.Name = "changeL"
        Me.changeL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.changeL.Size = New System.Drawing.Size(48, 14)
        Me.changeL.TabIndex = 285
        Me.changeL.Text = "changeL"
        Me.changeL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'record_dateL
        '
        Me.record_dateL.BackColor = System.Drawing.Color.Transparent
        Me.record_dateL.Cursor = System.Windows.Forms.Cursors.Default
        Me.record_dateL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.record_dateL.Location = New System.Drawing.Point(601, 66)
        Me.record_dateL.Name = "record_dateL"
        Me.record_dateL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.record_dateL.Size = New System.Drawing.Size(164, 14)
        Me.record_dateL.TabIndex = 284
        Me.record_dateL.Text = "record_dateL"
        Me.record_dateL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'yakuzaisiCO
        '
        Me.yakuzaisiCO.BackColor = System.Drawing.Color.White
        Me.yakuzaisiCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakuzaisiCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.yakuzaisiCO.Location = New System.Drawing.Point(426, 46)
        Me.yakuzaisiCO.Name = "yakuzaisiCO"
        Me.yakuzaisiCO.Size = New System.Drawing.Size(108, 20)
        Me.yakuzaisiCO.TabIndex = 283
        Me.yakuzaisiCO.TabStop = False
        '
        'recordB
        '
        Me.recordB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.recordB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.recordB.Location = New System.Drawing.Point(760, 18)
        Me.recordB.Name = "recordB"
        Me.recordB.Size = New System.Drawing.Size(104, 24)
        Me.recordB.TabIndex = 144
        Me.recordB.Text = "履歴画面(F10)"
        Me.recordB.UseVisualStyleBackColor = True
        '
        'SidouContentsT
        '
        Me.SidouContentsT.AcceptsReturn = True
        Me.SidouContentsT.BackColor = System.Drawing.SystemColors.Window
        Me.SidouContentsT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SidouContentsT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SidouContentsT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.SidouContentsT.Location = New System.Drawing.Point(384, 508)
        Me.SidouContentsT.MaxLength = 0
        Me.SidouContentsT.Multiline = True
        Me.SidouContentsT.Name = "SidouContentsT"
        Me.SidouContentsT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SidouContentsT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.SidouContentsT.Size = New System.Drawing.Size(480, 64)
        Me.SidouContentsT.TabIndex = 23
        '
        'SidouTitleT
        '
        Me.SidouTitleT.AcceptsReturn = True
        Me.SidouTitleT.BackColor = System.Drawing.SystemColors.Window
        Me.SidouTitleT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SidouTitleT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SidouTitleT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SidouTitleT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.SidouTitleT.Location = New System.Drawing.Point(384, 488)
        Me.SidouTitleT.MaxLength = 0
        Me.SidouTitleT.Name = "SidouTitleT"
        Me.SidouTitleT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SidouTitleT.Size = New System.Drawing.Size(184, 19)
        Me.SidouTitleT.TabIndex = 22
        '
        'zyouhouC
        '
        Me.zyouhouC.BackColor = System.Drawing.SystemColors.Control
        Me.zyouhouC.Cursor = System.Windows.Forms.Cursors.Default
        Me.zyouhouC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zyouhouC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.zyouhouC.Location = New System.Drawing.Point(774, 62)
        Me.zyouhouC.Name = "zyouhouC"
        Me.zyouhouC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zyouhouC.Size = New System.Drawing.Size(89, 22)
        Me.zyouhouC.TabIndex = 21
        Me.zyouhouC.Text = "入力補助"
        Me.zyouhouC.UseVisualStyleBackColor = False
        '
        'bairituCO
        '
        Me.bairituCO.BackColor = System.Drawing.SystemColors.Window
        Me.bairituCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.bairituCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bairituCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.bairituCO.Location = New System.Drawing.Point(128, 248)
        Me.bairituCO.Name = "bairituCO"
        Me.bairituCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.bairituCO.Size = New System.Drawing.Size(65, 20)
        Me.bairituCO.TabIndex = 14
        Me.bairituCO.Text = "bairituCO"
        '
        'sidouT0
        '
        Me.sidouT0.AcceptsReturn = True
        Me.sidouT0.BackColor = System.Drawing.SystemColors.Window
        Me.sidouT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.sidouT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.sidouT0.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.sidouT0.Location = New System.Drawing.Point(384, 84)
        Me.sidouT0.MaxLength = 0
        Me.sidouT0.Multiline = True
        Me.sidouT0.Name = "sidouT0"
        Me.sidouT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.sidouT0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.sidouT0.Size = New System.Drawing.Size(480, 64)
        Me.sidouT0.TabIndex = 10
        '
        'baseP
        '
        Me.baseP.BackColor = System.Drawing.SystemColors.Control
        Me.baseP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.baseP.Controls.Add(Me.paperP)
        Me.baseP.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.baseP.Location = New System.Drawing.Point(6, 270)
        Me.baseP.Name = "baseP"
        Me.baseP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.baseP.Size = New System.Drawing.Size(370, 306)
        Me.baseP.TabIndex = 6
        Me.baseP.TabStop = True
        '
        'paperP
        '
        Me.paperP.BackColor = System.Drawing.Color.White
        Me.paperP.Cursor = System.Windows.Forms.Cursors.Default
        Me.paperP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.paperP.Location = New System.Drawing.Point(-24, -80)
        Me.paperP.Margin = New System.Windows.Forms.Padding(0)
        Me.paperP.Name = "paperP"
        Me.paperP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.paperP.Size = New System.Drawing.Size(366, 353)
        Me.paperP.TabIndex = 7
        Me.paperP.TabStop = False
        '
        'yakuCO0
        '
        Me.yakuCO0.BackColor = System.Drawing.SystemColors.Window
        Me.yakuCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakuCO0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuCO0.Location = New System.Drawing.Point(304, 24)
        Me.yakuCO0.Name = "yakuCO0"
        Me.yakuCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuCO0.Size = New System.Drawing.Size(70, 20)
        Me.yakuCO0.TabIndex = 5
        '
        'yakuT0
        '
        Me.yakuT0.AcceptsReturn = True
        Me.yakuT0.BackColor = System.Drawing.SystemColors.Window
        Me.yakuT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yakuT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuT0.Location = New System.Drawing.Point(72, 24)
        Me.yakuT0.MaxLength = 0
        Me.yakuT0.Name = "yakuT0"
        Me.yakuT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuT0.Size = New System.Drawing.Size(123, 19)
        Me.yakuT0.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(84, 252)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(43, 15)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "倍率(%)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(378, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(47, 15)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "薬剤師"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dateL
        '
        Me.dateL.BackColor = System.Drawing.Color.Transparent
        Me.dateL.Cursor = System.Windows.Forms.Cursors.Default
        Me.dateL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dateL.Location = New System.Drawing.Point(652, 30)
        Me.dateL.Name = "dateL"
        Me.dateL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dateL.Size = New System.Drawing.Size(105, 14)
        Me.dateL.TabIndex = 11
        Me.dateL.Text = "dateL"
        '
        'koumoku3L0
        '
        Me.koumoku3L0.BackColor = System.Drawing.Color.Transparent
        Me.koumoku3L0.Cursor = System.Windows.Forms.Cursors.Default
        Me.koumoku3L0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.koumoku3L0.Location = New System.Drawing.Point(384, 70)
        Me.koumoku3L0.Name = "koumoku3L0"
        Me.koumoku3L0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.koumoku3L0.Size = New System.Drawing.Size(107, 14)
        Me.koumoku3L0.TabIndex = 9
        Me.koumoku3L0.Text = "副作用や相互作用"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(10, 252)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(83, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "処方内容"
        '
        'koumoku2L0
        '
        Me.koumoku2L0.BackColor = System.Drawing.Color.Transparent
        Me.koumoku2L0.Cursor = System.Windows.Forms.Cursors.Default
        Me.koumoku2L0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.koumoku2L0.Location = New System.Drawing.Point(194, 24)
        Me.koumoku2L0.Name = "koumoku2L0"
        Me.koumoku2L0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.koumoku2L0.Size = New System.Drawing.Size(110, 20)
        Me.koumoku2L0.TabIndex = 4
        Me.koumoku2L0.Text = "koumoku2L"
        Me.koumoku2L0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'koumokuL0
        '
        Me.koumokuL0.BackColor = System.Drawing.Color.Transparent
        Me.koumokuL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.koumokuL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.koumokuL0.Location = New System.Drawing.Point(2, 24)
        Me.koumokuL0.Name = "koumokuL0"
        Me.koumokuL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.koumokuL0.Size = New System.Drawing.Size(69, 20)
        Me.koumokuL0.TabIndex = 2
        Me.koumokuL0.Text = "koumokuL"
        Me.koumokuL0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nameL0
        '
        Me.nameL0.BackColor = System.Drawing.Color.White
        Me.nameL0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.nameL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.nameL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.nameL0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nameL0.Location = New System.Drawing.Point(0, 0)
        Me.nameL0.Name = "nameL0"
        Me.nameL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nameL0.Size = New System.Drawing.Size(75, 17)
        Me.nameL0.TabIndex = 1
        Me.nameL0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(0, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(80, 12)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "患者名ボックス"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(566, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(59, 15)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "印刷位置"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'printB
        '
        Me.printB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.printB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.printB.Location = New System.Drawing.Point(690, 0)
        Me.printB.Name = "printB"
        Me.printB.Size = New System.Drawing.Size(70, 24)
        Me.printB.TabIndex = 27
        Me.printB.Text = "印刷(F7)"
        Me.printB.UseVisualStyleBackColor = True
        '
        'save_clearB
        '
        Me.save_clearB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.save_clearB.ForeColor = System.Drawing.Color.Red
        Me.save_clearB.Location = New System.Drawing.Point(358, 0)
        Me.save_clearB.Name = "save_clearB"
        Me.save_clearB.Size = New System.Drawing.Size(126, 24)
        Me.save_clearB.TabIndex = 28
        Me.save_clearB.Text = "保存してクリア(F5)"
        Me.save_clearB.UseVisualStyleBackColor = True
        '
        'returnB
        '
        Me.returnB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.returnB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.returnB.Location = New System.Drawing.Point(760, 0)
        Me.returnB.Name = "returnB"
        Me.returnB.Size = New System.Drawing.Size(112, 24)
        Me.returnB.TabIndex = 29
        Me.returnB.Text = "調剤処理へ(F8)"
        Me.returnB.UseVisualStyleBackColor = True
        '
        'deleteB
        '
        Me.deleteB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deleteB.ForeColor = System.Drawing.Color.Red
        Me.deleteB.Location = New System.Drawing.Point(218, 0)
        Me.deleteB.Name = "deleteB"
        Me.deleteB.Size = New System.Drawing.Size(70, 24)
        Me.deleteB.TabIndex = 109
        Me.deleteB.Text = "削除(F3)"
        Me.deleteB.UseVisualStyleBackColor = True
        '
        'updateB
        '
        Me.updateB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.updateB.ForeColor = System.Drawing.Color.Blue
        Me.updateB.Location = New System.Drawing.Point(148, 0)
        Me.updateB.Name = "updateB"
        Me.updateB.Size = New System.Drawing.Size(70, 24)
        Me.updateB.TabIndex = 108
        Me.updateB.Text = "修正(F2)"
        Me.updateB.UseVisualStyleBackColor = True
        '
        'addB
        '
        Me.addB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addB.ForeColor = System.Drawing.Color.Blue
        Me.addB.Location = New System.Drawing.Point(78, 0)
        Me.addB.Name = "addB"
        Me.addB.Size = New System.Drawing.Size(70, 24)
        Me.addB.TabIndex = 107
        Me.addB.Text = "追加(F1)"
        Me.addB.UseVisualStyleBackColor = True
        '
        'cancelB
        '
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cancelB.Location = New System.Drawing.Point(288, 0)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.Size = New System.Drawing.Size(70, 24)
        Me.cancelB.TabIndex = 110
        Me.cancelB.Text = "取消(F4)"
        Me.cancelB.UseVisualStyleBackColor = True
        '
        'recordPA
        '
        Me.recordPA.Controls.Add(Me.changePA)
        Me.recordPA.Controls.Add(Me.insp_log_updateB)
        Me.recordPA.Controls.Add(Me.insp_printB)
        Me.recordPA.Controls.Add(Me.insp_numberCO)
        Me.recordPA.Controls.Add(Me.Label11)
        Me.recordPA.Controls.Add(Me.orderPA)
        Me.recordPA.Controls.Add(Me.insp_showB)
        Me.recordPA.Controls.Add(Me.Label9)
        Me.recordPA.Controls.Add(Me.Label8)
        Me.recordPA.Controls.Add(Me.inspDateBackDTP)
        Me.recordPA.Controls.Add(Me.inspDateFrontDTP)
        Me.recordPA.Controls.Add(Me.Label7)
        Me.recordPA.Controls.Add(Me.Label6)
        Me.recordPA.Controls.Add(Me.insp_cust_nameCO0)
        Me.recordPA.Controls.Add(Me.inspectB)
        Me.recordPA.Controls.Add(Me.insp_logDGV)
        Me.recordPA.Controls.Add(Me.insp_choiceB)
        Me.recordPA.Controls.Add(Me.yakurekiB)
        Me.recordPA.Controls.Add(Me.insp_recordDGV)
        Me.recordPA.Controls.Add(Me.insp_cust_nameCO1)
        Me.recordPA.Location = New System.Drawing.Point(2, 24)
        Me.recordPA.Name = "recordPA"
        Me.recordPA.Size = New System.Drawing.Size(870, 584)
        Me.recordPA.TabIndex = 111
        '
        'changePA
        '
        Me.changePA.Controls.Add(Me.insp_headCO)
        Me.changePA.Controls.Add(Me.insp_allRB)
        Me.changePA.Controls.Add(Me.Label12)
        Me.changePA.Controls.Add(Me.insp_delRB)
        Me.changePA.Controls.Add(Me.insp_rekiRB)
        Me.changePA.Location = New System.Drawing.Point(698, 408)
        Me.changePA.Name = "changePA"
        Me.changePA.Size = New System.Drawing.Size(162, 40)
        Me.changePA.TabIndex = 159
        '
        'insp_headCO
        '
        Me.insp_headCO.BackColor = System.Drawing.Color.White
        Me.insp_headCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.insp_headCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insp_headCO.Location = New System.Drawing.Point(54, 0)
        Me.insp_headCO.Name = "insp_headCO"
        Me.insp_headCO.Size = New System.Drawing.Size(108, 20)
        Me.insp_headCO.TabIndex = 293
        Me.insp_headCO.TabStop = False
        '
        'insp_allRB
        '
        Me.insp_allRB.AutoSize = True
        Me.insp_allRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insp_allRB.Location = New System.Drawing.Point(56, 22)
        Me.insp_allRB.Name = "insp_allRB"
        Me.insp_allRB.Size = New System.Drawing.Size(52, 16)
        Me.insp_allRB.TabIndex = 154
        Me.insp_allRB.Text = "すべて"
        Me.insp_allRB.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(-4, 2)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(36, 14)
        Me.Label12.TabIndex = 153
        Me.Label12.Text = "表示"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'insp_delRB
        '
        Me.insp_delRB.AutoSize = True
        Me.insp_delRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insp_delRB.Location = New System.Drawing.Point(112, 22)
        Me.insp_delRB.Name = "insp_delRB"
        Me.insp_delRB.Size = New System.Drawing.Size(47, 16)
        Me.insp_delRB.TabIndex = 1
        Me.insp_delRB.Text = "削除"
        Me.insp_delRB.UseVisualStyleBackColor = True
        '
        'insp_rekiRB
        '
        Me.insp_rekiRB.AutoSize = True
        Me.insp_rekiRB.Checked = True
        Me.insp_rekiRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insp_rekiRB.Location = New System.Drawing.Point(4, 22)
        Me.insp_rekiRB.Name = "insp_rekiRB"
        Me.insp_rekiRB.Size = New System.Drawing.Size(47, 16)
        Me.insp_rekiRB.TabIndex = 0
        Me.insp_rekiRB.TabStop = True
        Me.insp_rekiRB.Text = "薬歴"
        Me.insp_rekiRB.UseVisualStyleBackColor = True
        '
        'insp_log_updateB
        '
        Me.insp_log_updateB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insp_log_updateB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insp_log_updateB.Location = New System.Drawing.Point(696, 502)
        Me.insp_log_updateB.Name = "insp_log_updateB"
        Me.insp_log_updateB.Size = New System.Drawing.Size(164, 24)
        Me.insp_log_updateB.TabIndex = 158
        Me.insp_log_updateB.Text = "変更履歴閲覧"
        Me.insp_log_updateB.UseVisualStyleBackColor = True
        '
        'insp_printB
        '
        Me.insp_printB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insp_printB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insp_printB.Location = New System.Drawing.Point(778, 552)
        Me.insp_printB.Name = "insp_printB"
        Me.insp_printB.Size = New System.Drawing.Size(82, 24)
        Me.insp_printB.TabIndex = 157
        Me.insp_printB.Text = "内容印刷"
        Me.insp_printB.UseVisualStyleBackColor = True
        '
        'insp_numberCO
        '
        Me.insp_numberCO.FormattingEnabled = True
        Me.insp_numberCO.Location = New System.Drawing.Point(796, 532)
        Me.insp_numberCO.Name = "insp_numberCO"
        Me.insp_numberCO.Size = New System.Drawing.Size(60, 20)
        Me.insp_numberCO.TabIndex = 156
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(698, 534)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(88, 18)
        Me.Label11.TabIndex = 155
        Me.Label11.Text = "内容表示数"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'orderPA
        '
        Me.orderPA.Controls.Add(Me.Label10)
        Me.orderPA.Controls.Add(Me.insp_downRB)
        Me.orderPA.Controls.Add(Me.insp_upRB)
        Me.orderPA.Location = New System.Drawing.Point(698, 384)
        Me.orderPA.Name = "orderPA"
        Me.orderPA.Size = New System.Drawing.Size(162, 20)
        Me.orderPA.TabIndex = 154
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(-4, 2)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(48, 18)
        Me.Label10.TabIndex = 153
        Me.Label10.Text = "表示順"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'insp_downRB
        '
        Me.insp_downRB.AutoSize = True
        Me.insp_downRB.Checked = True
        Me.insp_downRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insp_downRB.Location = New System.Drawing.Point(112, 4)
        Me.insp_downRB.Name = "insp_downRB"
        Me.insp_downRB.Size = New System.Drawing.Size(47, 16)
        Me.insp_downRB.TabIndex = 1
        Me.insp_downRB.TabStop = True
        Me.insp_downRB.Text = "降順"
        Me.insp_downRB.UseVisualStyleBackColor = True
        '
        'insp_upRB
        '
        Me.insp_upRB.AutoSize = True
        Me.insp_upRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insp_upRB.Location = New System.Drawing.Point(54, 4)
        Me.insp_upRB.Name = "insp_upRB"
        Me.insp_upRB.Size = New System.Drawing.Size(47, 16)
        Me.insp_upRB.TabIndex = 0
        Me.insp_upRB.Text = "昇順"
        Me.insp_upRB.UseVisualStyleBackColor = True
        '
        'insp_showB
        '
        Me.insp_showB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insp_showB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insp_showB.Location = New System.Drawing.Point(696, 448)
        Me.insp_showB.Name = "insp_showB"
        Me.insp_showB.Size = New System.Drawing.Size(164, 24)
        Me.insp_showB.TabIndex = 153
        Me.insp_showB.Text = "薬歴履歴表示"
        Me.insp_showB.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(696, 342)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(34, 18)
        Me.Label9.TabIndex = 152
        Me.Label9.Text = "参照"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label8.CausesValidation = False
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(712, 362)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 20)
        Me.Label8.TabIndex = 151
        Me.Label8.Text = "～"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'inspDateBackDTP
        '
        Me.inspDateBackDTP.CalendarFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.inspDateBackDTP.Checked = False
        Me.inspDateBackDTP.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.inspDateBackDTP.Location = New System.Drawing.Point(730, 362)
        Me.inspDateBackDTP.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.inspDateBackDTP.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.inspDateBackDTP.Name = "inspDateBackDTP"
        Me.inspDateBackDTP.Size = New System.Drawing.Size(132, 20)
        Me.inspDateBackDTP.TabIndex = 150
        '
        'inspDateFrontDTP
        '
        Me.inspDateFrontDTP.CalendarFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.inspDateFrontDTP.Checked = False
        Me.inspDateFrontDTP.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.inspDateFrontDTP.Location = New System.Drawing.Point(730, 340)
        Me.inspDateFrontDTP.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.inspDateFrontDTP.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.inspDateFrontDTP.Name = "inspDateFrontDTP"
        Me.inspDateFrontDTP.Size = New System.Drawing.Size(132, 20)
        Me.inspDateFrontDTP.TabIndex = 149
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(6, 452)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(80, 12)
        Me.Label7.TabIndex = 148
        Me.Label7.Text = "薬歴変更履歴"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(8, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(80, 12)
        Me.Label6.TabIndex = 147
        Me.Label6.Text = "薬歴履歴"
        '
        'insp_cust_nameCO0
        '
        Me.insp_cust_nameCO0.BackColor = System.Drawing.Color.White
        Me.insp_cust_nameCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.insp_cust_nameCO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.insp_cust_nameCO0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insp_cust_nameCO0.ForeColor = System.Drawing.Color.Black
        Me.insp_cust_nameCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.insp_cust_nameCO0.Location = New System.Drawing.Point(696, 42)
        Me.insp_cust_nameCO0.Name = "insp_cust_nameCO0"
        Me.insp_cust_nameCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insp_cust_nameCO0.Size = New System.Drawing.Size(164, 296)
        Me.insp_cust_nameCO0.TabIndex = 140
        Me.insp_cust_nameCO0.Text = "cust_nameCO"
        '
        'inspectB
        '
        Me.inspectB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.inspectB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.inspectB.Location = New System.Drawing.Point(696, 552)
        Me.inspectB.Name = "inspectB"
        Me.inspectB.Size = New System.Drawing.Size(82, 24)
        Me.inspectB.TabIndex = 146
        Me.inspectB.Text = "内容閲覧"
        Me.inspectB.UseVisualStyleBackColor = True
        '
        'insp_logDGV
        '
        Me.insp_logDGV.AllowUserToAddRows = False
        Me.insp_logDGV.AllowUserToDeleteRows = False
        Me.insp_logDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.insp_logDGV.DefaultCellStyle = DataGridViewCellStyle5
        Me.insp_logDGV.Location = New System.Drawing.Point(4, 466)
        Me.insp_logDGV.Name = "insp_logDGV"
        Me.insp_logDGV.ReadOnly = True
        Me.insp_logDGV.RowTemplate.Height = 21
        Me.insp_logDGV.Size = New System.Drawing.Size(686, 110)
        Me.insp_logDGV.TabIndex = 145
        '
        'insp_choiceB
        '
        Me.insp_choiceB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insp_choiceB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insp_choiceB.Location = New System.Drawing.Point(696, 478)
        Me.insp_choiceB.Name = "insp_choiceB"
        Me.insp_choiceB.Size = New System.Drawing.Size(164, 24)
        Me.insp_choiceB.TabIndex = 144
        Me.insp_choiceB.Text = "選択薬歴内容表示"
        Me.insp_choiceB.UseVisualStyleBackColor = True
        '
        'yakurekiB
        '
        Me.yakurekiB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yakurekiB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.yakurekiB.Location = New System.Drawing.Point(696, 14)
        Me.yakurekiB.Name = "yakurekiB"
        Me.yakurekiB.Size = New System.Drawing.Size(164, 24)
        Me.yakurekiB.TabIndex = 143
        Me.yakurekiB.Text = "記入画面へ(F10)"
        Me.yakurekiB.UseVisualStyleBackColor = True
        '
        'insp_recordDGV
        '
        Me.insp_recordDGV.AllowUserToAddRows = False
        Me.insp_recordDGV.AllowUserToDeleteRows = False
        Me.insp_recordDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.insp_recordDGV.DefaultCellStyle = DataGridViewCellStyle6
        Me.insp_recordDGV.Location = New System.Drawing.Point(4, 18)
        Me.insp_recordDGV.Name = "insp_recordDGV"
        Me.insp_recordDGV.ReadOnly = True
        Me.insp_recordDGV.RowTemplate.Height = 21
        Me.insp_recordDGV.Size = New System.Drawing.Size(686, 428)
        Me.insp_recordDGV.TabIndex = 142
        '
        'insp_cust_nameCO1
        '
        Me.insp_cust_nameCO1.BackColor = System.Drawing.Color.White
        Me.insp_cust_nameCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.insp_cust_nameCO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.insp_cust_nameCO1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insp_cust_nameCO1.ForeColor = System.Drawing.Color.Black
        Me.insp_cust_nameCO1.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.insp_cust_nameCO1.Location = New System.Drawing.Point(696, 42)
        Me.insp_cust_nameCO1.Name = "insp_cust_nameCO1"
        Me.insp_cust_nameCO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insp_cust_nameCO1.Size = New System.Drawing.Size(164, 296)
        Me.insp_cust_nameCO1.TabIndex = 141
        Me.insp_cust_nameCO1.Text = "cust_nameCO"
        '
        'clearB
        '
        Me.clearB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.clearB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.clearB.Location = New System.Drawing.Point(484, 0)
        Me.clearB.Name = "clearB"
        Me.clearB.Size = New System.Drawing.Size(78, 24)
        Me.clearB.TabIndex = 112
        Me.clearB.Text = "クリア(F6)"
        Me.clearB.UseVisualStyleBackColor = True
        '
        'DX_yakurekiF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(872, 606)
        Me.Controls.Add(Me.clearB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.deleteB)
        Me.Controls.Add(Me.updateB)
        Me.Controls.Add(Me.addB)
        Me.Controls.Add(Me.returnB)
        Me.Controls.Add(Me.save_clearB)
        Me.Controls.Add(Me.printB)
        Me.Controls.Add(Me.itiCO)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.yakurekiPA)
        Me.Controls.Add(Me.recordPA)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DX_yakurekiF"
        Me.Text = "薬歴"
        Me.yakurekiPA.ResumeLayout(False)
        Me.yakurekiPA.PerformLayout()
        Me.baseP.ResumeLayout(False)
        CType(Me.paperP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.recordPA.ResumeLayout(False)
        Me.changePA.ResumeLayout(False)
        Me.changePA.PerformLayout()
        Me.orderPA.ResumeLayout(False)
        Me.orderPA.PerformLayout()
        CType(Me.insp_logDGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.insp_recordDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
