Partial Class VDiniF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VDiniF))
        Me.set_closeC = New System.Windows.Forms.Button
        Me.labelGB = New System.Windows.Forms.GroupBox
        Me.limitT1 = New System.Windows.Forms.TextBox
        Me.limitT0 = New System.Windows.Forms.TextBox
        Me.paperT1 = New System.Windows.Forms.TextBox
        Me.paperT0 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.printerT = New System.Windows.Forms.TextBox
        Me.activ_prL = New System.Windows.Forms.Label
        Me.baseL21 = New System.Windows.Forms.Label
        Me.printer_drLI = New System.Windows.Forms.ListBox
        Me.baseL22 = New System.Windows.Forms.Label
        Me.fontGB = New System.Windows.Forms.GroupBox
        Me.PaperSourceCO5 = New System.Windows.Forms.ComboBox
        Me.PaperSourceCO4 = New System.Windows.Forms.ComboBox
        Me.PaperSourceCO3 = New System.Windows.Forms.ComboBox
        Me.PaperSourceCO2 = New System.Windows.Forms.ComboBox
        Me.PaperSourceCO1 = New System.Windows.Forms.ComboBox
        Me.PaperSourceCO0 = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.fontT6 = New System.Windows.Forms.TextBox
        Me.fontT5 = New System.Windows.Forms.TextBox
        Me.fontT4 = New System.Windows.Forms.TextBox
        Me.fontT3 = New System.Windows.Forms.TextBox
        Me.fontT2 = New System.Windows.Forms.TextBox
        Me.fontT1 = New System.Windows.Forms.TextBox
        Me.fontT0 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.syokiL19 = New System.Windows.Forms.Label
        Me.syokiL17 = New System.Windows.Forms.Label
        Me.syokiL24 = New System.Windows.Forms.Label
        Me.syokiL23 = New System.Windows.Forms.Label
        Me.syokiL22 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.fontLI = New System.Windows.Forms.ListBox
        Me.printGB = New System.Windows.Forms.GroupBox
        Me.autoOutTaiCB = New System.Windows.Forms.CheckBox
        Me.autoPriTaiCB = New System.Windows.Forms.CheckBox
        Me.autoHyouziTaiCB = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.RefNotebookCO = New System.Windows.Forms.ComboBox
        Me.RefJyouhouCO = New System.Windows.Forms.ComboBox
        Me.autoPrNotebookCB = New System.Windows.Forms.CheckBox
        Me.autoPrJyouhouCB = New System.Windows.Forms.CheckBox
        Me.autoPrReceiveCB = New System.Windows.Forms.CheckBox
        Me.autoPrAccountCB = New System.Windows.Forms.CheckBox
        Me.expectGB = New System.Windows.Forms.GroupBox
        Me.expectPeriodT = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.rekiGB = New System.Windows.Forms.GroupBox
        Me.reki_syohouCB = New System.Windows.Forms.CheckBox
        Me.adminiL = New System.Windows.Forms.Label
        Me.entryPA = New System.Windows.Forms.Panel
        Me.reki_memoL = New System.Windows.Forms.Label
        Me.reki_passB2 = New System.Windows.Forms.Button
        Me.entryRB12 = New System.Windows.Forms.RadioButton
        Me.entryRB11 = New System.Windows.Forms.RadioButton
        Me.entryRB10 = New System.Windows.Forms.RadioButton
        Me.entryRB3 = New System.Windows.Forms.RadioButton
        Me.entryRB5 = New System.Windows.Forms.RadioButton
        Me.entryRB6 = New System.Windows.Forms.RadioButton
        Me.entryRB9 = New System.Windows.Forms.RadioButton
        Me.entryRB4 = New System.Windows.Forms.RadioButton
        Me.entryRB7 = New System.Windows.Forms.RadioButton
        Me.entryRB8 = New System.Windows.Forms.RadioButton
        Me.entryRB2 = New System.Windows.Forms.RadioButton
        Me.entryRB1 = New System.Windows.Forms.RadioButton
        Me.reki_passT = New System.Windows.Forms.TextBox
        Me.reki_dbRB = New System.Windows.Forms.RadioButton
        Me.reki_passB1 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.entryT4 = New System.Windows.Forms.TextBox
        Me.entryT7 = New System.Windows.Forms.TextBox
        Me.entryT10 = New System.Windows.Forms.TextBox
        Me.entryT9 = New System.Windows.Forms.TextBox
        Me.entryT12 = New System.Windows.Forms.TextBox
        Me.entryT2 = New System.Windows.Forms.TextBox
        Me.entryT5 = New System.Windows.Forms.TextBox
        Me.entryT8 = New System.Windows.Forms.TextBox
        Me.entryT11 = New System.Windows.Forms.TextBox
        Me.entryT3 = New System.Windows.Forms.TextBox
        Me.entryT6 = New System.Windows.Forms.TextBox
        Me.entryL3 = New System.Windows.Forms.Label
        Me.entryT1 = New System.Windows.Forms.TextBox
        Me.reki_admini_passT = New System.Windows.Forms.TextBox
        Me.reki_access_passCB = New System.Windows.Forms.CheckBox
        Me.reki_electronCB = New System.Windows.Forms.CheckBox
        Me.mirrorGB = New System.Windows.Forms.GroupBox
        Me.mirrorT = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.mirrorCB = New System.Windows.Forms.CheckBox
        Me.vd_iniFBD = New System.Windows.Forms.FolderBrowserDialog
        Me.visibilityGB = New System.Windows.Forms.GroupBox
        Me.visi_drugCB = New System.Windows.Forms.CheckBox
        Me.labelGB.SuspendLayout()
        Me.fontGB.SuspendLayout()
        Me.printGB.SuspendLayout()
        Me.expectGB.SuspendLayout()
        Me.rekiGB.SuspendLayout()
        Me.entryPA.SuspendLayout()
        Me.mirrorGB.SuspendLayout()
        Me.visibilityGB.SuspendLayout()
        Me.SuspendLayout()
        '
        'set_closeC
        '
        Me.set_closeC.BackColor = System.Drawing.SystemColors.Control
        Me.set_closeC.Cursor = System.Windows.Forms.Cursors.Default
        Me.set_closeC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.set_closeC.Location = New System.Drawing.Point(716, 540)
        Me.set_closeC.Name = "set_closeC"
        Me.set_closeC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.set_closeC.Size = New System.Drawing.Size(103, 24)
        Me.set_closeC.TabIndex = 111
        Me.set_closeC.Text = "設定終了"
        Me.set_closeC.UseVisualStyleBackColor = False
        '
        'labelGB
        '
        Me.labelGB.BackColor = System.Drawing.Color.Transparent
        Me.labelGB.Controls.Add(Me.limitT1)
        Me.labelGB.Controls.Add(Me.limitT0)
        Me.labelGB.Controls.Add(Me.paperT1)
        Me.labelGB.Controls.Add(Me.paperT0)
        Me.labelGB.Controls.Add(Me.Label8)
        Me.labelGB.Controls.Add(Me.Label7)
        Me.labelGB.Controls.Add(Me.Label6)
        Me.labelGB.Controls.Add(Me.Label5)
        Me.labelGB.Controls.Add(Me.Label1)
        Me.labelGB.Controls.Add(Me.printerT)
        Me.labelGB.Controls.Add(Me.activ_prL)
        Me.labelGB.Controls.Add(Me.baseL21)
        Me.labelGB.Controls.Add(Me.printer_drLI)
        Me.labelGB.Controls.Add(Me.baseL22)
        Me.labelGB.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.labelGB.Location = New System.Drawing.Point(6, 6)
        Me.labelGB.Name = "labelGB"
        Me.labelGB.Size = New System.Drawing.Size(288, 244)
        Me.labelGB.TabIndex = 125
        Me.labelGB.TabStop = False
        Me.labelGB.Text = "ラベル"
        '
        'limitT1
        '
        Me.limitT1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.limitT1.Location = New System.Drawing.Point(230, 212)
        Me.limitT1.Name = "limitT1"
        Me.limitT1.Size = New System.Drawing.Size(48, 19)
        Me.limitT1.TabIndex = 127
        Me.limitT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'limitT0
        '
        Me.limitT0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.limitT0.Location = New System.Drawing.Point(178, 212)
        Me.limitT0.Name = "limitT0"
        Me.limitT0.Size = New System.Drawing.Size(48, 19)
        Me.limitT0.TabIndex = 126
        Me.limitT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'paperT1
        '
        Me.paperT1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.paperT1.Location = New System.Drawing.Point(230, 188)
        Me.paperT1.Name = "paperT1"
        Me.paperT1.Size = New System.Drawing.Size(48, 19)
        Me.paperT1.TabIndex = 125
        Me.paperT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'paperT0
        '
        Me.paperT0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.paperT0.Location = New System.Drawing.Point(178, 188)
        Me.paperT0.Name = "paperT0"
        Me.paperT0.Size = New System.Drawing.Size(48, 19)
        Me.paperT0.TabIndex = 124
        Me.paperT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(84, 214)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(92, 14)
        Me.Label8.TabIndex = 123
        Me.Label8.Text = "印刷限界(mm)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(242, 170)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(18, 14)
        Me.Label7.TabIndex = 122
        Me.Label7.Text = "縦"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(194, 170)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(20, 14)
        Me.Label6.TabIndex = 121
        Me.Label6.Text = "横"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(84, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(92, 14)
        Me.Label5.TabIndex = 120
        Me.Label5.Text = "用紙サイズ(mm)"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(16, 130)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(92, 14)
        Me.Label1.TabIndex = 119
        Me.Label1.Text = "印刷プリンタ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'printerT
        '
        Me.printerT.AcceptsReturn = True
        Me.printerT.BackColor = System.Drawing.SystemColors.Window
        Me.printerT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.printerT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printerT.Location = New System.Drawing.Point(12, 146)
        Me.printerT.MaxLength = 0
        Me.printerT.Name = "printerT"
        Me.printerT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printerT.Size = New System.Drawing.Size(266, 19)
        Me.printerT.TabIndex = 118
        '
        'activ_prL
        '
        Me.activ_prL.BackColor = System.Drawing.Color.Transparent
        Me.activ_prL.Cursor = System.Windows.Forms.Cursors.Default
        Me.activ_prL.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.activ_prL.ForeColor = System.Drawing.Color.Red
        Me.activ_prL.Location = New System.Drawing.Point(14, 106)
        Me.activ_prL.Name = "activ_prL"
        Me.activ_prL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.activ_prL.Size = New System.Drawing.Size(265, 15)
        Me.activ_prL.TabIndex = 117
        Me.activ_prL.Text = "activ_prL"
        '
        'baseL21
        '
        Me.baseL21.BackColor = System.Drawing.Color.Transparent
        Me.baseL21.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseL21.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.baseL21.ForeColor = System.Drawing.Color.Yellow
        Me.baseL21.Location = New System.Drawing.Point(14, 88)
        Me.baseL21.Name = "baseL21"
        Me.baseL21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.baseL21.Size = New System.Drawing.Size(106, 16)
        Me.baseL21.TabIndex = 116
        Me.baseL21.Text = "通常使うプリンタ"
        Me.baseL21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'printer_drLI
        '
        Me.printer_drLI.BackColor = System.Drawing.SystemColors.Window
        Me.printer_drLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.printer_drLI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printer_drLI.ItemHeight = 12
        Me.printer_drLI.Location = New System.Drawing.Point(12, 30)
        Me.printer_drLI.Name = "printer_drLI"
        Me.printer_drLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printer_drLI.Size = New System.Drawing.Size(265, 52)
        Me.printer_drLI.TabIndex = 92
        '
        'baseL22
        '
        Me.baseL22.BackColor = System.Drawing.Color.Transparent
        Me.baseL22.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseL22.ForeColor = System.Drawing.Color.Yellow
        Me.baseL22.Location = New System.Drawing.Point(12, 16)
        Me.baseL22.Name = "baseL22"
        Me.baseL22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.baseL22.Size = New System.Drawing.Size(89, 15)
        Me.baseL22.TabIndex = 93
        Me.baseL22.Text = "すべてのプリンタ"
        Me.baseL22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fontGB
        '
        Me.fontGB.BackColor = System.Drawing.Color.Transparent
        Me.fontGB.Controls.Add(Me.PaperSourceCO5)
        Me.fontGB.Controls.Add(Me.PaperSourceCO4)
        Me.fontGB.Controls.Add(Me.PaperSourceCO3)
        Me.fontGB.Controls.Add(Me.PaperSourceCO2)
        Me.fontGB.Controls.Add(Me.PaperSourceCO1)
        Me.fontGB.Controls.Add(Me.PaperSourceCO0)
        Me.fontGB.Controls.Add(Me.Label10)
        Me.fontGB.Controls.Add(Me.Label9)
        Me.fontGB.Controls.Add(Me.fontT6)
        Me.fontGB.Controls.Add(Me.fontT5)
        Me.fontGB.Controls.Add(Me.fontT4)
        Me.fontGB.Controls.Add(Me.fontT3)
        Me.fontGB.Controls.Add(Me.fontT2)
        Me.fontGB.Controls.Add(Me.fontT1)
        Me.fontGB.Controls.Add(Me.fontT0)
        Me.fontGB.Controls.Add(Me.Label3)
        Me.fontGB.Controls.Add(Me.Label2)
        Me.fontGB.Controls.Add(Me.syokiL19)
        Me.fontGB.Controls.Add(Me.syokiL17)
        Me.fontGB.Controls.Add(Me.syokiL24)
        Me.fontGB.Controls.Add(Me.syokiL23)
        Me.fontGB.Controls.Add(Me.syokiL22)
        Me.fontGB.Controls.Add(Me.Label4)
        Me.fontGB.Controls.Add(Me.fontLI)
        Me.fontGB.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.fontGB.Location = New System.Drawing.Point(298, 6)
        Me.fontGB.Name = "fontGB"
        Me.fontGB.Size = New System.Drawing.Size(520, 190)
        Me.fontGB.TabIndex = 126
        Me.fontGB.TabStop = False
        Me.fontGB.Text = "印刷"
        '
        'PaperSourceCO5
        '
        Me.PaperSourceCO5.FormattingEnabled = True
        Me.PaperSourceCO5.Location = New System.Drawing.Point(366, 137)
        Me.PaperSourceCO5.Name = "PaperSourceCO5"
        Me.PaperSourceCO5.Size = New System.Drawing.Size(142, 20)
        Me.PaperSourceCO5.TabIndex = 146
        '
        'PaperSourceCO4
        '
        Me.PaperSourceCO4.FormattingEnabled = True
        Me.PaperSourceCO4.Location = New System.Drawing.Point(366, 116)
        Me.PaperSourceCO4.Name = "PaperSourceCO4"
        Me.PaperSourceCO4.Size = New System.Drawing.Size(142, 20)
        Me.PaperSourceCO4.TabIndex = 145
        '
        'PaperSourceCO3
        '
        Me.PaperSourceCO3.FormattingEnabled = True
        Me.PaperSourceCO3.Location = New System.Drawing.Point(366, 95)
        Me.PaperSourceCO3.Name = "PaperSourceCO3"
        Me.PaperSourceCO3.Size = New System.Drawing.Size(142, 20)
        Me.PaperSourceCO3.TabIndex = 144
        '
        'PaperSourceCO2
        '
        Me.PaperSourceCO2.FormattingEnabled = True
        Me.PaperSourceCO2.Location = New System.Drawing.Point(366, 74)
        Me.PaperSourceCO2.Name = "PaperSourceCO2"
        Me.PaperSourceCO2.Size = New System.Drawing.Size(142, 20)
        Me.PaperSourceCO2.TabIndex = 143
        '
        'PaperSourceCO1
        '
        Me.PaperSourceCO1.FormattingEnabled = True
        Me.PaperSourceCO1.Location = New System.Drawing.Point(366, 53)
        Me.PaperSourceCO1.Name = "PaperSourceCO1"
        Me.PaperSourceCO1.Size = New System.Drawing.Size(142, 20)
        Me.PaperSourceCO1.TabIndex = 142
        '
        'PaperSourceCO0
        '
        Me.PaperSourceCO0.FormattingEnabled = True
        Me.PaperSourceCO0.Location = New System.Drawing.Point(366, 32)
        Me.PaperSourceCO0.Name = "PaperSourceCO0"
        Me.PaperSourceCO0.Size = New System.Drawing.Size(142, 20)
        Me.PaperSourceCO0.TabIndex = 141
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.Color.Yellow
        Me.Label10.Location = New System.Drawing.Point(366, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(84, 15)
        Me.Label10.TabIndex = 140
        Me.Label10.Text = "給紙トレイ"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.Color.Yellow
        Me.Label9.Location = New System.Drawing.Point(228, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(84, 15)
        Me.Label9.TabIndex = 139
        Me.Label9.Text = "印刷フォント"
        '
        'fontT6
        '
        Me.fontT6.AcceptsReturn = True
        Me.fontT6.BackColor = System.Drawing.SystemColors.Window
        Me.fontT6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fontT6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontT6.Location = New System.Drawing.Point(228, 158)
        Me.fontT6.MaxLength = 0
        Me.fontT6.Name = "fontT6"
        Me.fontT6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontT6.Size = New System.Drawing.Size(134, 19)
        Me.fontT6.TabIndex = 138
        '
        'fontT5
        '
        Me.fontT5.AcceptsReturn = True
        Me.fontT5.BackColor = System.Drawing.SystemColors.Window
        Me.fontT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fontT5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontT5.Location = New System.Drawing.Point(228, 137)
        Me.fontT5.MaxLength = 0
        Me.fontT5.Name = "fontT5"
        Me.fontT5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontT5.Size = New System.Drawing.Size(134, 19)
        Me.fontT5.TabIndex = 137
        '
        'fontT4
        '
        Me.fontT4.AcceptsReturn = True
        Me.fontT4.BackColor = System.Drawing.SystemColors.Window
        Me.fontT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fontT4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontT4.Location = New System.Drawing.Point(228, 116)
        Me.fontT4.MaxLength = 0
        Me.fontT4.Name = "fontT4"
        Me.fontT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontT4.Size = New System.Drawing.Size(134, 19)
        Me.fontT4.TabIndex = 136
        '
        'fontT3
        '
        Me.fontT3.AcceptsReturn = True
        Me.fontT3.BackColor = System.Drawing.SystemColors.Window
        Me.fontT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fontT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontT3.Location = New System.Drawing.Point(228, 95)
        Me.fontT3.MaxLength = 0
        Me.fontT3.Name = "fontT3"
        Me.fontT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontT3.Size = New System.Drawing.Size(134, 19)
        Me.fontT3.TabIndex = 135
        '
        'fontT2
        '
        Me.fontT2.AcceptsReturn = True
        Me.fontT2.BackColor = System.Drawing.SystemColors.Window
        Me.fontT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fontT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontT2.Location = New System.Drawing.Point(228, 74)
        Me.fontT2.MaxLength = 0
        Me.fontT2.Name = "fontT2"
        Me.fontT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontT2.Size = New System.Drawing.Size(134, 19)
        Me.fontT2.TabIndex = 134
        '
        'fontT1
        '
        Me.fontT1.AcceptsReturn = True
        Me.fontT1.BackColor = System.Drawing.SystemColors.Window
        Me.fontT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fontT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontT1.Location = New System.Drawing.Point(228, 53)
        Me.fontT1.MaxLength = 0
        Me.fontT1.Name = "fontT1"
        Me.fontT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontT1.Size = New System.Drawing.Size(134, 19)
        Me.fontT1.TabIndex = 133
        '
        'fontT0
        '
        Me.fontT0.AcceptsReturn = True
        Me.fontT0.BackColor = System.Drawing.SystemColors.Window
        Me.fontT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fontT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontT0.Location = New System.Drawing.Point(228, 32)
        Me.fontT0.MaxLength = 0
        Me.fontT0.Name = "fontT0"
        Me.fontT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontT0.Size = New System.Drawing.Size(134, 19)
        Me.fontT0.TabIndex = 132
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(170, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(58, 16)
        Me.Label3.TabIndex = 131
        Me.Label3.Text = "薬袋"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(170, 138)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(58, 16)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "ラベル"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL19
        '
        Me.syokiL19.BackColor = System.Drawing.Color.Transparent
        Me.syokiL19.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL19.Location = New System.Drawing.Point(170, 117)
        Me.syokiL19.Name = "syokiL19"
        Me.syokiL19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL19.Size = New System.Drawing.Size(58, 16)
        Me.syokiL19.TabIndex = 129
        Me.syokiL19.Text = "薬歴簿"
        Me.syokiL19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL17
        '
        Me.syokiL17.BackColor = System.Drawing.Color.Transparent
        Me.syokiL17.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL17.Location = New System.Drawing.Point(170, 96)
        Me.syokiL17.Name = "syokiL17"
        Me.syokiL17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL17.Size = New System.Drawing.Size(58, 16)
        Me.syokiL17.TabIndex = 128
        Me.syokiL17.Text = "領収書"
        Me.syokiL17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL24
        '
        Me.syokiL24.BackColor = System.Drawing.Color.Transparent
        Me.syokiL24.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL24.Location = New System.Drawing.Point(170, 75)
        Me.syokiL24.Name = "syokiL24"
        Me.syokiL24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL24.Size = New System.Drawing.Size(58, 16)
        Me.syokiL24.TabIndex = 127
        Me.syokiL24.Text = "調剤録"
        Me.syokiL24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL23
        '
        Me.syokiL23.BackColor = System.Drawing.Color.Transparent
        Me.syokiL23.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL23.Location = New System.Drawing.Point(170, 54)
        Me.syokiL23.Name = "syokiL23"
        Me.syokiL23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL23.Size = New System.Drawing.Size(58, 16)
        Me.syokiL23.TabIndex = 126
        Me.syokiL23.Text = "手帳用"
        Me.syokiL23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL22
        '
        Me.syokiL22.BackColor = System.Drawing.Color.Transparent
        Me.syokiL22.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL22.Location = New System.Drawing.Point(170, 33)
        Me.syokiL22.Name = "syokiL22"
        Me.syokiL22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL22.Size = New System.Drawing.Size(58, 17)
        Me.syokiL22.TabIndex = 125
        Me.syokiL22.Text = "薬剤情報"
        Me.syokiL22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.Yellow
        Me.Label4.Location = New System.Drawing.Point(10, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(84, 15)
        Me.Label4.TabIndex = 119
        Me.Label4.Text = "すべてのフォント"
        '
        'fontLI
        '
        Me.fontLI.BackColor = System.Drawing.SystemColors.Window
        Me.fontLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.fontLI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontLI.ItemHeight = 12
        Me.fontLI.Location = New System.Drawing.Point(10, 32)
        Me.fontLI.Name = "fontLI"
        Me.fontLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontLI.Size = New System.Drawing.Size(156, 148)
        Me.fontLI.TabIndex = 118
        '
        'printGB
        '
        Me.printGB.BackColor = System.Drawing.Color.Transparent
        Me.printGB.Controls.Add(Me.autoOutTaiCB)
        Me.printGB.Controls.Add(Me.autoPriTaiCB)
        Me.printGB.Controls.Add(Me.autoHyouziTaiCB)
        Me.printGB.Controls.Add(Me.Label12)
        Me.printGB.Controls.Add(Me.RefNotebookCO)
        Me.printGB.Controls.Add(Me.RefJyouhouCO)
        Me.printGB.Controls.Add(Me.autoPrNotebookCB)
        Me.printGB.Controls.Add(Me.autoPrJyouhouCB)
        Me.printGB.Controls.Add(Me.autoPrReceiveCB)
        Me.printGB.Controls.Add(Me.autoPrAccountCB)
        Me.printGB.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.printGB.Location = New System.Drawing.Point(300, 200)
        Me.printGB.Name = "printGB"
        Me.printGB.Size = New System.Drawing.Size(518, 116)
        Me.printGB.TabIndex = 127
        Me.printGB.TabStop = False
        Me.printGB.Text = "自動印刷"
        '
        'autoOutTaiCB
        '
        Me.autoOutTaiCB.AutoSize = True
        Me.autoOutTaiCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoOutTaiCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.autoOutTaiCB.Location = New System.Drawing.Point(398, 22)
        Me.autoOutTaiCB.Name = "autoOutTaiCB"
        Me.autoOutTaiCB.Size = New System.Drawing.Size(106, 16)
        Me.autoOutTaiCB.TabIndex = 129
        Me.autoOutTaiCB.Text = "印刷ファイル出力"
        Me.autoOutTaiCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoOutTaiCB.UseVisualStyleBackColor = True
        '
        'autoPriTaiCB
        '
        Me.autoPriTaiCB.AutoSize = True
        Me.autoPriTaiCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoPriTaiCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.autoPriTaiCB.Location = New System.Drawing.Point(310, 22)
        Me.autoPriTaiCB.Name = "autoPriTaiCB"
        Me.autoPriTaiCB.Size = New System.Drawing.Size(72, 16)
        Me.autoPriTaiCB.TabIndex = 128
        Me.autoPriTaiCB.Text = "薬袋印刷"
        Me.autoPriTaiCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoPriTaiCB.UseVisualStyleBackColor = True
        '
        'autoHyouziTaiCB
        '
        Me.autoHyouziTaiCB.AutoSize = True
        Me.autoHyouziTaiCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoHyouziTaiCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.autoHyouziTaiCB.Location = New System.Drawing.Point(150, 22)
        Me.autoHyouziTaiCB.Name = "autoHyouziTaiCB"
        Me.autoHyouziTaiCB.Size = New System.Drawing.Size(141, 16)
        Me.autoHyouziTaiCB.TabIndex = 127
        Me.autoHyouziTaiCB.Text = "薬袋印刷画面表示のみ"
        Me.autoHyouziTaiCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoHyouziTaiCB.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(100, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(134, 14)
        Me.Label12.TabIndex = 126
        Me.Label12.Text = "印刷条件となる薬学管理"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RefNotebookCO
        '
        Me.RefNotebookCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefNotebookCO.FormattingEnabled = True
        Me.RefNotebookCO.Location = New System.Drawing.Point(104, 88)
        Me.RefNotebookCO.Name = "RefNotebookCO"
        Me.RefNotebookCO.Size = New System.Drawing.Size(400, 20)
        Me.RefNotebookCO.TabIndex = 125
        '
        'RefJyouhouCO
        '
        Me.RefJyouhouCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RefJyouhouCO.FormattingEnabled = True
        Me.RefJyouhouCO.Location = New System.Drawing.Point(104, 66)
        Me.RefJyouhouCO.Name = "RefJyouhouCO"
        Me.RefJyouhouCO.Size = New System.Drawing.Size(400, 20)
        Me.RefJyouhouCO.TabIndex = 124
        '
        'autoPrNotebookCB
        '
        Me.autoPrNotebookCB.AutoSize = True
        Me.autoPrNotebookCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoPrNotebookCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.autoPrNotebookCB.Location = New System.Drawing.Point(40, 90)
        Me.autoPrNotebookCB.Name = "autoPrNotebookCB"
        Me.autoPrNotebookCB.Size = New System.Drawing.Size(48, 16)
        Me.autoPrNotebookCB.TabIndex = 123
        Me.autoPrNotebookCB.Text = "手帳"
        Me.autoPrNotebookCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoPrNotebookCB.UseVisualStyleBackColor = True
        '
        'autoPrJyouhouCB
        '
        Me.autoPrJyouhouCB.AutoSize = True
        Me.autoPrJyouhouCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoPrJyouhouCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.autoPrJyouhouCB.Location = New System.Drawing.Point(16, 68)
        Me.autoPrJyouhouCB.Name = "autoPrJyouhouCB"
        Me.autoPrJyouhouCB.Size = New System.Drawing.Size(72, 16)
        Me.autoPrJyouhouCB.TabIndex = 122
        Me.autoPrJyouhouCB.Text = "薬剤情報"
        Me.autoPrJyouhouCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoPrJyouhouCB.UseVisualStyleBackColor = True
        '
        'autoPrReceiveCB
        '
        Me.autoPrReceiveCB.AutoSize = True
        Me.autoPrReceiveCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoPrReceiveCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.autoPrReceiveCB.Location = New System.Drawing.Point(28, 44)
        Me.autoPrReceiveCB.Name = "autoPrReceiveCB"
        Me.autoPrReceiveCB.Size = New System.Drawing.Size(60, 16)
        Me.autoPrReceiveCB.TabIndex = 121
        Me.autoPrReceiveCB.Text = "領収書"
        Me.autoPrReceiveCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoPrReceiveCB.UseVisualStyleBackColor = True
        '
        'autoPrAccountCB
        '
        Me.autoPrAccountCB.AutoSize = True
        Me.autoPrAccountCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoPrAccountCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.autoPrAccountCB.Location = New System.Drawing.Point(28, 22)
        Me.autoPrAccountCB.Name = "autoPrAccountCB"
        Me.autoPrAccountCB.Size = New System.Drawing.Size(60, 16)
        Me.autoPrAccountCB.TabIndex = 120
        Me.autoPrAccountCB.Text = "調剤録"
        Me.autoPrAccountCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.autoPrAccountCB.UseVisualStyleBackColor = True
        '
        'expectGB
        '
        Me.expectGB.BackColor = System.Drawing.Color.Transparent
        Me.expectGB.Controls.Add(Me.expectPeriodT)
        Me.expectGB.Controls.Add(Me.Label11)
        Me.expectGB.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.expectGB.Location = New System.Drawing.Point(6, 254)
        Me.expectGB.Name = "expectGB"
        Me.expectGB.Size = New System.Drawing.Size(288, 62)
        Me.expectGB.TabIndex = 128
        Me.expectGB.TabStop = False
        Me.expectGB.Text = "Expect"
        '
        'expectPeriodT
        '
        Me.expectPeriodT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.expectPeriodT.Location = New System.Drawing.Point(180, 20)
        Me.expectPeriodT.Name = "expectPeriodT"
        Me.expectPeriodT.Size = New System.Drawing.Size(48, 19)
        Me.expectPeriodT.TabIndex = 126
        Me.expectPeriodT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(12, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(160, 14)
        Me.Label11.TabIndex = 125
        Me.Label11.Text = "表示日数(当日の前後の日数)"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rekiGB
        '
        Me.rekiGB.BackColor = System.Drawing.Color.Transparent
        Me.rekiGB.Controls.Add(Me.reki_syohouCB)
        Me.rekiGB.Controls.Add(Me.adminiL)
        Me.rekiGB.Controls.Add(Me.entryPA)
        Me.rekiGB.Controls.Add(Me.reki_admini_passT)
        Me.rekiGB.Controls.Add(Me.reki_access_passCB)
        Me.rekiGB.Controls.Add(Me.reki_electronCB)
        Me.rekiGB.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.rekiGB.Location = New System.Drawing.Point(6, 320)
        Me.rekiGB.Name = "rekiGB"
        Me.rekiGB.Size = New System.Drawing.Size(812, 166)
        Me.rekiGB.TabIndex = 130
        Me.rekiGB.TabStop = False
        Me.rekiGB.Text = "薬歴"
        '
        'reki_syohouCB
        '
        Me.reki_syohouCB.AutoSize = True
        Me.reki_syohouCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.reki_syohouCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.reki_syohouCB.Location = New System.Drawing.Point(10, 20)
        Me.reki_syohouCB.Name = "reki_syohouCB"
        Me.reki_syohouCB.Size = New System.Drawing.Size(130, 16)
        Me.reki_syohouCB.TabIndex = 136
        Me.reki_syohouCB.Text = "処方箋記載名の印刷"
        Me.reki_syohouCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.reki_syohouCB.UseVisualStyleBackColor = True
        '
        'adminiL
        '
        Me.adminiL.BackColor = System.Drawing.Color.Transparent
        Me.adminiL.Cursor = System.Windows.Forms.Cursors.Default
        Me.adminiL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.adminiL.Location = New System.Drawing.Point(8, 116)
        Me.adminiL.Name = "adminiL"
        Me.adminiL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.adminiL.Size = New System.Drawing.Size(110, 18)
        Me.adminiL.TabIndex = 135
        Me.adminiL.Text = "AdministratorPass"
        Me.adminiL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'entryPA
        '
        Me.entryPA.Controls.Add(Me.reki_memoL)
        Me.entryPA.Controls.Add(Me.reki_passB2)
        Me.entryPA.Controls.Add(Me.entryRB12)
        Me.entryPA.Controls.Add(Me.entryRB11)
        Me.entryPA.Controls.Add(Me.entryRB10)
        Me.entryPA.Controls.Add(Me.entryRB3)
        Me.entryPA.Controls.Add(Me.entryRB5)
        Me.entryPA.Controls.Add(Me.entryRB6)
        Me.entryPA.Controls.Add(Me.entryRB9)
        Me.entryPA.Controls.Add(Me.entryRB4)
        Me.entryPA.Controls.Add(Me.entryRB7)
        Me.entryPA.Controls.Add(Me.entryRB8)
        Me.entryPA.Controls.Add(Me.entryRB2)
        Me.entryPA.Controls.Add(Me.entryRB1)
        Me.entryPA.Controls.Add(Me.reki_passT)
        Me.entryPA.Controls.Add(Me.reki_dbRB)
        Me.entryPA.Controls.Add(Me.reki_passB1)
        Me.entryPA.Controls.Add(Me.Label13)
        Me.entryPA.Controls.Add(Me.entryT4)
        Me.entryPA.Controls.Add(Me.entryT7)
        Me.entryPA.Controls.Add(Me.entryT10)
        Me.entryPA.Controls.Add(Me.entryT9)
        Me.entryPA.Controls.Add(Me.entryT12)
        Me.entryPA.Controls.Add(Me.entryT2)
        Me.entryPA.Controls.Add(Me.entryT5)
        Me.entryPA.Controls.Add(Me.entryT8)
        Me.entryPA.Controls.Add(Me.entryT11)
        Me.entryPA.Controls.Add(Me.entryT3)
        Me.entryPA.Controls.Add(Me.entryT6)
        Me.entryPA.Controls.Add(Me.entryL3)
        Me.entryPA.Controls.Add(Me.entryT1)
        Me.entryPA.Location = New System.Drawing.Point(162, 12)
        Me.entryPA.Name = "entryPA"
        Me.entryPA.Size = New System.Drawing.Size(644, 152)
        Me.entryPA.TabIndex = 134
        '
        'reki_memoL
        '
        Me.reki_memoL.BackColor = System.Drawing.Color.Transparent
        Me.reki_memoL.Cursor = System.Windows.Forms.Cursors.Default
        Me.reki_memoL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.reki_memoL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.reki_memoL.Location = New System.Drawing.Point(160, 122)
        Me.reki_memoL.Name = "reki_memoL"
        Me.reki_memoL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.reki_memoL.Size = New System.Drawing.Size(476, 28)
        Me.reki_memoL.TabIndex = 162
        Me.reki_memoL.Text = "パスワードは、5桁以上、15桁以下の半角英数字"
        '
        'reki_passB2
        '
        Me.reki_passB2.BackColor = System.Drawing.SystemColors.Control
        Me.reki_passB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.reki_passB2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.reki_passB2.Location = New System.Drawing.Point(6, 82)
        Me.reki_passB2.Name = "reki_passB2"
        Me.reki_passB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.reki_passB2.Size = New System.Drawing.Size(96, 20)
        Me.reki_passB2.TabIndex = 161
        Me.reki_passB2.Text = "削除"
        Me.reki_passB2.UseVisualStyleBackColor = False
        '
        'entryRB12
        '
        Me.entryRB12.AutoSize = True
        Me.entryRB12.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB12.Location = New System.Drawing.Point(468, 100)
        Me.entryRB12.Name = "entryRB12"
        Me.entryRB12.Size = New System.Drawing.Size(35, 16)
        Me.entryRB12.TabIndex = 160
        Me.entryRB12.TabStop = True
        Me.entryRB12.Text = "12"
        Me.entryRB12.UseVisualStyleBackColor = True
        '
        'entryRB11
        '
        Me.entryRB11.AutoSize = True
        Me.entryRB11.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB11.Location = New System.Drawing.Point(294, 100)
        Me.entryRB11.Name = "entryRB11"
        Me.entryRB11.Size = New System.Drawing.Size(35, 16)
        Me.entryRB11.TabIndex = 159
        Me.entryRB11.TabStop = True
        Me.entryRB11.Text = "11"
        Me.entryRB11.UseVisualStyleBackColor = True
        '
        'entryRB10
        '
        Me.entryRB10.AutoSize = True
        Me.entryRB10.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB10.Location = New System.Drawing.Point(122, 100)
        Me.entryRB10.Name = "entryRB10"
        Me.entryRB10.Size = New System.Drawing.Size(35, 16)
        Me.entryRB10.TabIndex = 158
        Me.entryRB10.TabStop = True
        Me.entryRB10.Text = "10"
        Me.entryRB10.UseVisualStyleBackColor = True
        '
        'entryRB3
        '
        Me.entryRB3.AutoSize = True
        Me.entryRB3.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB3.Location = New System.Drawing.Point(474, 22)
        Me.entryRB3.Name = "entryRB3"
        Me.entryRB3.Size = New System.Drawing.Size(29, 16)
        Me.entryRB3.TabIndex = 157
        Me.entryRB3.TabStop = True
        Me.entryRB3.Text = "3"
        Me.entryRB3.UseVisualStyleBackColor = True
        '
        'entryRB5
        '
        Me.entryRB5.AutoSize = True
        Me.entryRB5.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB5.Location = New System.Drawing.Point(300, 48)
        Me.entryRB5.Name = "entryRB5"
        Me.entryRB5.Size = New System.Drawing.Size(29, 16)
        Me.entryRB5.TabIndex = 156
        Me.entryRB5.TabStop = True
        Me.entryRB5.Text = "5"
        Me.entryRB5.UseVisualStyleBackColor = True
        '
        'entryRB6
        '
        Me.entryRB6.AutoSize = True
        Me.entryRB6.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB6.Location = New System.Drawing.Point(474, 48)
        Me.entryRB6.Name = "entryRB6"
        Me.entryRB6.Size = New System.Drawing.Size(29, 16)
        Me.entryRB6.TabIndex = 155
        Me.entryRB6.TabStop = True
        Me.entryRB6.Text = "6"
        Me.entryRB6.UseVisualStyleBackColor = True
        '
        'entryRB9
        '
        Me.entryRB9.AutoSize = True
        Me.entryRB9.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB9.Location = New System.Drawing.Point(474, 74)
        Me.entryRB9.Name = "entryRB9"
        Me.entryRB9.Size = New System.Drawing.Size(29, 16)
        Me.entryRB9.TabIndex = 154
        Me.entryRB9.TabStop = True
        Me.entryRB9.Text = "9"
        Me.entryRB9.UseVisualStyleBackColor = True
        '
        'entryRB4
        '
        Me.entryRB4.AutoSize = True
        Me.entryRB4.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB4.Location = New System.Drawing.Point(128, 48)
        Me.entryRB4.Name = "entryRB4"
        Me.entryRB4.Size = New System.Drawing.Size(29, 16)
        Me.entryRB4.TabIndex = 153
        Me.entryRB4.TabStop = True
        Me.entryRB4.Text = "4"
        Me.entryRB4.UseVisualStyleBackColor = True
        '
        'entryRB7
        '
        Me.entryRB7.AutoSize = True
        Me.entryRB7.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB7.Location = New System.Drawing.Point(128, 74)
        Me.entryRB7.Name = "entryRB7"
        Me.entryRB7.Size = New System.Drawing.Size(29, 16)
        Me.entryRB7.TabIndex = 152
        Me.entryRB7.TabStop = True
        Me.entryRB7.Text = "7"
        Me.entryRB7.UseVisualStyleBackColor = True
        '
        'entryRB8
        '
        Me.entryRB8.AutoSize = True
        Me.entryRB8.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB8.Location = New System.Drawing.Point(300, 74)
        Me.entryRB8.Name = "entryRB8"
        Me.entryRB8.Size = New System.Drawing.Size(29, 16)
        Me.entryRB8.TabIndex = 151
        Me.entryRB8.TabStop = True
        Me.entryRB8.Text = "8"
        Me.entryRB8.UseVisualStyleBackColor = True
        '
        'entryRB2
        '
        Me.entryRB2.AutoSize = True
        Me.entryRB2.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB2.Location = New System.Drawing.Point(300, 22)
        Me.entryRB2.Name = "entryRB2"
        Me.entryRB2.Size = New System.Drawing.Size(29, 16)
        Me.entryRB2.TabIndex = 150
        Me.entryRB2.TabStop = True
        Me.entryRB2.Text = "2"
        Me.entryRB2.UseVisualStyleBackColor = True
        '
        'entryRB1
        '
        Me.entryRB1.AutoSize = True
        Me.entryRB1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.entryRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryRB1.Location = New System.Drawing.Point(128, 22)
        Me.entryRB1.Name = "entryRB1"
        Me.entryRB1.Size = New System.Drawing.Size(29, 16)
        Me.entryRB1.TabIndex = 149
        Me.entryRB1.TabStop = True
        Me.entryRB1.Text = "1"
        Me.entryRB1.UseVisualStyleBackColor = True
        '
        'reki_passT
        '
        Me.reki_passT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.reki_passT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.reki_passT.Location = New System.Drawing.Point(6, 124)
        Me.reki_passT.MaxLength = 15
        Me.reki_passT.Name = "reki_passT"
        Me.reki_passT.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.reki_passT.Size = New System.Drawing.Size(144, 19)
        Me.reki_passT.TabIndex = 148
        Me.reki_passT.WordWrap = False
        '
        'reki_dbRB
        '
        Me.reki_dbRB.AutoSize = True
        Me.reki_dbRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.reki_dbRB.Location = New System.Drawing.Point(34, 26)
        Me.reki_dbRB.Name = "reki_dbRB"
        Me.reki_dbRB.Size = New System.Drawing.Size(80, 16)
        Me.reki_dbRB.TabIndex = 147
        Me.reki_dbRB.TabStop = True
        Me.reki_dbRB.Text = "データベース"
        Me.reki_dbRB.UseVisualStyleBackColor = True
        '
        'reki_passB1
        '
        Me.reki_passB1.BackColor = System.Drawing.SystemColors.Control
        Me.reki_passB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.reki_passB1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.reki_passB1.Location = New System.Drawing.Point(6, 102)
        Me.reki_passB1.Name = "reki_passB1"
        Me.reki_passB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.reki_passB1.Size = New System.Drawing.Size(96, 20)
        Me.reki_passB1.TabIndex = 146
        Me.reki_passB1.Text = "パスワード設定"
        Me.reki_passB1.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(2, 2)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(68, 18)
        Me.Label13.TabIndex = 145
        Me.Label13.Text = "パスワード"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'entryT4
        '
        Me.entryT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT4.Location = New System.Drawing.Point(160, 46)
        Me.entryT4.Name = "entryT4"
        Me.entryT4.Size = New System.Drawing.Size(132, 19)
        Me.entryT4.TabIndex = 144
        '
        'entryT7
        '
        Me.entryT7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT7.Location = New System.Drawing.Point(160, 72)
        Me.entryT7.Name = "entryT7"
        Me.entryT7.Size = New System.Drawing.Size(132, 19)
        Me.entryT7.TabIndex = 143
        '
        'entryT10
        '
        Me.entryT10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT10.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT10.Location = New System.Drawing.Point(160, 98)
        Me.entryT10.Name = "entryT10"
        Me.entryT10.Size = New System.Drawing.Size(132, 19)
        Me.entryT10.TabIndex = 142
        '
        'entryT9
        '
        Me.entryT9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT9.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT9.Location = New System.Drawing.Point(506, 72)
        Me.entryT9.Name = "entryT9"
        Me.entryT9.Size = New System.Drawing.Size(132, 19)
        Me.entryT9.TabIndex = 141
        '
        'entryT12
        '
        Me.entryT12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT12.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT12.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT12.Location = New System.Drawing.Point(506, 98)
        Me.entryT12.Name = "entryT12"
        Me.entryT12.Size = New System.Drawing.Size(132, 19)
        Me.entryT12.TabIndex = 140
        '
        'entryT2
        '
        Me.entryT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT2.Location = New System.Drawing.Point(332, 20)
        Me.entryT2.Name = "entryT2"
        Me.entryT2.Size = New System.Drawing.Size(132, 19)
        Me.entryT2.TabIndex = 139
        '
        'entryT5
        '
        Me.entryT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT5.Location = New System.Drawing.Point(332, 46)
        Me.entryT5.Name = "entryT5"
        Me.entryT5.Size = New System.Drawing.Size(132, 19)
        Me.entryT5.TabIndex = 138
        '
        'entryT8
        '
        Me.entryT8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT8.Location = New System.Drawing.Point(332, 72)
        Me.entryT8.Name = "entryT8"
        Me.entryT8.Size = New System.Drawing.Size(132, 19)
        Me.entryT8.TabIndex = 137
        '
        'entryT11
        '
        Me.entryT11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT11.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT11.Location = New System.Drawing.Point(332, 98)
        Me.entryT11.Name = "entryT11"
        Me.entryT11.Size = New System.Drawing.Size(132, 19)
        Me.entryT11.TabIndex = 136
        '
        'entryT3
        '
        Me.entryT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT3.Location = New System.Drawing.Point(506, 20)
        Me.entryT3.Name = "entryT3"
        Me.entryT3.Size = New System.Drawing.Size(132, 19)
        Me.entryT3.TabIndex = 135
        '
        'entryT6
        '
        Me.entryT6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT6.Location = New System.Drawing.Point(506, 46)
        Me.entryT6.Name = "entryT6"
        Me.entryT6.Size = New System.Drawing.Size(132, 19)
        Me.entryT6.TabIndex = 134
        '
        'entryL3
        '
        Me.entryL3.BackColor = System.Drawing.Color.Transparent
        Me.entryL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.entryL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.entryL3.Location = New System.Drawing.Point(356, 0)
        Me.entryL3.Name = "entryL3"
        Me.entryL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.entryL3.Size = New System.Drawing.Size(51, 17)
        Me.entryL3.TabIndex = 130
        Me.entryL3.Text = "記録者"
        Me.entryL3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'entryT1
        '
        Me.entryT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.entryT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.entryT1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.entryT1.Location = New System.Drawing.Point(160, 20)
        Me.entryT1.Name = "entryT1"
        Me.entryT1.Size = New System.Drawing.Size(132, 19)
        Me.entryT1.TabIndex = 128
        '
        'reki_admini_passT
        '
        Me.reki_admini_passT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.reki_admini_passT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.reki_admini_passT.Location = New System.Drawing.Point(8, 136)
        Me.reki_admini_passT.MaxLength = 15
        Me.reki_admini_passT.Name = "reki_admini_passT"
        Me.reki_admini_passT.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.reki_admini_passT.Size = New System.Drawing.Size(144, 19)
        Me.reki_admini_passT.TabIndex = 131
        Me.reki_admini_passT.WordWrap = False
        '
        'reki_access_passCB
        '
        Me.reki_access_passCB.AutoSize = True
        Me.reki_access_passCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.reki_access_passCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.reki_access_passCB.Location = New System.Drawing.Point(8, 92)
        Me.reki_access_passCB.Name = "reki_access_passCB"
        Me.reki_access_passCB.Size = New System.Drawing.Size(116, 16)
        Me.reki_access_passCB.TabIndex = 123
        Me.reki_access_passCB.Text = "薬歴へのアクセス権"
        Me.reki_access_passCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.reki_access_passCB.UseVisualStyleBackColor = True
        '
        'reki_electronCB
        '
        Me.reki_electronCB.AutoSize = True
        Me.reki_electronCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.reki_electronCB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.reki_electronCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.reki_electronCB.Location = New System.Drawing.Point(6, 68)
        Me.reki_electronCB.Name = "reki_electronCB"
        Me.reki_electronCB.Size = New System.Drawing.Size(82, 17)
        Me.reki_electronCB.TabIndex = 120
        Me.reki_electronCB.Text = "電子薬歴"
        Me.reki_electronCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.reki_electronCB.UseVisualStyleBackColor = True
        '
        'mirrorGB
        '
        Me.mirrorGB.BackColor = System.Drawing.Color.Transparent
        Me.mirrorGB.Controls.Add(Me.mirrorT)
        Me.mirrorGB.Controls.Add(Me.Label14)
        Me.mirrorGB.Controls.Add(Me.mirrorCB)
        Me.mirrorGB.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.mirrorGB.Location = New System.Drawing.Point(6, 490)
        Me.mirrorGB.Name = "mirrorGB"
        Me.mirrorGB.Size = New System.Drawing.Size(654, 76)
        Me.mirrorGB.TabIndex = 131
        Me.mirrorGB.TabStop = False
        Me.mirrorGB.Text = "データベース保護"
        '
        'mirrorT
        '
        Me.mirrorT.AcceptsReturn = True
        Me.mirrorT.BackColor = System.Drawing.SystemColors.Window
        Me.mirrorT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.mirrorT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mirrorT.Location = New System.Drawing.Point(168, 30)
        Me.mirrorT.MaxLength = 0
        Me.mirrorT.Name = "mirrorT"
        Me.mirrorT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mirrorT.Size = New System.Drawing.Size(478, 19)
        Me.mirrorT.TabIndex = 127
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(168, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(198, 14)
        Me.Label14.TabIndex = 126
        Me.Label14.Text = "ミラーデータベースファイル用フォルダ"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mirrorCB
        '
        Me.mirrorCB.AutoSize = True
        Me.mirrorCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.mirrorCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.mirrorCB.Location = New System.Drawing.Point(16, 32)
        Me.mirrorCB.Name = "mirrorCB"
        Me.mirrorCB.Size = New System.Drawing.Size(130, 16)
        Me.mirrorCB.TabIndex = 122
        Me.mirrorCB.Text = "ミラーデータベース使用"
        Me.mirrorCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.mirrorCB.UseVisualStyleBackColor = True
        '
        'visibilityGB
        '
        Me.visibilityGB.BackColor = System.Drawing.Color.Transparent
        Me.visibilityGB.Controls.Add(Me.visi_drugCB)
        Me.visibilityGB.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.visibilityGB.Location = New System.Drawing.Point(668, 490)
        Me.visibilityGB.Name = "visibilityGB"
        Me.visibilityGB.Size = New System.Drawing.Size(150, 46)
        Me.visibilityGB.TabIndex = 132
        Me.visibilityGB.TabStop = False
        Me.visibilityGB.Text = "視認性"
        '
        'visi_drugCB
        '
        Me.visi_drugCB.AutoSize = True
        Me.visi_drugCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.visi_drugCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.visi_drugCB.Location = New System.Drawing.Point(14, 18)
        Me.visi_drugCB.Name = "visi_drugCB"
        Me.visi_drugCB.Size = New System.Drawing.Size(111, 16)
        Me.visi_drugCB.TabIndex = 122
        Me.visi_drugCB.Text = "カラー医薬品リスト"
        Me.visi_drugCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.visi_drugCB.UseVisualStyleBackColor = True
        '
        'VDiniF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(825, 574)
        Me.Controls.Add(Me.visibilityGB)
        Me.Controls.Add(Me.mirrorGB)
        Me.Controls.Add(Me.rekiGB)
        Me.Controls.Add(Me.expectGB)
        Me.Controls.Add(Me.printGB)
        Me.Controls.Add(Me.fontGB)
        Me.Controls.Add(Me.labelGB)
        Me.Controls.Add(Me.set_closeC)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "VDiniF"
        Me.ShowInTaskbar = False
        Me.Text = "VD用初期設定"
        Me.labelGB.ResumeLayout(False)
        Me.labelGB.PerformLayout()
        Me.fontGB.ResumeLayout(False)
        Me.fontGB.PerformLayout()
        Me.printGB.ResumeLayout(False)
        Me.printGB.PerformLayout()
        Me.expectGB.ResumeLayout(False)
        Me.expectGB.PerformLayout()
        Me.rekiGB.ResumeLayout(False)
        Me.rekiGB.PerformLayout()
        Me.entryPA.ResumeLayout(False)
        Me.entryPA.PerformLayout()
        Me.mirrorGB.ResumeLayout(False)
        Me.mirrorGB.PerformLayout()
        Me.visibilityGB.ResumeLayout(False)
        Me.visibilityGB.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
