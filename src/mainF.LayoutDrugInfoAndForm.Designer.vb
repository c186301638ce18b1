Partial Class mainF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainF))
        '
        'j_seibunT0
        '
        Me.j_seibunT0.Size = New System.Drawing.Size(286, 20)
        Me.j_seibunT0.TabIndex = 25
        Me.j_seibunT0.Text = "Text1"
        '
        'j_youhouT0
        '
        Me.j_youhouT0.AcceptsReturn = True
        Me.j_youhouT0.BackColor = System.Drawing.Color.White
        Me.j_youhouT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_youhouT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_youhouT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_youhouT0.Location = New System.Drawing.Point(416, 22)
        Me.j_youhouT0.MaxLength = 0
        Me.j_youhouT0.Multiline = True
        Me.j_youhouT0.Name = "j_youhouT0"
        Me.j_youhouT0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.j_youhouT0.Size = New System.Drawing.Size(238, 38)
        Me.j_youhouT0.TabIndex = 24
        Me.j_youhouT0.Text = "Text1"
        '
        'j_drugT0
        '
        Me.j_drugT0.AcceptsReturn = True
        Me.j_drugT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.j_drugT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_drugT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_drugT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_drugT0.Location = New System.Drawing.Point(130, 2)
        Me.j_drugT0.MaxLength = 0
        Me.j_drugT0.Name = "j_drugT0"
        Me.j_drugT0.Size = New System.Drawing.Size(286, 20)
        Me.j_drugT0.TabIndex = 22
        Me.j_drugT0.Text = "Text1"
        '
        'j_okiT0
        '
        Me.j_okiT0.AcceptsReturn = True
        Me.j_okiT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.j_okiT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_okiT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_okiT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_okiT0.Location = New System.Drawing.Point(416, 2)
        Me.j_okiT0.MaxLength = 0
        Me.j_okiT0.Name = "j_okiT0"
        Me.j_okiT0.Size = New System.Drawing.Size(78, 20)
        Me.j_okiT0.TabIndex = 21
        Me.j_okiT0.Text = "Text1"
        Me.j_okiT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'j_asaT0
        '
        Me.j_asaT0.AcceptsReturn = True
        Me.j_asaT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.j_asaT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_asaT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_asaT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_asaT0.Location = New System.Drawing.Point(494, 2)
        Me.j_asaT0.MaxLength = 0
        Me.j_asaT0.Name = "j_asaT0"
        Me.j_asaT0.Size = New System.Drawing.Size(40, 20)
        Me.j_asaT0.TabIndex = 20
        Me.j_asaT0.Text = "Text1"
        Me.j_asaT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'j_hiruT0
        '
        Me.j_hiruT0.AcceptsReturn = True
        Me.j_hiruT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.j_hiruT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_hiruT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_hiruT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_hiruT0.Location = New System.Drawing.Point(534, 2)
        Me.j_hiruT0.MaxLength = 0
        Me.j_hiruT0.Name = "j_hiruT0"
        Me.j_hiruT0.Size = New System.Drawing.Size(40, 20)
        Me.j_hiruT0.TabIndex = 19
        Me.j_hiruT0.Text = "Text1"
        Me.j_hiruT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'j_yuuT0
        '
        Me.j_yuuT0.AcceptsReturn = True
        Me.j_yuuT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.j_yuuT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_yuuT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_yuuT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_yuuT0.Location = New System.Drawing.Point(574, 2)
        Me.j_yuuT0.MaxLength = 0
        Me.j_yuuT0.Name = "j_yuuT0"
        Me.j_yuuT0.Size = New System.Drawing.Size(40, 20)
        Me.j_yuuT0.TabIndex = 18
        Me.j_yuuT0.Text = "Text1"
        Me.j_yuuT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'j_neruT0
        '
        Me.j_neruT0.AcceptsReturn = True
        Me.j_neruT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.j_neruT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_neruT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_neruT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_neruT0.Location = New System.Drawing.Point(614, 2)
        Me.j_neruT0.MaxLength = 0
        Me.j_neruT0.Name = "j_neruT0"
        Me.j_neruT0.Size = New System.Drawing.Size(40, 20)
        Me.j_neruT0.TabIndex = 17
        Me.j_neruT0.Text = "Text1"
        Me.j_neruT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'j_kikimeT0
        '
        Me.j_kikimeT0.AcceptsReturn = True
        Me.j_kikimeT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_kikimeT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_kikimeT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_kikimeT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_kikimeT0.Location = New System.Drawing.Point(130, 42)
        Me.j_kikimeT0.MaxLength = 0
        Me.j_kikimeT0.Name = "j_kikimeT0"
        Me.j_kikimeT0.Size = New System.Drawing.Size(286, 20)
        Me.j_kikimeT0.TabIndex = 16
        Me.j_kikimeT0.Text = "Text1"
        '
        'j_youL0
        '
        Me.j_youL0.BackColor = System.Drawing.Color.Transparent
        Me.j_youL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_youL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_youL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.j_youL0.Location = New System.Drawing.Point(254, 66)
        Me.j_youL0.Name = "j_youL0"
        Me.j_youL0.Size = New System.Drawing.Size(160, 12)
        Me.j_youL0.TabIndex = 32
        Me.j_youL0.Text = "投与開始日   投与日数 ｻｲｸﾙ"
        '
        'j_pictureP0
        '
        Me.j_pictureP0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.j_pictureP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_pictureP0.Location = New System.Drawing.Point(26, 0)
        Me.j_pictureP0.Name = "j_pictureP0"
        Me.j_pictureP0.Size = New System.Drawing.Size(98, 98)
        Me.j_pictureP0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.j_pictureP0.TabIndex = 35
        Me.j_pictureP0.TabStop = False
        '
        'j_noL0
        '
        Me.j_noL0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.j_noL0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.j_noL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_noL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_noL0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.j_noL0.Location = New System.Drawing.Point(2, 2)
        Me.j_noL0.Name = "j_noL0"
        Me.j_noL0.Size = New System.Drawing.Size(24, 14)
        Me.j_noL0.TabIndex = 23
        Me.j_noL0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'j_titleP
        '
        Me.j_titleP.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_titleP.Controls.Add(Me.j_EnglishCB)
        Me.j_titleP.Controls.Add(Me.j_kouJyouPriCB)
        Me.j_titleP.Controls.Add(Me.j_kouhatuPriCB)
        Me.j_titleP.Controls.Add(Me.j_previewB)
        Me.j_titleP.Controls.Add(Me.j_outB)
        Me.j_titleP.Controls.Add(Me.j_updateB)
        Me.j_titleP.Controls.Add(Me.calendarB)
        Me.j_titleP.Controls.Add(Me.jyouL0)
        Me.j_titleP.Controls.Add(Me.jyouL1)
        Me.j_titleP.Controls.Add(Me.jyouL3)
        Me.j_titleP.Controls.Add(Me.jyouL4)
        Me.j_titleP.Controls.Add(Me.jyouL5)
        Me.j_titleP.Controls.Add(Me.jyouL6)
        Me.j_titleP.Controls.Add(Me.jyouL7)
        Me.j_titleP.Controls.Add(Me.jyouL2)
        Me.j_titleP.Controls.Add(Me.jyouL8)
        Me.j_titleP.Controls.Add(Me.jyouL9)
        Me.j_titleP.Controls.Add(Me.jyouL10)
        Me.j_titleP.Controls.Add(Me.jyouL11)
        Me.j_titleP.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_titleP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_titleP.Location = New System.Drawing.Point(2, 0)
        Me.j_titleP.Name = "j_titleP"
        Me.j_titleP.Size = New System.Drawing.Size(658, 88)
        Me.j_titleP.TabIndex = 137
        Me.j_titleP.TabStop = True
        '
        'j_EnglishCB
        '
        Me.j_EnglishCB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_EnglishCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.j_EnglishCB.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_EnglishCB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.j_EnglishCB.Location = New System.Drawing.Point(520, 4)
        Me.j_EnglishCB.Name = "j_EnglishCB"
        Me.j_EnglishCB.Size = New System.Drawing.Size(106, 16)
        Me.j_EnglishCB.TabIndex = 294
        Me.j_EnglishCB.Text = "英文情報印刷"
        Me.j_EnglishCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.j_EnglishCB.UseVisualStyleBackColor = False
        '
        'j_kouJyouPriCB
        '
        Me.j_kouJyouPriCB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_kouJyouPriCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.j_kouJyouPriCB.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_kouJyouPriCB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.j_kouJyouPriCB.Location = New System.Drawing.Point(338, 0)
        Me.j_kouJyouPriCB.Name = "j_kouJyouPriCB"
        Me.j_kouJyouPriCB.Size = New System.Drawing.Size(124, 16)
        Me.j_kouJyouPriCB.TabIndex = 293
        Me.j_kouJyouPriCB.Text = "後発価格情報印刷"
        Me.j_kouJyouPriCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.j_kouJyouPriCB.UseVisualStyleBackColor = False
        '
        'j_kouhatuPriCB
        '
        Me.j_kouhatuPriCB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_kouhatuPriCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.j_kouhatuPriCB.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_kouhatuPriCB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.j_kouhatuPriCB.Location = New System.Drawing.Point(338, 18)
        Me.j_kouhatuPriCB.Name = "j_kouhatuPriCB"
        Me.j_kouhatuPriCB.Size = New System.Drawing.Size(124, 16)
        Me.j_kouhatuPriCB.TabIndex = 292
        Me.j_kouhatuPriCB.Text = "先発後発情報印刷"
        Me.j_kouhatuPriCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.j_kouhatuPriCB.UseVisualStyleBackColor = False
        '
        'j_previewB
        '
        Me.j_previewB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_previewB.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_previewB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_previewB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.j_previewB.Location = New System.Drawing.Point(260, 0)
        Me.j_previewB.Name = "j_previewB"
        Me.j_previewB.Size = New System.Drawing.Size(74, 22)
        Me.j_previewB.TabIndex = 148
        Me.j_previewB.Text = "プレビュー"
        Me.j_previewB.UseVisualStyleBackColor = False
        '
        'j_outB
        '
        Me.j_outB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_outB.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_outB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_outB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.j_outB.Location = New System.Drawing.Point(182, 0)
        Me.j_outB.Name = "j_outB"
        Me.j_outB.Size = New System.Drawing.Size(78, 23)
        Me.j_outB.TabIndex = 147
        Me.j_outB.Text = "データ出力"
        Me.j_outB.UseVisualStyleBackColor = False
        '
        'j_updateB
        '
        Me.j_updateB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_updateB.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_updateB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_updateB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.j_updateB.Location = New System.Drawing.Point(100, 0)
        Me.j_updateB.Name = "j_updateB"
        Me.j_updateB.Size = New System.Drawing.Size(82, 23)
        Me.j_updateB.TabIndex = 145
        Me.j_updateB.Text = "用法の更新"
        Me.j_updateB.UseVisualStyleBackColor = False
        '
        'calendarB
        '
        Me.calendarB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.calendarB.Cursor = System.Windows.Forms.Cursors.Default
        Me.calendarB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.calendarB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.calendarB.Location = New System.Drawing.Point(0, 0)
        Me.calendarB.Name = "calendarB"
        Me.calendarB.Size = New System.Drawing.Size(100, 23)
        Me.calendarB.TabIndex = 144
        Me.calendarB.Text = "カレンダー表示"
        Me.calendarB.UseVisualStyleBackColor = False
        '
        'jyouL0
        '
        Me.jyouL0.BackColor = System.Drawing.Color.Transparent
        Me.jyouL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL0.ForeColor = System.Drawing.Color.Blue
        Me.jyouL0.Location = New System.Drawing.Point(4, 36)
        Me.jyouL0.Name = "jyouL0"
        Me.jyouL0.Size = New System.Drawing.Size(26, 14)
        Me.jyouL0.TabIndex = 146
        Me.jyouL0.Text = "No"
        '
        'jyouL1
        '
        Me.jyouL1.BackColor = System.Drawing.Color.Transparent
        Me.jyouL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL1.ForeColor = System.Drawing.Color.Blue
        Me.jyouL1.Location = New System.Drawing.Point(128, 52)
        Me.jyouL1.Name = "jyouL1"
        Me.jyouL1.Size = New System.Drawing.Size(154, 15)
        Me.jyouL1.TabIndex = 143
        Me.jyouL1.Text = "医薬品名・成分名・効能"
        '
        'jyouL3
        '
        Me.jyouL3.BackColor = System.Drawing.Color.Transparent
        Me.jyouL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.jyouL3.Location = New System.Drawing.Point(416, 36)
        Me.jyouL3.Name = "jyouL3"
        Me.jyouL3.Size = New System.Drawing.Size(53, 14)
        Me.jyouL3.TabIndex = 142
        Me.jyouL3.Text = "起又は量"
        '
        'jyouL4
        '
        Me.jyouL4.BackColor = System.Drawing.Color.Transparent
        Me.jyouL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.jyouL4.Location = New System.Drawing.Point(494, 36)
        Me.jyouL4.Name = "jyouL4"
        Me.jyouL4.Size = New System.Drawing.Size(21, 14)
        Me.jyouL4.TabIndex = 141
        Me.jyouL4.Text = "朝"
        '
        'jyouL5
        '
        Me.jyouL5.BackColor = System.Drawing.Color.Transparent
        Me.jyouL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.jyouL5.Location = New System.Drawing.Point(534, 36)
        Me.jyouL5.Name = "jyouL5"
        Me.jyouL5.Size = New System.Drawing.Size(23, 14)
        Me.jyouL5.TabIndex = 140
        Me.jyouL5.Text = "昼"
        '
        'jyouL6
        '
        Me.jyouL6.BackColor = System.Drawing.Color.Transparent
        Me.jyouL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.jyouL6.Location = New System.Drawing.Point(574, 36)
        Me.jyouL6.Name = "jyouL6"
        Me.jyouL6.Size = New System.Drawing.Size(21, 14)
        Me.jyouL6.TabIndex = 139
        Me.jyouL6.Text = "夕"
        '
        'jyouL7
        '
        Me.jyouL7.BackColor = System.Drawing.Color.Transparent
        Me.jyouL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.jyouL7.Location = New System.Drawing.Point(614, 36)
        Me.jyouL7.Name = "jyouL7"
        Me.jyouL7.Size = New System.Drawing.Size(21, 14)
        Me.jyouL7.TabIndex = 138
        Me.jyouL7.Text = "寝"
        '
        'jyouL2
        '
        Me.jyouL2.BackColor = System.Drawing.Color.Transparent
        Me.jyouL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL2.ForeColor = System.Drawing.Color.Blue
        Me.jyouL2.Location = New System.Drawing.Point(416, 54)
        Me.jyouL2.Name = "jyouL2"
        Me.jyouL2.Size = New System.Drawing.Size(61, 15)
        Me.jyouL2.TabIndex = 137
        Me.jyouL2.Text = "用法・数量"
        '
        'jyouL8
        '
        Me.jyouL8.BackColor = System.Drawing.Color.Transparent
        Me.jyouL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL8.ForeColor = System.Drawing.Color.Blue
        Me.jyouL8.Location = New System.Drawing.Point(4, 70)
        Me.jyouL8.Name = "jyouL8"
        Me.jyouL8.Size = New System.Drawing.Size(49, 15)
        Me.jyouL8.TabIndex = 136
        Me.jyouL8.Text = "作用"
        '
        'jyouL9
        '
        Me.jyouL9.BackColor = System.Drawing.Color.Transparent
        Me.jyouL9.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL9.ForeColor = System.Drawing.Color.Blue
        Me.jyouL9.Location = New System.Drawing.Point(324, 72)
        Me.jyouL9.Name = "jyouL9"
        Me.jyouL9.Size = New System.Drawing.Size(49, 15)
        Me.jyouL9.TabIndex = 135
        Me.jyouL9.Text = "注意"
        '
        'jyouL10
        '
        Me.jyouL10.BackColor = System.Drawing.Color.Transparent
        Me.jyouL10.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL10.ForeColor = System.Drawing.Color.Blue
        Me.jyouL10.Location = New System.Drawing.Point(36, 36)
        Me.jyouL10.Name = "jyouL10"
        Me.jyouL10.Size = New System.Drawing.Size(39, 14)
        Me.jyouL10.TabIndex = 134
        Me.jyouL10.Text = "写真"
        '
        'jyouL11
        '
        Me.jyouL11.BackColor = System.Drawing.Color.Transparent
        Me.jyouL11.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouL11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.jyouL11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.jyouL11.Location = New System.Drawing.Point(128, 70)
        Me.jyouL11.Name = "jyouL11"
        Me.jyouL11.Size = New System.Drawing.Size(101, 15)
        Me.jyouL11.TabIndex = 133
        Me.jyouL11.Text = "色　(識別記号)"
        '
        'cust_selectL2
        '
        Me.cust_selectL2.BackColor = System.Drawing.SystemColors.Control
        Me.cust_selectL2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cust_selectL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_selectL2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_selectL2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cust_selectL2.Location = New System.Drawing.Point(200, 18)
        Me.cust_selectL2.Name = "cust_selectL2"
        Me.cust_selectL2.Size = New System.Drawing.Size(96, 19)
        Me.cust_selectL2.TabIndex = 89
        '
        'cust_selectL1
        '
        Me.cust_selectL1.BackColor = System.Drawing.SystemColors.Control
        Me.cust_selectL1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cust_selectL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_selectL1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_selectL1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cust_selectL1.Location = New System.Drawing.Point(100, 18)
        Me.cust_selectL1.Name = "cust_selectL1"
        Me.cust_selectL1.Size = New System.Drawing.Size(96, 19)
        Me.cust_selectL1.TabIndex = 88
        '
        'cust_selectL0
        '
        Me.cust_selectL0.BackColor = System.Drawing.SystemColors.Control
        Me.cust_selectL0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cust_selectL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_selectL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_selectL0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cust_selectL0.Location = New System.Drawing.Point(0, 18)
        Me.cust_selectL0.Name = "cust_selectL0"
        Me.cust_selectL0.Size = New System.Drawing.Size(96, 19)
        Me.cust_selectL0.TabIndex = 87
        '
        'cons_dr_syuB
        '
        Me.cons_dr_syuB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_dr_syuB.ForeColor = System.Drawing.Color.Blue
        Me.cons_dr_syuB.Location = New System.Drawing.Point(660, 18)
        Me.cons_dr_syuB.Name = "cons_dr_syuB"
        Me.cons_dr_syuB.Size = New System.Drawing.Size(121, 22)
        Me.cons_dr_syuB.TabIndex = 90
        Me.cons_dr_syuB.Text = "入力終了(F5)"
        Me.cons_dr_syuB.UseVisualStyleBackColor = True
        '
        'teiseiB
        '
        Me.teiseiB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.teiseiB.ForeColor = System.Drawing.Color.Blue
        Me.teiseiB.Location = New System.Drawing.Point(381, 18)
        Me.teiseiB.Name = "teiseiB"
        Me.teiseiB.Size = New System.Drawing.Size(121, 22)
        Me.teiseiB.TabIndex = 91
        Me.teiseiB.Text = "訂正(F2)"
        Me.teiseiB.UseVisualStyleBackColor = True
        '
        'cons_deleteB
        '
        Me.cons_deleteB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_deleteB.ForeColor = System.Drawing.Color.Red
        Me.cons_deleteB.Location = New System.Drawing.Point(502, 18)
        Me.cons_deleteB.Name = "cons_deleteB"
        Me.cons_deleteB.Size = New System.Drawing.Size(79, 22)
        Me.cons_deleteB.TabIndex = 92
        Me.cons_deleteB.Text = "削除(F3)"
        Me.cons_deleteB.UseVisualStyleBackColor = True
        '
        'cons_nyuB
        '
        Me.cons_nyuB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_nyuB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cons_nyuB.Location = New System.Drawing.Point(302, 18)
        Me.cons_nyuB.Name = "cons_nyuB"
        Me.cons_nyuB.Size = New System.Drawing.Size(79, 22)
        Me.cons_nyuB.TabIndex = 93
        Me.cons_nyuB.Text = "開始(F1)"
        Me.cons_nyuB.UseVisualStyleBackColor = True
        '
        'cons_syuB
        '
        Me.cons_syuB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_syuB.ForeColor = System.Drawing.Color.Red
        Me.cons_syuB.Location = New System.Drawing.Point(1189, 18)
        Me.cons_syuB.Name = "cons_syuB"
        Me.cons_syuB.Size = New System.Drawing.Size(151, 22)
        Me.cons_syuB.TabIndex = 94
        Me.cons_syuB.Text = "処理終了(F10)"
        Me.cons_syuB.UseVisualStyleBackColor = True
        '
        'cancelB
        '
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cancelB.Location = New System.Drawing.Point(581, 18)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.Size = New System.Drawing.Size(79, 22)
        Me.cancelB.TabIndex = 95
        Me.cancelB.Text = "取消(F4)"
        Me.cancelB.UseVisualStyleBackColor = True
        '
        'printB
        '
        Me.printB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.printB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.printB.Location = New System.Drawing.Point(781, 18)
        Me.printB.Name = "printB"
        Me.printB.Size = New System.Drawing.Size(79, 22)
        Me.printB.TabIndex = 96
        Me.printB.Text = "印刷(F6)"
        Me.printB.UseVisualStyleBackColor = True
        '
        'medi_receiveB
        '
        Me.medi_receiveB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.medi_receiveB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.medi_receiveB.Location = New System.Drawing.Point(1018, 18)
        Me.medi_receiveB.Name = "medi_receiveB"
        Me.medi_receiveB.Size = New System.Drawing.Size(93, 22)
        Me.medi_receiveB.TabIndex = 97
        Me.medi_receiveB.Text = "領収書(F9)"
        Me.medi_receiveB.UseVisualStyleBackColor = True
        '
        'yakurekiB
        '
        Me.yakurekiB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yakurekiB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.yakurekiB.Location = New System.Drawing.Point(860, 18)
        Me.yakurekiB.Name = "yakurekiB"
        Me.yakurekiB.Size = New System.Drawing.Size(79, 22)
        Me.yakurekiB.TabIndex = 98
        Me.yakurekiB.Text = "薬歴(F7)"
        Me.yakurekiB.UseVisualStyleBackColor = True
        '
        'yakutaiB
        '
        Me.yakutaiB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yakutaiB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.yakutaiB.Location = New System.Drawing.Point(939, 18)
        Me.yakutaiB.Name = "yakutaiB"
        Me.yakutaiB.Size = New System.Drawing.Size(79, 22)
        Me.yakutaiB.TabIndex = 99
        Me.yakutaiB.Text = "薬袋(F8)"
        Me.yakutaiB.UseVisualStyleBackColor = True
        '
        'historyPA
        '
        Me.historyPA.Controls.Add(Me.history_returnB)
        Me.historyPA.Controls.Add(Me.historyDGV)
        Me.historyPA.Location = New System.Drawing.Point(0, 40)
        Me.historyPA.Name = "historyPA"
        Me.historyPA.Size = New System.Drawing.Size(1340, 692)
        Me.historyPA.TabIndex = 100
        '
        'history_returnB
        '
        Me.history_returnB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.history_returnB.Location = New System.Drawing.Point(1144, 0)
        Me.history_returnB.Name = "history_returnB"
        Me.history_returnB.Size = New System.Drawing.Size(184, 22)
        Me.history_returnB.TabIndex = 1
        Me.history_returnB.Text = "調剤処理に戻る(Esc)"
        Me.history_returnB.UseVisualStyleBackColor = True
        '
        'historyDGV
        '
        Me.historyDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.historyDGV.Location = New System.Drawing.Point(4, 22)
        Me.historyDGV.Name = "historyDGV"
        Me.historyDGV.RowTemplate.Height = 21
        Me.historyDGV.Size = New System.Drawing.Size(1324, 662)
        Me.historyDGV.TabIndex = 0
        '
        'pointPA
        '
        Me.pointPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pointPA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pointPA.Controls.Add(Me.pointB2)
        Me.pointPA.Controls.Add(Me.pointB1)
        Me.pointPA.Controls.Add(Me.pointB0)
        Me.pointPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.pointPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pointPA.Location = New System.Drawing.Point(1172, 650)
        Me.pointPA.Name = "pointPA"
        Me.pointPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pointPA.Size = New System.Drawing.Size(95, 66)
        Me.pointPA.TabIndex = 101
        Me.pointPA.TabStop = True
        '
        'pointB2
        '
        Me.pointB2.Location = New System.Drawing.Point(0, 40)
        Me.pointB2.Name = "pointB2"
        Me.pointB2.Size = New System.Drawing.Size(78, 22)
        Me.pointB2.TabIndex = 2
        Me.pointB2.Text = "ポイントなし"
        Me.pointB2.UseVisualStyleBackColor = True
        '
        'pointB1
        '
        Me.pointB1.Location = New System.Drawing.Point(0, 20)
        Me.pointB1.Name = "pointB1"
        Me.pointB1.Size = New System.Drawing.Size(78, 22)
        Me.pointB1.TabIndex = 1
        Me.pointB1.Text = "配達"
        Me.pointB1.UseVisualStyleBackColor = True
        '
        'pointB0
        '
        Me.pointB0.Location = New System.Drawing.Point(1, -1)
        Me.pointB0.Name = "pointB0"
        Me.pointB0.Size = New System.Drawing.Size(78, 22)
        Me.pointB0.TabIndex = 0
        Me.pointB0.Text = "来店"
        Me.pointB0.UseVisualStyleBackColor = True
        '
        'folderFBD
        '
        Me.folderFBD.ShowNewFolderButton = False
        '
        'TaToPA
        '
        Me.TaToPA.Controls.Add(Me.TaToTimerB)
        Me.TaToPA.Controls.Add(Me.TaToReadB)
        Me.TaToPA.Controls.Add(Me.tato_custCO0)
        Me.TaToPA.Controls.Add(Me.midasiL7)
        Me.TaToPA.Controls.Add(Me.tato_custCO1)
        Me.TaToPA.Location = New System.Drawing.Point(278, 40)
        Me.TaToPA.Name = "TaToPA"
        Me.TaToPA.Size = New System.Drawing.Size(350, 262)
        Me.TaToPA.TabIndex = 103
        '
        'TaToTimerB
        '
        Me.TaToTimerB.Location = New System.Drawing.Point(64, 206)
        Me.TaToTimerB.Name = "TaToTimerB"
        Me.TaToTimerB.Size = New System.Drawing.Size(102, 20)
        Me.TaToTimerB.TabIndex = 331
        Me.TaToTimerB.Text = "タイマーオフ"
        Me.TaToTimerB.UseVisualStyleBackColor = True
        '
        'TaToReadB
        '
        Me.TaToReadB.Location = New System.Drawing.Point(64, 236)
        Me.TaToReadB.Name = "TaToReadB"
        Me.TaToReadB.Size = New System.Drawing.Size(102, 20)
        Me.TaToReadB.TabIndex = 330
        Me.TaToReadB.Text = "外部データ読込"
        Me.TaToReadB.UseVisualStyleBackColor = True
        '
        'tato_custCO0
        '
        Me.tato_custCO0.BackColor = System.Drawing.Color.White
        Me.tato_custCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.tato_custCO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.tato_custCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tato_custCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.tato_custCO0.IntegralHeight = False
        Me.tato_custCO0.Location = New System.Drawing.Point(172, 6)
        Me.tato_custCO0.Name = "tato_custCO0"
        Me.tato_custCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tato_custCO0.Size = New System.Drawing.Size(168, 248)
        Me.tato_custCO0.TabIndex = 17
        '
        'midasiL7
        '
        Me.midasiL7.BackColor = System.Drawing.Color.Transparent
        Me.midasiL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.midasiL7.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.midasiL7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.midasiL7.Location = New System.Drawing.Point(60, 8)
        Me.midasiL7.Name = "midasiL7"
        Me.midasiL7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.midasiL7.Size = New System.Drawing.Size(106, 28)
        Me.midasiL7.TabIndex = 18
        Me.midasiL7.Text = "患者名・処方名コンボ"
        '
        'tato_custCO1
        '
        Me.tato_custCO1.BackColor = System.Drawing.Color.White
        Me.tato_custCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.tato_custCO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.tato_custCO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tato_custCO1.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.tato_custCO1.IntegralHeight = False
        Me.tato_custCO1.Location = New System.Drawing.Point(172, 7)
        Me.tato_custCO1.Name = "tato_custCO1"
        Me.tato_custCO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tato_custCO1.Size = New System.Drawing.Size(168, 248)
        Me.tato_custCO1.TabIndex = 19
        '
        'no_memoT
        '
        Me.no_memoT.AcceptsReturn = True
        Me.no_memoT.BackColor = System.Drawing.SystemColors.Window
        Me.no_memoT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.no_memoT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.no_memoT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.no_memoT.Location = New System.Drawing.Point(216, 618)
        Me.no_memoT.MaxLength = 0
        Me.no_memoT.Multiline = True
        Me.no_memoT.Name = "no_memoT"
        Me.no_memoT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.no_memoT.Size = New System.Drawing.Size(464, 40)
        Me.no_memoT.TabIndex = 203
        Me.ToolTip1.SetToolTip(Me.no_memoT, "タック紙に印刷する内容を書き込みます。")
        '
        'mainF
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1340, 728)
        Me.Controls.Add(Me.yakutaiB)
        Me.Controls.Add(Me.yakurekiB)
        Me.Controls.Add(Me.cons_syuB)
        Me.Controls.Add(Me.cons_dr_syuB)
        Me.Controls.Add(Me.medi_receiveB)
        Me.Controls.Add(Me.printB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.cons_nyuB)
        Me.Controls.Add(Me.cons_deleteB)
        Me.Controls.Add(Me.teiseiB)
        Me.Controls.Add(Me.cust_selectL2)
        Me.Controls.Add(Me.cust_selectL1)
        Me.Controls.Add(Me.cust_selectL0)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.preparePA)
        Me.Controls.Add(Me.historyPA)
        Me.Controls.Add(Me.TaToPA)
        Me.Controls.Add(Me.pointPA)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(37, 314)
        Me.Name = "mainF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "mainF"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.preparePA.ResumeLayout(False)
        Me.preparePA.PerformLayout()
        CType(Me.prepareDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.prep_custPA.ResumeLayout(False)
        Me.prep_custPA.PerformLayout()
        Me.OtherMedicalGB.ResumeLayout(False)
        Me.OtherMedicalGB.PerformLayout()
        Me.hospFR.ResumeLayout(False)
        Me.hospFR.PerformLayout()
        Me.custFR.ResumeLayout(False)
        Me.custFR.PerformLayout()
        Me.prep_drugPA.ResumeLayout(False)
        Me.prep_drugPA.PerformLayout()
        Me.DispensingGB.ResumeLayout(False)
        Me.DispensingGB.PerformLayout()
        Me.drugFR.ResumeLayout(False)
        Me.futanFR.ResumeLayout(False)
        Me.youhouFR.ResumeLayout(False)
        Me.prep_accoPA.ResumeLayout(False)
        Me.prep_accoPA.PerformLayout()
        Me.kouhatuGB.ResumeLayout(False)
        Me.receGB.ResumeLayout(False)
        Me.dr_addGB.ResumeLayout(False)
        Me.dr_addGB.PerformLayout()
        Me.bas_addGB.ResumeLayout(False)
        Me.bas_addGB.PerformLayout()
        Me.pointGB.ResumeLayout(False)
        Me.pointGB.PerformLayout()
        Me.co_addGB.ResumeLayout(False)
        Me.co_addGB.PerformLayout()
        Me.prep_notePA.ResumeLayout(False)
        Me.prep_notePA.PerformLayout()
        Me.no_styleGB.ResumeLayout(False)
        Me.no_styleGB.PerformLayout()
        Me.no_stCommentGB.ResumeLayout(False)
        Me.no_stCommentGB.PerformLayout()
        Me.no_basePA.ResumeLayout(False)
        CType(Me.no_paperP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.prep_jyouPA.ResumeLayout(False)
        Me.j_basePA.ResumeLayout(False)
        Me.j_hyouziPA.ResumeLayout(False)
        Me.j_hyouziPA.PerformLayout()
        CType(Me.j_pictureP0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.j_titleP.ResumeLayout(False)
        Me.historyPA.ResumeLayout(False)
        CType(Me.historyDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pointPA.ResumeLayout(False)
        Me.TaToPA.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
