Partial Class mainF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.youhouOP5.Size = New System.Drawing.Size(58, 18)
        Me.youhouOP5.TabIndex = 5
        Me.youhouOP5.Text = "用法"
        Me.youhouOP5.UseVisualStyleBackColor = False
        '
        'youhouOP4
        '
        Me.youhouOP4.BackColor = System.Drawing.Color.Transparent
        Me.youhouOP4.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouOP4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouOP4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouOP4.Location = New System.Drawing.Point(122, 34)
        Me.youhouOP4.Name = "youhouOP4"
        Me.youhouOP4.Size = New System.Drawing.Size(110, 18)
        Me.youhouOP4.TabIndex = 4
        Me.youhouOP4.Text = "回数"
        Me.youhouOP4.UseVisualStyleBackColor = False
        '
        'youhouOP3
        '
        Me.youhouOP3.BackColor = System.Drawing.Color.Transparent
        Me.youhouOP3.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouOP3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouOP3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouOP3.Location = New System.Drawing.Point(6, 34)
        Me.youhouOP3.Name = "youhouOP3"
        Me.youhouOP3.Size = New System.Drawing.Size(110, 18)
        Me.youhouOP3.TabIndex = 3
        Me.youhouOP3.Text = "用量"
        Me.youhouOP3.UseVisualStyleBackColor = False
        '
        'youhouOP2
        '
        Me.youhouOP2.BackColor = System.Drawing.Color.Transparent
        Me.youhouOP2.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouOP2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouOP2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouOP2.Location = New System.Drawing.Point(238, 14)
        Me.youhouOP2.Name = "youhouOP2"
        Me.youhouOP2.Size = New System.Drawing.Size(58, 18)
        Me.youhouOP2.TabIndex = 2
        Me.youhouOP2.Text = "部位"
        Me.youhouOP2.UseVisualStyleBackColor = False
        '
        'youhouOP1
        '
        Me.youhouOP1.BackColor = System.Drawing.Color.Transparent
        Me.youhouOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouOP1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouOP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouOP1.Location = New System.Drawing.Point(122, 14)
        Me.youhouOP1.Name = "youhouOP1"
        Me.youhouOP1.Size = New System.Drawing.Size(110, 18)
        Me.youhouOP1.TabIndex = 1
        Me.youhouOP1.Text = "容態"
        Me.youhouOP1.UseVisualStyleBackColor = False
        '
        'youhouOP0
        '
        Me.youhouOP0.BackColor = System.Drawing.Color.Transparent
        Me.youhouOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouOP0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouOP0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouOP0.Location = New System.Drawing.Point(6, 14)
        Me.youhouOP0.Name = "youhouOP0"
        Me.youhouOP0.Size = New System.Drawing.Size(110, 18)
        Me.youhouOP0.TabIndex = 0
        Me.youhouOP0.Text = "内服"
        Me.youhouOP0.UseVisualStyleBackColor = False
        '
        'cons_dr_zaiCO
        '
        Me.cons_dr_zaiCO.BackColor = System.Drawing.Color.White
        Me.cons_dr_zaiCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_dr_zaiCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_dr_zaiCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_dr_zaiCO.Location = New System.Drawing.Point(576, 14)
        Me.cons_dr_zaiCO.Name = "cons_dr_zaiCO"
        Me.cons_dr_zaiCO.Size = New System.Drawing.Size(106, 20)
        Me.cons_dr_zaiCO.TabIndex = 206
        '
        'cons_dr_suuT
        '
        Me.cons_dr_suuT.AcceptsReturn = True
        Me.cons_dr_suuT.BackColor = System.Drawing.Color.White
        Me.cons_dr_suuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cons_dr_suuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_dr_suuT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_dr_suuT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cons_dr_suuT.Location = New System.Drawing.Point(576, 40)
        Me.cons_dr_suuT.MaxLength = 0
        Me.cons_dr_suuT.Name = "cons_dr_suuT"
        Me.cons_dr_suuT.Size = New System.Drawing.Size(60, 20)
        Me.cons_dr_suuT.TabIndex = 207
        Me.cons_dr_suuT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cons_dr_youhouT
        '
        Me.cons_dr_youhouT.AcceptsReturn = True
        Me.cons_dr_youhouT.BackColor = System.Drawing.Color.White
        Me.cons_dr_youhouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cons_dr_youhouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_dr_youhouT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_dr_youhouT.Location = New System.Drawing.Point(312, 304)
        Me.cons_dr_youhouT.MaxLength = 0
        Me.cons_dr_youhouT.Name = "cons_dr_youhouT"
        Me.cons_dr_youhouT.Size = New System.Drawing.Size(370, 20)
        Me.cons_dr_youhouT.TabIndex = 208
        '
        'cons_dr_bunT
        '
        Me.cons_dr_bunT.AcceptsReturn = True
        Me.cons_dr_bunT.BackColor = System.Drawing.Color.White
        Me.cons_dr_bunT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cons_dr_bunT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_dr_bunT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_dr_bunT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cons_dr_bunT.Location = New System.Drawing.Point(576, 66)
        Me.cons_dr_bunT.MaxLength = 0
        Me.cons_dr_bunT.Name = "cons_dr_bunT"
        Me.cons_dr_bunT.Size = New System.Drawing.Size(60, 20)
        Me.cons_dr_bunT.TabIndex = 209
        Me.cons_dr_bunT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cons_dr_ryouT
        '
        Me.cons_dr_ryouT.AcceptsReturn = True
        Me.cons_dr_ryouT.BackColor = System.Drawing.Color.White
        Me.cons_dr_ryouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cons_dr_ryouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_dr_ryouT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_dr_ryouT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cons_dr_ryouT.Location = New System.Drawing.Point(576, 92)
        Me.cons_dr_ryouT.MaxLength = 0
        Me.cons_dr_ryouT.Name = "cons_dr_ryouT"
        Me.cons_dr_ryouT.Size = New System.Drawing.Size(60, 20)
        Me.cons_dr_ryouT.TabIndex = 210
        Me.cons_dr_ryouT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rikikaT
        '
        Me.rikikaT.AcceptsReturn = True
        Me.rikikaT.BackColor = System.Drawing.Color.White
        Me.rikikaT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.rikikaT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rikikaT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rikikaT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.rikikaT.Location = New System.Drawing.Point(576, 118)
        Me.rikikaT.MaxLength = 0
        Me.rikikaT.Name = "rikikaT"
        Me.rikikaT.Size = New System.Drawing.Size(60, 20)
        Me.rikikaT.TabIndex = 211
        Me.rikikaT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cons_drL0
        '
        Me.cons_drL0.BackColor = System.Drawing.Color.Transparent
        Me.cons_drL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_drL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_drL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cons_drL0.Location = New System.Drawing.Point(492, 95)
        Me.cons_drL0.Name = "cons_drL0"
        Me.cons_drL0.Size = New System.Drawing.Size(80, 18)
        Me.cons_drL0.TabIndex = 212
        Me.cons_drL0.Text = "１日の用量"
        Me.cons_drL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cons_drL1
        '
        Me.cons_drL1.BackColor = System.Drawing.Color.Transparent
        Me.cons_drL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_drL1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_drL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cons_drL1.Location = New System.Drawing.Point(492, 17)
        Me.cons_drL1.Name = "cons_drL1"
        Me.cons_drL1.Size = New System.Drawing.Size(80, 18)
        Me.cons_drL1.TabIndex = 213
        Me.cons_drL1.Text = "剤型"
        Me.cons_drL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cons_drL2
        '
        Me.cons_drL2.BackColor = System.Drawing.Color.Transparent
        Me.cons_drL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_drL2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_drL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cons_drL2.Location = New System.Drawing.Point(312, 284)
        Me.cons_drL2.Name = "cons_drL2"
        Me.cons_drL2.Size = New System.Drawing.Size(80, 18)
        Me.cons_drL2.TabIndex = 214
        Me.cons_drL2.Text = "用法"
        '
        'cons_drL3
        '
        Me.cons_drL3.BackColor = System.Drawing.Color.Transparent
        Me.cons_drL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_drL3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_drL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cons_drL3.Location = New System.Drawing.Point(492, 69)
        Me.cons_drL3.Name = "cons_drL3"
        Me.cons_drL3.Size = New System.Drawing.Size(80, 18)
        Me.cons_drL3.TabIndex = 215
        Me.cons_drL3.Text = "１日の回数"
        Me.cons_drL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drug_kosuuL
        '
        Me.drug_kosuuL.BackColor = System.Drawing.Color.Transparent
        Me.drug_kosuuL.Cursor = System.Windows.Forms.Cursors.Default
        Me.drug_kosuuL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drug_kosuuL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.drug_kosuuL.Location = New System.Drawing.Point(492, 43)
        Me.drug_kosuuL.Name = "drug_kosuuL"
        Me.drug_kosuuL.Size = New System.Drawing.Size(80, 18)
        Me.drug_kosuuL.TabIndex = 216
        Me.drug_kosuuL.Text = "処方日数"
        Me.drug_kosuuL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'unitL
        '
        Me.unitL.BackColor = System.Drawing.Color.Transparent
        Me.unitL.Cursor = System.Windows.Forms.Cursors.Default
        Me.unitL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.unitL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.unitL.Location = New System.Drawing.Point(638, 95)
        Me.unitL.Name = "unitL"
        Me.unitL.Size = New System.Drawing.Size(44, 18)
        Me.unitL.TabIndex = 217
        '
        'rikikaL
        '
        Me.rikikaL.BackColor = System.Drawing.Color.Transparent
        Me.rikikaL.Cursor = System.Windows.Forms.Cursors.Default
        Me.rikikaL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rikikaL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.rikikaL.Location = New System.Drawing.Point(492, 121)
        Me.rikikaL.Name = "rikikaL"
        Me.rikikaL.Size = New System.Drawing.Size(80, 18)
        Me.rikikaL.TabIndex = 218
        Me.rikikaL.Text = "力価"
        Me.rikikaL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cons_nomikataLI0
        '
        Me.cons_nomikataLI0.BackColor = System.Drawing.Color.White
        Me.cons_nomikataLI0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_nomikataLI0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_nomikataLI0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_nomikataLI0.IntegralHeight = False
        Me.cons_nomikataLI0.ItemHeight = 13
        Me.cons_nomikataLI0.Location = New System.Drawing.Point(4, 336)
        Me.cons_nomikataLI0.Name = "cons_nomikataLI0"
        Me.cons_nomikataLI0.Size = New System.Drawing.Size(300, 188)
        Me.cons_nomikataLI0.TabIndex = 219
        '
        'cons_nomikataLI5
        '
        Me.cons_nomikataLI5.BackColor = System.Drawing.Color.White
        Me.cons_nomikataLI5.ColumnWidth = 96
        Me.cons_nomikataLI5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_nomikataLI5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_nomikataLI5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_nomikataLI5.IntegralHeight = False
        Me.cons_nomikataLI5.ItemHeight = 13
        Me.cons_nomikataLI5.Location = New System.Drawing.Point(4, 336)
        Me.cons_nomikataLI5.MultiColumn = True
        Me.cons_nomikataLI5.Name = "cons_nomikataLI5"
        Me.cons_nomikataLI5.Size = New System.Drawing.Size(300, 188)
        Me.cons_nomikataLI5.TabIndex = 220
        '
        'cons_nomikataLI4
        '
        Me.cons_nomikataLI4.BackColor = System.Drawing.Color.White
        Me.cons_nomikataLI4.ColumnWidth = 96
        Me.cons_nomikataLI4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_nomikataLI4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_nomikataLI4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_nomikataLI4.IntegralHeight = False
        Me.cons_nomikataLI4.ItemHeight = 13
        Me.cons_nomikataLI4.Location = New System.Drawing.Point(4, 336)
        Me.cons_nomikataLI4.MultiColumn = True
        Me.cons_nomikataLI4.Name = "cons_nomikataLI4"
        Me.cons_nomikataLI4.Size = New System.Drawing.Size(300, 188)
        Me.cons_nomikataLI4.TabIndex = 221
        '
        'cons_nomikataLI3
        '
        Me.cons_nomikataLI3.BackColor = System.Drawing.Color.White
        Me.cons_nomikataLI3.ColumnWidth = 96
        Me.cons_nomikataLI3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_nomikataLI3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_nomikataLI3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_nomikataLI3.IntegralHeight = False
        Me.cons_nomikataLI3.ItemHeight = 13
        Me.cons_nomikataLI3.Location = New System.Drawing.Point(4, 336)
        Me.cons_nomikataLI3.MultiColumn = True
        Me.cons_nomikataLI3.Name = "cons_nomikataLI3"
        Me.cons_nomikataLI3.Size = New System.Drawing.Size(300, 188)
        Me.cons_nomikataLI3.TabIndex = 222
        '
        'cons_nomikataLI2
        '
        Me.cons_nomikataLI2.BackColor = System.Drawing.Color.White
        Me.cons_nomikataLI2.ColumnWidth = 96
        Me.cons_nomikataLI2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_nomikataLI2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_nomikataLI2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_nomikataLI2.IntegralHeight = False
        Me.cons_nomikataLI2.ItemHeight = 13
        Me.cons_nomikataLI2.Location = New System.Drawing.Point(4, 336)
        Me.cons_nomikataLI2.MultiColumn = True
        Me.cons_nomikataLI2.Name = "cons_nomikataLI2"
        Me.cons_nomikataLI2.Size = New System.Drawing.Size(300, 188)
        Me.cons_nomikataLI2.TabIndex = 223
        '
        'cons_nomikataLI1
        '
        Me.cons_nomikataLI1.BackColor = System.Drawing.Color.White
        Me.cons_nomikataLI1.ColumnWidth = 96
        Me.cons_nomikataLI1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_nomikataLI1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cons_nomikataLI1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cons_nomikataLI1.IntegralHeight = False
        Me.cons_nomikataLI1.ItemHeight = 13
        Me.cons_nomikataLI1.Location = New System.Drawing.Point(4, 336)
        Me.cons_nomikataLI1.MultiColumn = True
        Me.cons_nomikataLI1.Name = "cons_nomikataLI1"
        Me.cons_nomikataLI1.Size = New System.Drawing.Size(300, 188)
        Me.cons_nomikataLI1.TabIndex = 224
        '
        'prep_accoPA
        '
        Me.prep_accoPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.prep_accoPA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.prep_accoPA.Controls.Add(Me.Label14)
        Me.prep_accoPA.Controls.Add(Me.tekiyouCO)
        Me.prep_accoPA.Controls.Add(Me.kouhatuGB)
        Me.prep_accoPA.Controls.Add(Me.basCO)
        Me.prep_accoPA.Controls.Add(Me.receGB)
        Me.prep_accoPA.Controls.Add(Me.memoT)
        Me.prep_accoPA.Controls.Add(Me.commentB)
        Me.prep_accoPA.Controls.Add(Me.dr_addGB)
        Me.prep_accoPA.Controls.Add(Me.bas_addGB)
        Me.prep_accoPA.Controls.Add(Me.pointGB)
        Me.prep_accoPA.Controls.Add(Me.co_addGB)
        Me.prep_accoPA.Controls.Add(Me.midasiL2)
        Me.prep_accoPA.Controls.Add(Me.midasiL3)
        Me.prep_accoPA.Controls.Add(Me.raikyokuL)
        Me.prep_accoPA.Controls.Add(Me.bas_addLI)
        Me.prep_accoPA.Controls.Add(Me.co_addLI)
        Me.prep_accoPA.Location = New System.Drawing.Point(639, 22)
        Me.prep_accoPA.Name = "prep_accoPA"
        Me.prep_accoPA.Size = New System.Drawing.Size(690, 662)
        Me.prep_accoPA.TabIndex = 320
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(472, 478)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(206, 16)
        Me.Label14.TabIndex = 262
        Me.Label14.Text = "摘要"
        '
        'tekiyouCO
        '
        Me.tekiyouCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tekiyouCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.tekiyouCO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tekiyouCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tekiyouCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.tekiyouCO.Location = New System.Drawing.Point(472, 494)
        Me.tekiyouCO.Name = "tekiyouCO"
        Me.tekiyouCO.Size = New System.Drawing.Size(206, 20)
        Me.tekiyouCO.TabIndex = 263
        '
        'kouhatuGB
        '
        Me.kouhatuGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.kouhatuGB.Controls.Add(Me.kouhatuPrintB)
        Me.kouhatuGB.Controls.Add(Me.kouhatuRB2)
        Me.kouhatuGB.Controls.Add(Me.kouhatuRB1)
        Me.kouhatuGB.Controls.Add(Me.kouhatuRB0)
        Me.kouhatuGB.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhatuGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhatuGB.Location = New System.Drawing.Point(472, 376)
        Me.kouhatuGB.Name = "kouhatuGB"
        Me.kouhatuGB.Size = New System.Drawing.Size(206, 96)
        Me.kouhatuGB.TabIndex = 264
        Me.kouhatuGB.TabStop = False
        Me.kouhatuGB.Text = "後発医薬品変更報告書"
        '
        'kouhatuPrintB
        '
        Me.kouhatuPrintB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.kouhatuPrintB.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhatuPrintB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhatuPrintB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kouhatuPrintB.Location = New System.Drawing.Point(124, 64)
        Me.kouhatuPrintB.Name = "kouhatuPrintB"
        Me.kouhatuPrintB.Size = New System.Drawing.Size(74, 24)
        Me.kouhatuPrintB.TabIndex = 3
        Me.kouhatuPrintB.Text = "印刷"
        Me.kouhatuPrintB.UseVisualStyleBackColor = False
        '
        'kouhatuRB2
        '
        Me.kouhatuRB2.BackColor = System.Drawing.Color.Transparent
        Me.kouhatuRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhatuRB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhatuRB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhatuRB2.Location = New System.Drawing.Point(8, 66)
        Me.kouhatuRB2.Name = "kouhatuRB2"
        Me.kouhatuRB2.Size = New System.Drawing.Size(110, 18)
        Me.kouhatuRB2.TabIndex = 2
        Me.kouhatuRB2.Text = "医薬品"
        Me.kouhatuRB2.UseVisualStyleBackColor = False
        '
        'kouhatuRB1
        '
        Me.kouhatuRB1.BackColor = System.Drawing.Color.Transparent
        Me.kouhatuRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhatuRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhatuRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhatuRB1.Location = New System.Drawing.Point(8, 42)
        Me.kouhatuRB1.Name = "kouhatuRB1"
        Me.kouhatuRB1.Size = New System.Drawing.Size(110, 18)
        Me.kouhatuRB1.TabIndex = 1
        Me.kouhatuRB1.Text = "処方内容"
        Me.kouhatuRB1.UseVisualStyleBackColor = False
        '
        'kouhatuRB0
        '
        Me.kouhatuRB0.BackColor = System.Drawing.Color.Transparent
        Me.kouhatuRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhatuRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhatuRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhatuRB0.Location = New System.Drawing.Point(8, 18)
        Me.kouhatuRB0.Name = "kouhatuRB0"
        Me.kouhatuRB0.Size = New System.Drawing.Size(110, 18)
        Me.kouhatuRB0.TabIndex = 0
        Me.kouhatuRB0.Text = "枠のみ"
        Me.kouhatuRB0.UseVisualStyleBackColor = False
        '
        'basCO
        '
        Me.basCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.basCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.basCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.basCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.basCO.Location = New System.Drawing.Point(4, 410)
        Me.basCO.Name = "basCO"
        Me.basCO.Size = New System.Drawing.Size(462, 20)
        Me.basCO.TabIndex = 265
        '
        'receGB
        '
        Me.receGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.receGB.Controls.Add(Me.receRB1)
        Me.receGB.Controls.Add(Me.receRB0)
        Me.receGB.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.receGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.receGB.Location = New System.Drawing.Point(472, 520)
        Me.receGB.Name = "receGB"
        Me.receGB.Size = New System.Drawing.Size(206, 46)
        Me.receGB.TabIndex = 266
        Me.receGB.TabStop = False
        Me.receGB.Text = "領収書"
        '
        'receRB1
        '
        Me.receRB1.BackColor = System.Drawing.Color.Transparent
        Me.receRB1.Checked = True
        Me.receRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.receRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.receRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.receRB1.Location = New System.Drawing.Point(100, 20)
        Me.receRB1.Name = "receRB1"
        Me.receRB1.Size = New System.Drawing.Size(80, 18)
        Me.receRB1.TabIndex = 1
        Me.receRB1.TabStop = True
        Me.receRB1.Text = "明細"
        Me.receRB1.UseVisualStyleBackColor = False
        '
        'receRB0
        '
        Me.receRB0.BackColor = System.Drawing.Color.Transparent
        Me.receRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.receRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.receRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.receRB0.Location = New System.Drawing.Point(8, 20)
        Me.receRB0.Name = "receRB0"
        Me.receRB0.Size = New System.Drawing.Size(80, 18)
        Me.receRB0.TabIndex = 0
        Me.receRB0.Text = "普通"
        Me.receRB0.UseVisualStyleBackColor = False
        '
        'memoT
        '
        Me.memoT.AcceptsReturn = True
        Me.memoT.BackColor = System.Drawing.Color.White
        Me.memoT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.memoT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.memoT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.memoT.Location = New System.Drawing.Point(4, 604)
        Me.memoT.MaxLength = 0
        Me.memoT.Multiline = True
        Me.memoT.Name = "memoT"
        Me.memoT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.memoT.Size = New System.Drawing.Size(462, 50)
        Me.memoT.TabIndex = 267
        '
        'commentB
        '
        Me.commentB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.commentB.Cursor = System.Windows.Forms.Cursors.Default
        Me.commentB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.commentB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.commentB.Location = New System.Drawing.Point(472, 572)
        Me.commentB.Name = "commentB"
        Me.commentB.Size = New System.Drawing.Size(206, 24)
        Me.commentB.TabIndex = 268
        Me.commentB.Text = "コメント追加"
        Me.commentB.UseVisualStyleBackColor = False
        '
        'dr_addGB
        '
        Me.dr_addGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dr_addGB.Controls.Add(Me.dr_addT0)
        Me.dr_addGB.Controls.Add(Me.dr_addL0)
        Me.dr_addGB.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dr_addGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.dr_addGB.Location = New System.Drawing.Point(344, 4)
        Me.dr_addGB.Name = "dr_addGB"
        Me.dr_addGB.Size = New System.Drawing.Size(334, 214)
        Me.dr_addGB.TabIndex = 269
        Me.dr_addGB.TabStop = False
        Me.dr_addGB.Text = "調剤加算料"
        '
        'dr_addT0
        '
        Me.dr_addT0.AcceptsReturn = True
        Me.dr_addT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dr_addT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.dr_addT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dr_addT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dr_addT0.Location = New System.Drawing.Point(264, 14)
        Me.dr_addT0.MaxLength = 0
        Me.dr_addT0.Name = "dr_addT0"
        Me.dr_addT0.Size = New System.Drawing.Size(62, 19)
        Me.dr_addT0.TabIndex = 68
        Me.dr_addT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dr_addL0
        '
        Me.dr_addL0.BackColor = System.Drawing.Color.Transparent
        Me.dr_addL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.dr_addL0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dr_addL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dr_addL0.Location = New System.Drawing.Point(4, 16)
        Me.dr_addL0.Name = "dr_addL0"
        Me.dr_addL0.Size = New System.Drawing.Size(258, 18)
        Me.dr_addL0.TabIndex = 69
        Me.dr_addL0.Text = "調剤加算料"
        Me.dr_addL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'bas_addGB
        '
        Me.bas_addGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.bas_addGB.Controls.Add(Me.bas_addT0)
        Me.bas_addGB.Controls.Add(Me.bas_addL0)
        Me.bas_addGB.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bas_addGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.bas_addGB.Location = New System.Drawing.Point(6, 4)
        Me.bas_addGB.Name = "bas_addGB"
        Me.bas_addGB.Size = New System.Drawing.Size(334, 86)
        Me.bas_addGB.TabIndex = 270
        Me.bas_addGB.TabStop = False
        Me.bas_addGB.Text = "調剤基本料"
        '
        'bas_addT0
        '
        Me.bas_addT0.AcceptsReturn = True
        Me.bas_addT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.bas_addT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.bas_addT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bas_addT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.bas_addT0.Location = New System.Drawing.Point(264, 14)
        Me.bas_addT0.MaxLength = 0
        Me.bas_addT0.Name = "bas_addT0"
        Me.bas_addT0.Size = New System.Drawing.Size(62, 19)
        Me.bas_addT0.TabIndex = 70
        Me.bas_addT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'bas_addL0
        '
        Me.bas_addL0.BackColor = System.Drawing.Color.Transparent
        Me.bas_addL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.bas_addL0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bas_addL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.bas_addL0.Location = New System.Drawing.Point(4, 16)
        Me.bas_addL0.Name = "bas_addL0"
        Me.bas_addL0.Size = New System.Drawing.Size(258, 18)
        Me.bas_addL0.TabIndex = 71
        Me.bas_addL0.Text = "調剤基本料"
        Me.bas_addL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pointGB
        '
        Me.pointGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pointGB.Controls.Add(Me.kouhi5T5)
        Me.pointGB.Controls.Add(Me.kouhi5T4)
        Me.pointGB.Controls.Add(Me.kouhi5T3)
        Me.pointGB.Controls.Add(Me.kouhi5T2)
        Me.pointGB.Controls.Add(Me.kouhi5T1)
        Me.pointGB.Controls.Add(Me.kouhi4T5)
        Me.pointGB.Controls.Add(Me.kouhi4T4)
        Me.pointGB.Controls.Add(Me.kouhi4T3)
        Me.pointGB.Controls.Add(Me.kouhi4T2)
        Me.pointGB.Controls.Add(Me.kouhi4T1)
        Me.pointGB.Controls.Add(Me.kouhi3T5)
        Me.pointGB.Controls.Add(Me.kouhi3T4)
        Me.pointGB.Controls.Add(Me.kouhi3T3)
        Me.pointGB.Controls.Add(Me.kouhi3T2)
        Me.pointGB.Controls.Add(Me.kouhi3T1)
        Me.pointGB.Controls.Add(Me.kouhi5T0)
        Me.pointGB.Controls.Add(Me.kouhi4T0)
        Me.pointGB.Controls.Add(Me.kouhi3T0)
        Me.pointGB.Controls.Add(Me.kouhi1T5)
        Me.pointGB.Controls.Add(Me.kouhi1T4)
        Me.pointGB.Controls.Add(Me.kouhi1T3)
        Me.pointGB.Controls.Add(Me.kouhi1T2)
        Me.pointGB.Controls.Add(Me.kouhi1T1)
        Me.pointGB.Controls.Add(Me.kouhi1T0)
        Me.pointGB.Controls.Add(Me.kouhi2T5)
        Me.pointGB.Controls.Add(Me.pointT0)
        Me.pointGB.Controls.Add(Me.pointT1)
        Me.pointGB.Controls.Add(Me.pointT2)
        Me.pointGB.Controls.Add(Me.pointT3)
        Me.pointGB.Controls.Add(Me.pointT4)
        Me.pointGB.Controls.Add(Me.pointT5)
        Me.pointGB.Controls.Add(Me.kouhi2T0)
        Me.pointGB.Controls.Add(Me.kouhi2T1)
        Me.pointGB.Controls.Add(Me.kouhi2T2)
        Me.pointGB.Controls.Add(Me.kouhi2T3)
        Me.pointGB.Controls.Add(Me.kouhi2T4)
        Me.pointGB.Controls.Add(Me.Label1)
        Me.pointGB.Controls.Add(Me.Label2)
        Me.pointGB.Controls.Add(Me.Label4)
        Me.pointGB.Controls.Add(Me.Label5)
        Me.pointGB.Controls.Add(Me.Label6)
        Me.pointGB.Controls.Add(Me.Label7)
        Me.pointGB.Controls.Add(Me.Label8)
        Me.pointGB.Controls.Add(Me.Label9)
        Me.pointGB.Controls.Add(Me.Label10)
        Me.pointGB.Controls.Add(Me.considerationL20)
        Me.pointGB.Controls.Add(Me.Label11)
        Me.pointGB.Controls.Add(Me.Label12)
        Me.pointGB.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pointGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pointGB.Location = New System.Drawing.Point(6, 222)
        Me.pointGB.Name = "pointGB"
        Me.pointGB.Size = New System.Drawing.Size(636, 150)
        Me.pointGB.TabIndex = 271
        Me.pointGB.TabStop = False
        Me.pointGB.Text = "点数"
        '
        'kouhi5T5
        '
        Me.kouhi5T5.AcceptsReturn = True
        Me.kouhi5T5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi5T5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi5T5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi5T5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi5T5.Location = New System.Drawing.Point(544, 124)
        Me.kouhi5T5.MaxLength = 0
        Me.kouhi5T5.Name = "kouhi5T5"
        Me.kouhi5T5.Size = New System.Drawing.Size(84, 20)
        Me.kouhi5T5.TabIndex = 127
        Me.kouhi5T5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi5T4
        '
        Me.kouhi5T4.AcceptsReturn = True
        Me.kouhi5T4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi5T4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi5T4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi5T4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi5T4.Location = New System.Drawing.Point(544, 104)
        Me.kouhi5T4.MaxLength = 0
        Me.kouhi5T4.Name = "kouhi5T4"
        Me.kouhi5T4.Size = New System.Drawing.Size(84, 20)
        Me.kouhi5T4.TabIndex = 128
        Me.kouhi5T4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi5T3
        '
        Me.kouhi5T3.AcceptsReturn = True
        Me.kouhi5T3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi5T3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi5T3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi5T3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi5T3.Location = New System.Drawing.Point(544, 84)
        Me.kouhi5T3.MaxLength = 0
        Me.kouhi5T3.Name = "kouhi5T3"
        Me.kouhi5T3.Size = New System.Drawing.Size(84, 20)
        Me.kouhi5T3.TabIndex = 129
        Me.kouhi5T3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi5T2
        '
        Me.kouhi5T2.AcceptsReturn = True
        Me.kouhi5T2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi5T2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi5T2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi5T2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi5T2.Location = New System.Drawing.Point(544, 64)
        Me.kouhi5T2.MaxLength = 0
        Me.kouhi5T2.Name = "kouhi5T2"
        Me.kouhi5T2.Size = New System.Drawing.Size(84, 20)
        Me.kouhi5T2.TabIndex = 130
        Me.kouhi5T2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi5T1
        '
        Me.kouhi5T1.AcceptsReturn = True
        Me.kouhi5T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi5T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi5T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi5T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi5T1.Location = New System.Drawing.Point(544, 44)
        Me.kouhi5T1.MaxLength = 0
        Me.kouhi5T1.Name = "kouhi5T1"
        Me.kouhi5T1.Size = New System.Drawing.Size(84, 20)
        Me.kouhi5T1.TabIndex = 131
        Me.kouhi5T1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T5
        '
        Me.kouhi4T5.AcceptsReturn = True
        Me.kouhi4T5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T5.Location = New System.Drawing.Point(451, 124)
        Me.kouhi4T5.MaxLength = 0
        Me.kouhi4T5.Name = "kouhi4T5"
        Me.kouhi4T5.Size = New System.Drawing.Size(83, 20)
        Me.kouhi4T5.TabIndex = 132
        Me.kouhi4T5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T4
        '
        Me.kouhi4T4.AcceptsReturn = True
        Me.kouhi4T4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T4.Location = New System.Drawing.Point(451, 104)
        Me.kouhi4T4.MaxLength = 0
        Me.kouhi4T4.Name = "kouhi4T4"
        Me.kouhi4T4.Size = New System.Drawing.Size(83, 20)
        Me.kouhi4T4.TabIndex = 133
        Me.kouhi4T4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T3
        '
        Me.kouhi4T3.AcceptsReturn = True
        Me.kouhi4T3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T3.Location = New System.Drawing.Point(451, 84)
        Me.kouhi4T3.MaxLength = 0
        Me.kouhi4T3.Name = "kouhi4T3"
        Me.kouhi4T3.Size = New System.Drawing.Size(83, 20)
        Me.kouhi4T3.TabIndex = 134
        Me.kouhi4T3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T2
        '
        Me.kouhi4T2.AcceptsReturn = True
        Me.kouhi4T2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T2.Location = New System.Drawing.Point(451, 64)
        Me.kouhi4T2.MaxLength = 0
        Me.kouhi4T2.Name = "kouhi4T2"
        Me.kouhi4T2.Size = New System.Drawing.Size(83, 20)
        Me.kouhi4T2.TabIndex = 135
        Me.kouhi4T2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T1
        '
        Me.kouhi4T1.AcceptsReturn = True
        Me.kouhi4T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T1.Location = New System.Drawing.Point(451, 44)
        Me.kouhi4T1.MaxLength = 0
        Me.kouhi4T1.Name = "kouhi4T1"
        Me.kouhi4T1.Size = New System.Drawing.Size(83, 20)
        Me.kouhi4T1.TabIndex = 136
        Me.kouhi4T1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi3T5
        '
        Me.kouhi3T5.AcceptsReturn = True
        Me.kouhi3T5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T5.Location = New System.Drawing.Point(357, 124)
        Me.kouhi3T5.MaxLength = 0
        Me.kouhi3T5.Name = "kouhi3T5"
        Me.kouhi3T5.Size = New System.Drawing.Size(84, 20)
        Me.kouhi3T5.TabIndex = 137
        Me.kouhi3T5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi3T4
        '
        Me.kouhi3T4.AcceptsReturn = True
        Me.kouhi3T4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T4.Location = New System.Drawing.Point(357, 104)
        Me.kouhi3T4.MaxLength = 0
        Me.kouhi3T4.Name = "kouhi3T4"
        Me.kouhi3T4.Size = New System.Drawing.Size(84, 20)
        Me.kouhi3T4.TabIndex = 138
        Me.kouhi3T4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi3T3
        '
        Me.kouhi3T3.AcceptsReturn = True
        Me.kouhi3T3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T3.Location = New System.Drawing.Point(357, 84)
        Me.kouhi3T3.MaxLength = 0
        Me.kouhi3T3.Name = "kouhi3T3"
        Me.kouhi3T3.Size = New System.Drawing.Size(84, 20)
        Me.kouhi3T3.TabIndex = 139
        Me.kouhi3T3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi3T2
        '
        Me.kouhi3T2.AcceptsReturn = True
        Me.kouhi3T2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T2.Location = New System.Drawing.Point(357, 64)
        Me.kouhi3T2.MaxLength = 0
        Me.kouhi3T2.Name = "kouhi3T2"
        Me.kouhi3T2.Size = New System.Drawing.Size(84, 20)
        Me.kouhi3T2.TabIndex = 140
        Me.kouhi3T2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi3T1
        '
        Me.kouhi3T1.AcceptsReturn = True
        Me.kouhi3T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T1.Location = New System.Drawing.Point(357, 44)
        Me.kouhi3T1.MaxLength = 0
        Me.kouhi3T1.Name = "kouhi3T1"
        Me.kouhi3T1.Size = New System.Drawing.Size(84, 20)
        Me.kouhi3T1.TabIndex = 141
        Me.kouhi3T1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi5T0
        '
        Me.kouhi5T0.AcceptsReturn = True
        Me.kouhi5T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi5T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi5T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi5T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi5T0.Location = New System.Drawing.Point(544, 24)
        Me.kouhi5T0.MaxLength = 0
        Me.kouhi5T0.Name = "kouhi5T0"
        Me.kouhi5T0.Size = New System.Drawing.Size(84, 20)
        Me.kouhi5T0.TabIndex = 142
        Me.kouhi5T0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T0
        '
        Me.kouhi4T0.AcceptsReturn = True
        Me.kouhi4T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T0.Location = New System.Drawing.Point(451, 24)
        Me.kouhi4T0.MaxLength = 0
        Me.kouhi4T0.Name = "kouhi4T0"
        Me.kouhi4T0.Size = New System.Drawing.Size(83, 20)
        Me.kouhi4T0.TabIndex = 143
        Me.kouhi4T0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi3T0
        '
        Me.kouhi3T0.AcceptsReturn = True
        Me.kouhi3T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T0.Location = New System.Drawing.Point(357, 24)
        Me.kouhi3T0.MaxLength = 0
        Me.kouhi3T0.Name = "kouhi3T0"
        Me.kouhi3T0.Size = New System.Drawing.Size(84, 20)
        Me.kouhi3T0.TabIndex = 144
        Me.kouhi3T0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi1T5
        '
        Me.kouhi1T5.AcceptsReturn = True
        Me.kouhi1T5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi1T5.Cursor = System.Windows.Forms.Cursors.IBeam
    End Sub

End Class
