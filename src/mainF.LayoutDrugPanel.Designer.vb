Partial Class mainF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'custT10
        '
        Me.custT10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT10.Location = New System.Drawing.Point(354, 92)
        Me.custT10.MaxLength = 0
        Me.custT10.Name = "custT10"
        Me.custT10.Size = New System.Drawing.Size(40, 20)
        Me.custT10.TabIndex = 77
        Me.custT10.Text = "custT10"
        Me.custT10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'custT9
        '
        Me.custT9.AcceptsReturn = True
        Me.custT9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT9.Location = New System.Drawing.Point(248, 92)
        Me.custT9.MaxLength = 0
        Me.custT9.Name = "custT9"
        Me.custT9.Size = New System.Drawing.Size(104, 20)
        Me.custT9.TabIndex = 76
        Me.custT9.Text = "custT9"
        '
        'custT11
        '
        Me.custT11.AcceptsReturn = True
        Me.custT11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT11.Location = New System.Drawing.Point(138, 112)
        Me.custT11.MaxLength = 0
        Me.custT11.Name = "custT11"
        Me.custT11.Size = New System.Drawing.Size(108, 20)
        Me.custT11.TabIndex = 75
        Me.custT11.Text = "custT11"
        '
        'custT13
        '
        Me.custT13.AcceptsReturn = True
        Me.custT13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT13.Location = New System.Drawing.Point(354, 112)
        Me.custT13.MaxLength = 0
        Me.custT13.Name = "custT13"
        Me.custT13.Size = New System.Drawing.Size(40, 20)
        Me.custT13.TabIndex = 74
        Me.custT13.Text = "custT13"
        Me.custT13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'custT12
        '
        Me.custT12.AcceptsReturn = True
        Me.custT12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT12.Location = New System.Drawing.Point(248, 112)
        Me.custT12.MaxLength = 0
        Me.custT12.Name = "custT12"
        Me.custT12.Size = New System.Drawing.Size(104, 20)
        Me.custT12.TabIndex = 73
        Me.custT12.Text = "custT12"
        '
        'custT20
        '
        Me.custT20.AcceptsReturn = True
        Me.custT20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.custT20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT20.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custT20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custT20.Location = New System.Drawing.Point(138, 172)
        Me.custT20.MaxLength = 0
        Me.custT20.Name = "custT20"
        Me.custT20.Size = New System.Drawing.Size(108, 20)
        Me.custT20.TabIndex = 72
        Me.custT20.Text = "custT20"
        '
        'custL5
        '
        Me.custL5.BackColor = System.Drawing.Color.Transparent
        Me.custL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.custL5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custL5.Location = New System.Drawing.Point(12, 154)
        Me.custL5.Name = "custL5"
        Me.custL5.Size = New System.Drawing.Size(125, 16)
        Me.custL5.TabIndex = 179
        Me.custL5.Text = "公費・受給者④・負担"
        Me.custL5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custL3
        '
        Me.custL3.BackColor = System.Drawing.Color.Transparent
        Me.custL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.custL3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custL3.Location = New System.Drawing.Point(12, 134)
        Me.custL3.Name = "custL3"
        Me.custL3.Size = New System.Drawing.Size(125, 16)
        Me.custL3.TabIndex = 175
        Me.custL3.Text = "公費・受給者③・負担"
        Me.custL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custL1
        '
        Me.custL1.BackColor = System.Drawing.Color.Transparent
        Me.custL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.custL1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custL1.Location = New System.Drawing.Point(62, 14)
        Me.custL1.Name = "custL1"
        Me.custL1.Size = New System.Drawing.Size(75, 16)
        Me.custL1.TabIndex = 94
        Me.custL1.Text = "患者TelID"
        Me.custL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custL2
        '
        Me.custL2.BackColor = System.Drawing.Color.Transparent
        Me.custL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.custL2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custL2.Location = New System.Drawing.Point(40, 34)
        Me.custL2.Name = "custL2"
        Me.custL2.Size = New System.Drawing.Size(97, 16)
        Me.custL2.TabIndex = 93
        Me.custL2.Text = "生年月日・年齢"
        Me.custL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custL4
        '
        Me.custL4.BackColor = System.Drawing.Color.Transparent
        Me.custL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.custL4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custL4.Location = New System.Drawing.Point(70, 54)
        Me.custL4.Name = "custL4"
        Me.custL4.Size = New System.Drawing.Size(67, 16)
        Me.custL4.TabIndex = 92
        Me.custL4.Text = "性別・種別"
        Me.custL4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custL6
        '
        Me.custL6.BackColor = System.Drawing.Color.Transparent
        Me.custL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.custL6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custL6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custL6.Location = New System.Drawing.Point(10, 74)
        Me.custL6.Name = "custL6"
        Me.custL6.Size = New System.Drawing.Size(127, 18)
        Me.custL6.TabIndex = 91
        Me.custL6.Text = "保険者・記・番・負担"
        Me.custL6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custL8
        '
        Me.custL8.BackColor = System.Drawing.Color.Transparent
        Me.custL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.custL8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custL8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custL8.Location = New System.Drawing.Point(10, 94)
        Me.custL8.Name = "custL8"
        Me.custL8.Size = New System.Drawing.Size(127, 16)
        Me.custL8.TabIndex = 90
        Me.custL8.Text = "公費・受給者①・負担"
        Me.custL8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custL10
        '
        Me.custL10.BackColor = System.Drawing.Color.Transparent
        Me.custL10.Cursor = System.Windows.Forms.Cursors.Default
        Me.custL10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custL10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custL10.Location = New System.Drawing.Point(12, 114)
        Me.custL10.Name = "custL10"
        Me.custL10.Size = New System.Drawing.Size(125, 16)
        Me.custL10.TabIndex = 89
        Me.custL10.Text = "公費・受給者②・負担"
        Me.custL10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custL12
        '
        Me.custL12.BackColor = System.Drawing.Color.Transparent
        Me.custL12.Cursor = System.Windows.Forms.Cursors.Default
        Me.custL12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custL12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.custL12.Location = New System.Drawing.Point(12, 174)
        Me.custL12.Name = "custL12"
        Me.custL12.Size = New System.Drawing.Size(125, 14)
        Me.custL12.TabIndex = 88
        Me.custL12.Text = "請求外公費記号"
        Me.custL12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'midasiL6
        '
        Me.midasiL6.BackColor = System.Drawing.Color.Transparent
        Me.midasiL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.midasiL6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.midasiL6.ForeColor = System.Drawing.Color.Purple
        Me.midasiL6.Location = New System.Drawing.Point(128, 10)
        Me.midasiL6.Name = "midasiL6"
        Me.midasiL6.Size = New System.Drawing.Size(76, 16)
        Me.midasiL6.TabIndex = 213
        Me.midasiL6.Text = "患者名コンボ"
        '
        'midasiL5
        '
        Me.midasiL5.BackColor = System.Drawing.Color.Transparent
        Me.midasiL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.midasiL5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.midasiL5.ForeColor = System.Drawing.Color.Purple
        Me.midasiL5.Location = New System.Drawing.Point(13, 10)
        Me.midasiL5.Name = "midasiL5"
        Me.midasiL5.Size = New System.Drawing.Size(98, 14)
        Me.midasiL5.TabIndex = 212
        Me.midasiL5.Text = "医師名コンボ"
        '
        'cons_doctCO0
        '
        Me.cons_doctCO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cons_doctCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_doctCO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cons_doctCO0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_doctCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_doctCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cons_doctCO0.IntegralHeight = False
        Me.cons_doctCO0.Location = New System.Drawing.Point(8, 48)
        Me.cons_doctCO0.Name = "cons_doctCO0"
        Me.cons_doctCO0.Size = New System.Drawing.Size(122, 324)
        Me.cons_doctCO0.TabIndex = 211
        '
        'cons_custCO0
        '
        Me.cons_custCO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cons_custCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_custCO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cons_custCO0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_custCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_custCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cons_custCO0.IntegralHeight = False
        Me.cons_custCO0.Location = New System.Drawing.Point(140, 48)
        Me.cons_custCO0.Name = "cons_custCO0"
        Me.cons_custCO0.Size = New System.Drawing.Size(128, 324)
        Me.cons_custCO0.TabIndex = 210
        '
        'cons_doctCO1
        '
        Me.cons_doctCO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cons_doctCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_doctCO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cons_doctCO1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_doctCO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_doctCO1.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cons_doctCO1.IntegralHeight = False
        Me.cons_doctCO1.Location = New System.Drawing.Point(9, 46)
        Me.cons_doctCO1.Name = "cons_doctCO1"
        Me.cons_doctCO1.Size = New System.Drawing.Size(122, 324)
        Me.cons_doctCO1.TabIndex = 215
        '
        'cons_custCO1
        '
        Me.cons_custCO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cons_custCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_custCO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cons_custCO1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_custCO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_custCO1.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cons_custCO1.IntegralHeight = False
        Me.cons_custCO1.Location = New System.Drawing.Point(140, 48)
        Me.cons_custCO1.Name = "cons_custCO1"
        Me.cons_custCO1.Size = New System.Drawing.Size(128, 324)
        Me.cons_custCO1.TabIndex = 214
        '
        'prep_drugPA
        '
        Me.prep_drugPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.prep_drugPA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.prep_drugPA.Controls.Add(Me.DispensingGB)
        Me.prep_drugPA.Controls.Add(Me.cons_drugCO0)
        Me.prep_drugPA.Controls.Add(Me.cons_drugCO1)
        Me.prep_drugPA.Controls.Add(Me.cons_drugCO2)
        Me.prep_drugPA.Controls.Add(Me.cons_drugCO3)
        Me.prep_drugPA.Controls.Add(Me.dr_generalB)
        Me.prep_drugPA.Controls.Add(Me.futan_drB)
        Me.prep_drugPA.Controls.Add(Me.kakuzituB)
        Me.prep_drugPA.Controls.Add(Me.zengenB)
        Me.prep_drugPA.Controls.Add(Me.betuzaiB)
        Me.prep_drugPA.Controls.Add(Me.zai_addB)
        Me.prep_drugPA.Controls.Add(Me.yakusokuB)
        Me.prep_drugPA.Controls.Add(Me.you_updateB)
        Me.prep_drugPA.Controls.Add(Me.zai_delB)
        Me.prep_drugPA.Controls.Add(Me.dr_dataB)
        Me.prep_drugPA.Controls.Add(Me.sougoB)
        Me.prep_drugPA.Controls.Add(Me.dr_seibunB)
        Me.prep_drugPA.Controls.Add(Me.dr_sameB)
        Me.prep_drugPA.Controls.Add(Me.dr_saiyouB)
        Me.prep_drugPA.Controls.Add(Me.dr_add_decisionB)
        Me.prep_drugPA.Controls.Add(Me.dr_addLI)
        Me.prep_drugPA.Controls.Add(Me.dr_add_readB)
        Me.prep_drugPA.Controls.Add(Me.midasiL1)
        Me.prep_drugPA.Controls.Add(Me.dr_add_editT)
        Me.prep_drugPA.Controls.Add(Me.drugFR)
        Me.prep_drugPA.Controls.Add(Me.futanFR)
        Me.prep_drugPA.Controls.Add(Me.youhouFR)
        Me.prep_drugPA.Controls.Add(Me.cons_dr_zaiCO)
        Me.prep_drugPA.Controls.Add(Me.cons_dr_suuT)
        Me.prep_drugPA.Controls.Add(Me.cons_dr_youhouT)
        Me.prep_drugPA.Controls.Add(Me.cons_dr_bunT)
        Me.prep_drugPA.Controls.Add(Me.cons_dr_ryouT)
        Me.prep_drugPA.Controls.Add(Me.rikikaT)
        Me.prep_drugPA.Controls.Add(Me.cons_drL0)
        Me.prep_drugPA.Controls.Add(Me.cons_drL1)
        Me.prep_drugPA.Controls.Add(Me.cons_drL2)
        Me.prep_drugPA.Controls.Add(Me.cons_drL3)
        Me.prep_drugPA.Controls.Add(Me.drug_kosuuL)
        Me.prep_drugPA.Controls.Add(Me.unitL)
        Me.prep_drugPA.Controls.Add(Me.rikikaL)
        Me.prep_drugPA.Controls.Add(Me.cons_nomikataLI0)
        Me.prep_drugPA.Controls.Add(Me.cons_nomikataLI5)
        Me.prep_drugPA.Controls.Add(Me.cons_nomikataLI4)
        Me.prep_drugPA.Controls.Add(Me.cons_nomikataLI3)
        Me.prep_drugPA.Controls.Add(Me.cons_nomikataLI2)
        Me.prep_drugPA.Controls.Add(Me.cons_nomikataLI1)
        Me.prep_drugPA.Location = New System.Drawing.Point(639, 22)
        Me.prep_drugPA.Name = "prep_drugPA"
        Me.prep_drugPA.Size = New System.Drawing.Size(690, 662)
        Me.prep_drugPA.TabIndex = 317
        '
        'DispensingGB
        '
        Me.DispensingGB.Controls.Add(Me.dispeB)
        Me.DispensingGB.Controls.Add(Me.Label21)
        Me.DispensingGB.Controls.Add(Me.Label20)
        Me.DispensingGB.Controls.Add(Me.dispeT1)
        Me.DispensingGB.Controls.Add(Me.dispeCO1)
        Me.DispensingGB.Controls.Add(Me.Label19)
        Me.DispensingGB.Controls.Add(Me.dispeCO0)
        Me.DispensingGB.Controls.Add(Me.Label18)
        Me.DispensingGB.Controls.Add(Me.dispeT2)
        Me.DispensingGB.Controls.Add(Me.Label17)
        Me.DispensingGB.Controls.Add(Me.dispeT3)
        Me.DispensingGB.Controls.Add(Me.Label16)
        Me.DispensingGB.Controls.Add(Me.dispeT0)
        Me.DispensingGB.Controls.Add(Me.DispensRB3)
        Me.DispensingGB.Controls.Add(Me.DispensRB2)
        Me.DispensingGB.Controls.Add(Me.DispensRB1)
        Me.DispensingGB.Controls.Add(Me.DispensRB0)
        Me.DispensingGB.ForeColor = System.Drawing.Color.Maroon
        Me.DispensingGB.Location = New System.Drawing.Point(474, 442)
        Me.DispensingGB.Name = "DispensingGB"
        Me.DispensingGB.Size = New System.Drawing.Size(204, 199)
        Me.DispensingGB.TabIndex = 257
        Me.DispensingGB.TabStop = False
        Me.DispensingGB.Text = "分割調剤"
        '
        'dispeB
        '
        Me.dispeB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dispeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dispeB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dispeB.Location = New System.Drawing.Point(124, 12)
        Me.dispeB.Name = "dispeB"
        Me.dispeB.Size = New System.Drawing.Size(76, 22)
        Me.dispeB.TabIndex = 340
        Me.dispeB.Text = "数量反映"
        Me.dispeB.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(118, 150)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(77, 18)
        Me.Label21.TabIndex = 339
        Me.Label21.Text = "未調剤数量"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(119, 101)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(77, 18)
        Me.Label20.TabIndex = 338
        Me.Label20.Text = "調剤済数量"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dispeT1
        '
        Me.dispeT1.AcceptsReturn = True
        Me.dispeT1.BackColor = System.Drawing.Color.White
        Me.dispeT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.dispeT1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dispeT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dispeT1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dispeT1.Location = New System.Drawing.Point(132, 119)
        Me.dispeT1.MaxLength = 0
        Me.dispeT1.Name = "dispeT1"
        Me.dispeT1.Size = New System.Drawing.Size(52, 19)
        Me.dispeT1.TabIndex = 337
        Me.dispeT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dispeCO1
        '
        Me.dispeCO1.BackColor = System.Drawing.Color.White
        Me.dispeCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.dispeCO1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dispeCO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dispeCO1.Location = New System.Drawing.Point(6, 168)
        Me.dispeCO1.Name = "dispeCO1"
        Me.dispeCO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dispeCO1.Size = New System.Drawing.Size(50, 20)
        Me.dispeCO1.TabIndex = 336
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(6, 150)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(48, 18)
        Me.Label19.TabIndex = 335
        Me.Label19.Text = "受付回"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dispeCO0
        '
        Me.dispeCO0.BackColor = System.Drawing.Color.White
        Me.dispeCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.dispeCO0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dispeCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dispeCO0.Location = New System.Drawing.Point(68, 119)
        Me.dispeCO0.Name = "dispeCO0"
        Me.dispeCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dispeCO0.Size = New System.Drawing.Size(50, 20)
        Me.dispeCO0.TabIndex = 334
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(53, 150)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(68, 18)
        Me.Label18.TabIndex = 333
        Me.Label18.Text = "調剤数量"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dispeT2
        '
        Me.dispeT2.AcceptsReturn = True
        Me.dispeT2.BackColor = System.Drawing.Color.White
        Me.dispeT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.dispeT2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dispeT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dispeT2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dispeT2.Location = New System.Drawing.Point(68, 168)
        Me.dispeT2.MaxLength = 0
        Me.dispeT2.Name = "dispeT2"
        Me.dispeT2.Size = New System.Drawing.Size(52, 19)
        Me.dispeT2.TabIndex = 332
        Me.dispeT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(53, 101)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(68, 18)
        Me.Label17.TabIndex = 331
        Me.Label17.Text = "指示回数"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dispeT3
        '
        Me.dispeT3.AcceptsReturn = True
        Me.dispeT3.BackColor = System.Drawing.Color.White
        Me.dispeT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.dispeT3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dispeT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dispeT3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dispeT3.Location = New System.Drawing.Point(132, 168)
        Me.dispeT3.MaxLength = 0
        Me.dispeT3.Name = "dispeT3"
        Me.dispeT3.Size = New System.Drawing.Size(52, 19)
        Me.dispeT3.TabIndex = 330
        Me.dispeT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(6, 101)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(48, 18)
        Me.Label16.TabIndex = 329
        Me.Label16.Text = "全数量"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dispeT0
        '
        Me.dispeT0.AcceptsReturn = True
        Me.dispeT0.BackColor = System.Drawing.Color.White
        Me.dispeT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.dispeT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dispeT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dispeT0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dispeT0.Location = New System.Drawing.Point(6, 119)
        Me.dispeT0.MaxLength = 0
        Me.dispeT0.Name = "dispeT0"
        Me.dispeT0.Size = New System.Drawing.Size(52, 19)
        Me.dispeT0.TabIndex = 81
        Me.dispeT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DispensRB3
        '
        Me.DispensRB3.AutoSize = True
        Me.DispensRB3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DispensRB3.Location = New System.Drawing.Point(6, 72)
        Me.DispensRB3.Name = "DispensRB3"
        Me.DispensRB3.Size = New System.Drawing.Size(140, 16)
        Me.DispensRB3.TabIndex = 3
        Me.DispensRB3.TabStop = True
        Me.DispensRB3.Text = "後発医薬品に係る分割"
        Me.DispensRB3.UseVisualStyleBackColor = True
        '
        'DispensRB2
        '
        Me.DispensRB2.AutoSize = True
        Me.DispensRB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DispensRB2.Location = New System.Drawing.Point(6, 54)
        Me.DispensRB2.Name = "DispensRB2"
        Me.DispensRB2.Size = New System.Drawing.Size(128, 16)
        Me.DispensRB2.TabIndex = 2
        Me.DispensRB2.TabStop = True
        Me.DispensRB2.Text = "長期投薬に係る分割"
        Me.DispensRB2.UseVisualStyleBackColor = True
        '
        'DispensRB1
        '
        Me.DispensRB1.AutoSize = True
        Me.DispensRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DispensRB1.Location = New System.Drawing.Point(6, 36)
        Me.DispensRB1.Name = "DispensRB1"
        Me.DispensRB1.Size = New System.Drawing.Size(138, 16)
        Me.DispensRB1.TabIndex = 1
        Me.DispensRB1.TabStop = True
        Me.DispensRB1.Text = "医師の指示による分割"
        Me.DispensRB1.UseVisualStyleBackColor = True
        '
        'DispensRB0
        '
        Me.DispensRB0.AutoSize = True
        Me.DispensRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DispensRB0.Location = New System.Drawing.Point(6, 18)
        Me.DispensRB0.Name = "DispensRB0"
        Me.DispensRB0.Size = New System.Drawing.Size(71, 16)
        Me.DispensRB0.TabIndex = 0
        Me.DispensRB0.TabStop = True
        Me.DispensRB0.Text = "該当せず"
        Me.DispensRB0.UseVisualStyleBackColor = True
        '
        'cons_drugCO0
        '
        Me.cons_drugCO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cons_drugCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_drugCO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cons_drugCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_drugCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cons_drugCO0.IntegralHeight = False
        Me.cons_drugCO0.Location = New System.Drawing.Point(4, 112)
        Me.cons_drugCO0.Name = "cons_drugCO0"
        Me.cons_drugCO0.Size = New System.Drawing.Size(484, 162)
        Me.cons_drugCO0.TabIndex = 229
        '
        'cons_drugCO1
        '
        Me.cons_drugCO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cons_drugCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_drugCO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cons_drugCO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_drugCO1.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cons_drugCO1.IntegralHeight = False
        Me.cons_drugCO1.Location = New System.Drawing.Point(4, 112)
        Me.cons_drugCO1.Name = "cons_drugCO1"
        Me.cons_drugCO1.Size = New System.Drawing.Size(484, 162)
        Me.cons_drugCO1.TabIndex = 231
        '
        'cons_drugCO2
        '
        Me.cons_drugCO2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cons_drugCO2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_drugCO2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cons_drugCO2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_drugCO2.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cons_drugCO2.IntegralHeight = False
        Me.cons_drugCO2.Location = New System.Drawing.Point(4, 112)
        Me.cons_drugCO2.Name = "cons_drugCO2"
        Me.cons_drugCO2.Size = New System.Drawing.Size(484, 162)
        Me.cons_drugCO2.TabIndex = 230
        '
        'cons_drugCO3
        '
        Me.cons_drugCO3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cons_drugCO3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_drugCO3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cons_drugCO3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_drugCO3.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cons_drugCO3.IntegralHeight = False
        Me.cons_drugCO3.Location = New System.Drawing.Point(4, 112)
        Me.cons_drugCO3.Name = "cons_drugCO3"
        Me.cons_drugCO3.Size = New System.Drawing.Size(484, 162)
        Me.cons_drugCO3.TabIndex = 256
        '
        'dr_generalB
        '
        Me.dr_generalB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dr_generalB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dr_generalB.ForeColor = System.Drawing.Color.Teal
        Me.dr_generalB.Location = New System.Drawing.Point(136, 90)
        Me.dr_generalB.Name = "dr_generalB"
        Me.dr_generalB.Size = New System.Drawing.Size(66, 22)
        Me.dr_generalB.TabIndex = 255
        Me.dr_generalB.Text = "一般名"
        Me.dr_generalB.UseVisualStyleBackColor = False
        '
        'futan_drB
        '
        Me.futan_drB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.futan_drB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futan_drB.ForeColor = System.Drawing.Color.Teal
        Me.futan_drB.Location = New System.Drawing.Point(308, 504)
        Me.futan_drB.Name = "futan_drB"
        Me.futan_drB.Size = New System.Drawing.Size(154, 22)
        Me.futan_drB.TabIndex = 249
        Me.futan_drB.Text = "負担区分の設定(F11)"
        Me.futan_drB.UseVisualStyleBackColor = False
        '
        'kakuzituB
        '
        Me.kakuzituB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.kakuzituB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kakuzituB.ForeColor = System.Drawing.Color.Teal
        Me.kakuzituB.Location = New System.Drawing.Point(308, 474)
        Me.kakuzituB.Name = "kakuzituB"
        Me.kakuzituB.Size = New System.Drawing.Size(154, 22)
        Me.kakuzituB.TabIndex = 248
        Me.kakuzituB.Text = "隔日投与開始"
        Me.kakuzituB.UseVisualStyleBackColor = False
        '
        'zengenB
        '
        Me.zengenB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.zengenB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zengenB.ForeColor = System.Drawing.Color.Teal
        Me.zengenB.Location = New System.Drawing.Point(308, 452)
        Me.zengenB.Name = "zengenB"
        Me.zengenB.Size = New System.Drawing.Size(154, 22)
        Me.zengenB.TabIndex = 247
        Me.zengenB.Text = "漸減療法開始"
        Me.zengenB.UseVisualStyleBackColor = False
        '
        'betuzaiB
        '
        Me.betuzaiB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.betuzaiB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.betuzaiB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.betuzaiB.Location = New System.Drawing.Point(308, 426)
        Me.betuzaiB.Name = "betuzaiB"
        Me.betuzaiB.Size = New System.Drawing.Size(154, 22)
        Me.betuzaiB.TabIndex = 246
        Me.betuzaiB.Text = "次の剤までを別剤とする"
        Me.betuzaiB.UseVisualStyleBackColor = False
        '
        'zai_addB
        '
        Me.zai_addB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.zai_addB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zai_addB.ForeColor = System.Drawing.Color.Blue
        Me.zai_addB.Location = New System.Drawing.Point(308, 382)
        Me.zai_addB.Name = "zai_addB"
        Me.zai_addB.Size = New System.Drawing.Size(154, 22)
        Me.zai_addB.TabIndex = 244
        Me.zai_addB.Text = "剤の追加"
        Me.zai_addB.UseVisualStyleBackColor = False
        '
        'yakusokuB
        '
        Me.yakusokuB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.yakusokuB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yakusokuB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.yakusokuB.Location = New System.Drawing.Point(308, 356)
        Me.yakusokuB.Name = "yakusokuB"
        Me.yakusokuB.Size = New System.Drawing.Size(154, 22)
        Me.yakusokuB.TabIndex = 243
        Me.yakusokuB.Text = "約束処方"
        Me.yakusokuB.UseVisualStyleBackColor = False
        '
        'you_updateB
        '
        Me.you_updateB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.you_updateB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.you_updateB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.you_updateB.Location = New System.Drawing.Point(308, 334)
        Me.you_updateB.Name = "you_updateB"
        Me.you_updateB.Size = New System.Drawing.Size(154, 22)
        Me.you_updateB.TabIndex = 242
        Me.you_updateB.Text = "用法の編集"
        Me.you_updateB.UseVisualStyleBackColor = False
        '
        'zai_delB
        '
        Me.zai_delB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.zai_delB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zai_delB.ForeColor = System.Drawing.Color.Red
        Me.zai_delB.Location = New System.Drawing.Point(308, 404)
        Me.zai_delB.Name = "zai_delB"
        Me.zai_delB.Size = New System.Drawing.Size(154, 22)
        Me.zai_delB.TabIndex = 245
        Me.zai_delB.Text = "剤の削除"
        Me.zai_delB.UseVisualStyleBackColor = False
        '
        'dr_dataB
        '
        Me.dr_dataB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dr_dataB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dr_dataB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dr_dataB.Location = New System.Drawing.Point(334, 90)
        Me.dr_dataB.Name = "dr_dataB"
        Me.dr_dataB.Size = New System.Drawing.Size(66, 22)
        Me.dr_dataB.TabIndex = 241
        Me.dr_dataB.Text = "データ"
        Me.dr_dataB.UseVisualStyleBackColor = False
        '
        'sougoB
        '
        Me.sougoB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.sougoB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sougoB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sougoB.Location = New System.Drawing.Point(268, 90)
        Me.sougoB.Name = "sougoB"
        Me.sougoB.Size = New System.Drawing.Size(66, 22)
        Me.sougoB.TabIndex = 240
        Me.sougoB.Text = "相互"
        Me.sougoB.UseVisualStyleBackColor = False
        '
        'dr_seibunB
        '
        Me.dr_seibunB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dr_seibunB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dr_seibunB.ForeColor = System.Drawing.Color.Teal
        Me.dr_seibunB.Location = New System.Drawing.Point(70, 90)
        Me.dr_seibunB.Name = "dr_seibunB"
        Me.dr_seibunB.Size = New System.Drawing.Size(66, 22)
        Me.dr_seibunB.TabIndex = 239
        Me.dr_seibunB.Text = "成分名"
        Me.dr_seibunB.UseVisualStyleBackColor = False
        '
        'dr_sameB
        '
        Me.dr_sameB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dr_sameB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dr_sameB.ForeColor = System.Drawing.Color.Teal
        Me.dr_sameB.Location = New System.Drawing.Point(4, 90)
        Me.dr_sameB.Name = "dr_sameB"
        Me.dr_sameB.Size = New System.Drawing.Size(66, 22)
        Me.dr_sameB.TabIndex = 238
        Me.dr_sameB.Text = "同規格"
        Me.dr_sameB.UseVisualStyleBackColor = False
        '
        'dr_saiyouB
        '
        Me.dr_saiyouB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dr_saiyouB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dr_saiyouB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dr_saiyouB.Location = New System.Drawing.Point(202, 90)
        Me.dr_saiyouB.Name = "dr_saiyouB"
        Me.dr_saiyouB.Size = New System.Drawing.Size(66, 22)
        Me.dr_saiyouB.TabIndex = 237
        Me.dr_saiyouB.Text = "採用品"
        Me.dr_saiyouB.UseVisualStyleBackColor = False
        '
        'midasiL1
        '
        Me.midasiL1.BackColor = System.Drawing.Color.Transparent
        Me.midasiL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.midasiL1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.midasiL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.midasiL1.Location = New System.Drawing.Point(2, 528)
        Me.midasiL1.Name = "midasiL1"
        Me.midasiL1.Size = New System.Drawing.Size(106, 15)
        Me.midasiL1.TabIndex = 233
        Me.midasiL1.Text = "加算リスト"
        '
        'dr_add_editT
        '
        Me.dr_add_editT.AcceptsReturn = True
        Me.dr_add_editT.BackColor = System.Drawing.SystemColors.Window
        Me.dr_add_editT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.dr_add_editT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dr_add_editT.Location = New System.Drawing.Point(4, 620)
        Me.dr_add_editT.MaxLength = 0
        Me.dr_add_editT.Multiline = True
        Me.dr_add_editT.Name = "dr_add_editT"
        Me.dr_add_editT.Size = New System.Drawing.Size(310, 27)
        Me.dr_add_editT.TabIndex = 234
        '
        'drugFR
        '
        Me.drugFR.BackColor = System.Drawing.Color.Transparent
        Me.drugFR.Controls.Add(Me.drugseekOP0)
        Me.drugFR.Controls.Add(Me.drugseekOP1)
        Me.drugFR.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugFR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.drugFR.Location = New System.Drawing.Point(6, 54)
        Me.drugFR.Name = "drugFR"
        Me.drugFR.Padding = New System.Windows.Forms.Padding(0)
        Me.drugFR.Size = New System.Drawing.Size(242, 34)
        Me.drugFR.TabIndex = 228
        Me.drugFR.TabStop = False
        Me.drugFR.Text = "医薬品コンボ"
        '
        'drugseekOP0
        '
        Me.drugseekOP0.BackColor = System.Drawing.Color.Transparent
        Me.drugseekOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugseekOP0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugseekOP0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.drugseekOP0.Location = New System.Drawing.Point(8, 14)
        Me.drugseekOP0.Name = "drugseekOP0"
        Me.drugseekOP0.Size = New System.Drawing.Size(98, 20)
        Me.drugseekOP0.TabIndex = 151
        Me.drugseekOP0.TabStop = True
        Me.drugseekOP0.Text = "先頭文字検索"
        Me.drugseekOP0.UseVisualStyleBackColor = False
        '
        'drugseekOP1
        '
        Me.drugseekOP1.BackColor = System.Drawing.Color.Transparent
        Me.drugseekOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugseekOP1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugseekOP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.drugseekOP1.Location = New System.Drawing.Point(116, 14)
        Me.drugseekOP1.Name = "drugseekOP1"
        Me.drugseekOP1.Size = New System.Drawing.Size(108, 18)
        Me.drugseekOP1.TabIndex = 150
        Me.drugseekOP1.TabStop = True
        Me.drugseekOP1.Text = "品名中の文字検索"
        Me.drugseekOP1.UseVisualStyleBackColor = False
        '
        'futanFR
        '
        Me.futanFR.BackColor = System.Drawing.Color.Transparent
        Me.futanFR.Controls.Add(Me.futanCH4)
        Me.futanFR.Controls.Add(Me.futanCH3)
        Me.futanFR.Controls.Add(Me.futanCH2)
        Me.futanFR.Controls.Add(Me.futanCH1)
        Me.futanFR.Controls.Add(Me.futanCH0)
        Me.futanFR.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanFR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.futanFR.Location = New System.Drawing.Point(6, 14)
        Me.futanFR.Name = "futanFR"
        Me.futanFR.Padding = New System.Windows.Forms.Padding(0)
        Me.futanFR.Size = New System.Drawing.Size(460, 34)
        Me.futanFR.TabIndex = 227
        Me.futanFR.TabStop = False
        Me.futanFR.Text = "負担"
        '
        'futanCH4
        '
        Me.futanCH4.BackColor = System.Drawing.Color.Transparent
        Me.futanCH4.Cursor = System.Windows.Forms.Cursors.Default
        Me.futanCH4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanCH4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.futanCH4.Location = New System.Drawing.Point(390, 14)
        Me.futanCH4.Name = "futanCH4"
        Me.futanCH4.Size = New System.Drawing.Size(58, 16)
        Me.futanCH4.TabIndex = 209
        Me.futanCH4.Text = "公④"
        Me.futanCH4.UseVisualStyleBackColor = False
        '
        'futanCH3
        '
        Me.futanCH3.BackColor = System.Drawing.Color.Transparent
        Me.futanCH3.Cursor = System.Windows.Forms.Cursors.Default
        Me.futanCH3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanCH3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.futanCH3.Location = New System.Drawing.Point(294, 14)
        Me.futanCH3.Name = "futanCH3"
        Me.futanCH3.Size = New System.Drawing.Size(58, 16)
        Me.futanCH3.TabIndex = 208
        Me.futanCH3.Text = "公③"
        Me.futanCH3.UseVisualStyleBackColor = False
        '
        'futanCH2
        '
        Me.futanCH2.BackColor = System.Drawing.Color.Transparent
        Me.futanCH2.Cursor = System.Windows.Forms.Cursors.Default
        Me.futanCH2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanCH2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.futanCH2.Location = New System.Drawing.Point(198, 14)
        Me.futanCH2.Name = "futanCH2"
        Me.futanCH2.Size = New System.Drawing.Size(58, 16)
        Me.futanCH2.TabIndex = 147
        Me.futanCH2.Text = "公②"
        Me.futanCH2.UseVisualStyleBackColor = False
        '
        'futanCH1
        '
        Me.futanCH1.BackColor = System.Drawing.Color.Transparent
        Me.futanCH1.Cursor = System.Windows.Forms.Cursors.Default
        Me.futanCH1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanCH1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.futanCH1.Location = New System.Drawing.Point(102, 14)
        Me.futanCH1.Name = "futanCH1"
        Me.futanCH1.Size = New System.Drawing.Size(58, 16)
        Me.futanCH1.TabIndex = 146
        Me.futanCH1.Text = "公①"
        Me.futanCH1.UseVisualStyleBackColor = False
        '
        'futanCH0
        '
        Me.futanCH0.BackColor = System.Drawing.Color.Transparent
        Me.futanCH0.Cursor = System.Windows.Forms.Cursors.Default
        Me.futanCH0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanCH0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.futanCH0.Location = New System.Drawing.Point(6, 14)
        Me.futanCH0.Name = "futanCH0"
        Me.futanCH0.Size = New System.Drawing.Size(58, 16)
        Me.futanCH0.TabIndex = 145
        Me.futanCH0.Text = "保険"
        Me.futanCH0.UseVisualStyleBackColor = False
        '
        'youhouFR
        '
        Me.youhouFR.BackColor = System.Drawing.Color.Transparent
        Me.youhouFR.Controls.Add(Me.youhouOP5)
        Me.youhouFR.Controls.Add(Me.youhouOP4)
        Me.youhouFR.Controls.Add(Me.youhouOP3)
        Me.youhouFR.Controls.Add(Me.youhouOP2)
        Me.youhouFR.Controls.Add(Me.youhouOP1)
        Me.youhouFR.Controls.Add(Me.youhouOP0)
        Me.youhouFR.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouFR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.youhouFR.Location = New System.Drawing.Point(4, 280)
        Me.youhouFR.Name = "youhouFR"
        Me.youhouFR.Padding = New System.Windows.Forms.Padding(0)
        Me.youhouFR.Size = New System.Drawing.Size(302, 54)
        Me.youhouFR.TabIndex = 225
        Me.youhouFR.TabStop = False
        Me.youhouFR.Text = "用法リスト"
        '
        'youhouOP5
        '
        Me.youhouOP5.BackColor = System.Drawing.Color.Transparent
        Me.youhouOP5.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouOP5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouOP5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouOP5.Location = New System.Drawing.Point(238, 34)
        Me.youhouOP5.Name = "youhouOP5"
    End Sub

End Class
