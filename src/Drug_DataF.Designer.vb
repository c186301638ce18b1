Partial Class Drug_DataF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Drug_DataF))
        Me.cancelB = New System.Windows.Forms.Button()
        Me.okB = New System.Windows.Forms.Button()
        Me.deleteB = New System.Windows.Forms.Button()
        Me.updateB = New System.Windows.Forms.Button()
        Me.addB = New System.Windows.Forms.Button()
        Me.ieB = New System.Windows.Forms.Button()
        Me.closeB = New System.Windows.Forms.Button()
        Me.drugPA = New System.Windows.Forms.Panel()
        Me.drugT16 = New System.Windows.Forms.TextBox()
        Me.drugL24 = New System.Windows.Forms.Label()
        Me.divisionCO = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.engTaniT = New System.Windows.Forms.TextBox()
        Me.engColorT = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.engInameT = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.engDnameT = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.drugT15 = New System.Windows.Forms.TextBox()
        Me.drugL23 = New System.Windows.Forms.Label()
        Me.anzenCO = New System.Windows.Forms.ComboBox()
        Me.drugL22 = New System.Windows.Forms.Label()
        Me.drugT14 = New System.Windows.Forms.TextBox()
        Me.drugL21 = New System.Windows.Forms.Label()
        Me.drugT13 = New System.Windows.Forms.TextBox()
        Me.furiganaT = New System.Windows.Forms.TextBox()
        Me.drugT12 = New System.Windows.Forms.TextBox()
        Me.drugT11 = New System.Windows.Forms.TextBox()
        Me.drugT9 = New System.Windows.Forms.TextBox()
        Me.drugT10 = New System.Windows.Forms.TextBox()
        Me.saiyouCH = New System.Windows.Forms.CheckBox()
        Me.kouhatuCO = New System.Windows.Forms.ComboBox()
        Me.kiseiCO = New System.Windows.Forms.ComboBox()
        Me.drugT0 = New System.Windows.Forms.TextBox()
        Me.drugT1 = New System.Windows.Forms.TextBox()
        Me.drugT2 = New System.Windows.Forms.TextBox()
        Me.drugT3 = New System.Windows.Forms.TextBox()
        Me.drugT4 = New System.Windows.Forms.TextBox()
        Me.zaigataCO = New System.Windows.Forms.ComboBox()
        Me.drugT5 = New System.Windows.Forms.TextBox()
        Me.taniCO = New System.Windows.Forms.ComboBox()
        Me.drugnameCO0 = New System.Windows.Forms.ComboBox()
        Me.drugL20 = New System.Windows.Forms.Label()
        Me.drugL19 = New System.Windows.Forms.Label()
        Me.drugL17 = New System.Windows.Forms.Label()
        Me.IMdrug = New System.Windows.Forms.PictureBox()
        Me.drugL15 = New System.Windows.Forms.Label()
        Me.drugL16 = New System.Windows.Forms.Label()
        Me.drugL18 = New System.Windows.Forms.Label()
        Me.drugL12 = New System.Windows.Forms.Label()
        Me.drugL11 = New System.Windows.Forms.Label()
        Me.drugL10 = New System.Windows.Forms.Label()
        Me.drugL9 = New System.Windows.Forms.Label()
        Me.drugL6 = New System.Windows.Forms.Label()
        Me.drugL5 = New System.Windows.Forms.Label()
        Me.drugL4 = New System.Windows.Forms.Label()
        Me.drugL3 = New System.Windows.Forms.Label()
        Me.drugL2 = New System.Windows.Forms.Label()
        Me.drugL1 = New System.Windows.Forms.Label()
        Me.drugL0 = New System.Windows.Forms.Label()
        Me.engSougoT = New System.Windows.Forms.TextBox()
        Me.engTyuuiT = New System.Windows.Forms.TextBox()
        Me.engSayouT = New System.Windows.Forms.TextBox()
        Me.drugT8 = New System.Windows.Forms.TextBox()
        Me.drugT7 = New System.Windows.Forms.TextBox()
        Me.drugT6 = New System.Windows.Forms.TextBox()
        Me.drugL14 = New System.Windows.Forms.Label()
        Me.drugL13 = New System.Windows.Forms.Label()
        Me.drugL8 = New System.Windows.Forms.Label()
        Me.drugL7 = New System.Windows.Forms.Label()
        Me.drugnameCO1 = New System.Windows.Forms.ComboBox()
        Me.kouhatuRegiPA = New System.Windows.Forms.Panel()
        Me.standardCB = New System.Windows.Forms.CheckBox()
        Me.kouDrIdL = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.kouDrugL = New System.Windows.Forms.Label()
        Me.kouHyouziT = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.kouLI = New System.Windows.Forms.ListBox()
        Me.kouTourokuLI = New System.Windows.Forms.ListBox()
        Me.kouDelB = New System.Windows.Forms.Button()
        Me.kouAddB = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.kouEditB = New System.Windows.Forms.Button()
        Me.generalPA = New System.Windows.Forms.Panel()
        Me.generalT1 = New System.Windows.Forms.TextBox()
        Me.generalT2 = New System.Windows.Forms.TextBox()
        Me.generalT3 = New System.Windows.Forms.TextBox()
        Me.generalT4 = New System.Windows.Forms.TextBox()
        Me.generalT5 = New System.Windows.Forms.TextBox()
        Me.generalT6 = New System.Windows.Forms.TextBox()
        Me.generalT7 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.geneDividCO = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.generalT0 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.generalCO = New System.Windows.Forms.ComboBox()
        Me.geneDrIdL = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.geneDrNameL = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.geneDrLI = New System.Windows.Forms.ListBox()
        Me.geneDelB = New System.Windows.Forms.Button()
        Me.geneAddB = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DrugGeneB = New System.Windows.Forms.Button()
        Me.drugPA.SuspendLayout()
        CType(Me.IMdrug, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.kouhatuRegiPA.SuspendLayout()
        Me.generalPA.SuspendLayout()
        Me.SuspendLayout()
        '
        'cancelB
        '
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cancelB.Location = New System.Drawing.Point(246, 0)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.Size = New System.Drawing.Size(64, 24)
        Me.cancelB.TabIndex = 100
        Me.cancelB.Text = "取消(F5)"
        Me.cancelB.UseVisualStyleBackColor = True
        '
        'okB
        '
        Me.okB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.okB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.okB.Location = New System.Drawing.Point(184, 0)
        Me.okB.Name = "okB"
        Me.okB.Size = New System.Drawing.Size(64, 24)
        Me.okB.TabIndex = 99
        Me.okB.Text = "OK(F4)"
        Me.okB.UseVisualStyleBackColor = True
        '
        'deleteB
        '
        Me.deleteB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deleteB.ForeColor = System.Drawing.Color.Red
        Me.deleteB.Location = New System.Drawing.Point(122, 0)
        Me.deleteB.Name = "deleteB"
        Me.deleteB.Size = New System.Drawing.Size(64, 24)
        Me.deleteB.TabIndex = 98
        Me.deleteB.Text = "削除(F3)"
        Me.deleteB.UseVisualStyleBackColor = True
        '
        'updateB
        '
        Me.updateB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.updateB.ForeColor = System.Drawing.Color.Blue
        Me.updateB.Location = New System.Drawing.Point(60, 0)
        Me.updateB.Name = "updateB"
        Me.updateB.Size = New System.Drawing.Size(64, 24)
        Me.updateB.TabIndex = 97
        Me.updateB.Text = "修正(F2)"
        Me.updateB.UseVisualStyleBackColor = True
        '
        'addB
        '
        Me.addB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addB.ForeColor = System.Drawing.Color.Blue
        Me.addB.Location = New System.Drawing.Point(-2, 0)
        Me.addB.Name = "addB"
        Me.addB.Size = New System.Drawing.Size(64, 24)
        Me.addB.TabIndex = 96
        Me.addB.Text = "追加(F1)"
        Me.addB.UseVisualStyleBackColor = True
        '
        'ieB
        '
        Me.ieB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ieB.ForeColor = System.Drawing.Color.Blue
        Me.ieB.Location = New System.Drawing.Point(390, 0)
        Me.ieB.Name = "ieB"
        Me.ieB.Size = New System.Drawing.Size(78, 24)
        Me.ieB.TabIndex = 102
        Me.ieB.Text = "医薬品情報"
        Me.ieB.UseVisualStyleBackColor = True
        '
        'closeB
        '
        Me.closeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.closeB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.closeB.Location = New System.Drawing.Point(740, 0)
        Me.closeB.Name = "closeB"
        Me.closeB.Size = New System.Drawing.Size(118, 24)
        Me.closeB.TabIndex = 103
        Me.closeB.Text = "調剤処理(F6)"
        Me.closeB.UseVisualStyleBackColor = True
        '
        'drugPA
        '
        Me.drugPA.Controls.Add(Me.drugT16)
        Me.drugPA.Controls.Add(Me.drugL24)
        Me.drugPA.Controls.Add(Me.divisionCO)
        Me.drugPA.Controls.Add(Me.Label23)
        Me.drugPA.Controls.Add(Me.Label13)
        Me.drugPA.Controls.Add(Me.engTaniT)
        Me.drugPA.Controls.Add(Me.engColorT)
        Me.drugPA.Controls.Add(Me.Label10)
        Me.drugPA.Controls.Add(Me.engInameT)
        Me.drugPA.Controls.Add(Me.Label8)
        Me.drugPA.Controls.Add(Me.engDnameT)
        Me.drugPA.Controls.Add(Me.Label5)
        Me.drugPA.Controls.Add(Me.drugT15)
        Me.drugPA.Controls.Add(Me.drugL23)
        Me.drugPA.Controls.Add(Me.anzenCO)
        Me.drugPA.Controls.Add(Me.drugL22)
        Me.drugPA.Controls.Add(Me.drugT14)
        Me.drugPA.Controls.Add(Me.drugL21)
        Me.drugPA.Controls.Add(Me.drugT13)
        Me.drugPA.Controls.Add(Me.furiganaT)
        Me.drugPA.Controls.Add(Me.drugT12)
        Me.drugPA.Controls.Add(Me.drugT11)
        Me.drugPA.Controls.Add(Me.drugT9)
        Me.drugPA.Controls.Add(Me.drugT10)
        Me.drugPA.Controls.Add(Me.saiyouCH)
        Me.drugPA.Controls.Add(Me.kouhatuCO)
        Me.drugPA.Controls.Add(Me.kiseiCO)
        Me.drugPA.Controls.Add(Me.drugT0)
        Me.drugPA.Controls.Add(Me.drugT1)
        Me.drugPA.Controls.Add(Me.drugT2)
        Me.drugPA.Controls.Add(Me.drugT3)
        Me.drugPA.Controls.Add(Me.drugT4)
        Me.drugPA.Controls.Add(Me.zaigataCO)
        Me.drugPA.Controls.Add(Me.drugT5)
        Me.drugPA.Controls.Add(Me.taniCO)
        Me.drugPA.Controls.Add(Me.drugnameCO0)
        Me.drugPA.Controls.Add(Me.drugL20)
        Me.drugPA.Controls.Add(Me.drugL19)
        Me.drugPA.Controls.Add(Me.drugL17)
        Me.drugPA.Controls.Add(Me.IMdrug)
        Me.drugPA.Controls.Add(Me.drugL15)
        Me.drugPA.Controls.Add(Me.drugL16)
        Me.drugPA.Controls.Add(Me.drugL18)
        Me.drugPA.Controls.Add(Me.drugL12)
        Me.drugPA.Controls.Add(Me.drugL11)
        Me.drugPA.Controls.Add(Me.drugL10)
        Me.drugPA.Controls.Add(Me.drugL9)
        Me.drugPA.Controls.Add(Me.drugL6)
        Me.drugPA.Controls.Add(Me.drugL5)
        Me.drugPA.Controls.Add(Me.drugL4)
        Me.drugPA.Controls.Add(Me.drugL3)
        Me.drugPA.Controls.Add(Me.drugL2)
        Me.drugPA.Controls.Add(Me.drugL1)
        Me.drugPA.Controls.Add(Me.drugL0)
        Me.drugPA.Controls.Add(Me.engSougoT)
        Me.drugPA.Controls.Add(Me.engTyuuiT)
        Me.drugPA.Controls.Add(Me.engSayouT)
        Me.drugPA.Controls.Add(Me.drugT8)
        Me.drugPA.Controls.Add(Me.drugT7)
        Me.drugPA.Controls.Add(Me.drugT6)
        Me.drugPA.Controls.Add(Me.drugL14)
        Me.drugPA.Controls.Add(Me.drugL13)
        Me.drugPA.Controls.Add(Me.drugL8)
        Me.drugPA.Controls.Add(Me.drugL7)
        Me.drugPA.Controls.Add(Me.drugnameCO1)
        Me.drugPA.Location = New System.Drawing.Point(2, 26)
        Me.drugPA.Name = "drugPA"
        Me.drugPA.Size = New System.Drawing.Size(854, 568)
        Me.drugPA.TabIndex = 108
        '
        'drugT16
        '
        Me.drugT16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT16.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT16.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT16.Location = New System.Drawing.Point(698, 292)
        Me.drugT16.MaxLength = 0
        Me.drugT16.Multiline = True
        Me.drugT16.Name = "drugT16"
        Me.drugT16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT16.Size = New System.Drawing.Size(148, 20)
        Me.drugT16.TabIndex = 176
        '
        'drugL24
        '
        Me.drugL24.BackColor = System.Drawing.Color.Transparent
        Me.drugL24.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL24.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL24.ForeColor = System.Drawing.Color.Blue
        Me.drugL24.Location = New System.Drawing.Point(566, 294)
        Me.drugL24.Name = "drugL24"
        Me.drugL24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL24.Size = New System.Drawing.Size(132, 14)
        Me.drugL24.TabIndex = 177
        Me.drugL24.Text = "レセプト出力用コード"
        Me.drugL24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'divisionCO
        '
        Me.divisionCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.divisionCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.divisionCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.divisionCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.divisionCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.divisionCO.Location = New System.Drawing.Point(96, 288)
        Me.divisionCO.Name = "divisionCO"
        Me.divisionCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.divisionCO.Size = New System.Drawing.Size(197, 20)
        Me.divisionCO.TabIndex = 175
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Location = New System.Drawing.Point(4, 290)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(90, 16)
        Me.Label23.TabIndex = 174
        Me.Label23.Text = "先発・後発区分"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(304, 290)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(46, 14)
        Me.Label13.TabIndex = 173
        Me.Label13.Text = "英単位"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'engTaniT
        '
        Me.engTaniT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engTaniT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.engTaniT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.engTaniT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engTaniT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.engTaniT.Location = New System.Drawing.Point(352, 288)
        Me.engTaniT.MaxLength = 0
        Me.engTaniT.Multiline = True
        Me.engTaniT.Name = "engTaniT"
        Me.engTaniT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.engTaniT.Size = New System.Drawing.Size(140, 16)
        Me.engTaniT.TabIndex = 171
        '
        'engColorT
        '
        Me.engColorT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engColorT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.engColorT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.engColorT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engColorT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.engColorT.Location = New System.Drawing.Point(352, 270)
        Me.engColorT.MaxLength = 0
        Me.engColorT.Multiline = True
        Me.engColorT.Name = "engColorT"
        Me.engColorT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.engColorT.Size = New System.Drawing.Size(174, 16)
        Me.engColorT.TabIndex = 170
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(315, 270)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(35, 14)
        Me.Label10.TabIndex = 169
        Me.Label10.Text = "英色"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'engInameT
        '
        Me.engInameT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engInameT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.engInameT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.engInameT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engInameT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.engInameT.Location = New System.Drawing.Point(352, 250)
        Me.engInameT.MaxLength = 0
        Me.engInameT.Multiline = True
        Me.engInameT.Name = "engInameT"
        Me.engInameT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.engInameT.Size = New System.Drawing.Size(329, 16)
        Me.engInameT.TabIndex = 168
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(292, 252)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(58, 12)
        Me.Label8.TabIndex = 167
        Me.Label8.Text = "英成分名"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'engDnameT
        '
        Me.engDnameT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engDnameT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.engDnameT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.engDnameT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engDnameT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.engDnameT.Location = New System.Drawing.Point(352, 232)
        Me.engDnameT.MaxLength = 0
        Me.engDnameT.Multiline = True
        Me.engDnameT.Name = "engDnameT"
        Me.engDnameT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.engDnameT.Size = New System.Drawing.Size(329, 16)
        Me.engDnameT.TabIndex = 166
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(298, 234)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(52, 12)
        Me.Label5.TabIndex = 165
        Me.Label5.Text = "英名"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drugT15
        '
        Me.drugT15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT15.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT15.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT15.Location = New System.Drawing.Point(778, 228)
        Me.drugT15.MaxLength = 0
        Me.drugT15.Multiline = True
        Me.drugT15.Name = "drugT15"
        Me.drugT15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT15.Size = New System.Drawing.Size(75, 20)
        Me.drugT15.TabIndex = 164
        Me.drugT15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drugL23
        '
        Me.drugL23.BackColor = System.Drawing.Color.Transparent
        Me.drugL23.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL23.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL23.ForeColor = System.Drawing.Color.Blue
        Me.drugL23.Location = New System.Drawing.Point(702, 230)
        Me.drugL23.Name = "drugL23"
        Me.drugL23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL23.Size = New System.Drawing.Size(72, 16)
        Me.drugL23.TabIndex = 163
        Me.drugL23.Text = "最大投与数"
        Me.drugL23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'anzenCO
        '
        Me.anzenCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.anzenCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.anzenCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.anzenCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.anzenCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.anzenCO.Location = New System.Drawing.Point(96, 134)
        Me.anzenCO.Name = "anzenCO"
        Me.anzenCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.anzenCO.Size = New System.Drawing.Size(148, 20)
        Me.anzenCO.TabIndex = 162
        '
        'drugL22
        '
        Me.drugL22.BackColor = System.Drawing.Color.Transparent
        Me.drugL22.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL22.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL22.ForeColor = System.Drawing.Color.Blue
        Me.drugL22.Location = New System.Drawing.Point(22, 136)
        Me.drugL22.Name = "drugL22"
        Me.drugL22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL22.Size = New System.Drawing.Size(72, 16)
        Me.drugL22.TabIndex = 161
        Me.drugL22.Text = "安全管理"
        Me.drugL22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugT14
        '
        Me.drugT14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT14.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT14.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT14.Location = New System.Drawing.Point(96, 241)
        Me.drugT14.MaxLength = 0
        Me.drugT14.Multiline = True
        Me.drugT14.Name = "drugT14"
        Me.drugT14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT14.Size = New System.Drawing.Size(148, 20)
        Me.drugT14.TabIndex = 160
        Me.drugT14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drugL21
        '
        Me.drugL21.BackColor = System.Drawing.Color.Transparent
        Me.drugL21.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL21.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL21.ForeColor = System.Drawing.Color.Blue
        Me.drugL21.Location = New System.Drawing.Point(36, 242)
        Me.drugL21.Name = "drugL21"
        Me.drugL21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL21.Size = New System.Drawing.Size(58, 16)
        Me.drugL21.TabIndex = 159
        Me.drugL21.Text = "規格単位"
        Me.drugL21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugT13
        '
        Me.drugT13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT13.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT13.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT13.Location = New System.Drawing.Point(778, 250)
        Me.drugT13.MaxLength = 0
        Me.drugT13.Multiline = True
        Me.drugT13.Name = "drugT13"
        Me.drugT13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT13.Size = New System.Drawing.Size(75, 20)
        Me.drugT13.TabIndex = 157
        Me.drugT13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'furiganaT
        '
        Me.furiganaT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.furiganaT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.furiganaT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.furiganaT.Location = New System.Drawing.Point(352, 210)
        Me.furiganaT.MaxLength = 0
        Me.furiganaT.Name = "furiganaT"
        Me.furiganaT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.furiganaT.Size = New System.Drawing.Size(329, 19)
        Me.furiganaT.TabIndex = 154
        '
        'drugT12
        '
        Me.drugT12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT12.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT12.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT12.Location = New System.Drawing.Point(96, 264)
        Me.drugT12.MaxLength = 0
        Me.drugT12.Multiline = True
        Me.drugT12.Name = "drugT12"
        Me.drugT12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT12.Size = New System.Drawing.Size(148, 20)
        Me.drugT12.TabIndex = 152
        '
        'drugT11
        '
        Me.drugT11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT11.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT11.Location = New System.Drawing.Point(778, 206)
        Me.drugT11.MaxLength = 0
        Me.drugT11.Multiline = True
        Me.drugT11.Name = "drugT11"
        Me.drugT11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT11.Size = New System.Drawing.Size(75, 20)
        Me.drugT11.TabIndex = 151
        '
        'drugT9
        '
        Me.drugT9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT9.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT9.Location = New System.Drawing.Point(688, 20)
        Me.drugT9.MaxLength = 0
        Me.drugT9.Multiline = True
        Me.drugT9.Name = "drugT9"
        Me.drugT9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT9.Size = New System.Drawing.Size(163, 20)
        Me.drugT9.TabIndex = 148
        '
        'drugT10
        '
        Me.drugT10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.drugT10.Location = New System.Drawing.Point(688, 42)
        Me.drugT10.MaxLength = 0
        Me.drugT10.Name = "drugT10"
        Me.drugT10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT10.Size = New System.Drawing.Size(163, 19)
        Me.drugT10.TabIndex = 147
        '
        'saiyouCH
        '
        Me.saiyouCH.BackColor = System.Drawing.SystemColors.Control
        Me.saiyouCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.saiyouCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.saiyouCH.ForeColor = System.Drawing.Color.Blue
        Me.saiyouCH.Location = New System.Drawing.Point(780, 274)
        Me.saiyouCH.Name = "saiyouCH"
        Me.saiyouCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.saiyouCH.Size = New System.Drawing.Size(15, 17)
        Me.saiyouCH.TabIndex = 145
        Me.saiyouCH.UseVisualStyleBackColor = False
        '
        'kouhatuCO
        '
        Me.kouhatuCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhatuCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhatuCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhatuCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhatuCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.kouhatuCO.Location = New System.Drawing.Point(96, 112)
        Me.kouhatuCO.Name = "kouhatuCO"
        Me.kouhatuCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kouhatuCO.Size = New System.Drawing.Size(148, 20)
        Me.kouhatuCO.TabIndex = 144
        '
        'kiseiCO
        '
        Me.kiseiCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kiseiCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.kiseiCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kiseiCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kiseiCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.kiseiCO.Location = New System.Drawing.Point(96, 90)
        Me.kiseiCO.Name = "kiseiCO"
        Me.kiseiCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kiseiCO.Size = New System.Drawing.Size(148, 20)
        Me.kiseiCO.TabIndex = 143
        '
        'drugT0
        '
        Me.drugT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.drugT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.drugT0.Location = New System.Drawing.Point(96, 4)
        Me.drugT0.MaxLength = 0
        Me.drugT0.Name = "drugT0"
        Me.drugT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT0.Size = New System.Drawing.Size(148, 19)
        Me.drugT0.TabIndex = 142
        '
        'drugT1
        '
        Me.drugT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.drugT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.drugT1.Location = New System.Drawing.Point(96, 47)
        Me.drugT1.MaxLength = 0
        Me.drugT1.Name = "drugT1"
        Me.drugT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT1.Size = New System.Drawing.Size(148, 19)
        Me.drugT1.TabIndex = 141
        Me.drugT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drugT2
        '
        Me.drugT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT2.Location = New System.Drawing.Point(96, 156)
        Me.drugT2.MaxLength = 0
        Me.drugT2.Name = "drugT2"
        Me.drugT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT2.Size = New System.Drawing.Size(197, 19)
        Me.drugT2.TabIndex = 140
        '
        'drugT3
        '
        Me.drugT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT3.Location = New System.Drawing.Point(96, 177)
        Me.drugT3.MaxLength = 0
        Me.drugT3.Multiline = True
        Me.drugT3.Name = "drugT3"
        Me.drugT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT3.Size = New System.Drawing.Size(197, 20)
        Me.drugT3.TabIndex = 139
        '
        'drugT4
        '
        Me.drugT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT4.Location = New System.Drawing.Point(96, 199)
        Me.drugT4.MaxLength = 0
        Me.drugT4.Name = "drugT4"
        Me.drugT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT4.Size = New System.Drawing.Size(197, 19)
        Me.drugT4.TabIndex = 138
        '
        'zaigataCO
        '
        Me.zaigataCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.zaigataCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.zaigataCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zaigataCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.zaigataCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.zaigataCO.Location = New System.Drawing.Point(96, 68)
        Me.zaigataCO.Name = "zaigataCO"
        Me.zaigataCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zaigataCO.Size = New System.Drawing.Size(148, 20)
        Me.zaigataCO.TabIndex = 137
        '
        'drugT5
        '
        Me.drugT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.drugT5.Location = New System.Drawing.Point(96, 220)
        Me.drugT5.MaxLength = 0
        Me.drugT5.Name = "drugT5"
        Me.drugT5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT5.Size = New System.Drawing.Size(197, 19)
        Me.drugT5.TabIndex = 136
        '
        'taniCO
        '
        Me.taniCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.taniCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.taniCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.taniCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.taniCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.taniCO.Location = New System.Drawing.Point(96, 25)
        Me.taniCO.Name = "taniCO"
        Me.taniCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.taniCO.Size = New System.Drawing.Size(148, 20)
        Me.taniCO.TabIndex = 135
        '
        'drugnameCO0
        '
        Me.drugnameCO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.drugnameCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugnameCO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.drugnameCO0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugnameCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugnameCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.drugnameCO0.IntegralHeight = False
        Me.drugnameCO0.Location = New System.Drawing.Point(296, 6)
        Me.drugnameCO0.Name = "drugnameCO0"
        Me.drugnameCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugnameCO0.Size = New System.Drawing.Size(383, 202)
        Me.drugnameCO0.Sorted = True
        Me.drugnameCO0.TabIndex = 130
        Me.drugnameCO0.Text = "drugnameCO0"
        '
        'drugL20
        '
        Me.drugL20.BackColor = System.Drawing.Color.Transparent
        Me.drugL20.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL20.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL20.ForeColor = System.Drawing.Color.Blue
        Me.drugL20.Location = New System.Drawing.Point(698, 252)
        Me.drugL20.Name = "drugL20"
        Me.drugL20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL20.Size = New System.Drawing.Size(76, 16)
        Me.drugL20.TabIndex = 156
        Me.drugL20.Text = "薬積補正(%)"
        Me.drugL20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drugL19
        '
        Me.drugL19.BackColor = System.Drawing.Color.Transparent
        Me.drugL19.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL19.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL19.ForeColor = System.Drawing.Color.Blue
        Me.drugL19.Location = New System.Drawing.Point(294, 214)
        Me.drugL19.Name = "drugL19"
        Me.drugL19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL19.Size = New System.Drawing.Size(56, 16)
        Me.drugL19.TabIndex = 155
        Me.drugL19.Text = "フリガナ"
        Me.drugL19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL17
        '
        Me.drugL17.BackColor = System.Drawing.Color.Transparent
        Me.drugL17.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL17.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL17.ForeColor = System.Drawing.Color.Blue
        Me.drugL17.Location = New System.Drawing.Point(4, 266)
        Me.drugL17.Name = "drugL17"
        Me.drugL17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL17.Size = New System.Drawing.Size(92, 15)
        Me.drugL17.TabIndex = 153
        Me.drugL17.Text = "薬価基準コード"
        Me.drugL17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IMdrug
        '
        Me.IMdrug.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMdrug.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMdrug.Location = New System.Drawing.Point(686, 64)
        Me.IMdrug.Name = "IMdrug"
        Me.IMdrug.Size = New System.Drawing.Size(149, 139)
        Me.IMdrug.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMdrug.TabIndex = 158
        Me.IMdrug.TabStop = False
        '
        'drugL15
        '
        Me.drugL15.BackColor = System.Drawing.Color.Transparent
        Me.drugL15.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL15.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL15.ForeColor = System.Drawing.Color.Blue
        Me.drugL15.Location = New System.Drawing.Point(696, 6)
        Me.drugL15.Name = "drugL15"
        Me.drugL15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL15.Size = New System.Drawing.Size(128, 17)
        Me.drugL15.TabIndex = 150
        Me.drugL15.Text = "色・識別記号・写真"
        '
        'drugL16
        '
        Me.drugL16.BackColor = System.Drawing.Color.Transparent
        Me.drugL16.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL16.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL16.ForeColor = System.Drawing.Color.Blue
        Me.drugL16.Location = New System.Drawing.Point(684, 210)
        Me.drugL16.Name = "drugL16"
        Me.drugL16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL16.Size = New System.Drawing.Size(90, 16)
        Me.drugL16.TabIndex = 149
        Me.drugL16.Text = "経過措置年月日"
        Me.drugL16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drugL18
        '
        Me.drugL18.BackColor = System.Drawing.Color.Transparent
        Me.drugL18.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL18.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL18.ForeColor = System.Drawing.Color.Blue
        Me.drugL18.Location = New System.Drawing.Point(732, 274)
        Me.drugL18.Name = "drugL18"
        Me.drugL18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL18.Size = New System.Drawing.Size(42, 16)
        Me.drugL18.TabIndex = 146
        Me.drugL18.Text = "採用品"
        Me.drugL18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'drugL12
        '
        Me.drugL12.BackColor = System.Drawing.Color.Transparent
        Me.drugL12.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL12.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL12.ForeColor = System.Drawing.Color.Blue
        Me.drugL12.Location = New System.Drawing.Point(22, 114)
        Me.drugL12.Name = "drugL12"
        Me.drugL12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL12.Size = New System.Drawing.Size(72, 16)
        Me.drugL12.TabIndex = 134
        Me.drugL12.Text = "後発医薬品"
        Me.drugL12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL11
        '
        Me.drugL11.BackColor = System.Drawing.Color.Transparent
        Me.drugL11.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL11.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL11.ForeColor = System.Drawing.Color.Blue
        Me.drugL11.Location = New System.Drawing.Point(22, 92)
        Me.drugL11.Name = "drugL11"
        Me.drugL11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL11.Size = New System.Drawing.Size(72, 16)
        Me.drugL11.TabIndex = 133
        Me.drugL11.Text = "規制"
        Me.drugL11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL10
        '
        Me.drugL10.BackColor = System.Drawing.Color.Transparent
        Me.drugL10.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL10.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL10.ForeColor = System.Drawing.Color.Blue
        Me.drugL10.Location = New System.Drawing.Point(22, 26)
        Me.drugL10.Name = "drugL10"
        Me.drugL10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL10.Size = New System.Drawing.Size(72, 16)
        Me.drugL10.TabIndex = 132
        Me.drugL10.Text = "単位"
        Me.drugL10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL9
        '
        Me.drugL9.BackColor = System.Drawing.Color.Transparent
        Me.drugL9.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL9.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL9.ForeColor = System.Drawing.Color.Blue
        Me.drugL9.Location = New System.Drawing.Point(10, 222)
        Me.drugL9.Name = "drugL9"
        Me.drugL9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL9.Size = New System.Drawing.Size(84, 16)
        Me.drugL9.TabIndex = 131
        Me.drugL9.Text = "写真ファイル名"
        Me.drugL9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL6
        '
        Me.drugL6.BackColor = System.Drawing.Color.Transparent
        Me.drugL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL6.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL6.ForeColor = System.Drawing.Color.Blue
        Me.drugL6.Location = New System.Drawing.Point(8, 200)
        Me.drugL6.Name = "drugL6"
        Me.drugL6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL6.Size = New System.Drawing.Size(86, 16)
        Me.drugL6.TabIndex = 129
        Me.drugL6.Text = "データコード"
        Me.drugL6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL5
        '
        Me.drugL5.BackColor = System.Drawing.Color.Transparent
        Me.drugL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL5.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL5.ForeColor = System.Drawing.Color.Blue
        Me.drugL5.Location = New System.Drawing.Point(22, 178)
        Me.drugL5.Name = "drugL5"
        Me.drugL5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL5.Size = New System.Drawing.Size(72, 16)
        Me.drugL5.TabIndex = 128
        Me.drugL5.Text = "成分名"
        Me.drugL5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL4
        '
        Me.drugL4.BackColor = System.Drawing.Color.Transparent
        Me.drugL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL4.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL4.ForeColor = System.Drawing.Color.Blue
        Me.drugL4.Location = New System.Drawing.Point(22, 158)
        Me.drugL4.Name = "drugL4"
        Me.drugL4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL4.Size = New System.Drawing.Size(72, 16)
        Me.drugL4.TabIndex = 127
        Me.drugL4.Text = "製薬会社"
        Me.drugL4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL3
        '
        Me.drugL3.BackColor = System.Drawing.Color.Transparent
        Me.drugL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL3.ForeColor = System.Drawing.Color.Blue
        Me.drugL3.Location = New System.Drawing.Point(22, 70)
        Me.drugL3.Name = "drugL3"
        Me.drugL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL3.Size = New System.Drawing.Size(72, 16)
        Me.drugL3.TabIndex = 126
        Me.drugL3.Text = "剤型"
        Me.drugL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL2
        '
        Me.drugL2.BackColor = System.Drawing.Color.Transparent
        Me.drugL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL2.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL2.ForeColor = System.Drawing.Color.Blue
        Me.drugL2.Location = New System.Drawing.Point(22, 48)
        Me.drugL2.Name = "drugL2"
        Me.drugL2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL2.Size = New System.Drawing.Size(72, 16)
        Me.drugL2.TabIndex = 125
        Me.drugL2.Text = "１単位薬価"
        Me.drugL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL1
        '
        Me.drugL1.BackColor = System.Drawing.Color.Transparent
        Me.drugL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL1.ForeColor = System.Drawing.Color.Blue
        Me.drugL1.Location = New System.Drawing.Point(250, 10)
        Me.drugL1.Name = "drugL1"
        Me.drugL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL1.Size = New System.Drawing.Size(44, 17)
        Me.drugL1.TabIndex = 124
        Me.drugL1.Text = "薬品名"
        Me.drugL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL0
        '
        Me.drugL0.BackColor = System.Drawing.Color.Transparent
        Me.drugL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL0.ForeColor = System.Drawing.Color.Blue
        Me.drugL0.Location = New System.Drawing.Point(14, 6)
        Me.drugL0.Name = "drugL0"
        Me.drugL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL0.Size = New System.Drawing.Size(80, 14)
        Me.drugL0.TabIndex = 123
        Me.drugL0.Text = "医薬品コード"
        Me.drugL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'engSougoT
        '
        Me.engSougoT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engSougoT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.engSougoT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.engSougoT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engSougoT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.engSougoT.Location = New System.Drawing.Point(458, 476)
        Me.engSougoT.MaxLength = 200
        Me.engSougoT.Multiline = True
        Me.engSougoT.Name = "engSougoT"
        Me.engSougoT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.engSougoT.Size = New System.Drawing.Size(388, 64)
        Me.engSougoT.TabIndex = 90
        '
        'engTyuuiT
        '
        Me.engTyuuiT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engTyuuiT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.engTyuuiT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.engTyuuiT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engTyuuiT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.engTyuuiT.Location = New System.Drawing.Point(458, 396)
        Me.engTyuuiT.MaxLength = 200
        Me.engTyuuiT.Multiline = True
        Me.engTyuuiT.Name = "engTyuuiT"
        Me.engTyuuiT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.engTyuuiT.Size = New System.Drawing.Size(388, 76)
        Me.engTyuuiT.TabIndex = 89
        '
        'engSayouT
        '
        Me.engSayouT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engSayouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.engSayouT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.engSayouT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.engSayouT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.engSayouT.Location = New System.Drawing.Point(458, 316)
        Me.engSayouT.MaxLength = 200
        Me.engSayouT.Multiline = True
        Me.engSayouT.Name = "engSayouT"
        Me.engSayouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.engSayouT.Size = New System.Drawing.Size(388, 76)
        Me.engSayouT.TabIndex = 88
        '
        'drugT8
        '
        Me.drugT8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT8.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT8.Location = New System.Drawing.Point(40, 476)
        Me.drugT8.MaxLength = 200
        Me.drugT8.Multiline = True
        Me.drugT8.Name = "drugT8"
        Me.drugT8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT8.Size = New System.Drawing.Size(410, 64)
        Me.drugT8.TabIndex = 86
        '
        'drugT7
        '
        Me.drugT7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT7.Location = New System.Drawing.Point(40, 396)
        Me.drugT7.MaxLength = 200
        Me.drugT7.Multiline = True
        Me.drugT7.Name = "drugT7"
        Me.drugT7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT7.Size = New System.Drawing.Size(410, 76)
        Me.drugT7.TabIndex = 84
        '
        'drugT6
        '
        Me.drugT6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drugT6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugT6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugT6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.drugT6.Location = New System.Drawing.Point(40, 316)
        Me.drugT6.MaxLength = 200
        Me.drugT6.Multiline = True
        Me.drugT6.Name = "drugT6"
        Me.drugT6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugT6.Size = New System.Drawing.Size(410, 76)
        Me.drugT6.TabIndex = 83
        '
        'drugL14
        '
        Me.drugL14.BackColor = System.Drawing.Color.Transparent
        Me.drugL14.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL14.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL14.ForeColor = System.Drawing.Color.Blue
        Me.drugL14.Location = New System.Drawing.Point(6, 478)
        Me.drugL14.Name = "drugL14"
        Me.drugL14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL14.Size = New System.Drawing.Size(30, 33)
        Me.drugL14.TabIndex = 87
        Me.drugL14.Text = "相互作用"
        Me.drugL14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL13
        '
        Me.drugL13.BackColor = System.Drawing.Color.Transparent
        Me.drugL13.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL13.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL13.ForeColor = System.Drawing.Color.Red
        Me.drugL13.Location = New System.Drawing.Point(14, 548)
        Me.drugL13.Name = "drugL13"
        Me.drugL13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL13.Size = New System.Drawing.Size(484, 17)
        Me.drugL13.TabIndex = 85
        Me.drugL13.Text = "特定器材を入力するときは、医薬品コードボックスには、何も入力しないでください。"
        '
        'drugL8
        '
        Me.drugL8.BackColor = System.Drawing.Color.Transparent
        Me.drugL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL8.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL8.ForeColor = System.Drawing.Color.Blue
        Me.drugL8.Location = New System.Drawing.Point(2, 400)
        Me.drugL8.Name = "drugL8"
        Me.drugL8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL8.Size = New System.Drawing.Size(36, 17)
        Me.drugL8.TabIndex = 82
        Me.drugL8.Text = "注意"
        Me.drugL8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL7
        '
        Me.drugL7.BackColor = System.Drawing.Color.Transparent
        Me.drugL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL7.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL7.ForeColor = System.Drawing.Color.Blue
        Me.drugL7.Location = New System.Drawing.Point(4, 316)
        Me.drugL7.Name = "drugL7"
        Me.drugL7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL7.Size = New System.Drawing.Size(34, 17)
        Me.drugL7.TabIndex = 81
        Me.drugL7.Text = "作用"
        Me.drugL7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugnameCO1
        '
        Me.drugnameCO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.drugnameCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugnameCO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.drugnameCO1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugnameCO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drugnameCO1.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.drugnameCO1.IntegralHeight = False
        Me.drugnameCO1.Location = New System.Drawing.Point(296, 6)
        Me.drugnameCO1.Name = "drugnameCO1"
        Me.drugnameCO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugnameCO1.Size = New System.Drawing.Size(383, 202)
        Me.drugnameCO1.Sorted = True
        Me.drugnameCO1.TabIndex = 172
        Me.drugnameCO1.Text = "drugnameCO1"
        '
        'kouhatuRegiPA
        '
        Me.kouhatuRegiPA.Controls.Add(Me.standardCB)
        Me.kouhatuRegiPA.Controls.Add(Me.kouDrIdL)
        Me.kouhatuRegiPA.Controls.Add(Me.Label6)
        Me.kouhatuRegiPA.Controls.Add(Me.kouDrugL)
        Me.kouhatuRegiPA.Controls.Add(Me.kouHyouziT)
        Me.kouhatuRegiPA.Controls.Add(Me.Label4)
        Me.kouhatuRegiPA.Controls.Add(Me.Label3)
        Me.kouhatuRegiPA.Controls.Add(Me.kouLI)
        Me.kouhatuRegiPA.Controls.Add(Me.kouTourokuLI)
        Me.kouhatuRegiPA.Controls.Add(Me.kouDelB)
        Me.kouhatuRegiPA.Controls.Add(Me.kouAddB)
        Me.kouhatuRegiPA.Controls.Add(Me.Label2)
        Me.kouhatuRegiPA.Controls.Add(Me.Label1)
        Me.kouhatuRegiPA.Location = New System.Drawing.Point(0, 312)
        Me.kouhatuRegiPA.Name = "kouhatuRegiPA"
        Me.kouhatuRegiPA.Size = New System.Drawing.Size(858, 282)
        Me.kouhatuRegiPA.TabIndex = 109
        '
        'standardCB
        '
        Me.standardCB.AutoSize = True
        Me.standardCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.standardCB.Checked = True
        Me.standardCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.standardCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.standardCB.Location = New System.Drawing.Point(348, 238)
        Me.standardCB.Name = "standardCB"
        Me.standardCB.Size = New System.Drawing.Size(84, 16)
        Me.standardCB.TabIndex = 327
        Me.standardCB.Text = "同規格検索"
        Me.standardCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.standardCB.UseVisualStyleBackColor = True
        '
        'kouDrIdL
        '
        Me.kouDrIdL.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouDrIdL.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouDrIdL.ForeColor = System.Drawing.Color.Maroon
        Me.kouDrIdL.Location = New System.Drawing.Point(348, 208)
        Me.kouDrIdL.Name = "kouDrIdL"
        Me.kouDrIdL.Size = New System.Drawing.Size(150, 20)
        Me.kouDrIdL.TabIndex = 108
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Maroon
        Me.Label6.Location = New System.Drawing.Point(350, 190)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(108, 14)
        Me.Label6.TabIndex = 107
        Me.Label6.Text = "医薬品ID"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'kouDrugL
        '
        Me.kouDrugL.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouDrugL.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouDrugL.ForeColor = System.Drawing.Color.Maroon
        Me.kouDrugL.Location = New System.Drawing.Point(350, 100)
        Me.kouDrugL.Name = "kouDrugL"
        Me.kouDrugL.Size = New System.Drawing.Size(150, 82)
        Me.kouDrugL.TabIndex = 106
        '
        'kouHyouziT
        '
        Me.kouHyouziT.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouHyouziT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouHyouziT.ForeColor = System.Drawing.Color.Maroon
        Me.kouHyouziT.Location = New System.Drawing.Point(350, 56)
        Me.kouHyouziT.Name = "kouHyouziT"
        Me.kouHyouziT.Size = New System.Drawing.Size(86, 20)
        Me.kouHyouziT.TabIndex = 105
        Me.kouHyouziT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Maroon
        Me.Label4.Location = New System.Drawing.Point(350, 86)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(108, 12)
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "選択した医薬品"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(350, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(108, 12)
        Me.Label3.TabIndex = 103
        Me.Label3.Text = "表示順"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'kouLI
        '
        Me.kouLI.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouLI.ForeColor = System.Drawing.Color.Maroon
        Me.kouLI.FormattingEnabled = True
        Me.kouLI.ItemHeight = 12
        Me.kouLI.Location = New System.Drawing.Point(6, 100)
        Me.kouLI.Name = "kouLI"
        Me.kouLI.Size = New System.Drawing.Size(338, 172)
        Me.kouLI.TabIndex = 102
        '
        'kouTourokuLI
        '
        Me.kouTourokuLI.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouTourokuLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouTourokuLI.ForeColor = System.Drawing.Color.Maroon
        Me.kouTourokuLI.FormattingEnabled = True
        Me.kouTourokuLI.ItemHeight = 12
        Me.kouTourokuLI.Location = New System.Drawing.Point(6, 18)
        Me.kouTourokuLI.Name = "kouTourokuLI"
        Me.kouTourokuLI.Size = New System.Drawing.Size(338, 64)
        Me.kouTourokuLI.TabIndex = 101
        '
        'kouDelB
        '
        Me.kouDelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouDelB.ForeColor = System.Drawing.Color.Red
        Me.kouDelB.Location = New System.Drawing.Point(426, 8)
        Me.kouDelB.Name = "kouDelB"
        Me.kouDelB.Size = New System.Drawing.Size(76, 24)
        Me.kouDelB.TabIndex = 100
        Me.kouDelB.Text = "削除"
        Me.kouDelB.UseVisualStyleBackColor = True
        '
        'kouAddB
        '
        Me.kouAddB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouAddB.ForeColor = System.Drawing.Color.Blue
        Me.kouAddB.Location = New System.Drawing.Point(350, 8)
        Me.kouAddB.Name = "kouAddB"
        Me.kouAddB.Size = New System.Drawing.Size(76, 24)
        Me.kouAddB.TabIndex = 99
        Me.kouAddB.Text = "追加"
        Me.kouAddB.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(8, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(108, 12)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "後発品リスト"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(8, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(108, 12)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "登録後発品リスト"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'kouEditB
        '
        Me.kouEditB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouEditB.ForeColor = System.Drawing.Color.Maroon
        Me.kouEditB.Location = New System.Drawing.Point(470, 0)
        Me.kouEditB.Name = "kouEditB"
        Me.kouEditB.Size = New System.Drawing.Size(98, 24)
        Me.kouEditB.TabIndex = 110
        Me.kouEditB.Text = "登録後発品編集"
        Me.kouEditB.UseVisualStyleBackColor = True
        '
        'generalPA
        '
        Me.generalPA.Controls.Add(Me.generalT1)
        Me.generalPA.Controls.Add(Me.generalT2)
        Me.generalPA.Controls.Add(Me.generalT3)
        Me.generalPA.Controls.Add(Me.generalT4)
        Me.generalPA.Controls.Add(Me.generalT5)
        Me.generalPA.Controls.Add(Me.generalT6)
        Me.generalPA.Controls.Add(Me.generalT7)
        Me.generalPA.Controls.Add(Me.Label22)
        Me.generalPA.Controls.Add(Me.Label21)
        Me.generalPA.Controls.Add(Me.Label20)
        Me.generalPA.Controls.Add(Me.Label19)
        Me.generalPA.Controls.Add(Me.Label18)
        Me.generalPA.Controls.Add(Me.Label17)
        Me.generalPA.Controls.Add(Me.Label16)
        Me.generalPA.Controls.Add(Me.geneDividCO)
        Me.generalPA.Controls.Add(Me.Label15)
        Me.generalPA.Controls.Add(Me.generalT0)
        Me.generalPA.Controls.Add(Me.Label14)
        Me.generalPA.Controls.Add(Me.generalCO)
        Me.generalPA.Controls.Add(Me.geneDrIdL)
        Me.generalPA.Controls.Add(Me.Label7)
        Me.generalPA.Controls.Add(Me.geneDrNameL)
        Me.generalPA.Controls.Add(Me.Label9)
        Me.generalPA.Controls.Add(Me.geneDrLI)
        Me.generalPA.Controls.Add(Me.geneDelB)
        Me.generalPA.Controls.Add(Me.geneAddB)
        Me.generalPA.Controls.Add(Me.Label11)
        Me.generalPA.Controls.Add(Me.Label12)
        Me.generalPA.Location = New System.Drawing.Point(2, 26)
        Me.generalPA.Name = "generalPA"
        Me.generalPA.Size = New System.Drawing.Size(854, 568)
        Me.generalPA.TabIndex = 111
        '
        'generalT1
        '
        Me.generalT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.generalT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.generalT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.generalT1.ForeColor = System.Drawing.Color.Navy
        Me.generalT1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.generalT1.Location = New System.Drawing.Point(94, 56)
        Me.generalT1.MaxLength = 0
        Me.generalT1.Name = "generalT1"
        Me.generalT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.generalT1.Size = New System.Drawing.Size(342, 19)
        Me.generalT1.TabIndex = 161
        '
        'generalT2
        '
        Me.generalT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.generalT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.generalT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.generalT2.ForeColor = System.Drawing.Color.Navy
        Me.generalT2.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.generalT2.Location = New System.Drawing.Point(94, 80)
        Me.generalT2.MaxLength = 0
        Me.generalT2.Name = "generalT2"
        Me.generalT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.generalT2.Size = New System.Drawing.Size(342, 19)
        Me.generalT2.TabIndex = 160
        '
        'generalT3
        '
        Me.generalT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.generalT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.generalT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.generalT3.ForeColor = System.Drawing.Color.Navy
        Me.generalT3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.generalT3.Location = New System.Drawing.Point(94, 104)
        Me.generalT3.MaxLength = 0
        Me.generalT3.Name = "generalT3"
        Me.generalT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.generalT3.Size = New System.Drawing.Size(342, 19)
        Me.generalT3.TabIndex = 159
        '
        'generalT4
        '
        Me.generalT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.generalT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.generalT4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.generalT4.ForeColor = System.Drawing.Color.Navy
        Me.generalT4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.generalT4.Location = New System.Drawing.Point(94, 128)
        Me.generalT4.MaxLength = 0
        Me.generalT4.Name = "generalT4"
        Me.generalT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.generalT4.Size = New System.Drawing.Size(184, 19)
        Me.generalT4.TabIndex = 158
        '
        'generalT5
        '
        Me.generalT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.generalT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.generalT5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.generalT5.ForeColor = System.Drawing.Color.Navy
        Me.generalT5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.generalT5.Location = New System.Drawing.Point(94, 152)
        Me.generalT5.MaxLength = 0
        Me.generalT5.Name = "generalT5"
        Me.generalT5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.generalT5.Size = New System.Drawing.Size(120, 19)
        Me.generalT5.TabIndex = 157
        '
        'generalT6
        '
        Me.generalT6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.generalT6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.generalT6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.generalT6.ForeColor = System.Drawing.Color.Navy
        Me.generalT6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.generalT6.Location = New System.Drawing.Point(94, 201)
        Me.generalT6.MaxLength = 0
        Me.generalT6.Name = "generalT6"
        Me.generalT6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.generalT6.Size = New System.Drawing.Size(120, 19)
        Me.generalT6.TabIndex = 156
        '
        'generalT7
        '
        Me.generalT7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.generalT7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.generalT7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.generalT7.ForeColor = System.Drawing.Color.Navy
        Me.generalT7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.generalT7.Location = New System.Drawing.Point(94, 225)
        Me.generalT7.MaxLength = 0
        Me.generalT7.Name = "generalT7"
        Me.generalT7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.generalT7.Size = New System.Drawing.Size(252, 19)
        Me.generalT7.TabIndex = 155
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(10, 154)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(84, 14)
        Me.Label22.TabIndex = 153
        Me.Label22.Text = "最低薬価"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(10, 179)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(84, 14)
        Me.Label21.TabIndex = 152
        Me.Label21.Text = "区分"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Blue
        Me.Label20.Location = New System.Drawing.Point(10, 203)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(84, 14)
        Me.Label20.TabIndex = 151
        Me.Label20.Text = "廃止年月日"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(-12, 228)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(106, 12)
        Me.Label19.TabIndex = 150
        Me.Label19.Text = "選択医薬品のID"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.Location = New System.Drawing.Point(22, 129)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(72, 16)
        Me.Label18.TabIndex = 149
        Me.Label18.Text = "規格"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.Location = New System.Drawing.Point(22, 105)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(72, 16)
        Me.Label17.TabIndex = 148
        Me.Label17.Text = "成分名"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Location = New System.Drawing.Point(22, 81)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(72, 16)
        Me.Label16.TabIndex = 147
        Me.Label16.Text = "フリガナ"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'geneDividCO
        '
        Me.geneDividCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.geneDividCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.geneDividCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.geneDividCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.geneDividCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.geneDividCO.Location = New System.Drawing.Point(94, 176)
        Me.geneDividCO.Name = "geneDividCO"
        Me.geneDividCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.geneDividCO.Size = New System.Drawing.Size(120, 20)
        Me.geneDividCO.TabIndex = 146
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Blue
        Me.Label15.Location = New System.Drawing.Point(22, 58)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(72, 16)
        Me.Label15.TabIndex = 145
        Me.Label15.Text = "一般名"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'generalT0
        '
        Me.generalT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.generalT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.generalT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.generalT0.ForeColor = System.Drawing.Color.Navy
        Me.generalT0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.generalT0.Location = New System.Drawing.Point(94, 32)
        Me.generalT0.MaxLength = 0
        Me.generalT0.Name = "generalT0"
        Me.generalT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.generalT0.Size = New System.Drawing.Size(184, 19)
        Me.generalT0.TabIndex = 142
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Blue
        Me.Label14.Location = New System.Drawing.Point(10, 34)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(84, 14)
        Me.Label14.TabIndex = 141
        Me.Label14.Text = "一般名コード"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'generalCO
        '
        Me.generalCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.generalCO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.generalCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.generalCO.ForeColor = System.Drawing.Color.Green
        Me.generalCO.FormattingEnabled = True
        Me.generalCO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.generalCO.Location = New System.Drawing.Point(442, 30)
        Me.generalCO.Name = "generalCO"
        Me.generalCO.Size = New System.Drawing.Size(402, 520)
        Me.generalCO.TabIndex = 109
        '
        'geneDrIdL
        '
        Me.geneDrIdL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.geneDrIdL.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.geneDrIdL.ForeColor = System.Drawing.Color.Green
        Me.geneDrIdL.Location = New System.Drawing.Point(28, 420)
        Me.geneDrIdL.Name = "geneDrIdL"
        Me.geneDrIdL.Size = New System.Drawing.Size(216, 20)
        Me.geneDrIdL.TabIndex = 108
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(26, 404)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(108, 14)
        Me.Label7.TabIndex = 107
        Me.Label7.Text = "医薬品ID"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'geneDrNameL
        '
        Me.geneDrNameL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.geneDrNameL.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.geneDrNameL.ForeColor = System.Drawing.Color.Green
        Me.geneDrNameL.Location = New System.Drawing.Point(26, 466)
        Me.geneDrNameL.Name = "geneDrNameL"
        Me.geneDrNameL.Size = New System.Drawing.Size(378, 90)
        Me.geneDrNameL.TabIndex = 106
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Green
        Me.Label9.Location = New System.Drawing.Point(26, 450)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(108, 12)
        Me.Label9.TabIndex = 104
        Me.Label9.Text = "登録医薬品"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'geneDrLI
        '
        Me.geneDrLI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.geneDrLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.geneDrLI.ForeColor = System.Drawing.Color.Green
        Me.geneDrLI.FormattingEnabled = True
        Me.geneDrLI.ItemHeight = 12
        Me.geneDrLI.Location = New System.Drawing.Point(28, 282)
        Me.geneDrLI.Name = "geneDrLI"
        Me.geneDrLI.Size = New System.Drawing.Size(380, 112)
        Me.geneDrLI.TabIndex = 102
        '
        'geneDelB
        '
        Me.geneDelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.geneDelB.ForeColor = System.Drawing.Color.Red
        Me.geneDelB.Location = New System.Drawing.Point(332, 396)
        Me.geneDelB.Name = "geneDelB"
        Me.geneDelB.Size = New System.Drawing.Size(76, 24)
        Me.geneDelB.TabIndex = 100
        Me.geneDelB.Text = "削除"
        Me.geneDelB.UseVisualStyleBackColor = True
        '
        'geneAddB
        '
        Me.geneAddB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.geneAddB.ForeColor = System.Drawing.Color.Blue
        Me.geneAddB.Location = New System.Drawing.Point(256, 396)
        Me.geneAddB.Name = "geneAddB"
        Me.geneAddB.Size = New System.Drawing.Size(76, 24)
        Me.geneAddB.TabIndex = 99
        Me.geneAddB.Text = "追加"
        Me.geneAddB.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Green
        Me.Label11.Location = New System.Drawing.Point(18, 266)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(108, 12)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "医薬品リスト"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Green
        Me.Label12.Location = New System.Drawing.Point(444, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(108, 12)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "一般名リスト"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DrugGeneB
        '
        Me.DrugGeneB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DrugGeneB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DrugGeneB.Location = New System.Drawing.Point(600, 0)
        Me.DrugGeneB.Name = "DrugGeneB"
        Me.DrugGeneB.Size = New System.Drawing.Size(138, 24)
        Me.DrugGeneB.TabIndex = 112
        Me.DrugGeneB.Text = "一般名データ処理"
        Me.DrugGeneB.UseVisualStyleBackColor = True
        '
        'Drug_DataF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(857, 593)
        Me.Controls.Add(Me.DrugGeneB)
        Me.Controls.Add(Me.kouEditB)
        Me.Controls.Add(Me.closeB)
        Me.Controls.Add(Me.ieB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.okB)
        Me.Controls.Add(Me.deleteB)
        Me.Controls.Add(Me.updateB)
        Me.Controls.Add(Me.addB)
        Me.Controls.Add(Me.drugPA)
        Me.Controls.Add(Me.kouhatuRegiPA)
        Me.Controls.Add(Me.generalPA)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Drug_DataF"
        Me.Text = "薬剤データ編集"
        Me.drugPA.ResumeLayout(False)
        Me.drugPA.PerformLayout()
        CType(Me.IMdrug, System.ComponentModel.ISupportInitialize).EndInit()
        Me.kouhatuRegiPA.ResumeLayout(False)
        Me.kouhatuRegiPA.PerformLayout()
        Me.generalPA.ResumeLayout(False)
        Me.generalPA.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
