Partial Class mainF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'considerationL8
        '
        Me.considerationL8.BackColor = System.Drawing.Color.Transparent
        Me.considerationL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.considerationL8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.considerationL8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.considerationL8.Location = New System.Drawing.Point(32, 164)
        Me.considerationL8.Name = "considerationL8"
        Me.considerationL8.Size = New System.Drawing.Size(35, 17)
        Me.considerationL8.TabIndex = 252
        Me.considerationL8.Text = "医師"
        Me.considerationL8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'considerationL5
        '
        Me.considerationL5.BackColor = System.Drawing.Color.Transparent
        Me.considerationL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.considerationL5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.considerationL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.considerationL5.Location = New System.Drawing.Point(10, 114)
        Me.considerationL5.Name = "considerationL5"
        Me.considerationL5.Size = New System.Drawing.Size(57, 17)
        Me.considerationL5.TabIndex = 245
        Me.considerationL5.Text = "調剤日"
        Me.considerationL5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'considerationL4
        '
        Me.considerationL4.BackColor = System.Drawing.Color.Transparent
        Me.considerationL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.considerationL4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.considerationL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.considerationL4.Location = New System.Drawing.Point(9, 92)
        Me.considerationL4.Name = "considerationL4"
        Me.considerationL4.Size = New System.Drawing.Size(58, 17)
        Me.considerationL4.TabIndex = 244
        Me.considerationL4.Text = "処方日"
        Me.considerationL4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'considerationL3
        '
        Me.considerationL3.BackColor = System.Drawing.Color.Transparent
        Me.considerationL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.considerationL3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.considerationL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.considerationL3.Location = New System.Drawing.Point(24, 210)
        Me.considerationL3.Name = "considerationL3"
        Me.considerationL3.Size = New System.Drawing.Size(43, 30)
        Me.considerationL3.TabIndex = 243
        Me.considerationL3.Text = "医療機関"
        Me.considerationL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'considerationL0
        '
        Me.considerationL0.BackColor = System.Drawing.Color.Transparent
        Me.considerationL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.considerationL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.considerationL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.considerationL0.Location = New System.Drawing.Point(16, 70)
        Me.considerationL0.Name = "considerationL0"
        Me.considerationL0.Size = New System.Drawing.Size(51, 17)
        Me.considerationL0.TabIndex = 242
        Me.considerationL0.Text = "調剤ID"
        Me.considerationL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'prepareDGV
        '
        Me.prepareDGV.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.Yellow
        DataGridViewCellStyle16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.prepareDGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.prepareDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.prepareDGV.Location = New System.Drawing.Point(4, 266)
        Me.prepareDGV.Name = "prepareDGV"
        Me.prepareDGV.RowTemplate.Height = 21
        Me.prepareDGV.Size = New System.Drawing.Size(629, 418)
        Me.prepareDGV.TabIndex = 1
        '
        'prep_custPA
        '
        Me.prep_custPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.prep_custPA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.prep_custPA.Controls.Add(Me.OtherMedicalGB)
        Me.prep_custPA.Controls.Add(Me.do2B)
        Me.prep_custPA.Controls.Add(Me.doB)
        Me.prep_custPA.Controls.Add(Me.cust_newB)
        Me.prep_custPA.Controls.Add(Me.doct_newB)
        Me.prep_custPA.Controls.Add(Me.heiyouT)
        Me.prep_custPA.Controls.Add(Me.allergyT)
        Me.prep_custPA.Controls.Add(Me.commentT)
        Me.prep_custPA.Controls.Add(Me.cust_zyouL0)
        Me.prep_custPA.Controls.Add(Me.cu_zyouL0)
        Me.prep_custPA.Controls.Add(Me.heiL)
        Me.prep_custPA.Controls.Add(Me.alL)
        Me.prep_custPA.Controls.Add(Me.Label3)
        Me.prep_custPA.Controls.Add(Me.cu_zyouL1)
        Me.prep_custPA.Controls.Add(Me.cust_zyouL1)
        Me.prep_custPA.Controls.Add(Me.cu_zyouL2)
        Me.prep_custPA.Controls.Add(Me.cust_zyouL2)
        Me.prep_custPA.Controls.Add(Me.cu_zyouL3)
        Me.prep_custPA.Controls.Add(Me.cust_zyouL3)
        Me.prep_custPA.Controls.Add(Me.cu_zyouL4)
        Me.prep_custPA.Controls.Add(Me.cust_zyouL4)
        Me.prep_custPA.Controls.Add(Me.cu_zyouL5)
        Me.prep_custPA.Controls.Add(Me.cust_zyouL5)
        Me.prep_custPA.Controls.Add(Me.cu_zyouL6)
        Me.prep_custPA.Controls.Add(Me.cust_zyouL6)
        Me.prep_custPA.Controls.Add(Me.cu_zyouL7)
        Me.prep_custPA.Controls.Add(Me.cust_zyouL7)
        Me.prep_custPA.Controls.Add(Me.cu_zyouL8)
        Me.prep_custPA.Controls.Add(Me.cust_zyouL8)
        Me.prep_custPA.Controls.Add(Me.hospFR)
        Me.prep_custPA.Controls.Add(Me.custFR)
        Me.prep_custPA.Controls.Add(Me.midasiL6)
        Me.prep_custPA.Controls.Add(Me.midasiL5)
        Me.prep_custPA.Controls.Add(Me.cons_doctCO0)
        Me.prep_custPA.Controls.Add(Me.cons_custCO0)
        Me.prep_custPA.Controls.Add(Me.cons_doctCO1)
        Me.prep_custPA.Controls.Add(Me.cons_custCO1)
        Me.prep_custPA.Location = New System.Drawing.Point(639, 22)
        Me.prep_custPA.Name = "prep_custPA"
        Me.prep_custPA.Size = New System.Drawing.Size(690, 662)
        Me.prep_custPA.TabIndex = 316
        '
        'OtherMedicalGB
        '
        Me.OtherMedicalGB.Controls.Add(Me.otherMediRB3)
        Me.OtherMedicalGB.Controls.Add(Me.otherMediRB2)
        Me.OtherMedicalGB.Controls.Add(Me.otherMediRB1)
        Me.OtherMedicalGB.Controls.Add(Me.otherMediRB0)
        Me.OtherMedicalGB.ForeColor = System.Drawing.Color.Maroon
        Me.OtherMedicalGB.Location = New System.Drawing.Point(486, 390)
        Me.OtherMedicalGB.Name = "OtherMedicalGB"
        Me.OtherMedicalGB.Size = New System.Drawing.Size(154, 90)
        Me.OtherMedicalGB.TabIndex = 246
        Me.OtherMedicalGB.TabStop = False
        Me.OtherMedicalGB.Text = "他医療機関受診"
        '
        'otherMediRB3
        '
        Me.otherMediRB3.AutoSize = True
        Me.otherMediRB3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.otherMediRB3.Location = New System.Drawing.Point(6, 70)
        Me.otherMediRB3.Name = "otherMediRB3"
        Me.otherMediRB3.Size = New System.Drawing.Size(94, 16)
        Me.otherMediRB3.TabIndex = 3
        Me.otherMediRB3.TabStop = True
        Me.otherMediRB3.Text = "DPC算定病棟"
        Me.otherMediRB3.UseVisualStyleBackColor = True
        '
        'otherMediRB2
        '
        Me.otherMediRB2.AutoSize = True
        Me.otherMediRB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.otherMediRB2.Location = New System.Drawing.Point(6, 52)
        Me.otherMediRB2.Name = "otherMediRB2"
        Me.otherMediRB2.Size = New System.Drawing.Size(143, 16)
        Me.otherMediRB2.TabIndex = 2
        Me.otherMediRB2.TabStop = True
        Me.otherMediRB2.Text = "療養病棟入院基本料等"
        Me.otherMediRB2.UseVisualStyleBackColor = True
        '
        'otherMediRB1
        '
        Me.otherMediRB1.AutoSize = True
        Me.otherMediRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.otherMediRB1.Location = New System.Drawing.Point(6, 34)
        Me.otherMediRB1.Name = "otherMediRB1"
        Me.otherMediRB1.Size = New System.Drawing.Size(129, 16)
        Me.otherMediRB1.TabIndex = 1
        Me.otherMediRB1.TabStop = True
        Me.otherMediRB1.Text = "出来高入院料を算定"
        Me.otherMediRB1.UseVisualStyleBackColor = True
        '
        'otherMediRB0
        '
        Me.otherMediRB0.AutoSize = True
        Me.otherMediRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.otherMediRB0.Location = New System.Drawing.Point(6, 16)
        Me.otherMediRB0.Name = "otherMediRB0"
        Me.otherMediRB0.Size = New System.Drawing.Size(71, 16)
        Me.otherMediRB0.TabIndex = 0
        Me.otherMediRB0.TabStop = True
        Me.otherMediRB0.Text = "該当せず"
        Me.otherMediRB0.UseVisualStyleBackColor = True
        '
        'do2B
        '
        Me.do2B.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.do2B.ForeColor = System.Drawing.Color.Blue
        Me.do2B.Location = New System.Drawing.Point(204, 6)
        Me.do2B.Name = "do2B"
        Me.do2B.Size = New System.Drawing.Size(64, 22)
        Me.do2B.TabIndex = 245
        Me.do2B.Text = "Do2(&F9)"
        Me.do2B.UseVisualStyleBackColor = True
        '
        'doB
        '
        Me.doB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doB.ForeColor = System.Drawing.Color.Blue
        Me.doB.Location = New System.Drawing.Point(204, 26)
        Me.doB.Name = "doB"
        Me.doB.Size = New System.Drawing.Size(64, 22)
        Me.doB.TabIndex = 244
        Me.doB.Text = "Do(&F8)"
        Me.doB.UseVisualStyleBackColor = True
        '
        'cust_newB
        '
        Me.cust_newB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_newB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cust_newB.Location = New System.Drawing.Point(140, 26)
        Me.cust_newB.Name = "cust_newB"
        Me.cust_newB.Size = New System.Drawing.Size(66, 22)
        Me.cust_newB.TabIndex = 243
        Me.cust_newB.Text = "新患(&F7)"
        Me.cust_newB.UseVisualStyleBackColor = True
        '
        'doct_newB
        '
        Me.doct_newB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doct_newB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doct_newB.Location = New System.Drawing.Point(9, 26)
        Me.doct_newB.Name = "doct_newB"
        Me.doct_newB.Size = New System.Drawing.Size(120, 22)
        Me.doct_newB.TabIndex = 242
        Me.doct_newB.Text = "新医（&F6）"
        Me.doct_newB.UseVisualStyleBackColor = True
        '
        'heiyouT
        '
        Me.heiyouT.AcceptsReturn = True
        Me.heiyouT.BackColor = System.Drawing.SystemColors.Window
        Me.heiyouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.heiyouT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.heiyouT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.heiyouT.Location = New System.Drawing.Point(274, 248)
        Me.heiyouT.MaxLength = 48
        Me.heiyouT.Multiline = True
        Me.heiyouT.Name = "heiyouT"
        Me.heiyouT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.heiyouT.Size = New System.Drawing.Size(402, 48)
        Me.heiyouT.TabIndex = 220
        '
        'allergyT
        '
        Me.allergyT.AcceptsReturn = True
        Me.allergyT.BackColor = System.Drawing.SystemColors.Window
        Me.allergyT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.allergyT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.allergyT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.allergyT.Location = New System.Drawing.Point(274, 320)
        Me.allergyT.MaxLength = 48
        Me.allergyT.Multiline = True
        Me.allergyT.Name = "allergyT"
        Me.allergyT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.allergyT.Size = New System.Drawing.Size(402, 48)
        Me.allergyT.TabIndex = 219
        '
        'cust_zyouL0
        '
        Me.cust_zyouL0.BackColor = System.Drawing.SystemColors.Window
        Me.cust_zyouL0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cust_zyouL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_zyouL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_zyouL0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cust_zyouL0.Location = New System.Drawing.Point(377, 4)
        Me.cust_zyouL0.Name = "cust_zyouL0"
        Me.cust_zyouL0.Size = New System.Drawing.Size(87, 17)
        Me.cust_zyouL0.TabIndex = 241
        Me.cust_zyouL0.Text = "cust_zyouL0"
        '
        'cu_zyouL0
        '
        Me.cu_zyouL0.BackColor = System.Drawing.Color.Transparent
        Me.cu_zyouL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_zyouL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cu_zyouL0.ForeColor = System.Drawing.Color.Purple
        Me.cu_zyouL0.Location = New System.Drawing.Point(281, 6)
        Me.cu_zyouL0.Name = "cu_zyouL0"
        Me.cu_zyouL0.Size = New System.Drawing.Size(93, 16)
        Me.cu_zyouL0.TabIndex = 240
        Me.cu_zyouL0.Text = "副作用歴"
        Me.cu_zyouL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'heiL
        '
        Me.heiL.BackColor = System.Drawing.Color.Transparent
        Me.heiL.Cursor = System.Windows.Forms.Cursors.Default
        Me.heiL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.heiL.ForeColor = System.Drawing.Color.Purple
        Me.heiL.Location = New System.Drawing.Point(280, 232)
        Me.heiL.Name = "heiL"
        Me.heiL.Size = New System.Drawing.Size(43, 16)
        Me.heiL.TabIndex = 239
        Me.heiL.Text = "併用薬"
        '
        'alL
        '
        Me.alL.BackColor = System.Drawing.Color.Transparent
        Me.alL.Cursor = System.Windows.Forms.Cursors.Default
        Me.alL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.alL.ForeColor = System.Drawing.Color.Purple
        Me.alL.Location = New System.Drawing.Point(276, 304)
        Me.alL.Name = "alL"
        Me.alL.Size = New System.Drawing.Size(117, 15)
        Me.alL.TabIndex = 238
        Me.alL.Text = "アレルギー"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Purple
        Me.Label3.Location = New System.Drawing.Point(278, 160)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 16)
        Me.Label3.TabIndex = 237
        Me.Label3.Text = "コメント"
        '
        'cu_zyouL1
        '
        Me.cu_zyouL1.BackColor = System.Drawing.Color.Transparent
        Me.cu_zyouL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_zyouL1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cu_zyouL1.ForeColor = System.Drawing.Color.Purple
        Me.cu_zyouL1.Location = New System.Drawing.Point(281, 24)
        Me.cu_zyouL1.Name = "cu_zyouL1"
        Me.cu_zyouL1.Size = New System.Drawing.Size(93, 16)
        Me.cu_zyouL1.TabIndex = 236
        Me.cu_zyouL1.Text = "アレルギー歴"
        Me.cu_zyouL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cust_zyouL1
        '
        Me.cust_zyouL1.BackColor = System.Drawing.SystemColors.Window
        Me.cust_zyouL1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cust_zyouL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_zyouL1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_zyouL1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cust_zyouL1.Location = New System.Drawing.Point(377, 22)
        Me.cust_zyouL1.Name = "cust_zyouL1"
        Me.cust_zyouL1.Size = New System.Drawing.Size(87, 17)
        Me.cust_zyouL1.TabIndex = 235
        Me.cust_zyouL1.Text = "cust_zyouL1"
        '
        'cu_zyouL2
        '
        Me.cu_zyouL2.BackColor = System.Drawing.Color.Transparent
        Me.cu_zyouL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_zyouL2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cu_zyouL2.ForeColor = System.Drawing.Color.Purple
        Me.cu_zyouL2.Location = New System.Drawing.Point(281, 42)
        Me.cu_zyouL2.Name = "cu_zyouL2"
        Me.cu_zyouL2.Size = New System.Drawing.Size(93, 16)
        Me.cu_zyouL2.TabIndex = 234
        Me.cu_zyouL2.Text = "併用薬"
        Me.cu_zyouL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cust_zyouL2
        '
        Me.cust_zyouL2.BackColor = System.Drawing.SystemColors.Window
        Me.cust_zyouL2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cust_zyouL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_zyouL2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_zyouL2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cust_zyouL2.Location = New System.Drawing.Point(377, 40)
        Me.cust_zyouL2.Name = "cust_zyouL2"
        Me.cust_zyouL2.Size = New System.Drawing.Size(87, 17)
        Me.cust_zyouL2.TabIndex = 233
        Me.cust_zyouL2.Text = "cust_zyouL2"
        '
        'cu_zyouL3
        '
        Me.cu_zyouL3.BackColor = System.Drawing.Color.Transparent
        Me.cu_zyouL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_zyouL3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cu_zyouL3.ForeColor = System.Drawing.Color.Purple
        Me.cu_zyouL3.Location = New System.Drawing.Point(281, 60)
        Me.cu_zyouL3.Name = "cu_zyouL3"
        Me.cu_zyouL3.Size = New System.Drawing.Size(93, 16)
        Me.cu_zyouL3.TabIndex = 232
        Me.cu_zyouL3.Text = "ＯＴＣ併用薬"
        Me.cu_zyouL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cust_zyouL3
        '
        Me.cust_zyouL3.BackColor = System.Drawing.SystemColors.Window
        Me.cust_zyouL3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cust_zyouL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_zyouL3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_zyouL3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cust_zyouL3.Location = New System.Drawing.Point(377, 58)
        Me.cust_zyouL3.Name = "cust_zyouL3"
        Me.cust_zyouL3.Size = New System.Drawing.Size(87, 17)
        Me.cust_zyouL3.TabIndex = 231
        Me.cust_zyouL3.Text = "cust_zyouL3"
        '
        'cu_zyouL4
        '
        Me.cu_zyouL4.BackColor = System.Drawing.Color.Transparent
        Me.cu_zyouL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_zyouL4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cu_zyouL4.ForeColor = System.Drawing.Color.Purple
        Me.cu_zyouL4.Location = New System.Drawing.Point(281, 78)
        Me.cu_zyouL4.Name = "cu_zyouL4"
        Me.cu_zyouL4.Size = New System.Drawing.Size(93, 16)
        Me.cu_zyouL4.TabIndex = 230
        Me.cu_zyouL4.Text = "車の運転"
        Me.cu_zyouL4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cust_zyouL4
        '
        Me.cust_zyouL4.BackColor = System.Drawing.SystemColors.Window
        Me.cust_zyouL4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cust_zyouL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_zyouL4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_zyouL4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cust_zyouL4.Location = New System.Drawing.Point(377, 76)
        Me.cust_zyouL4.Name = "cust_zyouL4"
        Me.cust_zyouL4.Size = New System.Drawing.Size(87, 17)
        Me.cust_zyouL4.TabIndex = 229
        Me.cust_zyouL4.Text = "cust_zyouL4"
        '
        'cu_zyouL5
        '
        Me.cu_zyouL5.BackColor = System.Drawing.Color.Transparent
        Me.cu_zyouL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_zyouL5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cu_zyouL5.ForeColor = System.Drawing.Color.Purple
        Me.cu_zyouL5.Location = New System.Drawing.Point(268, 96)
        Me.cu_zyouL5.Name = "cu_zyouL5"
        Me.cu_zyouL5.Size = New System.Drawing.Size(106, 16)
        Me.cu_zyouL5.TabIndex = 228
        Me.cu_zyouL5.Text = "コンプライアンス"
        Me.cu_zyouL5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cust_zyouL5
        '
        Me.cust_zyouL5.BackColor = System.Drawing.SystemColors.Window
        Me.cust_zyouL5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cust_zyouL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_zyouL5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_zyouL5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cust_zyouL5.Location = New System.Drawing.Point(377, 94)
        Me.cust_zyouL5.Name = "cust_zyouL5"
        Me.cust_zyouL5.Size = New System.Drawing.Size(87, 17)
        Me.cust_zyouL5.TabIndex = 227
        Me.cust_zyouL5.Text = "cust_zyouL5"
        '
        'cu_zyouL6
        '
        Me.cu_zyouL6.BackColor = System.Drawing.Color.Transparent
        Me.cu_zyouL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_zyouL6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cu_zyouL6.ForeColor = System.Drawing.Color.Purple
        Me.cu_zyouL6.Location = New System.Drawing.Point(281, 114)
        Me.cu_zyouL6.Name = "cu_zyouL6"
        Me.cu_zyouL6.Size = New System.Drawing.Size(93, 16)
        Me.cu_zyouL6.TabIndex = 226
        Me.cu_zyouL6.Text = "生活環境"
        Me.cu_zyouL6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cust_zyouL6
        '
        Me.cust_zyouL6.BackColor = System.Drawing.SystemColors.Window
        Me.cust_zyouL6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cust_zyouL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_zyouL6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_zyouL6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cust_zyouL6.Location = New System.Drawing.Point(377, 112)
        Me.cust_zyouL6.Name = "cust_zyouL6"
        Me.cust_zyouL6.Size = New System.Drawing.Size(87, 17)
        Me.cust_zyouL6.TabIndex = 225
        Me.cust_zyouL6.Text = "cust_zyouL6"
        '
        'cu_zyouL7
        '
        Me.cu_zyouL7.BackColor = System.Drawing.Color.Transparent
        Me.cu_zyouL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_zyouL7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cu_zyouL7.ForeColor = System.Drawing.Color.Purple
        Me.cu_zyouL7.Location = New System.Drawing.Point(281, 132)
        Me.cu_zyouL7.Name = "cu_zyouL7"
        Me.cu_zyouL7.Size = New System.Drawing.Size(93, 16)
        Me.cu_zyouL7.TabIndex = 224
        Me.cu_zyouL7.Text = "タバコ"
        Me.cu_zyouL7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cust_zyouL7
        '
        Me.cust_zyouL7.BackColor = System.Drawing.SystemColors.Window
        Me.cust_zyouL7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cust_zyouL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_zyouL7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_zyouL7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cust_zyouL7.Location = New System.Drawing.Point(377, 130)
        Me.cust_zyouL7.Name = "cust_zyouL7"
        Me.cust_zyouL7.Size = New System.Drawing.Size(87, 17)
        Me.cust_zyouL7.TabIndex = 223
        Me.cust_zyouL7.Text = "cust_zyouL7"
        '
        'cu_zyouL8
        '
        Me.cu_zyouL8.BackColor = System.Drawing.Color.Transparent
        Me.cu_zyouL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_zyouL8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cu_zyouL8.ForeColor = System.Drawing.Color.Purple
        Me.cu_zyouL8.Location = New System.Drawing.Point(281, 150)
        Me.cu_zyouL8.Name = "cu_zyouL8"
        Me.cu_zyouL8.Size = New System.Drawing.Size(93, 16)
        Me.cu_zyouL8.TabIndex = 222
        Me.cu_zyouL8.Text = "酒"
        Me.cu_zyouL8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cust_zyouL8
        '
        Me.cust_zyouL8.BackColor = System.Drawing.SystemColors.Window
        Me.cust_zyouL8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cust_zyouL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_zyouL8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_zyouL8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cust_zyouL8.Location = New System.Drawing.Point(377, 148)
        Me.cust_zyouL8.Name = "cust_zyouL8"
        Me.cust_zyouL8.Size = New System.Drawing.Size(87, 17)
        Me.cust_zyouL8.TabIndex = 221
        Me.cust_zyouL8.Text = "cust_zyouL8"
        '
        'hospFR
        '
        Me.hospFR.BackColor = System.Drawing.Color.Transparent
        Me.hospFR.Controls.Add(Me.cons_hospT3)
        Me.hospFR.Controls.Add(Me.hospL2)
        Me.hospFR.Controls.Add(Me.cons_hospT2)
        Me.hospFR.Controls.Add(Me.cons_hospT1)
        Me.hospFR.Controls.Add(Me.hospL1)
        Me.hospFR.Controls.Add(Me.hospL0)
        Me.hospFR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.hospFR.Location = New System.Drawing.Point(6, 588)
        Me.hospFR.Name = "hospFR"
        Me.hospFR.Padding = New System.Windows.Forms.Padding(0)
        Me.hospFR.Size = New System.Drawing.Size(464, 66)
        Me.hospFR.TabIndex = 217
        Me.hospFR.TabStop = False
        Me.hospFR.Text = "医療機関情報"
        '
        'cons_hospT3
        '
        Me.cons_hospT3.AcceptsReturn = True
        Me.cons_hospT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cons_hospT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cons_hospT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_hospT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_hospT3.Location = New System.Drawing.Point(334, 14)
        Me.cons_hospT3.MaxLength = 0
        Me.cons_hospT3.Name = "cons_hospT3"
        Me.cons_hospT3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.cons_hospT3.Size = New System.Drawing.Size(122, 20)
        Me.cons_hospT3.TabIndex = 121
        Me.cons_hospT3.Text = "cons_hospT3"
        '
        'hospL2
        '
        Me.hospL2.BackColor = System.Drawing.Color.Transparent
        Me.hospL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.hospL2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hospL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.hospL2.Location = New System.Drawing.Point(242, 16)
        Me.hospL2.Name = "hospL2"
        Me.hospL2.Size = New System.Drawing.Size(92, 16)
        Me.hospL2.TabIndex = 122
        Me.hospL2.Text = "医療機関コード"
        Me.hospL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cons_hospT2
        '
        Me.cons_hospT2.AcceptsReturn = True
        Me.cons_hospT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cons_hospT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cons_hospT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_hospT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_hospT2.Location = New System.Drawing.Point(94, 38)
        Me.cons_hospT2.MaxLength = 0
        Me.cons_hospT2.Name = "cons_hospT2"
        Me.cons_hospT2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.cons_hospT2.Size = New System.Drawing.Size(362, 20)
        Me.cons_hospT2.TabIndex = 97
        Me.cons_hospT2.Text = "cons_hospT2"
        '
        'cons_hospT1
        '
        Me.cons_hospT1.AcceptsReturn = True
        Me.cons_hospT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cons_hospT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cons_hospT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_hospT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_hospT1.Location = New System.Drawing.Point(94, 14)
        Me.cons_hospT1.MaxLength = 0
        Me.cons_hospT1.Name = "cons_hospT1"
        Me.cons_hospT1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.cons_hospT1.Size = New System.Drawing.Size(122, 20)
        Me.cons_hospT1.TabIndex = 96
        Me.cons_hospT1.Text = "cons_hospT1"
        '
        'hospL1
        '
        Me.hospL1.BackColor = System.Drawing.Color.Transparent
        Me.hospL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.hospL1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hospL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.hospL1.Location = New System.Drawing.Point(18, 44)
        Me.hospL1.Name = "hospL1"
        Me.hospL1.Size = New System.Drawing.Size(76, 14)
        Me.hospL1.TabIndex = 120
        Me.hospL1.Text = "住所"
        Me.hospL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'hospL0
        '
        Me.hospL0.BackColor = System.Drawing.Color.Transparent
        Me.hospL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.hospL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hospL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.hospL0.Location = New System.Drawing.Point(2, 18)
        Me.hospL0.Name = "hospL0"
        Me.hospL0.Size = New System.Drawing.Size(92, 16)
        Me.hospL0.TabIndex = 119
        Me.hospL0.Text = "医療機関TelID"
        Me.hospL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custFR
        '
        Me.custFR.BackColor = System.Drawing.Color.Transparent
        Me.custFR.Controls.Add(Me.custT6b)
        Me.custFR.Controls.Add(Me.custT21)
        Me.custFR.Controls.Add(Me.cust_kindCO)
        Me.custFR.Controls.Add(Me.custL7)
        Me.custFR.Controls.Add(Me.custT18)
        Me.custFR.Controls.Add(Me.custT19)
        Me.custFR.Controls.Add(Me.custT17)
        Me.custFR.Controls.Add(Me.custT15)
        Me.custFR.Controls.Add(Me.custT16)
        Me.custFR.Controls.Add(Me.custT14)
        Me.custFR.Controls.Add(Me.custT22)
        Me.custFR.Controls.Add(Me.kubunOP0)
        Me.custFR.Controls.Add(Me.kubunOP1)
        Me.custFR.Controls.Add(Me.custT1)
        Me.custFR.Controls.Add(Me.custT2)
        Me.custFR.Controls.Add(Me.custT3)
        Me.custFR.Controls.Add(Me.custT4)
        Me.custFR.Controls.Add(Me.custT5)
        Me.custFR.Controls.Add(Me.custT7)
        Me.custFR.Controls.Add(Me.custT6k)
        Me.custFR.Controls.Add(Me.custT8)
        Me.custFR.Controls.Add(Me.custT10)
        Me.custFR.Controls.Add(Me.custT9)
        Me.custFR.Controls.Add(Me.custT11)
        Me.custFR.Controls.Add(Me.custT13)
        Me.custFR.Controls.Add(Me.custT12)
        Me.custFR.Controls.Add(Me.custT20)
        Me.custFR.Controls.Add(Me.custL5)
        Me.custFR.Controls.Add(Me.custL3)
        Me.custFR.Controls.Add(Me.custL1)
        Me.custFR.Controls.Add(Me.custL2)
        Me.custFR.Controls.Add(Me.custL4)
        Me.custFR.Controls.Add(Me.custL6)
        Me.custFR.Controls.Add(Me.custL8)
        Me.custFR.Controls.Add(Me.custL10)
        Me.custFR.Controls.Add(Me.custL12)
        Me.custFR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.custFR.Location = New System.Drawing.Point(6, 382)
        Me.custFR.Name = "custFR"
        Me.custFR.Padding = New System.Windows.Forms.Padding(0)
        Me.custFR.Size = New System.Drawing.Size(464, 199)
        Me.custFR.TabIndex = 216
        Me.custFR.TabStop = False
        Me.custFR.Text = "患者データ"
        '
        'custT6b
        '
        Me.custT6b.AcceptsReturn = True
        Me.custT6b.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT6b.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT6b.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT6b.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT6b.Location = New System.Drawing.Point(338, 72)
        Me.custT6b.MaxLength = 0
        Me.custT6b.Name = "custT6b"
        Me.custT6b.Size = New System.Drawing.Size(82, 20)
        Me.custT6b.TabIndex = 183
        Me.custT6b.Text = "custT6b"
        '
        'custT21
        '
        Me.custT21.AcceptsReturn = True
        Me.custT21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT21.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT21.Location = New System.Drawing.Point(248, 172)
        Me.custT21.MaxLength = 0
        Me.custT21.Name = "custT21"
        Me.custT21.Size = New System.Drawing.Size(104, 20)
        Me.custT21.TabIndex = 182
        Me.custT21.Text = "custT21"
        '
        'cust_kindCO
        '
        Me.cust_kindCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cust_kindCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_kindCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_kindCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cust_kindCO.Location = New System.Drawing.Point(194, 52)
        Me.cust_kindCO.Name = "cust_kindCO"
        Me.cust_kindCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_kindCO.Size = New System.Drawing.Size(108, 21)
        Me.cust_kindCO.TabIndex = 181
        Me.cust_kindCO.Text = "cust_kindCO"
        '
        'custL7
        '
        Me.custL7.BackColor = System.Drawing.Color.Transparent
        Me.custL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.custL7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custL7.ForeColor = System.Drawing.Color.Purple
        Me.custL7.Location = New System.Drawing.Point(318, 38)
        Me.custL7.Name = "custL7"
        Me.custL7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custL7.Size = New System.Drawing.Size(41, 16)
        Me.custL7.TabIndex = 180
        Me.custL7.Text = "種別"
        Me.custL7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custT18
        '
        Me.custT18.AcceptsReturn = True
        Me.custT18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT18.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT18.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT18.Location = New System.Drawing.Point(248, 152)
        Me.custT18.MaxLength = 0
        Me.custT18.Name = "custT18"
        Me.custT18.Size = New System.Drawing.Size(104, 20)
        Me.custT18.TabIndex = 178
        Me.custT18.Text = "custT18"
        '
        'custT19
        '
        Me.custT19.AcceptsReturn = True
        Me.custT19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT19.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT19.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT19.Location = New System.Drawing.Point(354, 152)
        Me.custT19.MaxLength = 0
        Me.custT19.Name = "custT19"
        Me.custT19.Size = New System.Drawing.Size(40, 20)
        Me.custT19.TabIndex = 177
        Me.custT19.Text = "custT19"
        Me.custT19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'custT17
        '
        Me.custT17.AcceptsReturn = True
        Me.custT17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT17.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT17.Location = New System.Drawing.Point(138, 152)
        Me.custT17.MaxLength = 0
        Me.custT17.Name = "custT17"
        Me.custT17.Size = New System.Drawing.Size(108, 20)
        Me.custT17.TabIndex = 176
        Me.custT17.Text = "custT17"
        '
        'custT15
        '
        Me.custT15.AcceptsReturn = True
        Me.custT15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT15.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT15.Location = New System.Drawing.Point(248, 132)
        Me.custT15.MaxLength = 0
        Me.custT15.Name = "custT15"
        Me.custT15.Size = New System.Drawing.Size(104, 20)
        Me.custT15.TabIndex = 174
        Me.custT15.Text = "custT15"
        '
        'custT16
        '
        Me.custT16.AcceptsReturn = True
        Me.custT16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT16.Location = New System.Drawing.Point(354, 132)
        Me.custT16.MaxLength = 0
        Me.custT16.Name = "custT16"
        Me.custT16.Size = New System.Drawing.Size(40, 20)
        Me.custT16.TabIndex = 173
        Me.custT16.Text = "custT16"
        Me.custT16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'custT14
        '
        Me.custT14.AcceptsReturn = True
        Me.custT14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT14.Location = New System.Drawing.Point(138, 132)
        Me.custT14.MaxLength = 0
        Me.custT14.Name = "custT14"
        Me.custT14.Size = New System.Drawing.Size(108, 20)
        Me.custT14.TabIndex = 172
        Me.custT14.Text = "custT14"
        '
        'custT22
        '
        Me.custT22.AcceptsReturn = True
        Me.custT22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT22.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT22.Location = New System.Drawing.Point(354, 172)
        Me.custT22.MaxLength = 0
        Me.custT22.Name = "custT22"
        Me.custT22.Size = New System.Drawing.Size(40, 20)
        Me.custT22.TabIndex = 148
        Me.custT22.Text = "custT22"
        Me.custT22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kubunOP0
        '
        Me.kubunOP0.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.kubunOP0.Checked = True
        Me.kubunOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.kubunOP0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunOP0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kubunOP0.Location = New System.Drawing.Point(320, 54)
        Me.kubunOP0.Name = "kubunOP0"
        Me.kubunOP0.Size = New System.Drawing.Size(51, 15)
        Me.kubunOP0.TabIndex = 87
        Me.kubunOP0.TabStop = True
        Me.kubunOP0.Text = "本人"
        Me.kubunOP0.UseVisualStyleBackColor = False
        '
        'kubunOP1
        '
        Me.kubunOP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.kubunOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.kubunOP1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunOP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kubunOP1.Location = New System.Drawing.Point(378, 54)
        Me.kubunOP1.Name = "kubunOP1"
        Me.kubunOP1.Size = New System.Drawing.Size(51, 15)
        Me.kubunOP1.TabIndex = 86
        Me.kubunOP1.Text = "家族"
        Me.kubunOP1.UseVisualStyleBackColor = False
        '
        'custT1
        '
        Me.custT1.AcceptsReturn = True
        Me.custT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT1.Location = New System.Drawing.Point(138, 12)
        Me.custT1.MaxLength = 0
        Me.custT1.Name = "custT1"
        Me.custT1.Size = New System.Drawing.Size(176, 20)
        Me.custT1.TabIndex = 85
        Me.custT1.Text = "custT1"
        '
        'custT2
        '
        Me.custT2.AcceptsReturn = True
        Me.custT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT2.Location = New System.Drawing.Point(138, 32)
        Me.custT2.MaxLength = 0
        Me.custT2.Name = "custT2"
        Me.custT2.Size = New System.Drawing.Size(122, 20)
        Me.custT2.TabIndex = 84
        Me.custT2.Text = "custT2"
        '
        'custT3
        '
        Me.custT3.AcceptsReturn = True
        Me.custT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT3.Location = New System.Drawing.Point(262, 32)
        Me.custT3.MaxLength = 0
        Me.custT3.Name = "custT3"
        Me.custT3.Size = New System.Drawing.Size(52, 20)
        Me.custT3.TabIndex = 83
        Me.custT3.Text = "custT3"
        Me.custT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'custT4
        '
        Me.custT4.AcceptsReturn = True
        Me.custT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT4.Location = New System.Drawing.Point(138, 52)
        Me.custT4.MaxLength = 0
        Me.custT4.Name = "custT4"
        Me.custT4.Size = New System.Drawing.Size(54, 20)
        Me.custT4.TabIndex = 82
        Me.custT4.Text = "custT4"
        '
        'custT5
        '
        Me.custT5.AcceptsReturn = True
        Me.custT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT5.Location = New System.Drawing.Point(138, 72)
        Me.custT5.MaxLength = 0
        Me.custT5.Name = "custT5"
        Me.custT5.Size = New System.Drawing.Size(108, 20)
        Me.custT5.TabIndex = 81
        Me.custT5.Text = "custT5"
        '
        'custT7
        '
        Me.custT7.AcceptsReturn = True
        Me.custT7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT7.Location = New System.Drawing.Point(422, 72)
        Me.custT7.MaxLength = 0
        Me.custT7.Name = "custT7"
        Me.custT7.Size = New System.Drawing.Size(32, 20)
        Me.custT7.TabIndex = 80
        Me.custT7.Text = "custT7"
        Me.custT7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'custT6k
        '
        Me.custT6k.AcceptsReturn = True
        Me.custT6k.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT6k.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT6k.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT6k.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT6k.Location = New System.Drawing.Point(248, 72)
        Me.custT6k.MaxLength = 0
        Me.custT6k.Name = "custT6k"
        Me.custT6k.Size = New System.Drawing.Size(88, 20)
        Me.custT6k.TabIndex = 79
        Me.custT6k.Text = "custT6k"
        '
        'custT8
        '
        Me.custT8.AcceptsReturn = True
        Me.custT8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT8.Location = New System.Drawing.Point(138, 92)
        Me.custT8.MaxLength = 0
        Me.custT8.Name = "custT8"
        Me.custT8.Size = New System.Drawing.Size(108, 20)
        Me.custT8.TabIndex = 78
        Me.custT8.Text = "custT8"
        '
        'custT10
        '
        Me.custT10.AcceptsReturn = True
        Me.custT10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT10.Cursor = System.Windows.Forms.Cursors.IBeam
    End Sub

End Class
