Partial Class DoctDataF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DoctDataF))
        Me.closeB = New System.Windows.Forms.Button
        Me.cancelB = New System.Windows.Forms.Button
        Me.okB = New System.Windows.Forms.Button
        Me.deleteB = New System.Windows.Forms.Button
        Me.updateB = New System.Windows.Forms.Button
        Me.addB = New System.Windows.Forms.Button
        Me.doctP = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.hosp_codeT = New System.Windows.Forms.TextBox
        Me.hosp_tenCO = New System.Windows.Forms.ComboBox
        Me.hosp_kenCO = New System.Windows.Forms.ComboBox
        Me.doctorCO0 = New System.Windows.Forms.ComboBox
        Me.dhd_delB = New System.Windows.Forms.Button
        Me.hosp_showB = New System.Windows.Forms.Button
        Me.doct_showB = New System.Windows.Forms.Button
        Me.depa_furiganaT = New System.Windows.Forms.TextBox
        Me.depa_nameT = New System.Windows.Forms.TextBox
        Me.departmentCO0 = New System.Windows.Forms.ComboBox
        Me.dhd_hyouziCH = New System.Windows.Forms.CheckBox
        Me.doct_hyouziCH = New System.Windows.Forms.CheckBox
        Me.doct_hyouziB = New System.Windows.Forms.Button
        Me.depa_noT = New System.Windows.Forms.TextBox
        Me.depa_showB = New System.Windows.Forms.Button
        Me.doct_nameT = New System.Windows.Forms.TextBox
        Me.hosp_addT = New System.Windows.Forms.TextBox
        Me.hosp_telIDT = New System.Windows.Forms.TextBox
        Me.hosp_nameT = New System.Windows.Forms.TextBox
        Me.hosp_furiganaT = New System.Windows.Forms.TextBox
        Me.doct_idT = New System.Windows.Forms.TextBox
        Me.doct_furiganaT = New System.Windows.Forms.TextBox
        Me.hospitalCO0 = New System.Windows.Forms.ComboBox
        Me.hospitalCO1 = New System.Windows.Forms.ComboBox
        Me.departmentCO1 = New System.Windows.Forms.ComboBox
        Me.doctorCO1 = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.customerL2 = New System.Windows.Forms.Label
        Me.customerL10 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.customerL6 = New System.Windows.Forms.Label
        Me.customerL9 = New System.Windows.Forms.Label
        Me.customerL8 = New System.Windows.Forms.Label
        Me.customerL3 = New System.Windows.Forms.Label
        Me.customerL5 = New System.Windows.Forms.Label
        Me.customerL13 = New System.Windows.Forms.Label
        Me.customerL16 = New System.Windows.Forms.Label
        Me.customerL17 = New System.Windows.Forms.Label
        Me.customerL1 = New System.Windows.Forms.Label
        Me.customerL0 = New System.Windows.Forms.Label
        Me.customerL4 = New System.Windows.Forms.Label
        Me.doctP.SuspendLayout()
        Me.SuspendLayout()
        '
        'closeB
        '
        Me.closeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.closeB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.closeB.Location = New System.Drawing.Point(396, 0)
        Me.closeB.Name = "closeB"
        Me.closeB.Size = New System.Drawing.Size(98, 24)
        Me.closeB.TabIndex = 109
        Me.closeB.Text = "調剤処理(F6)"
        Me.closeB.UseVisualStyleBackColor = True
        '
        'cancelB
        '
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cancelB.Location = New System.Drawing.Point(296, 0)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.Size = New System.Drawing.Size(74, 24)
        Me.cancelB.TabIndex = 108
        Me.cancelB.Text = "取消(F5)"
        Me.cancelB.UseVisualStyleBackColor = True
        '
        'okB
        '
        Me.okB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.okB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.okB.Location = New System.Drawing.Point(222, 0)
        Me.okB.Name = "okB"
        Me.okB.Size = New System.Drawing.Size(74, 24)
        Me.okB.TabIndex = 107
        Me.okB.Text = "OK(F4)"
        Me.okB.UseVisualStyleBackColor = True
        '
        'deleteB
        '
        Me.deleteB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deleteB.ForeColor = System.Drawing.Color.Red
        Me.deleteB.Location = New System.Drawing.Point(148, 0)
        Me.deleteB.Name = "deleteB"
        Me.deleteB.Size = New System.Drawing.Size(74, 24)
        Me.deleteB.TabIndex = 106
        Me.deleteB.Text = "削除(F3)"
        Me.deleteB.UseVisualStyleBackColor = True
        '
        'updateB
        '
        Me.updateB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.updateB.ForeColor = System.Drawing.Color.Blue
        Me.updateB.Location = New System.Drawing.Point(74, 0)
        Me.updateB.Name = "updateB"
        Me.updateB.Size = New System.Drawing.Size(74, 24)
        Me.updateB.TabIndex = 105
        Me.updateB.Text = "修正(F2)"
        Me.updateB.UseVisualStyleBackColor = True
        '
        'addB
        '
        Me.addB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addB.ForeColor = System.Drawing.Color.Blue
        Me.addB.Location = New System.Drawing.Point(0, 0)
        Me.addB.Name = "addB"
        Me.addB.Size = New System.Drawing.Size(74, 24)
        Me.addB.TabIndex = 104
        Me.addB.Text = "追加(F1)"
        Me.addB.UseVisualStyleBackColor = True
        '
        'doctP
        '
        Me.doctP.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.doctP.Controls.Add(Me.Label3)
        Me.doctP.Controls.Add(Me.Label2)
        Me.doctP.Controls.Add(Me.Label1)
        Me.doctP.Controls.Add(Me.hosp_codeT)
        Me.doctP.Controls.Add(Me.hosp_tenCO)
        Me.doctP.Controls.Add(Me.hosp_kenCO)
        Me.doctP.Controls.Add(Me.doctorCO0)
        Me.doctP.Controls.Add(Me.dhd_delB)
        Me.doctP.Controls.Add(Me.hosp_showB)
        Me.doctP.Controls.Add(Me.doct_showB)
        Me.doctP.Controls.Add(Me.depa_furiganaT)
        Me.doctP.Controls.Add(Me.depa_nameT)
        Me.doctP.Controls.Add(Me.departmentCO0)
        Me.doctP.Controls.Add(Me.dhd_hyouziCH)
        Me.doctP.Controls.Add(Me.doct_hyouziCH)
        Me.doctP.Controls.Add(Me.doct_hyouziB)
        Me.doctP.Controls.Add(Me.depa_noT)
        Me.doctP.Controls.Add(Me.depa_showB)
        Me.doctP.Controls.Add(Me.doct_nameT)
        Me.doctP.Controls.Add(Me.hosp_addT)
        Me.doctP.Controls.Add(Me.hosp_telIDT)
        Me.doctP.Controls.Add(Me.hosp_nameT)
        Me.doctP.Controls.Add(Me.hosp_furiganaT)
        Me.doctP.Controls.Add(Me.doct_idT)
        Me.doctP.Controls.Add(Me.doct_furiganaT)
        Me.doctP.Controls.Add(Me.hospitalCO0)
        Me.doctP.Controls.Add(Me.hospitalCO1)
        Me.doctP.Controls.Add(Me.departmentCO1)
        Me.doctP.Controls.Add(Me.doctorCO1)
        Me.doctP.Controls.Add(Me.Label13)
        Me.doctP.Controls.Add(Me.customerL2)
        Me.doctP.Controls.Add(Me.customerL10)
        Me.doctP.Controls.Add(Me.Label12)
        Me.doctP.Controls.Add(Me.Label11)
        Me.doctP.Controls.Add(Me.customerL6)
        Me.doctP.Controls.Add(Me.customerL9)
        Me.doctP.Controls.Add(Me.customerL8)
        Me.doctP.Controls.Add(Me.customerL3)
        Me.doctP.Controls.Add(Me.customerL5)
        Me.doctP.Controls.Add(Me.customerL13)
        Me.doctP.Controls.Add(Me.customerL16)
        Me.doctP.Controls.Add(Me.customerL17)
        Me.doctP.Controls.Add(Me.customerL1)
        Me.doctP.Controls.Add(Me.customerL0)
        Me.doctP.Controls.Add(Me.customerL4)
        Me.doctP.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.doctP.Location = New System.Drawing.Point(0, 24)
        Me.doctP.Name = "doctP"
        Me.doctP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doctP.Size = New System.Drawing.Size(910, 436)
        Me.doctP.TabIndex = 110
        Me.doctP.TabStop = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(23, 260)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(96, 14)
        Me.Label3.TabIndex = 176
        Me.Label3.Text = "医療機関コード"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(35, 238)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(84, 12)
        Me.Label2.TabIndex = 175
        Me.Label2.Text = "点数表コード"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(19, 216)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(100, 14)
        Me.Label1.TabIndex = 174
        Me.Label1.Text = "都道府県コード"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'hosp_codeT
        '
        Me.hosp_codeT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.hosp_codeT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.hosp_codeT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hosp_codeT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hosp_codeT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.hosp_codeT.Location = New System.Drawing.Point(120, 256)
        Me.hosp_codeT.MaxLength = 7
        Me.hosp_codeT.Name = "hosp_codeT"
        Me.hosp_codeT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hosp_codeT.Size = New System.Drawing.Size(86, 19)
        Me.hosp_codeT.TabIndex = 173
        Me.hosp_codeT.Text = "hosp_codeT"
        '
        'hosp_tenCO
        '
        Me.hosp_tenCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.hosp_tenCO.ForeColor = System.Drawing.Color.Green
        Me.hosp_tenCO.FormattingEnabled = True
        Me.hosp_tenCO.Location = New System.Drawing.Point(120, 234)
        Me.hosp_tenCO.Name = "hosp_tenCO"
        Me.hosp_tenCO.Size = New System.Drawing.Size(94, 20)
        Me.hosp_tenCO.TabIndex = 172
        Me.hosp_tenCO.Text = "hosp_tenCO"
        '
        'hosp_kenCO
        '
        Me.hosp_kenCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.hosp_kenCO.ForeColor = System.Drawing.Color.Green
        Me.hosp_kenCO.FormattingEnabled = True
        Me.hosp_kenCO.Location = New System.Drawing.Point(120, 212)
        Me.hosp_kenCO.Name = "hosp_kenCO"
        Me.hosp_kenCO.Size = New System.Drawing.Size(94, 20)
        Me.hosp_kenCO.TabIndex = 171
        Me.hosp_kenCO.Text = "hosp_kenCO"
        '
        'doctorCO0
        '
        Me.doctorCO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.doctorCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorCO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.doctorCO0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctorCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.doctorCO0.Location = New System.Drawing.Point(466, 102)
        Me.doctorCO0.Name = "doctorCO0"
        Me.doctorCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doctorCO0.Size = New System.Drawing.Size(131, 324)
        Me.doctorCO0.TabIndex = 169
        Me.doctorCO0.Text = "doctorCO"
        '
        'dhd_delB
        '
        Me.dhd_delB.BackColor = System.Drawing.SystemColors.Control
        Me.dhd_delB.Cursor = System.Windows.Forms.Cursors.Default
        Me.dhd_delB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dhd_delB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dhd_delB.Location = New System.Drawing.Point(206, 364)
        Me.dhd_delB.Name = "dhd_delB"
        Me.dhd_delB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dhd_delB.Size = New System.Drawing.Size(110, 22)
        Me.dhd_delB.TabIndex = 167
        Me.dhd_delB.Text = "組合せの削除"
        Me.dhd_delB.UseVisualStyleBackColor = False
        '
        'hosp_showB
        '
        Me.hosp_showB.BackColor = System.Drawing.SystemColors.Control
        Me.hosp_showB.Cursor = System.Windows.Forms.Cursors.Default
        Me.hosp_showB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hosp_showB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hosp_showB.Location = New System.Drawing.Point(606, 80)
        Me.hosp_showB.Name = "hosp_showB"
        Me.hosp_showB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hosp_showB.Size = New System.Drawing.Size(297, 23)
        Me.hosp_showB.TabIndex = 166
        Me.hosp_showB.Text = "全医療機関表示"
        Me.hosp_showB.UseVisualStyleBackColor = False
        '
        'doct_showB
        '
        Me.doct_showB.BackColor = System.Drawing.SystemColors.Control
        Me.doct_showB.Cursor = System.Windows.Forms.Cursors.Default
        Me.doct_showB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doct_showB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.doct_showB.Location = New System.Drawing.Point(466, 80)
        Me.doct_showB.Name = "doct_showB"
        Me.doct_showB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doct_showB.Size = New System.Drawing.Size(131, 23)
        Me.doct_showB.TabIndex = 165
        Me.doct_showB.Text = "全医師名表示"
        Me.doct_showB.UseVisualStyleBackColor = False
        '
        'depa_furiganaT
        '
        Me.depa_furiganaT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.depa_furiganaT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.depa_furiganaT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.depa_furiganaT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.depa_furiganaT.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.depa_furiganaT.Location = New System.Drawing.Point(120, 312)
        Me.depa_furiganaT.MaxLength = 28
        Me.depa_furiganaT.Name = "depa_furiganaT"
        Me.depa_furiganaT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.depa_furiganaT.Size = New System.Drawing.Size(145, 19)
        Me.depa_furiganaT.TabIndex = 162
        Me.depa_furiganaT.Text = "depa_furiganaT"
        '
        'depa_nameT
        '
        Me.depa_nameT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.depa_nameT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.depa_nameT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.depa_nameT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.depa_nameT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.depa_nameT.Location = New System.Drawing.Point(120, 288)
        Me.depa_nameT.MaxLength = 28
        Me.depa_nameT.Name = "depa_nameT"
        Me.depa_nameT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.depa_nameT.Size = New System.Drawing.Size(145, 22)
        Me.depa_nameT.TabIndex = 161
        Me.depa_nameT.Text = "depa_nameT"
        '
        'departmentCO0
        '
        Me.departmentCO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.departmentCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.departmentCO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.departmentCO0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.departmentCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.departmentCO0.Location = New System.Drawing.Point(324, 258)
        Me.departmentCO0.Name = "departmentCO0"
        Me.departmentCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.departmentCO0.Size = New System.Drawing.Size(131, 168)
        Me.departmentCO0.TabIndex = 159
        Me.departmentCO0.Text = "departmentCO"
        '
        'dhd_hyouziCH
        '
        Me.dhd_hyouziCH.BackColor = System.Drawing.SystemColors.Control
        Me.dhd_hyouziCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.dhd_hyouziCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dhd_hyouziCH.Location = New System.Drawing.Point(186, 366)
        Me.dhd_hyouziCH.Name = "dhd_hyouziCH"
        Me.dhd_hyouziCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dhd_hyouziCH.Size = New System.Drawing.Size(15, 17)
        Me.dhd_hyouziCH.TabIndex = 157
        Me.dhd_hyouziCH.Text = "Check1"
        Me.dhd_hyouziCH.UseVisualStyleBackColor = False
        '
        'doct_hyouziCH
        '
        Me.doct_hyouziCH.BackColor = System.Drawing.SystemColors.Control
        Me.doct_hyouziCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.doct_hyouziCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.doct_hyouziCH.Location = New System.Drawing.Point(464, 34)
        Me.doct_hyouziCH.Name = "doct_hyouziCH"
        Me.doct_hyouziCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doct_hyouziCH.Size = New System.Drawing.Size(15, 17)
        Me.doct_hyouziCH.TabIndex = 145
        Me.doct_hyouziCH.Text = "Check1"
        Me.doct_hyouziCH.UseVisualStyleBackColor = False
        '
        'doct_hyouziB
        '
        Me.doct_hyouziB.BackColor = System.Drawing.SystemColors.Control
        Me.doct_hyouziB.Cursor = System.Windows.Forms.Cursors.Default
        Me.doct_hyouziB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.doct_hyouziB.Location = New System.Drawing.Point(466, 64)
        Me.doct_hyouziB.Name = "doct_hyouziB"
        Me.doct_hyouziB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doct_hyouziB.Size = New System.Drawing.Size(71, 19)
        Me.doct_hyouziB.TabIndex = 144
        Me.doct_hyouziB.Text = "一括変更"
        Me.doct_hyouziB.UseVisualStyleBackColor = False
        '
        'depa_noT
        '
        Me.depa_noT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.depa_noT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.depa_noT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.depa_noT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.depa_noT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.depa_noT.Location = New System.Drawing.Point(120, 332)
        Me.depa_noT.MaxLength = 28
        Me.depa_noT.Name = "depa_noT"
        Me.depa_noT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.depa_noT.Size = New System.Drawing.Size(57, 22)
        Me.depa_noT.TabIndex = 142
        Me.depa_noT.Text = "depa_noT"
        Me.depa_noT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'depa_showB
        '
        Me.depa_showB.BackColor = System.Drawing.SystemColors.Control
        Me.depa_showB.Cursor = System.Windows.Forms.Cursors.Default
        Me.depa_showB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.depa_showB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.depa_showB.Location = New System.Drawing.Point(324, 236)
        Me.depa_showB.Name = "depa_showB"
        Me.depa_showB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.depa_showB.Size = New System.Drawing.Size(131, 23)
        Me.depa_showB.TabIndex = 141
        Me.depa_showB.Text = "全科名表示"
        Me.depa_showB.UseVisualStyleBackColor = False
        '
        'doct_nameT
        '
        Me.doct_nameT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.doct_nameT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doct_nameT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doct_nameT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.doct_nameT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.doct_nameT.Location = New System.Drawing.Point(120, 50)
        Me.doct_nameT.MaxLength = 14
        Me.doct_nameT.Name = "doct_nameT"
        Me.doct_nameT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doct_nameT.Size = New System.Drawing.Size(179, 22)
        Me.doct_nameT.TabIndex = 128
        Me.doct_nameT.Text = "doct_nameT"
        '
        'hosp_addT
        '
        Me.hosp_addT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.hosp_addT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.hosp_addT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hosp_addT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hosp_addT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.hosp_addT.Location = New System.Drawing.Point(120, 168)
        Me.hosp_addT.MaxLength = 48
        Me.hosp_addT.Multiline = True
        Me.hosp_addT.Name = "hosp_addT"
        Me.hosp_addT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hosp_addT.Size = New System.Drawing.Size(335, 42)
        Me.hosp_addT.TabIndex = 124
        Me.hosp_addT.Text = "hosp_addT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'hosp_telIDT
        '
        Me.hosp_telIDT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.hosp_telIDT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.hosp_telIDT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hosp_telIDT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hosp_telIDT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.hosp_telIDT.Location = New System.Drawing.Point(120, 144)
        Me.hosp_telIDT.MaxLength = 14
        Me.hosp_telIDT.Name = "hosp_telIDT"
        Me.hosp_telIDT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hosp_telIDT.Size = New System.Drawing.Size(179, 22)
        Me.hosp_telIDT.TabIndex = 123
        Me.hosp_telIDT.Text = "hosp_telIDT"
        '
        'hosp_nameT
        '
        Me.hosp_nameT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.hosp_nameT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.hosp_nameT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hosp_nameT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hosp_nameT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.hosp_nameT.Location = New System.Drawing.Point(120, 100)
        Me.hosp_nameT.MaxLength = 28
        Me.hosp_nameT.Name = "hosp_nameT"
        Me.hosp_nameT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hosp_nameT.Size = New System.Drawing.Size(335, 22)
        Me.hosp_nameT.TabIndex = 122
        Me.hosp_nameT.Text = "hosp_nameT"
        '
        'hosp_furiganaT
        '
        Me.hosp_furiganaT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.hosp_furiganaT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.hosp_furiganaT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hosp_furiganaT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hosp_furiganaT.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.hosp_furiganaT.Location = New System.Drawing.Point(120, 124)
        Me.hosp_furiganaT.MaxLength = 28
        Me.hosp_furiganaT.Name = "hosp_furiganaT"
        Me.hosp_furiganaT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hosp_furiganaT.Size = New System.Drawing.Size(335, 19)
        Me.hosp_furiganaT.TabIndex = 121
        Me.hosp_furiganaT.Text = "hosp_furiganaT"
        '
        'doct_idT
        '
        Me.doct_idT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.doct_idT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doct_idT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doct_idT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.doct_idT.Location = New System.Drawing.Point(120, 26)
        Me.doct_idT.MaxLength = 14
        Me.doct_idT.Name = "doct_idT"
        Me.doct_idT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doct_idT.Size = New System.Drawing.Size(179, 22)
        Me.doct_idT.TabIndex = 25
        Me.doct_idT.Text = "doct_idT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'doct_furiganaT
        '
        Me.doct_furiganaT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.doct_furiganaT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doct_furiganaT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doct_furiganaT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.doct_furiganaT.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.doct_furiganaT.Location = New System.Drawing.Point(120, 74)
        Me.doct_furiganaT.MaxLength = 28
        Me.doct_furiganaT.Name = "doct_furiganaT"
        Me.doct_furiganaT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doct_furiganaT.Size = New System.Drawing.Size(179, 19)
        Me.doct_furiganaT.TabIndex = 24
        Me.doct_furiganaT.Text = "doct_furiganaT"
        '
        'hospitalCO0
        '
        Me.hospitalCO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.hospitalCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.hospitalCO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.hospitalCO0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hospitalCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hospitalCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.hospitalCO0.Location = New System.Drawing.Point(604, 102)
        Me.hospitalCO0.Name = "hospitalCO0"
        Me.hospitalCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hospitalCO0.Size = New System.Drawing.Size(297, 324)
        Me.hospitalCO0.TabIndex = 129
        Me.hospitalCO0.Text = "hospitalCO"
        '
        'hospitalCO1
        '
        Me.hospitalCO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.hospitalCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.hospitalCO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.hospitalCO1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hospitalCO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hospitalCO1.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.hospitalCO1.Location = New System.Drawing.Point(604, 102)
        Me.hospitalCO1.Name = "hospitalCO1"
        Me.hospitalCO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hospitalCO1.Size = New System.Drawing.Size(297, 324)
        Me.hospitalCO1.TabIndex = 140
        Me.hospitalCO1.Text = "hospitalCO"
        '
        'departmentCO1
        '
        Me.departmentCO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.departmentCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.departmentCO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.departmentCO1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.departmentCO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.departmentCO1.Location = New System.Drawing.Point(324, 258)
        Me.departmentCO1.Name = "departmentCO1"
        Me.departmentCO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.departmentCO1.Size = New System.Drawing.Size(131, 168)
        Me.departmentCO1.TabIndex = 164
        Me.departmentCO1.Text = "departmentCO"
        '
        'doctorCO1
        '
        Me.doctorCO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.doctorCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorCO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.doctorCO1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctorCO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorCO1.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.doctorCO1.Location = New System.Drawing.Point(466, 102)
        Me.doctorCO1.Name = "doctorCO1"
        Me.doctorCO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doctorCO1.Size = New System.Drawing.Size(131, 324)
        Me.doctorCO1.TabIndex = 170
        Me.doctorCO1.Text = "doctorCO"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(8, 388)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(308, 43)
        Me.Label13.TabIndex = 168
        Me.Label13.Text = "医師・医療機関・科名、の組合せを解除します。  (すでに調剤に使用した組合せは削除できません。医師・医療機関・科名の" & _
            "データは削除されません。)"
        '
        'customerL2
        '
        Me.customerL2.BackColor = System.Drawing.Color.Transparent
        Me.customerL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL2.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL2.ForeColor = System.Drawing.Color.Black
        Me.customerL2.Location = New System.Drawing.Point(63, 316)
        Me.customerL2.Name = "customerL2"
        Me.customerL2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL2.Size = New System.Drawing.Size(56, 13)
        Me.customerL2.TabIndex = 163
        Me.customerL2.Text = "フリガナ"
        Me.customerL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'customerL10
        '
        Me.customerL10.BackColor = System.Drawing.Color.Transparent
        Me.customerL10.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL10.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL10.ForeColor = System.Drawing.Color.Black
        Me.customerL10.Location = New System.Drawing.Point(324, 218)
        Me.customerL10.Name = "customerL10"
        Me.customerL10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL10.Size = New System.Drawing.Size(106, 17)
        Me.customerL10.TabIndex = 160
        Me.customerL10.Text = "科名コンボ"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(2, 368)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(185, 14)
        Me.Label12.TabIndex = 158
        Me.Label12.Text = "処方入力時に非表示とする組合せ"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(488, 32)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(100, 29)
        Me.Label11.TabIndex = 146
        Me.Label11.Text = "処方入力時に非表示とする医師"
        '
        'customerL6
        '
        Me.customerL6.BackColor = System.Drawing.Color.Transparent
        Me.customerL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL6.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL6.ForeColor = System.Drawing.Color.Black
        Me.customerL6.Location = New System.Drawing.Point(33, 336)
        Me.customerL6.Name = "customerL6"
        Me.customerL6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL6.Size = New System.Drawing.Size(86, 15)
        Me.customerL6.TabIndex = 143
        Me.customerL6.Text = "表示順No"
        Me.customerL6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'customerL9
        '
        Me.customerL9.BackColor = System.Drawing.Color.Transparent
        Me.customerL9.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL9.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL9.ForeColor = System.Drawing.Color.Black
        Me.customerL9.Location = New System.Drawing.Point(34, 146)
        Me.customerL9.Name = "customerL9"
        Me.customerL9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL9.Size = New System.Drawing.Size(85, 17)
        Me.customerL9.TabIndex = 127
        Me.customerL9.Text = "電話番号ID"
        Me.customerL9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'customerL8
        '
        Me.customerL8.BackColor = System.Drawing.Color.Transparent
        Me.customerL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL8.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL8.ForeColor = System.Drawing.Color.Black
        Me.customerL8.Location = New System.Drawing.Point(68, 170)
        Me.customerL8.Name = "customerL8"
        Me.customerL8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL8.Size = New System.Drawing.Size(51, 18)
        Me.customerL8.TabIndex = 126
        Me.customerL8.Text = "住所"
        Me.customerL8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'customerL3
        '
        Me.customerL3.BackColor = System.Drawing.Color.Transparent
        Me.customerL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL3.ForeColor = System.Drawing.Color.Black
        Me.customerL3.Location = New System.Drawing.Point(63, 126)
        Me.customerL3.Name = "customerL3"
        Me.customerL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL3.Size = New System.Drawing.Size(56, 13)
        Me.customerL3.TabIndex = 125
        Me.customerL3.Text = "フリガナ"
        Me.customerL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'customerL5
        '
        Me.customerL5.BackColor = System.Drawing.Color.Transparent
        Me.customerL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL5.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL5.ForeColor = System.Drawing.Color.Black
        Me.customerL5.Location = New System.Drawing.Point(464, 14)
        Me.customerL5.Name = "customerL5"
        Me.customerL5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL5.Size = New System.Drawing.Size(78, 17)
        Me.customerL5.TabIndex = 32
        Me.customerL5.Text = "医師コンボ"
        '
        'customerL13
        '
        Me.customerL13.BackColor = System.Drawing.Color.Transparent
        Me.customerL13.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL13.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL13.ForeColor = System.Drawing.Color.Black
        Me.customerL13.Location = New System.Drawing.Point(18, 102)
        Me.customerL13.Name = "customerL13"
        Me.customerL13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL13.Size = New System.Drawing.Size(101, 18)
        Me.customerL13.TabIndex = 31
        Me.customerL13.Text = "主医療機関"
        Me.customerL13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'customerL16
        '
        Me.customerL16.BackColor = System.Drawing.Color.Transparent
        Me.customerL16.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL16.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL16.ForeColor = System.Drawing.Color.Black
        Me.customerL16.Location = New System.Drawing.Point(70, 52)
        Me.customerL16.Name = "customerL16"
        Me.customerL16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL16.Size = New System.Drawing.Size(49, 17)
        Me.customerL16.TabIndex = 30
        Me.customerL16.Text = "医師名"
        Me.customerL16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'customerL17
        '
        Me.customerL17.BackColor = System.Drawing.Color.Transparent
        Me.customerL17.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL17.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL17.ForeColor = System.Drawing.Color.Black
        Me.customerL17.Location = New System.Drawing.Point(44, 28)
        Me.customerL17.Name = "customerL17"
        Me.customerL17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL17.Size = New System.Drawing.Size(75, 16)
        Me.customerL17.TabIndex = 29
        Me.customerL17.Text = "医師ID"
        Me.customerL17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'customerL1
        '
        Me.customerL1.BackColor = System.Drawing.Color.Transparent
        Me.customerL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL1.ForeColor = System.Drawing.Color.Black
        Me.customerL1.Location = New System.Drawing.Point(608, 62)
        Me.customerL1.Name = "customerL1"
        Me.customerL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL1.Size = New System.Drawing.Size(106, 17)
        Me.customerL1.TabIndex = 28
        Me.customerL1.Text = "医療機関コンボ"
        '
        'customerL0
        '
        Me.customerL0.BackColor = System.Drawing.Color.Transparent
        Me.customerL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL0.ForeColor = System.Drawing.Color.Black
        Me.customerL0.Location = New System.Drawing.Point(63, 78)
        Me.customerL0.Name = "customerL0"
        Me.customerL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL0.Size = New System.Drawing.Size(56, 13)
        Me.customerL0.TabIndex = 27
        Me.customerL0.Text = "フリガナ"
        Me.customerL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'customerL4
        '
        Me.customerL4.BackColor = System.Drawing.Color.Transparent
        Me.customerL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerL4.Font = New System.Drawing.Font("ＭＳ 明朝", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerL4.ForeColor = System.Drawing.Color.Black
        Me.customerL4.Location = New System.Drawing.Point(70, 292)
        Me.customerL4.Name = "customerL4"
        Me.customerL4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerL4.Size = New System.Drawing.Size(49, 18)
        Me.customerL4.TabIndex = 26
        Me.customerL4.Text = "科名"
        Me.customerL4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DoctDataF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(907, 460)
        Me.Controls.Add(Me.doctP)
        Me.Controls.Add(Me.closeB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.okB)
        Me.Controls.Add(Me.deleteB)
        Me.Controls.Add(Me.updateB)
        Me.Controls.Add(Me.addB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DoctDataF"
        Me.Text = "DoctDataF"
        Me.doctP.ResumeLayout(False)
        Me.doctP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
