Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InsuranceF))
        Me.controlPA = New System.Windows.Forms.Panel()
        Me.henGB = New System.Windows.Forms.GroupBox()
        Me.henRB2 = New System.Windows.Forms.RadioButton()
        Me.henRB1 = New System.Windows.Forms.RadioButton()
        Me.henRB0 = New System.Windows.Forms.RadioButton()
        Me.henFileResetB = New System.Windows.Forms.Button()
        Me.henFileAllMakeB = New System.Windows.Forms.Button()
        Me.henFileInspectB = New System.Windows.Forms.Button()
        Me.henFileMakeB = New System.Windows.Forms.Button()
        Me.henFileWriteB = New System.Windows.Forms.Button()
        Me.henFileImportB = New System.Windows.Forms.Button()
        Me.payFR = New System.Windows.Forms.GroupBox()
        Me.payRB4 = New System.Windows.Forms.RadioButton()
        Me.payRB3 = New System.Windows.Forms.RadioButton()
        Me.payRB2 = New System.Windows.Forms.RadioButton()
        Me.payRB0 = New System.Windows.Forms.RadioButton()
        Me.payRB1 = New System.Windows.Forms.RadioButton()
        Me.mgGB = New System.Windows.Forms.GroupBox()
        Me.bairituCO = New System.Windows.Forms.ComboBox()
        Me.mgRB1 = New System.Windows.Forms.RadioButton()
        Me.mgRB0 = New System.Windows.Forms.RadioButton()
        Me.Label0 = New System.Windows.Forms.Label()
        Me.outFR = New System.Windows.Forms.GroupBox()
        Me.sortRB0 = New System.Windows.Forms.RadioButton()
        Me.sortRB1 = New System.Windows.Forms.RadioButton()
        Me.detailsPA = New System.Windows.Forms.Panel()
        Me.insuranceL7 = New System.Windows.Forms.Label()
        Me.kouhiT6 = New System.Windows.Forms.TextBox()
        Me.kouhi2T6 = New System.Windows.Forms.TextBox()
        Me.detailsDGV = New System.Windows.Forms.DataGridView()
        Me.hen_listB = New System.Windows.Forms.Button()
        Me.tuika_endB = New System.Windows.Forms.Button()
        Me.det_mediLI = New System.Windows.Forms.ListBox()
        Me.det_custLI = New System.Windows.Forms.ListBox()
        Me.hen_hoken_changeB = New System.Windows.Forms.Button()
        Me.detailsT7 = New System.Windows.Forms.TextBox()
        Me.insuranceT0 = New System.Windows.Forms.TextBox()
        Me.detailsT0 = New System.Windows.Forms.TextBox()
        Me.detailsT1 = New System.Windows.Forms.TextBox()
        Me.detailsT2 = New System.Windows.Forms.TextBox()
        Me.detailsT3 = New System.Windows.Forms.TextBox()
        Me.detailsT4 = New System.Windows.Forms.TextBox()
        Me.detailsT5 = New System.Windows.Forms.TextBox()
        Me.doctorT0 = New System.Windows.Forms.TextBox()
        Me.doctorT1 = New System.Windows.Forms.TextBox()
        Me.doctorT2 = New System.Windows.Forms.TextBox()
        Me.doctorT3 = New System.Windows.Forms.TextBox()
        Me.doctorT4 = New System.Windows.Forms.TextBox()
        Me.doctorT5 = New System.Windows.Forms.TextBox()
        Me.insuranceT1 = New System.Windows.Forms.TextBox()
        Me.insuranceT2 = New System.Windows.Forms.TextBox()
        Me.insuranceT3 = New System.Windows.Forms.TextBox()
        Me.insuranceT4 = New System.Windows.Forms.TextBox()
        Me.insuranceT5 = New System.Windows.Forms.TextBox()
        Me.detailsT8 = New System.Windows.Forms.TextBox()
        Me.kouhi_1T0 = New System.Windows.Forms.TextBox()
        Me.kouhi_1T1 = New System.Windows.Forms.TextBox()
        Me.kouhiT0 = New System.Windows.Forms.TextBox()
        Me.kouhiT1 = New System.Windows.Forms.TextBox()
        Me.kouhiT2 = New System.Windows.Forms.TextBox()
        Me.kouhiT3 = New System.Windows.Forms.TextBox()
        Me.kouhiT4 = New System.Windows.Forms.TextBox()
        Me.kouhiT5 = New System.Windows.Forms.TextBox()
        Me.doctorT6 = New System.Windows.Forms.TextBox()
        Me.doctorT7 = New System.Windows.Forms.TextBox()
        Me.doctorT8 = New System.Windows.Forms.TextBox()
        Me.PrintCH0 = New System.Windows.Forms.CheckBox()
        Me.PrintCH1 = New System.Windows.Forms.CheckBox()
        Me.PrintCH2 = New System.Windows.Forms.CheckBox()
        Me.PrintCH3 = New System.Windows.Forms.CheckBox()
        Me.PrintCH4 = New System.Windows.Forms.CheckBox()
        Me.PrintCH7 = New System.Windows.Forms.CheckBox()
        Me.PrintCH8 = New System.Windows.Forms.CheckBox()
        Me.PrintCH9 = New System.Windows.Forms.CheckBox()
        Me.PrintCH10 = New System.Windows.Forms.CheckBox()
        Me.PrintCH11 = New System.Windows.Forms.CheckBox()
        Me.PrintCH13 = New System.Windows.Forms.CheckBox()
        Me.PrintCH14 = New System.Windows.Forms.CheckBox()
        Me.PrintCH15 = New System.Windows.Forms.CheckBox()
        Me.PrintCH16 = New System.Windows.Forms.CheckBox()
        Me.PrintCH17 = New System.Windows.Forms.CheckBox()
        Me.PrintCH18 = New System.Windows.Forms.CheckBox()
        Me.PrintCH19 = New System.Windows.Forms.CheckBox()
        Me.PrintCH20 = New System.Windows.Forms.CheckBox()
        Me.PrintCH21 = New System.Windows.Forms.CheckBox()
        Me.PrintCH22 = New System.Windows.Forms.CheckBox()
        Me.PrintCH23 = New System.Windows.Forms.CheckBox()
        Me.PrintCH24 = New System.Windows.Forms.CheckBox()
        Me.PrintCH25 = New System.Windows.Forms.CheckBox()
        Me.PrintCH26 = New System.Windows.Forms.CheckBox()
        Me.PrintCH27 = New System.Windows.Forms.CheckBox()
        Me.kouhi2T5 = New System.Windows.Forms.TextBox()
        Me.kouhi2T4 = New System.Windows.Forms.TextBox()
        Me.kouhi2T3 = New System.Windows.Forms.TextBox()
        Me.kouhi2T2 = New System.Windows.Forms.TextBox()
        Me.kouhi2T1 = New System.Windows.Forms.TextBox()
        Me.kouhi2T0 = New System.Windows.Forms.TextBox()
        Me.PrintCH33 = New System.Windows.Forms.CheckBox()
        Me.PrintCH32 = New System.Windows.Forms.CheckBox()
        Me.PrintCH31 = New System.Windows.Forms.CheckBox()
        Me.PrintCH30 = New System.Windows.Forms.CheckBox()
        Me.PrintCH29 = New System.Windows.Forms.CheckBox()
        Me.PrintCH28 = New System.Windows.Forms.CheckBox()
        Me.PrintCH34 = New System.Windows.Forms.CheckBox()
        Me.PrintCH35 = New System.Windows.Forms.CheckBox()
        Me.PrintCH36 = New System.Windows.Forms.CheckBox()
        Me.PrintCH37 = New System.Windows.Forms.CheckBox()
        Me.PrintCH38 = New System.Windows.Forms.CheckBox()
        Me.PrintCH39 = New System.Windows.Forms.CheckBox()
        Me.ihoT0 = New System.Windows.Forms.TextBox()
        Me.ihoT1 = New System.Windows.Forms.TextBox()
        Me.ihoT2 = New System.Windows.Forms.TextBox()
        Me.ihoT3 = New System.Windows.Forms.TextBox()
        Me.ihoT4 = New System.Windows.Forms.TextBox()
        Me.ihoT5 = New System.Windows.Forms.TextBox()
        Me.PrintCH40 = New System.Windows.Forms.CheckBox()
        Me.kouhi_2T0 = New System.Windows.Forms.TextBox()
        Me.PrintCH41 = New System.Windows.Forms.CheckBox()
        Me.kouhi_2T1 = New System.Windows.Forms.TextBox()
        Me.ocr_offsetCO = New System.Windows.Forms.ComboBox()
        Me.detailsT6 = New System.Windows.Forms.TextBox()
        Me.kouhi_3T1 = New System.Windows.Forms.TextBox()
        Me.kouhi_3T0 = New System.Windows.Forms.TextBox()
        Me.kouhi_4T1 = New System.Windows.Forms.TextBox()
        Me.kouhi_4T0 = New System.Windows.Forms.TextBox()
        Me.kouhi3T0 = New System.Windows.Forms.TextBox()
        Me.kouhi4T0 = New System.Windows.Forms.TextBox()
        Me.kouhi3T1 = New System.Windows.Forms.TextBox()
        Me.kouhi3T2 = New System.Windows.Forms.TextBox()
        Me.kouhi3T3 = New System.Windows.Forms.TextBox()
        Me.kouhi3T4 = New System.Windows.Forms.TextBox()
        Me.kouhi3T5 = New System.Windows.Forms.TextBox()
        Me.kouhi4T1 = New System.Windows.Forms.TextBox()
        Me.kouhi4T2 = New System.Windows.Forms.TextBox()
        Me.kouhi4T3 = New System.Windows.Forms.TextBox()
        Me.kouhi4T4 = New System.Windows.Forms.TextBox()
        Me.kouhi4T5 = New System.Windows.Forms.TextBox()
        Me.doctorL11 = New System.Windows.Forms.Label()
        Me.kouhi_3L3 = New System.Windows.Forms.Label()
        Me.kouhi_3L2 = New System.Windows.Forms.Label()
        Me.kouhi_3L1 = New System.Windows.Forms.Label()
        Me.insuranceL0 = New System.Windows.Forms.Label()
        Me.detailsL6 = New System.Windows.Forms.Label()
        Me.detailsL4 = New System.Windows.Forms.Label()
        Me.detailsL2 = New System.Windows.Forms.Label()
        Me.detailsL1 = New System.Windows.Forms.Label()
        Me.detailsL0 = New System.Windows.Forms.Label()
        Me.detailsL7 = New System.Windows.Forms.Label()
        Me.doctorL0 = New System.Windows.Forms.Label()
        Me.doctorL1 = New System.Windows.Forms.Label()
        Me.insuranceL1 = New System.Windows.Forms.Label()
        Me.insuranceL3 = New System.Windows.Forms.Label()
        Me.insuranceL4 = New System.Windows.Forms.Label()
        Me.insuranceL5 = New System.Windows.Forms.Label()
        Me.insuranceL6 = New System.Windows.Forms.Label()
        Me.detailsL8 = New System.Windows.Forms.Label()
        Me.kouhi_2L0 = New System.Windows.Forms.Label()
        Me.kouhi_2L1 = New System.Windows.Forms.Label()
        Me.kouhi_2L3 = New System.Windows.Forms.Label()
        Me.doctorL2 = New System.Windows.Forms.Label()
        Me.doctorL3 = New System.Windows.Forms.Label()
        Me.doctorL4 = New System.Windows.Forms.Label()
        Me.doctorL5 = New System.Windows.Forms.Label()
        Me.doctorL6 = New System.Windows.Forms.Label()
        Me.doctorL7 = New System.Windows.Forms.Label()
        Me.doctorL9 = New System.Windows.Forms.Label()
        Me.doctorL8 = New System.Windows.Forms.Label()
        Me.insuranceL13 = New System.Windows.Forms.Label()
        Me.insuranceL14 = New System.Windows.Forms.Label()
        Me.kouhi_2L4 = New System.Windows.Forms.Label()
        Me.kouhi_2L7 = New System.Windows.Forms.Label()
        Me.kouhi_3L0 = New System.Windows.Forms.Label()
        Me.insuranceL2 = New System.Windows.Forms.Label()
        Me.wariL = New System.Windows.Forms.Label()
        Me.midasiL1 = New System.Windows.Forms.Label()
        Me.midasiL0 = New System.Windows.Forms.Label()
        Me.kouhi_2L2 = New System.Windows.Forms.Label()
        Me.kouhi_2L5 = New System.Windows.Forms.Label()
        Me.kouhi_2L6 = New System.Windows.Forms.Label()
        Me.yearCO = New System.Windows.Forms.ComboBox()
        Me.monthCO = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.matomeB = New System.Windows.Forms.Button()
        Me.cancelB = New System.Windows.Forms.Button()
        Me.inspectB = New System.Windows.Forms.Button()
        Me.all_printB = New System.Windows.Forms.Button()
        Me.insu_inpB = New System.Windows.Forms.Button()
        Me.henreiPA = New System.Windows.Forms.Panel()
        Me.hen_menuB = New System.Windows.Forms.Button()
        Me.henraiLI = New System.Windows.Forms.ListBox()
        Me.midasiL2 = New System.Windows.Forms.Label()
        Me.basePA = New System.Windows.Forms.Panel()
        Me.printB = New System.Windows.Forms.Button()
        Me.inspect_closeB = New System.Windows.Forms.Button()
        Me.syuturyokuB = New System.Windows.Forms.Button()
        Me.tekiyouB = New System.Windows.Forms.Button()
        Me.tokkiB = New System.Windows.Forms.Button()
        Me.hen_takeB = New System.Windows.Forms.Button()
        Me.hen_choiceB = New System.Windows.Forms.Button()
        Me.base2PA = New System.Windows.Forms.Panel()
        Me.fileOpenOFD = New System.Windows.Forms.OpenFileDialog()
        Me.fileSaveSFD = New System.Windows.Forms.SaveFileDialog()
        Me.matome_resetB = New System.Windows.Forms.Button()
        Me.controlPA.SuspendLayout()
        Me.henGB.SuspendLayout()
        Me.payFR.SuspendLayout()
        Me.mgGB.SuspendLayout()
        Me.outFR.SuspendLayout()
        Me.detailsPA.SuspendLayout()
        CType(Me.detailsDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.henreiPA.SuspendLayout()
        Me.basePA.SuspendLayout()
        Me.SuspendLayout()
        '
        'controlPA
        '
        Me.controlPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.controlPA.Controls.Add(Me.henGB)
        Me.controlPA.Controls.Add(Me.payFR)
        Me.controlPA.Controls.Add(Me.mgGB)
        Me.controlPA.Controls.Add(Me.outFR)
        Me.controlPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.controlPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.controlPA.Location = New System.Drawing.Point(600, 26)
        Me.controlPA.Name = "controlPA"
        Me.controlPA.Size = New System.Drawing.Size(422, 258)
        Me.controlPA.TabIndex = 173
        Me.controlPA.TabStop = True
        '
        'henGB
        '
        Me.henGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.henGB.Controls.Add(Me.henRB2)
        Me.henGB.Controls.Add(Me.henRB1)
        Me.henGB.Controls.Add(Me.henRB0)
        Me.henGB.Controls.Add(Me.henFileResetB)
        Me.henGB.Controls.Add(Me.henFileAllMakeB)
        Me.henGB.Controls.Add(Me.henFileInspectB)
        Me.henGB.Controls.Add(Me.henFileMakeB)
        Me.henGB.Controls.Add(Me.henFileWriteB)
        Me.henGB.Controls.Add(Me.henFileImportB)
        Me.henGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.henGB.ForeColor = System.Drawing.Color.Red
        Me.henGB.Location = New System.Drawing.Point(10, 130)
        Me.henGB.Name = "henGB"
        Me.henGB.Padding = New System.Windows.Forms.Padding(0)
        Me.henGB.Size = New System.Drawing.Size(337, 123)
        Me.henGB.TabIndex = 192
        Me.henGB.TabStop = False
        Me.henGB.Text = "返戻ファイル処理メニュー"
        '
        'henRB2
        '
        Me.henRB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.henRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.henRB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.henRB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.henRB2.Location = New System.Drawing.Point(266, 18)
        Me.henRB2.Name = "henRB2"
        Me.henRB2.Size = New System.Drawing.Size(66, 19)
        Me.henRB2.TabIndex = 208
        Me.henRB2.TabStop = True
        Me.henRB2.Text = "請求分"
        Me.henRB2.UseVisualStyleBackColor = False
        '
        'henRB1
        '
        Me.henRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.henRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.henRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.henRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.henRB1.Location = New System.Drawing.Point(124, 18)
        Me.henRB1.Name = "henRB1"
        Me.henRB1.Size = New System.Drawing.Size(110, 19)
        Me.henRB1.TabIndex = 207
        Me.henRB1.TabStop = True
        Me.henRB1.Text = "再審査等返戻分"
        Me.henRB1.UseVisualStyleBackColor = False
        '
        'henRB0
        '
        Me.henRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.henRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.henRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.henRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.henRB0.Location = New System.Drawing.Point(10, 18)
        Me.henRB0.Name = "henRB0"
        Me.henRB0.Size = New System.Drawing.Size(108, 19)
        Me.henRB0.TabIndex = 206
        Me.henRB0.TabStop = True
        Me.henRB0.Text = "一次請求返戻分"
        Me.henRB0.UseVisualStyleBackColor = False
        '
        'henFileResetB
        '
        Me.henFileResetB.BackColor = System.Drawing.SystemColors.Control
        Me.henFileResetB.Cursor = System.Windows.Forms.Cursors.Default
        Me.henFileResetB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.henFileResetB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.henFileResetB.Location = New System.Drawing.Point(170, 68)
        Me.henFileResetB.Name = "henFileResetB"
        Me.henFileResetB.Size = New System.Drawing.Size(159, 21)
        Me.henFileResetB.TabIndex = 205
        Me.henFileResetB.Text = "再提出ファイルのリセット"
        Me.henFileResetB.UseVisualStyleBackColor = False
        '
        'henFileAllMakeB
        '
        Me.henFileAllMakeB.BackColor = System.Drawing.SystemColors.Control
        Me.henFileAllMakeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.henFileAllMakeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.henFileAllMakeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.henFileAllMakeB.Location = New System.Drawing.Point(8, 96)
        Me.henFileAllMakeB.Name = "henFileAllMakeB"
        Me.henFileAllMakeB.Size = New System.Drawing.Size(159, 21)
        Me.henFileAllMakeB.TabIndex = 204
        Me.henFileAllMakeB.Text = "再提出ファイルの一括作成"
        Me.henFileAllMakeB.UseVisualStyleBackColor = False
        '
        'henFileInspectB
        '
        Me.henFileInspectB.BackColor = System.Drawing.SystemColors.Control
        Me.henFileInspectB.Cursor = System.Windows.Forms.Cursors.Default
        Me.henFileInspectB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.henFileInspectB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.henFileInspectB.Location = New System.Drawing.Point(8, 68)
        Me.henFileInspectB.Name = "henFileInspectB"
        Me.henFileInspectB.Size = New System.Drawing.Size(159, 21)
        Me.henFileInspectB.TabIndex = 203
        Me.henFileInspectB.Text = "ファイルの閲覧"
        Me.henFileInspectB.UseVisualStyleBackColor = False
        '
        'henFileMakeB
        '
        Me.henFileMakeB.BackColor = System.Drawing.SystemColors.Control
        Me.henFileMakeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.henFileMakeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.henFileMakeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.henFileMakeB.Location = New System.Drawing.Point(170, 96)
        Me.henFileMakeB.Name = "henFileMakeB"
        Me.henFileMakeB.Size = New System.Drawing.Size(159, 21)
        Me.henFileMakeB.TabIndex = 202
        Me.henFileMakeB.Text = "再提出ファイルの作成"
        Me.henFileMakeB.UseVisualStyleBackColor = False
        '
        'henFileWriteB
        '
        Me.henFileWriteB.BackColor = System.Drawing.SystemColors.Control
        Me.henFileWriteB.Cursor = System.Windows.Forms.Cursors.Default
        Me.henFileWriteB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.henFileWriteB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.henFileWriteB.Location = New System.Drawing.Point(170, 40)
        Me.henFileWriteB.Name = "henFileWriteB"
        Me.henFileWriteB.Size = New System.Drawing.Size(159, 21)
        Me.henFileWriteB.TabIndex = 201
        Me.henFileWriteB.Text = "再提出ファイルの書き出し"
        Me.henFileWriteB.UseVisualStyleBackColor = False
        '
        'henFileImportB
        '
        Me.henFileImportB.BackColor = System.Drawing.SystemColors.Control
        Me.henFileImportB.Cursor = System.Windows.Forms.Cursors.Default
        Me.henFileImportB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.henFileImportB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.henFileImportB.Location = New System.Drawing.Point(8, 40)
        Me.henFileImportB.Name = "henFileImportB"
        Me.henFileImportB.Size = New System.Drawing.Size(159, 21)
        Me.henFileImportB.TabIndex = 200
        Me.henFileImportB.Text = "返戻ファイルの読込み"
        Me.henFileImportB.UseVisualStyleBackColor = False
        '
        'payFR
        '
        Me.payFR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.payFR.Controls.Add(Me.payRB4)
        Me.payFR.Controls.Add(Me.payRB3)
        Me.payFR.Controls.Add(Me.payRB2)
        Me.payFR.Controls.Add(Me.payRB0)
        Me.payFR.Controls.Add(Me.payRB1)
        Me.payFR.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.payFR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.payFR.Location = New System.Drawing.Point(10, 78)
        Me.payFR.Name = "payFR"
        Me.payFR.Padding = New System.Windows.Forms.Padding(0)
        Me.payFR.Size = New System.Drawing.Size(335, 45)
        Me.payFR.TabIndex = 180
        Me.payFR.TabStop = False
        Me.payFR.Text = "支払機関"
        '
        'payRB4
        '
        Me.payRB4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.payRB4.Cursor = System.Windows.Forms.Cursors.Default
        Me.payRB4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.payRB4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.payRB4.Location = New System.Drawing.Point(208, 20)
        Me.payRB4.Name = "payRB4"
        Me.payRB4.Size = New System.Drawing.Size(57, 19)
        Me.payRB4.TabIndex = 185
        Me.payRB4.TabStop = True
        Me.payRB4.Text = "請外"
        Me.payRB4.UseVisualStyleBackColor = False
        '
        'payRB3
        '
        Me.payRB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.payRB3.Cursor = System.Windows.Forms.Cursors.Default
        Me.payRB3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.payRB3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.payRB3.Location = New System.Drawing.Point(274, 20)
        Me.payRB3.Name = "payRB3"
        Me.payRB3.Size = New System.Drawing.Size(57, 19)
        Me.payRB3.TabIndex = 184
        Me.payRB3.TabStop = True
        Me.payRB3.Text = "自費"
        Me.payRB3.UseVisualStyleBackColor = False
        '
        'payRB2
        '
        Me.payRB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.payRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.payRB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.payRB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.payRB2.Location = New System.Drawing.Point(142, 20)
        Me.payRB2.Name = "payRB2"
        Me.payRB2.Size = New System.Drawing.Size(57, 19)
        Me.payRB2.TabIndex = 183
        Me.payRB2.TabStop = True
        Me.payRB2.Text = "国保"
        Me.payRB2.UseVisualStyleBackColor = False
        '
        'payRB0
        '
        Me.payRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.payRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.payRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.payRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.payRB0.Location = New System.Drawing.Point(10, 20)
        Me.payRB0.Name = "payRB0"
        Me.payRB0.Size = New System.Drawing.Size(57, 19)
        Me.payRB0.TabIndex = 182
        Me.payRB0.TabStop = True
        Me.payRB0.Text = "全て"
        Me.payRB0.UseVisualStyleBackColor = False
        '
        'payRB1
        '
        Me.payRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.payRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.payRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.payRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.payRB1.Location = New System.Drawing.Point(76, 20)
        Me.payRB1.Name = "payRB1"
        Me.payRB1.Size = New System.Drawing.Size(57, 19)
        Me.payRB1.TabIndex = 181
        Me.payRB1.TabStop = True
        Me.payRB1.Text = "社保"
        Me.payRB1.UseVisualStyleBackColor = False
        '
        'mgGB
        '
        Me.mgGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.mgGB.Controls.Add(Me.bairituCO)
        Me.mgGB.Controls.Add(Me.mgRB1)
        Me.mgGB.Controls.Add(Me.mgRB0)
        Me.mgGB.Controls.Add(Me.Label0)
        Me.mgGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mgGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mgGB.Location = New System.Drawing.Point(10, 8)
        Me.mgGB.Name = "mgGB"
        Me.mgGB.Padding = New System.Windows.Forms.Padding(0)
        Me.mgGB.Size = New System.Drawing.Size(213, 65)
        Me.mgGB.TabIndex = 175
        Me.mgGB.TabStop = False
        Me.mgGB.Text = "出力方法"
        '
        'bairituCO
        '
        Me.bairituCO.BackColor = System.Drawing.SystemColors.Window
        Me.bairituCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.bairituCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bairituCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.bairituCO.Location = New System.Drawing.Point(146, 16)
        Me.bairituCO.Name = "bairituCO"
        Me.bairituCO.Size = New System.Drawing.Size(59, 20)
        Me.bairituCO.TabIndex = 178
        Me.bairituCO.Text = "Combo1"
        '
        'mgRB1
        '
        Me.mgRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.mgRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.mgRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mgRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mgRB1.Location = New System.Drawing.Point(4, 40)
        Me.mgRB1.Name = "mgRB1"
        Me.mgRB1.Size = New System.Drawing.Size(55, 19)
        Me.mgRB1.TabIndex = 177
        Me.mgRB1.TabStop = True
        Me.mgRB1.Text = "磁気"
        Me.mgRB1.UseVisualStyleBackColor = False
        '
        'mgRB0
        '
        Me.mgRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.mgRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.mgRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mgRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.mgRB0.Location = New System.Drawing.Point(4, 14)
        Me.mgRB0.Name = "mgRB0"
        Me.mgRB0.Size = New System.Drawing.Size(55, 19)
        Me.mgRB0.TabIndex = 176
        Me.mgRB0.TabStop = True
        Me.mgRB0.Text = "印刷"
        Me.mgRB0.UseVisualStyleBackColor = False
        '
        'Label0
        '
        Me.Label0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label0.Location = New System.Drawing.Point(78, 18)
        Me.Label0.Name = "Label0"
        Me.Label0.Size = New System.Drawing.Size(65, 15)
        Me.Label0.TabIndex = 179
        Me.Label0.Text = "印刷倍率(%)"
        Me.Label0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'outFR
        '
        Me.outFR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.outFR.Controls.Add(Me.sortRB0)
        Me.outFR.Controls.Add(Me.sortRB1)
        Me.outFR.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.outFR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.outFR.Location = New System.Drawing.Point(234, 8)
        Me.outFR.Name = "outFR"
        Me.outFR.Padding = New System.Windows.Forms.Padding(0)
        Me.outFR.Size = New System.Drawing.Size(111, 65)
        Me.outFR.TabIndex = 172
        Me.outFR.TabStop = False
        Me.outFR.Text = "出力順"
        '
        'sortRB0
        '
        Me.sortRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sortRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.sortRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sortRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sortRB0.Location = New System.Drawing.Point(8, 14)
        Me.sortRB0.Name = "sortRB0"
        Me.sortRB0.Size = New System.Drawing.Size(55, 19)
        Me.sortRB0.TabIndex = 174
        Me.sortRB0.TabStop = True
        Me.sortRB0.Text = "名前"
        Me.sortRB0.UseVisualStyleBackColor = False
        '
        'sortRB1
        '
        Me.sortRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sortRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.sortRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sortRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sortRB1.Location = New System.Drawing.Point(8, 40)
        Me.sortRB1.Name = "sortRB1"
        Me.sortRB1.Size = New System.Drawing.Size(89, 19)
        Me.sortRB1.TabIndex = 173
        Me.sortRB1.TabStop = True
        Me.sortRB1.Text = "保険者番号"
        Me.sortRB1.UseVisualStyleBackColor = False
        '
        'detailsPA
        '
        Me.detailsPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.detailsPA.Controls.Add(Me.insuranceL7)
        Me.detailsPA.Controls.Add(Me.kouhiT6)
        Me.detailsPA.Controls.Add(Me.kouhi2T6)
        Me.detailsPA.Controls.Add(Me.detailsDGV)
        Me.detailsPA.Controls.Add(Me.hen_listB)
        Me.detailsPA.Controls.Add(Me.tuika_endB)
        Me.detailsPA.Controls.Add(Me.det_mediLI)
        Me.detailsPA.Controls.Add(Me.det_custLI)
        Me.detailsPA.Controls.Add(Me.hen_hoken_changeB)
        Me.detailsPA.Controls.Add(Me.detailsT7)
        Me.detailsPA.Controls.Add(Me.insuranceT0)
        Me.detailsPA.Controls.Add(Me.detailsT0)
        Me.detailsPA.Controls.Add(Me.detailsT1)
        Me.detailsPA.Controls.Add(Me.detailsT2)
        Me.detailsPA.Controls.Add(Me.detailsT3)
        Me.detailsPA.Controls.Add(Me.detailsT4)
        Me.detailsPA.Controls.Add(Me.detailsT5)
        Me.detailsPA.Controls.Add(Me.doctorT0)
        Me.detailsPA.Controls.Add(Me.doctorT1)
        Me.detailsPA.Controls.Add(Me.doctorT2)
        Me.detailsPA.Controls.Add(Me.doctorT3)
        Me.detailsPA.Controls.Add(Me.doctorT4)
        Me.detailsPA.Controls.Add(Me.doctorT5)
        Me.detailsPA.Controls.Add(Me.insuranceT1)
        Me.detailsPA.Controls.Add(Me.insuranceT2)
        Me.detailsPA.Controls.Add(Me.insuranceT3)
        Me.detailsPA.Controls.Add(Me.insuranceT4)
        Me.detailsPA.Controls.Add(Me.insuranceT5)
        Me.detailsPA.Controls.Add(Me.detailsT8)
        Me.detailsPA.Controls.Add(Me.kouhi_1T0)
        Me.detailsPA.Controls.Add(Me.kouhi_1T1)
        Me.detailsPA.Controls.Add(Me.kouhiT0)
        Me.detailsPA.Controls.Add(Me.kouhiT1)
        Me.detailsPA.Controls.Add(Me.kouhiT2)
        Me.detailsPA.Controls.Add(Me.kouhiT3)
        Me.detailsPA.Controls.Add(Me.kouhiT4)
        Me.detailsPA.Controls.Add(Me.kouhiT5)
        Me.detailsPA.Controls.Add(Me.doctorT6)
        Me.detailsPA.Controls.Add(Me.doctorT7)
        Me.detailsPA.Controls.Add(Me.doctorT8)
        Me.detailsPA.Controls.Add(Me.PrintCH0)
        Me.detailsPA.Controls.Add(Me.PrintCH1)
        Me.detailsPA.Controls.Add(Me.PrintCH2)
        Me.detailsPA.Controls.Add(Me.PrintCH3)
        Me.detailsPA.Controls.Add(Me.PrintCH4)
        Me.detailsPA.Controls.Add(Me.PrintCH7)
        Me.detailsPA.Controls.Add(Me.PrintCH8)
        Me.detailsPA.Controls.Add(Me.PrintCH9)
        Me.detailsPA.Controls.Add(Me.PrintCH10)
        Me.detailsPA.Controls.Add(Me.PrintCH11)
        Me.detailsPA.Controls.Add(Me.PrintCH13)
        Me.detailsPA.Controls.Add(Me.PrintCH14)
        Me.detailsPA.Controls.Add(Me.PrintCH15)
        Me.detailsPA.Controls.Add(Me.PrintCH16)
        Me.detailsPA.Controls.Add(Me.PrintCH17)
        Me.detailsPA.Controls.Add(Me.PrintCH18)
        Me.detailsPA.Controls.Add(Me.PrintCH19)
        Me.detailsPA.Controls.Add(Me.PrintCH20)
        Me.detailsPA.Controls.Add(Me.PrintCH21)
        Me.detailsPA.Controls.Add(Me.PrintCH22)
        Me.detailsPA.Controls.Add(Me.PrintCH23)
        Me.detailsPA.Controls.Add(Me.PrintCH24)
        Me.detailsPA.Controls.Add(Me.PrintCH25)
        Me.detailsPA.Controls.Add(Me.PrintCH26)
        Me.detailsPA.Controls.Add(Me.PrintCH27)
        Me.detailsPA.Controls.Add(Me.kouhi2T5)
        Me.detailsPA.Controls.Add(Me.kouhi2T4)
        Me.detailsPA.Controls.Add(Me.kouhi2T3)
        Me.detailsPA.Controls.Add(Me.kouhi2T2)
        Me.detailsPA.Controls.Add(Me.kouhi2T1)
        Me.detailsPA.Controls.Add(Me.kouhi2T0)
        Me.detailsPA.Controls.Add(Me.PrintCH33)
        Me.detailsPA.Controls.Add(Me.PrintCH32)
        Me.detailsPA.Controls.Add(Me.PrintCH31)
        Me.detailsPA.Controls.Add(Me.PrintCH30)
        Me.detailsPA.Controls.Add(Me.PrintCH29)
        Me.detailsPA.Controls.Add(Me.PrintCH28)
        Me.detailsPA.Controls.Add(Me.PrintCH34)
        Me.detailsPA.Controls.Add(Me.PrintCH35)
        Me.detailsPA.Controls.Add(Me.PrintCH36)
        Me.detailsPA.Controls.Add(Me.PrintCH37)
        Me.detailsPA.Controls.Add(Me.PrintCH38)
        Me.detailsPA.Controls.Add(Me.PrintCH39)
        Me.detailsPA.Controls.Add(Me.ihoT0)
        Me.detailsPA.Controls.Add(Me.ihoT1)
        Me.detailsPA.Controls.Add(Me.ihoT2)
        Me.detailsPA.Controls.Add(Me.ihoT3)
        Me.detailsPA.Controls.Add(Me.ihoT4)
        Me.detailsPA.Controls.Add(Me.ihoT5)
        Me.detailsPA.Controls.Add(Me.PrintCH40)
        Me.detailsPA.Controls.Add(Me.kouhi_2T0)
        Me.detailsPA.Controls.Add(Me.PrintCH41)
        Me.detailsPA.Controls.Add(Me.kouhi_2T1)
        Me.detailsPA.Controls.Add(Me.ocr_offsetCO)
        Me.detailsPA.Controls.Add(Me.detailsT6)
        Me.detailsPA.Controls.Add(Me.kouhi_3T1)
        Me.detailsPA.Controls.Add(Me.kouhi_3T0)
        Me.detailsPA.Controls.Add(Me.kouhi_4T1)
        Me.detailsPA.Controls.Add(Me.kouhi_4T0)
        Me.detailsPA.Controls.Add(Me.kouhi3T0)
        Me.detailsPA.Controls.Add(Me.kouhi4T0)
        Me.detailsPA.Controls.Add(Me.kouhi3T1)
        Me.detailsPA.Controls.Add(Me.kouhi3T2)
        Me.detailsPA.Controls.Add(Me.kouhi3T3)
        Me.detailsPA.Controls.Add(Me.kouhi3T4)
        Me.detailsPA.Controls.Add(Me.kouhi3T5)
        Me.detailsPA.Controls.Add(Me.kouhi4T1)
        Me.detailsPA.Controls.Add(Me.kouhi4T2)
        Me.detailsPA.Controls.Add(Me.kouhi4T3)
        Me.detailsPA.Controls.Add(Me.kouhi4T4)
        Me.detailsPA.Controls.Add(Me.kouhi4T5)
        Me.detailsPA.Controls.Add(Me.doctorL11)
        Me.detailsPA.Controls.Add(Me.kouhi_3L3)
        Me.detailsPA.Controls.Add(Me.kouhi_3L2)
        Me.detailsPA.Controls.Add(Me.kouhi_3L1)
        Me.detailsPA.Controls.Add(Me.insuranceL0)
        Me.detailsPA.Controls.Add(Me.detailsL6)
        Me.detailsPA.Controls.Add(Me.detailsL4)
        Me.detailsPA.Controls.Add(Me.detailsL2)
        Me.detailsPA.Controls.Add(Me.detailsL1)
        Me.detailsPA.Controls.Add(Me.detailsL0)
        Me.detailsPA.Controls.Add(Me.detailsL7)
        Me.detailsPA.Controls.Add(Me.doctorL0)
        Me.detailsPA.Controls.Add(Me.doctorL1)
        Me.detailsPA.Controls.Add(Me.insuranceL1)
        Me.detailsPA.Controls.Add(Me.insuranceL3)
        Me.detailsPA.Controls.Add(Me.insuranceL4)
        Me.detailsPA.Controls.Add(Me.insuranceL5)
        Me.detailsPA.Controls.Add(Me.insuranceL6)
        Me.detailsPA.Controls.Add(Me.detailsL8)
        Me.detailsPA.Controls.Add(Me.kouhi_2L0)
        Me.detailsPA.Controls.Add(Me.kouhi_2L1)
        Me.detailsPA.Controls.Add(Me.kouhi_2L3)
        Me.detailsPA.Controls.Add(Me.doctorL2)
        Me.detailsPA.Controls.Add(Me.doctorL3)
        Me.detailsPA.Controls.Add(Me.doctorL4)
        Me.detailsPA.Controls.Add(Me.doctorL5)
        Me.detailsPA.Controls.Add(Me.doctorL6)
        Me.detailsPA.Controls.Add(Me.doctorL7)
        Me.detailsPA.Controls.Add(Me.doctorL9)
        Me.detailsPA.Controls.Add(Me.doctorL8)
        Me.detailsPA.Controls.Add(Me.insuranceL13)
        Me.detailsPA.Controls.Add(Me.insuranceL14)
        Me.detailsPA.Controls.Add(Me.kouhi_2L4)
        Me.detailsPA.Controls.Add(Me.kouhi_2L7)
        Me.detailsPA.Controls.Add(Me.kouhi_3L0)
        Me.detailsPA.Controls.Add(Me.insuranceL2)
        Me.detailsPA.Controls.Add(Me.wariL)
        Me.detailsPA.Controls.Add(Me.midasiL1)
        Me.detailsPA.Controls.Add(Me.midasiL0)
        Me.detailsPA.Controls.Add(Me.kouhi_2L2)
        Me.detailsPA.Controls.Add(Me.kouhi_2L5)
        Me.detailsPA.Controls.Add(Me.kouhi_2L6)
        Me.detailsPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.detailsPA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.detailsPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.detailsPA.Location = New System.Drawing.Point(0, 26)
        Me.detailsPA.Name = "detailsPA"
        Me.detailsPA.Size = New System.Drawing.Size(1022, 694)
        Me.detailsPA.TabIndex = 172
        Me.detailsPA.TabStop = True
        '
        'insuranceL7
        '
        Me.insuranceL7.BackColor = System.Drawing.Color.Transparent
        Me.insuranceL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.insuranceL7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceL7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insuranceL7.Location = New System.Drawing.Point(352, 126)
        Me.insuranceL7.Name = "insuranceL7"
        Me.insuranceL7.Size = New System.Drawing.Size(14, 12)
        Me.insuranceL7.TabIndex = 215
        Me.insuranceL7.Text = "高"
        Me.insuranceL7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'kouhiT6
        '
        Me.kouhiT6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhiT6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhiT6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhiT6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhiT6.Location = New System.Drawing.Point(362, 124)
        Me.kouhiT6.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhiT6.MaxLength = 0
        Me.kouhiT6.Name = "kouhiT6"
        Me.kouhiT6.Size = New System.Drawing.Size(52, 19)
        Me.kouhiT6.TabIndex = 212
        Me.kouhiT6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T6
        '
        Me.kouhi2T6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T6.Location = New System.Drawing.Point(424, 124)
        Me.kouhi2T6.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi2T6.MaxLength = 0
        Me.kouhi2T6.Name = "kouhi2T6"
        Me.kouhi2T6.Size = New System.Drawing.Size(52, 19)
        Me.kouhi2T6.TabIndex = 211
        Me.kouhi2T6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'detailsDGV
        '
        Me.detailsDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.detailsDGV.Location = New System.Drawing.Point(6, 262)
        Me.detailsDGV.Name = "detailsDGV"
        Me.detailsDGV.RowTemplate.Height = 21
        Me.detailsDGV.Size = New System.Drawing.Size(1004, 410)
        Me.detailsDGV.TabIndex = 210
        '
        'hen_listB
        '
        Me.hen_listB.BackColor = System.Drawing.SystemColors.Control
        Me.hen_listB.Cursor = System.Windows.Forms.Cursors.Default
        Me.hen_listB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hen_listB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hen_listB.Location = New System.Drawing.Point(756, 0)
        Me.hen_listB.Name = "hen_listB"
        Me.hen_listB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hen_listB.Size = New System.Drawing.Size(105, 21)
        Me.hen_listB.TabIndex = 209
        Me.hen_listB.Text = "返戻レセプトリスト"
        Me.hen_listB.UseVisualStyleBackColor = False
        '
        'tuika_endB
        '
        Me.tuika_endB.BackColor = System.Drawing.SystemColors.Control
        Me.tuika_endB.Cursor = System.Windows.Forms.Cursors.Default
        Me.tuika_endB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tuika_endB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tuika_endB.Location = New System.Drawing.Point(862, 0)
        Me.tuika_endB.Name = "tuika_endB"
        Me.tuika_endB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tuika_endB.Size = New System.Drawing.Size(121, 21)
        Me.tuika_endB.TabIndex = 208
        Me.tuika_endB.Text = "レセプト追加の終了"
        Me.tuika_endB.UseVisualStyleBackColor = False
        '
        'det_mediLI
        '
        Me.det_mediLI.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.det_mediLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.det_mediLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.det_mediLI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.det_mediLI.IntegralHeight = False
        Me.det_mediLI.ItemHeight = 12
        Me.det_mediLI.Location = New System.Drawing.Point(604, 196)
        Me.det_mediLI.Name = "det_mediLI"
        Me.det_mediLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.det_mediLI.Size = New System.Drawing.Size(410, 61)
        Me.det_mediLI.TabIndex = 207
        '
        'det_custLI
        '
        Me.det_custLI.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.det_custLI.ColumnWidth = 100
        Me.det_custLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.det_custLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.det_custLI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.det_custLI.IntegralHeight = False
        Me.det_custLI.ItemHeight = 12
        Me.det_custLI.Location = New System.Drawing.Point(604, 20)
        Me.det_custLI.MultiColumn = True
        Me.det_custLI.Name = "det_custLI"
        Me.det_custLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.det_custLI.Size = New System.Drawing.Size(410, 163)
        Me.det_custLI.TabIndex = 206
        '
        'hen_hoken_changeB
        '
        Me.hen_hoken_changeB.BackColor = System.Drawing.SystemColors.Control
        Me.hen_hoken_changeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.hen_hoken_changeB.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hen_hoken_changeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hen_hoken_changeB.Location = New System.Drawing.Point(2, 80)
        Me.hen_hoken_changeB.Name = "hen_hoken_changeB"
        Me.hen_hoken_changeB.Size = New System.Drawing.Size(38, 32)
        Me.hen_hoken_changeB.TabIndex = 191
        Me.hen_hoken_changeB.Text = "保険変更"
        Me.hen_hoken_changeB.UseVisualStyleBackColor = False
        '
        'detailsT7
        '
        Me.detailsT7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.detailsT7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.detailsT7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.detailsT7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.detailsT7.Location = New System.Drawing.Point(78, 136)
        Me.detailsT7.Margin = New System.Windows.Forms.Padding(0)
        Me.detailsT7.MaxLength = 0
        Me.detailsT7.Multiline = True
        Me.detailsT7.Name = "detailsT7"
        Me.detailsT7.Size = New System.Drawing.Size(80, 18)
        Me.detailsT7.TabIndex = 189
        '
        'insuranceT0
        '
        Me.insuranceT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insuranceT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insuranceT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.insuranceT0.Location = New System.Drawing.Point(476, 144)
        Me.insuranceT0.Margin = New System.Windows.Forms.Padding(0)
        Me.insuranceT0.MaxLength = 0
        Me.insuranceT0.Name = "insuranceT0"
        Me.insuranceT0.Size = New System.Drawing.Size(52, 19)
        Me.insuranceT0.TabIndex = 131
        Me.insuranceT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'detailsT0
        '
        Me.detailsT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.detailsT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.detailsT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.detailsT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.detailsT0.Location = New System.Drawing.Point(78, 6)
        Me.detailsT0.Margin = New System.Windows.Forms.Padding(0)
        Me.detailsT0.MaxLength = 0
        Me.detailsT0.Multiline = True
        Me.detailsT0.Name = "detailsT0"
        Me.detailsT0.Size = New System.Drawing.Size(93, 18)
        Me.detailsT0.TabIndex = 130
        '
        'detailsT1
        '
        Me.detailsT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.detailsT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.detailsT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.detailsT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.detailsT1.Location = New System.Drawing.Point(78, 24)
        Me.detailsT1.Margin = New System.Windows.Forms.Padding(0)
        Me.detailsT1.MaxLength = 0
        Me.detailsT1.Multiline = True
        Me.detailsT1.Name = "detailsT1"
        Me.detailsT1.Size = New System.Drawing.Size(93, 18)
        Me.detailsT1.TabIndex = 129
        '
        'detailsT2
        '
        Me.detailsT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.detailsT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.detailsT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.detailsT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.detailsT2.Location = New System.Drawing.Point(78, 42)
        Me.detailsT2.Margin = New System.Windows.Forms.Padding(0)
        Me.detailsT2.MaxLength = 0
        Me.detailsT2.Multiline = True
        Me.detailsT2.Name = "detailsT2"
        Me.detailsT2.Size = New System.Drawing.Size(80, 18)
        Me.detailsT2.TabIndex = 128
        '
        'detailsT3
        '
        Me.detailsT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.detailsT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.detailsT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.detailsT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.detailsT3.Location = New System.Drawing.Point(78, 60)
        Me.detailsT3.Margin = New System.Windows.Forms.Padding(0)
        Me.detailsT3.MaxLength = 0
        Me.detailsT3.Multiline = True
        Me.detailsT3.Name = "detailsT3"
        Me.detailsT3.Size = New System.Drawing.Size(80, 18)
        Me.detailsT3.TabIndex = 127
        '
        'detailsT4
        '
        Me.detailsT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.detailsT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.detailsT4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.detailsT4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.detailsT4.Location = New System.Drawing.Point(78, 78)
        Me.detailsT4.Margin = New System.Windows.Forms.Padding(0)
        Me.detailsT4.MaxLength = 0
        Me.detailsT4.Multiline = True
        Me.detailsT4.Name = "detailsT4"
        Me.detailsT4.Size = New System.Drawing.Size(80, 18)
        Me.detailsT4.TabIndex = 126
        '
        'detailsT5
        '
        Me.detailsT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.detailsT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.detailsT5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.detailsT5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.detailsT5.Location = New System.Drawing.Point(78, 96)
        Me.detailsT5.Margin = New System.Windows.Forms.Padding(0)
        Me.detailsT5.MaxLength = 0
        Me.detailsT5.Multiline = True
        Me.detailsT5.Name = "detailsT5"
        Me.detailsT5.Size = New System.Drawing.Size(80, 18)
        Me.detailsT5.TabIndex = 125
        '
        'doctorT0
        '
        Me.doctorT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.doctorT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doctorT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctorT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.doctorT0.Location = New System.Drawing.Point(173, 24)
        Me.doctorT0.Margin = New System.Windows.Forms.Padding(0)
        Me.doctorT0.MaxLength = 0
        Me.doctorT0.Multiline = True
        Me.doctorT0.Name = "doctorT0"
        Me.doctorT0.Size = New System.Drawing.Size(178, 18)
        Me.doctorT0.TabIndex = 124
        '
        'doctorT1
        '
        Me.doctorT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.doctorT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doctorT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctorT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.doctorT1.Location = New System.Drawing.Point(175, 59)
        Me.doctorT1.Margin = New System.Windows.Forms.Padding(0)
        Me.doctorT1.MaxLength = 0
        Me.doctorT1.Multiline = True
        Me.doctorT1.Name = "doctorT1"
        Me.doctorT1.Size = New System.Drawing.Size(80, 18)
        Me.doctorT1.TabIndex = 123
        '
        'doctorT2
        '
        Me.doctorT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.doctorT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doctorT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctorT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.doctorT2.Location = New System.Drawing.Point(175, 77)
        Me.doctorT2.Margin = New System.Windows.Forms.Padding(0)
        Me.doctorT2.MaxLength = 0
        Me.doctorT2.Multiline = True
        Me.doctorT2.Name = "doctorT2"
        Me.doctorT2.Size = New System.Drawing.Size(80, 18)
        Me.doctorT2.TabIndex = 122
        '
        'doctorT3
        '
        Me.doctorT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.doctorT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doctorT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctorT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.doctorT3.Location = New System.Drawing.Point(175, 95)
        Me.doctorT3.Margin = New System.Windows.Forms.Padding(0)
        Me.doctorT3.MaxLength = 0
        Me.doctorT3.Multiline = True
        Me.doctorT3.Name = "doctorT3"
        Me.doctorT3.Size = New System.Drawing.Size(80, 18)
        Me.doctorT3.TabIndex = 121
        '
        'doctorT4
        '
        Me.doctorT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.doctorT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doctorT4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctorT4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.doctorT4.Location = New System.Drawing.Point(175, 113)
        Me.doctorT4.Margin = New System.Windows.Forms.Padding(0)
        Me.doctorT4.MaxLength = 0
        Me.doctorT4.Multiline = True
        Me.doctorT4.Name = "doctorT4"
        Me.doctorT4.Size = New System.Drawing.Size(80, 18)
        Me.doctorT4.TabIndex = 120
        '
        'doctorT5
        '
        Me.doctorT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.doctorT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doctorT5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctorT5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.doctorT5.Location = New System.Drawing.Point(268, 59)
        Me.doctorT5.Margin = New System.Windows.Forms.Padding(0)
        Me.doctorT5.MaxLength = 0
        Me.doctorT5.Multiline = True
        Me.doctorT5.Name = "doctorT5"
        Me.doctorT5.Size = New System.Drawing.Size(83, 18)
        Me.doctorT5.TabIndex = 119
        '
        'insuranceT1
        '
        Me.insuranceT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insuranceT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insuranceT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.insuranceT1.Location = New System.Drawing.Point(476, 162)
        Me.insuranceT1.Margin = New System.Windows.Forms.Padding(0)
        Me.insuranceT1.MaxLength = 0
        Me.insuranceT1.Name = "insuranceT1"
        Me.insuranceT1.Size = New System.Drawing.Size(52, 19)
        Me.insuranceT1.TabIndex = 118
        Me.insuranceT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'insuranceT2
        '
        Me.insuranceT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insuranceT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insuranceT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.insuranceT2.Location = New System.Drawing.Point(476, 180)
        Me.insuranceT2.Margin = New System.Windows.Forms.Padding(0)
        Me.insuranceT2.MaxLength = 0
        Me.insuranceT2.Name = "insuranceT2"
        Me.insuranceT2.Size = New System.Drawing.Size(52, 19)
        Me.insuranceT2.TabIndex = 117
        Me.insuranceT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'insuranceT3
        '
        Me.insuranceT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insuranceT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insuranceT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.insuranceT3.Location = New System.Drawing.Point(476, 198)
        Me.insuranceT3.Margin = New System.Windows.Forms.Padding(0)
        Me.insuranceT3.MaxLength = 0
        Me.insuranceT3.Name = "insuranceT3"
        Me.insuranceT3.Size = New System.Drawing.Size(52, 19)
        Me.insuranceT3.TabIndex = 116
        Me.insuranceT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'insuranceT4
        '
        Me.insuranceT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insuranceT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insuranceT4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceT4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.insuranceT4.Location = New System.Drawing.Point(454, 216)
        Me.insuranceT4.Margin = New System.Windows.Forms.Padding(0)
        Me.insuranceT4.MaxLength = 0
        Me.insuranceT4.Name = "insuranceT4"
        Me.insuranceT4.Size = New System.Drawing.Size(75, 19)
        Me.insuranceT4.TabIndex = 115
        '
        'insuranceT5
        '
        Me.insuranceT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insuranceT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insuranceT5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceT5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.insuranceT5.Location = New System.Drawing.Point(400, 234)
        Me.insuranceT5.Margin = New System.Windows.Forms.Padding(0)
        Me.insuranceT5.MaxLength = 0
        Me.insuranceT5.Name = "insuranceT5"
        Me.insuranceT5.Size = New System.Drawing.Size(130, 19)
        Me.insuranceT5.TabIndex = 114
        '
        'detailsT8
        '
        Me.detailsT8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.detailsT8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.detailsT8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.detailsT8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.detailsT8.Location = New System.Drawing.Point(210, 134)
        Me.detailsT8.Margin = New System.Windows.Forms.Padding(0)
        Me.detailsT8.MaxLength = 0
        Me.detailsT8.Multiline = True
        Me.detailsT8.Name = "detailsT8"
        Me.detailsT8.Size = New System.Drawing.Size(142, 18)
        Me.detailsT8.TabIndex = 113
        '
        'kouhi_1T0
        '
        Me.kouhi_1T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouhi_1T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi_1T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_1T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhi_1T0.Location = New System.Drawing.Point(68, 180)
        Me.kouhi_1T0.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi_1T0.MaxLength = 0
        Me.kouhi_1T0.Multiline = True
        Me.kouhi_1T0.Name = "kouhi_1T0"
        Me.kouhi_1T0.Size = New System.Drawing.Size(72, 18)
        Me.kouhi_1T0.TabIndex = 112
        '
        'kouhi_1T1
        '
        Me.kouhi_1T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouhi_1T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi_1T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_1T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhi_1T1.Location = New System.Drawing.Point(68, 198)
        Me.kouhi_1T1.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi_1T1.MaxLength = 0
        Me.kouhi_1T1.Multiline = True
        Me.kouhi_1T1.Name = "kouhi_1T1"
        Me.kouhi_1T1.Size = New System.Drawing.Size(72, 18)
        Me.kouhi_1T1.TabIndex = 111
        '
        'kouhiT0
        '
        Me.kouhiT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhiT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhiT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhiT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhiT0.Location = New System.Drawing.Point(362, 16)
        Me.kouhiT0.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhiT0.MaxLength = 0
        Me.kouhiT0.Name = "kouhiT0"
        Me.kouhiT0.Size = New System.Drawing.Size(52, 19)
        Me.kouhiT0.TabIndex = 110
        Me.kouhiT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhiT1
        '
        Me.kouhiT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhiT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhiT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhiT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhiT1.Location = New System.Drawing.Point(362, 34)
        Me.kouhiT1.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhiT1.MaxLength = 0
        Me.kouhiT1.Name = "kouhiT1"
        Me.kouhiT1.Size = New System.Drawing.Size(52, 19)
        Me.kouhiT1.TabIndex = 109
        Me.kouhiT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhiT2
        '
        Me.kouhiT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhiT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhiT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhiT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhiT2.Location = New System.Drawing.Point(362, 52)
        Me.kouhiT2.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhiT2.MaxLength = 0
        Me.kouhiT2.Name = "kouhiT2"
        Me.kouhiT2.Size = New System.Drawing.Size(52, 19)
        Me.kouhiT2.TabIndex = 108
        Me.kouhiT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhiT3
        '
        Me.kouhiT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhiT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhiT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhiT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhiT3.Location = New System.Drawing.Point(362, 70)
        Me.kouhiT3.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhiT3.MaxLength = 0
        Me.kouhiT3.Name = "kouhiT3"
        Me.kouhiT3.Size = New System.Drawing.Size(52, 19)
        Me.kouhiT3.TabIndex = 107
        Me.kouhiT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhiT4
        '
        Me.kouhiT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhiT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhiT4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhiT4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhiT4.Location = New System.Drawing.Point(362, 88)
        Me.kouhiT4.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhiT4.MaxLength = 0
        Me.kouhiT4.Name = "kouhiT4"
        Me.kouhiT4.Size = New System.Drawing.Size(52, 19)
        Me.kouhiT4.TabIndex = 106
        Me.kouhiT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhiT5
        '
        Me.kouhiT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhiT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhiT5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhiT5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhiT5.Location = New System.Drawing.Point(362, 106)
        Me.kouhiT5.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhiT5.MaxLength = 0
        Me.kouhiT5.Name = "kouhiT5"
        Me.kouhiT5.Size = New System.Drawing.Size(52, 19)
        Me.kouhiT5.TabIndex = 105
        Me.kouhiT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'doctorT6
        '
        Me.doctorT6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.doctorT6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doctorT6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctorT6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.doctorT6.Location = New System.Drawing.Point(268, 77)
        Me.doctorT6.Margin = New System.Windows.Forms.Padding(0)
        Me.doctorT6.MaxLength = 0
        Me.doctorT6.Multiline = True
        Me.doctorT6.Name = "doctorT6"
        Me.doctorT6.Size = New System.Drawing.Size(83, 18)
        Me.doctorT6.TabIndex = 104
        '
        'doctorT7
        '
        Me.doctorT7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.doctorT7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doctorT7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctorT7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.doctorT7.Location = New System.Drawing.Point(268, 95)
        Me.doctorT7.Margin = New System.Windows.Forms.Padding(0)
        Me.doctorT7.MaxLength = 0
        Me.doctorT7.Multiline = True
        Me.doctorT7.Name = "doctorT7"
        Me.doctorT7.Size = New System.Drawing.Size(83, 18)
        Me.doctorT7.TabIndex = 103
        '
        'doctorT8
        '
        Me.doctorT8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.doctorT8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doctorT8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctorT8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.doctorT8.Location = New System.Drawing.Point(268, 113)
        Me.doctorT8.Margin = New System.Windows.Forms.Padding(0)
        Me.doctorT8.MaxLength = 0
        Me.doctorT8.Multiline = True
        Me.doctorT8.Name = "doctorT8"
        Me.doctorT8.Size = New System.Drawing.Size(83, 18)
        Me.doctorT8.TabIndex = 102
        '
        'PrintCH0
        '
        Me.PrintCH0.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH0.Checked = True
        Me.PrintCH0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH0.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH0.Location = New System.Drawing.Point(68, 6)
        Me.PrintCH0.Name = "PrintCH0"
        Me.PrintCH0.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH0.TabIndex = 101
        Me.PrintCH0.UseVisualStyleBackColor = False
        '
        'PrintCH1
        '
        Me.PrintCH1.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH1.Checked = True
        Me.PrintCH1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH1.Location = New System.Drawing.Point(68, 25)
        Me.PrintCH1.Name = "PrintCH1"
        Me.PrintCH1.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH1.TabIndex = 100
        Me.PrintCH1.UseVisualStyleBackColor = False
        '
        'PrintCH2
        '
        Me.PrintCH2.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH2.Checked = True
        Me.PrintCH2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH2.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH2.Location = New System.Drawing.Point(68, 43)
        Me.PrintCH2.Name = "PrintCH2"
        Me.PrintCH2.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH2.TabIndex = 99
        Me.PrintCH2.UseVisualStyleBackColor = False
        '
        'PrintCH3
        '
        Me.PrintCH3.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH3.Checked = True
        Me.PrintCH3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH3.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH3.Location = New System.Drawing.Point(68, 61)
        Me.PrintCH3.Name = "PrintCH3"
        Me.PrintCH3.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH3.TabIndex = 98
        Me.PrintCH3.UseVisualStyleBackColor = False
        '
        'PrintCH4
        '
        Me.PrintCH4.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH4.Checked = True
        Me.PrintCH4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH4.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH4.Location = New System.Drawing.Point(68, 79)
        Me.PrintCH4.Name = "PrintCH4"
        Me.PrintCH4.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH4.TabIndex = 97
        Me.PrintCH4.UseVisualStyleBackColor = False
        '
        'PrintCH7
        '
        Me.PrintCH7.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH7.Checked = True
        Me.PrintCH7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH7.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH7.Location = New System.Drawing.Point(68, 116)
        Me.PrintCH7.Name = "PrintCH7"
        Me.PrintCH7.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH7.TabIndex = 96
        Me.PrintCH7.UseVisualStyleBackColor = False
        '
        'PrintCH8
        '
        Me.PrintCH8.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH8.Checked = True
        Me.PrintCH8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH8.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH8.Location = New System.Drawing.Point(200, 134)
        Me.PrintCH8.Name = "PrintCH8"
        Me.PrintCH8.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH8.TabIndex = 95
        Me.PrintCH8.UseVisualStyleBackColor = False
        '
        'PrintCH9
        '
        Me.PrintCH9.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH9.Checked = True
        Me.PrintCH9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH9.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH9.Location = New System.Drawing.Point(238, 10)
        Me.PrintCH9.Name = "PrintCH9"
        Me.PrintCH9.Size = New System.Drawing.Size(11, 10)
        Me.PrintCH9.TabIndex = 94
        Me.PrintCH9.UseVisualStyleBackColor = False
        '
        'PrintCH10
        '
        Me.PrintCH10.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH10.Checked = True
        Me.PrintCH10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH10.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH10.Location = New System.Drawing.Point(466, 144)
        Me.PrintCH10.Name = "PrintCH10"
        Me.PrintCH10.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH10.TabIndex = 93
        Me.PrintCH10.UseVisualStyleBackColor = False
        '
        'PrintCH11
        '
        Me.PrintCH11.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH11.Checked = True
        Me.PrintCH11.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH11.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH11.Location = New System.Drawing.Point(466, 162)
        Me.PrintCH11.Name = "PrintCH11"
        Me.PrintCH11.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH11.TabIndex = 92
        Me.PrintCH11.UseVisualStyleBackColor = False
        '
        'PrintCH13
        '
        Me.PrintCH13.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH13.Checked = True
        Me.PrintCH13.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH13.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH13.Location = New System.Drawing.Point(466, 180)
        Me.PrintCH13.Name = "PrintCH13"
        Me.PrintCH13.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH13.TabIndex = 91
        Me.PrintCH13.UseVisualStyleBackColor = False
        '
        'PrintCH14
        '
        Me.PrintCH14.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH14.Checked = True
        Me.PrintCH14.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH14.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH14.Location = New System.Drawing.Point(466, 198)
        Me.PrintCH14.Name = "PrintCH14"
        Me.PrintCH14.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH14.TabIndex = 90
        Me.PrintCH14.UseVisualStyleBackColor = False
        '
        'PrintCH15
        '
        Me.PrintCH15.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH15.Checked = True
        Me.PrintCH15.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH15.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH15.Location = New System.Drawing.Point(442, 216)
        Me.PrintCH15.Name = "PrintCH15"
        Me.PrintCH15.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH15.TabIndex = 89
        Me.PrintCH15.UseVisualStyleBackColor = False
        '
        'PrintCH16
        '
        Me.PrintCH16.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH16.Checked = True
        Me.PrintCH16.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH16.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH16.Location = New System.Drawing.Point(390, 234)
        Me.PrintCH16.Name = "PrintCH16"
        Me.PrintCH16.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH16.TabIndex = 88
        Me.PrintCH16.UseVisualStyleBackColor = False
        '
        'PrintCH17
        '
        Me.PrintCH17.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH17.Checked = True
        Me.PrintCH17.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH17.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH17.Location = New System.Drawing.Point(58, 186)
        Me.PrintCH17.Name = "PrintCH17"
        Me.PrintCH17.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH17.TabIndex = 87
        Me.PrintCH17.UseVisualStyleBackColor = False
        '
        'PrintCH18
        '
        Me.PrintCH18.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH18.Checked = True
        Me.PrintCH18.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH18.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH18.Location = New System.Drawing.Point(58, 204)
        Me.PrintCH18.Name = "PrintCH18"
        Me.PrintCH18.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH18.TabIndex = 86
        Me.PrintCH18.UseVisualStyleBackColor = False
        '
        'PrintCH19
        '
        Me.PrintCH19.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH19.Checked = True
        Me.PrintCH19.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH19.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH19.Location = New System.Drawing.Point(352, 18)
        Me.PrintCH19.Name = "PrintCH19"
        Me.PrintCH19.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH19.TabIndex = 85
        Me.PrintCH19.UseVisualStyleBackColor = False
        '
        'PrintCH20
        '
        Me.PrintCH20.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH20.Checked = True
        Me.PrintCH20.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH20.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH20.Location = New System.Drawing.Point(352, 36)
        Me.PrintCH20.Name = "PrintCH20"
        Me.PrintCH20.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH20.TabIndex = 84
        Me.PrintCH20.UseVisualStyleBackColor = False
        '
        'PrintCH21
        '
        Me.PrintCH21.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH21.Checked = True
        Me.PrintCH21.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH21.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH21.Location = New System.Drawing.Point(352, 54)
        Me.PrintCH21.Name = "PrintCH21"
        Me.PrintCH21.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH21.TabIndex = 83
        Me.PrintCH21.UseVisualStyleBackColor = False
        '
        'PrintCH22
        '
        Me.PrintCH22.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH22.Checked = True
        Me.PrintCH22.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH22.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH22.Location = New System.Drawing.Point(352, 72)
        Me.PrintCH22.Name = "PrintCH22"
        Me.PrintCH22.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH22.TabIndex = 82
        Me.PrintCH22.UseVisualStyleBackColor = False
        '
        'PrintCH23
        '
        Me.PrintCH23.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH23.Checked = True
        Me.PrintCH23.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH23.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH23.Location = New System.Drawing.Point(352, 90)
        Me.PrintCH23.Name = "PrintCH23"
        Me.PrintCH23.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH23.TabIndex = 81
        Me.PrintCH23.UseVisualStyleBackColor = False
        '
        'PrintCH24
        '
        Me.PrintCH24.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH24.Checked = True
        Me.PrintCH24.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH24.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH24.Location = New System.Drawing.Point(352, 108)
        Me.PrintCH24.Name = "PrintCH24"
        Me.PrintCH24.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH24.TabIndex = 80
        Me.PrintCH24.UseVisualStyleBackColor = False
        '
        'PrintCH25
        '
        Me.PrintCH25.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH25.Checked = True
        Me.PrintCH25.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH25.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH25.Location = New System.Drawing.Point(116, 228)
        Me.PrintCH25.Name = "PrintCH25"
        Me.PrintCH25.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH25.TabIndex = 79
        Me.PrintCH25.UseVisualStyleBackColor = False
        '
        'PrintCH26
        '
        Me.PrintCH26.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH26.Checked = True
        Me.PrintCH26.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH26.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH26.Location = New System.Drawing.Point(214, 46)
        Me.PrintCH26.Name = "PrintCH26"
        Me.PrintCH26.Size = New System.Drawing.Size(11, 10)
        Me.PrintCH26.TabIndex = 78
        Me.PrintCH26.UseVisualStyleBackColor = False
        '
        'PrintCH27
        '
        Me.PrintCH27.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH27.Checked = True
        Me.PrintCH27.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH27.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH27.Location = New System.Drawing.Point(116, 242)
        Me.PrintCH27.Name = "PrintCH27"
        Me.PrintCH27.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH27.TabIndex = 77
        Me.PrintCH27.UseVisualStyleBackColor = False
        '
        'kouhi2T5
        '
        Me.kouhi2T5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T5.Location = New System.Drawing.Point(424, 106)
        Me.kouhi2T5.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi2T5.MaxLength = 0
        Me.kouhi2T5.Name = "kouhi2T5"
        Me.kouhi2T5.Size = New System.Drawing.Size(52, 19)
        Me.kouhi2T5.TabIndex = 76
        Me.kouhi2T5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T4
        '
        Me.kouhi2T4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T4.Location = New System.Drawing.Point(424, 88)
        Me.kouhi2T4.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi2T4.MaxLength = 0
        Me.kouhi2T4.Name = "kouhi2T4"
        Me.kouhi2T4.Size = New System.Drawing.Size(52, 19)
        Me.kouhi2T4.TabIndex = 75
        Me.kouhi2T4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T3
        '
        Me.kouhi2T3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T3.Location = New System.Drawing.Point(424, 70)
        Me.kouhi2T3.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi2T3.MaxLength = 0
        Me.kouhi2T3.Name = "kouhi2T3"
        Me.kouhi2T3.Size = New System.Drawing.Size(52, 19)
        Me.kouhi2T3.TabIndex = 74
        Me.kouhi2T3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T2
        '
        Me.kouhi2T2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T2.Location = New System.Drawing.Point(424, 52)
        Me.kouhi2T2.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi2T2.MaxLength = 0
        Me.kouhi2T2.Name = "kouhi2T2"
        Me.kouhi2T2.Size = New System.Drawing.Size(52, 19)
        Me.kouhi2T2.TabIndex = 73
        Me.kouhi2T2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T1
        '
        Me.kouhi2T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T1.Location = New System.Drawing.Point(424, 34)
        Me.kouhi2T1.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi2T1.MaxLength = 0
        Me.kouhi2T1.Name = "kouhi2T1"
        Me.kouhi2T1.Size = New System.Drawing.Size(52, 19)
        Me.kouhi2T1.TabIndex = 72
        Me.kouhi2T1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T0
        '
        Me.kouhi2T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T0.Location = New System.Drawing.Point(424, 16)
        Me.kouhi2T0.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi2T0.MaxLength = 0
        Me.kouhi2T0.Name = "kouhi2T0"
        Me.kouhi2T0.Size = New System.Drawing.Size(52, 19)
        Me.kouhi2T0.TabIndex = 71
        Me.kouhi2T0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrintCH33
        '
        Me.PrintCH33.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH33.Checked = True
        Me.PrintCH33.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH33.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH33.Location = New System.Drawing.Point(414, 108)
        Me.PrintCH33.Name = "PrintCH33"
        Me.PrintCH33.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH33.TabIndex = 70
        Me.PrintCH33.UseVisualStyleBackColor = False
        '
        'PrintCH32
        '
        Me.PrintCH32.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH32.Checked = True
        Me.PrintCH32.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH32.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH32.Location = New System.Drawing.Point(414, 90)
        Me.PrintCH32.Name = "PrintCH32"
        Me.PrintCH32.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH32.TabIndex = 69
        Me.PrintCH32.UseVisualStyleBackColor = False
        '
        'PrintCH31
        '
        Me.PrintCH31.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH31.Checked = True
        Me.PrintCH31.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH31.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH31.Location = New System.Drawing.Point(414, 72)
        Me.PrintCH31.Name = "PrintCH31"
        Me.PrintCH31.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH31.TabIndex = 68
        Me.PrintCH31.UseVisualStyleBackColor = False
        '
        'PrintCH30
        '
        Me.PrintCH30.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH30.Checked = True
        Me.PrintCH30.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH30.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH30.Location = New System.Drawing.Point(414, 54)
        Me.PrintCH30.Name = "PrintCH30"
        Me.PrintCH30.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH30.TabIndex = 67
        Me.PrintCH30.UseVisualStyleBackColor = False
        '
        'PrintCH29
        '
        Me.PrintCH29.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH29.Checked = True
        Me.PrintCH29.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH29.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH29.Location = New System.Drawing.Point(414, 36)
        Me.PrintCH29.Name = "PrintCH29"
        Me.PrintCH29.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH29.TabIndex = 66
        Me.PrintCH29.UseVisualStyleBackColor = False
        '
        'PrintCH28
        '
        Me.PrintCH28.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH28.Checked = True
        Me.PrintCH28.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH28.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH28.Location = New System.Drawing.Point(414, 18)
        Me.PrintCH28.Name = "PrintCH28"
        Me.PrintCH28.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH28.TabIndex = 65
        Me.PrintCH28.UseVisualStyleBackColor = False
        '
        'PrintCH34
        '
        Me.PrintCH34.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH34.Checked = True
        Me.PrintCH34.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH34.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH34.Location = New System.Drawing.Point(534, 144)
        Me.PrintCH34.Name = "PrintCH34"
        Me.PrintCH34.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH34.TabIndex = 64
        Me.PrintCH34.UseVisualStyleBackColor = False
        '
        'PrintCH35
        '
        Me.PrintCH35.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH35.Checked = True
        Me.PrintCH35.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH35.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH35.Location = New System.Drawing.Point(534, 162)
        Me.PrintCH35.Name = "PrintCH35"
        Me.PrintCH35.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH35.TabIndex = 63
        Me.PrintCH35.UseVisualStyleBackColor = False
        '
        'PrintCH36
        '
        Me.PrintCH36.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH36.Checked = True
        Me.PrintCH36.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH36.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH36.Location = New System.Drawing.Point(534, 180)
        Me.PrintCH36.Name = "PrintCH36"
        Me.PrintCH36.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH36.TabIndex = 62
        Me.PrintCH36.UseVisualStyleBackColor = False
        '
        'PrintCH37
        '
        Me.PrintCH37.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH37.Checked = True
        Me.PrintCH37.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH37.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH37.Location = New System.Drawing.Point(534, 198)
        Me.PrintCH37.Name = "PrintCH37"
        Me.PrintCH37.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH37.TabIndex = 61
        Me.PrintCH37.UseVisualStyleBackColor = False
        '
        'PrintCH38
        '
        Me.PrintCH38.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH38.Checked = True
        Me.PrintCH38.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH38.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH38.Location = New System.Drawing.Point(534, 216)
        Me.PrintCH38.Name = "PrintCH38"
        Me.PrintCH38.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH38.TabIndex = 60
        Me.PrintCH38.UseVisualStyleBackColor = False
        '
        'PrintCH39
        '
        Me.PrintCH39.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH39.Checked = True
        Me.PrintCH39.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH39.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH39.Location = New System.Drawing.Point(534, 234)
        Me.PrintCH39.Name = "PrintCH39"
        Me.PrintCH39.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH39.TabIndex = 59
        Me.PrintCH39.UseVisualStyleBackColor = False
        '
        'ihoT0
        '
        Me.ihoT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ihoT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ihoT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ihoT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ihoT0.Location = New System.Drawing.Point(544, 144)
        Me.ihoT0.Margin = New System.Windows.Forms.Padding(0)
        Me.ihoT0.MaxLength = 0
        Me.ihoT0.Name = "ihoT0"
        Me.ihoT0.Size = New System.Drawing.Size(52, 19)
        Me.ihoT0.TabIndex = 58
        Me.ihoT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ihoT1
        '
        Me.ihoT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ihoT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ihoT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ihoT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ihoT1.Location = New System.Drawing.Point(544, 162)
        Me.ihoT1.Margin = New System.Windows.Forms.Padding(0)
        Me.ihoT1.MaxLength = 0
        Me.ihoT1.Name = "ihoT1"
        Me.ihoT1.Size = New System.Drawing.Size(52, 19)
        Me.ihoT1.TabIndex = 57
        Me.ihoT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ihoT2
        '
        Me.ihoT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ihoT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ihoT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ihoT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ihoT2.Location = New System.Drawing.Point(544, 180)
        Me.ihoT2.Margin = New System.Windows.Forms.Padding(0)
        Me.ihoT2.MaxLength = 0
        Me.ihoT2.Name = "ihoT2"
        Me.ihoT2.Size = New System.Drawing.Size(52, 19)
        Me.ihoT2.TabIndex = 56
        Me.ihoT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ihoT3
        '
        Me.ihoT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ihoT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ihoT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ihoT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ihoT3.Location = New System.Drawing.Point(544, 198)
        Me.ihoT3.Margin = New System.Windows.Forms.Padding(0)
        Me.ihoT3.MaxLength = 0
        Me.ihoT3.Name = "ihoT3"
        Me.ihoT3.Size = New System.Drawing.Size(52, 19)
        Me.ihoT3.TabIndex = 55
        Me.ihoT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ihoT4
        '
        Me.ihoT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ihoT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ihoT4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ihoT4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ihoT4.Location = New System.Drawing.Point(544, 216)
        Me.ihoT4.Margin = New System.Windows.Forms.Padding(0)
        Me.ihoT4.MaxLength = 0
        Me.ihoT4.Name = "ihoT4"
        Me.ihoT4.Size = New System.Drawing.Size(52, 19)
        Me.ihoT4.TabIndex = 54
        Me.ihoT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ihoT5
        '
        Me.ihoT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ihoT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ihoT5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ihoT5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ihoT5.Location = New System.Drawing.Point(544, 234)
        Me.ihoT5.Margin = New System.Windows.Forms.Padding(0)
        Me.ihoT5.MaxLength = 0
        Me.ihoT5.Name = "ihoT5"
        Me.ihoT5.Size = New System.Drawing.Size(52, 19)
        Me.ihoT5.TabIndex = 53
        Me.ihoT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PrintCH40
        '
        Me.PrintCH40.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH40.Checked = True
        Me.PrintCH40.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH40.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH40.Location = New System.Drawing.Point(144, 186)
        Me.PrintCH40.Name = "PrintCH40"
        Me.PrintCH40.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH40.TabIndex = 52
        Me.PrintCH40.UseVisualStyleBackColor = False
        '
        'kouhi_2T0
        '
        Me.kouhi_2T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouhi_2T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi_2T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_2T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhi_2T0.Location = New System.Drawing.Point(154, 180)
        Me.kouhi_2T0.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi_2T0.MaxLength = 0
        Me.kouhi_2T0.Multiline = True
        Me.kouhi_2T0.Name = "kouhi_2T0"
        Me.kouhi_2T0.Size = New System.Drawing.Size(72, 18)
        Me.kouhi_2T0.TabIndex = 51
        '
        'PrintCH41
        '
        Me.PrintCH41.BackColor = System.Drawing.SystemColors.Control
        Me.PrintCH41.Checked = True
        Me.PrintCH41.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PrintCH41.Cursor = System.Windows.Forms.Cursors.Default
        Me.PrintCH41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PrintCH41.Location = New System.Drawing.Point(144, 204)
        Me.PrintCH41.Name = "PrintCH41"
        Me.PrintCH41.Size = New System.Drawing.Size(9, 13)
        Me.PrintCH41.TabIndex = 50
        Me.PrintCH41.UseVisualStyleBackColor = False
        '
        'kouhi_2T1
        '
        Me.kouhi_2T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouhi_2T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi_2T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_2T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhi_2T1.Location = New System.Drawing.Point(154, 198)
        Me.kouhi_2T1.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi_2T1.MaxLength = 0
        Me.kouhi_2T1.Multiline = True
        Me.kouhi_2T1.Name = "kouhi_2T1"
        Me.kouhi_2T1.Size = New System.Drawing.Size(72, 18)
        Me.kouhi_2T1.TabIndex = 49
        '
        'ocr_offsetCO
        '
        Me.ocr_offsetCO.BackColor = System.Drawing.SystemColors.Window
        Me.ocr_offsetCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.ocr_offsetCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ocr_offsetCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ocr_offsetCO.Location = New System.Drawing.Point(252, 238)
        Me.ocr_offsetCO.Name = "ocr_offsetCO"
        Me.ocr_offsetCO.Size = New System.Drawing.Size(59, 20)
        Me.ocr_offsetCO.TabIndex = 48
        Me.ocr_offsetCO.Text = "Combo1"
        '
        'detailsT6
        '
        Me.detailsT6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.detailsT6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.detailsT6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.detailsT6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.detailsT6.Location = New System.Drawing.Point(78, 116)
        Me.detailsT6.Margin = New System.Windows.Forms.Padding(0)
        Me.detailsT6.MaxLength = 0
        Me.detailsT6.Name = "detailsT6"
        Me.detailsT6.Size = New System.Drawing.Size(80, 19)
        Me.detailsT6.TabIndex = 47
        '
        'kouhi_3T1
        '
        Me.kouhi_3T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouhi_3T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi_3T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_3T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhi_3T1.Location = New System.Drawing.Point(236, 198)
        Me.kouhi_3T1.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi_3T1.MaxLength = 0
        Me.kouhi_3T1.Multiline = True
        Me.kouhi_3T1.Name = "kouhi_3T1"
        Me.kouhi_3T1.Size = New System.Drawing.Size(72, 18)
        Me.kouhi_3T1.TabIndex = 44
        '
        'kouhi_3T0
        '
        Me.kouhi_3T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouhi_3T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi_3T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_3T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhi_3T0.Location = New System.Drawing.Point(236, 180)
        Me.kouhi_3T0.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi_3T0.MaxLength = 0
        Me.kouhi_3T0.Multiline = True
        Me.kouhi_3T0.Name = "kouhi_3T0"
        Me.kouhi_3T0.Size = New System.Drawing.Size(72, 18)
        Me.kouhi_3T0.TabIndex = 43
        '
        'kouhi_4T1
        '
        Me.kouhi_4T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouhi_4T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi_4T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_4T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhi_4T1.Location = New System.Drawing.Point(318, 198)
        Me.kouhi_4T1.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi_4T1.MaxLength = 0
        Me.kouhi_4T1.Multiline = True
        Me.kouhi_4T1.Name = "kouhi_4T1"
        Me.kouhi_4T1.Size = New System.Drawing.Size(72, 18)
        Me.kouhi_4T1.TabIndex = 42
        '
        'kouhi_4T0
        '
        Me.kouhi_4T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kouhi_4T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi_4T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_4T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kouhi_4T0.Location = New System.Drawing.Point(318, 180)
        Me.kouhi_4T0.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi_4T0.MaxLength = 0
        Me.kouhi_4T0.Multiline = True
        Me.kouhi_4T0.Name = "kouhi_4T0"
        Me.kouhi_4T0.Size = New System.Drawing.Size(72, 18)
        Me.kouhi_4T0.TabIndex = 41
        '
        'kouhi3T0
        '
        Me.kouhi3T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T0.Location = New System.Drawing.Point(484, 16)
        Me.kouhi3T0.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi3T0.MaxLength = 0
        Me.kouhi3T0.Name = "kouhi3T0"
        Me.kouhi3T0.Size = New System.Drawing.Size(52, 19)
        Me.kouhi3T0.TabIndex = 40
        Me.kouhi3T0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T0
        '
        Me.kouhi4T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T0.Location = New System.Drawing.Point(544, 16)
        Me.kouhi4T0.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi4T0.MaxLength = 0
        Me.kouhi4T0.Name = "kouhi4T0"
        Me.kouhi4T0.Size = New System.Drawing.Size(52, 19)
        Me.kouhi4T0.TabIndex = 39
        Me.kouhi4T0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi3T1
        '
        Me.kouhi3T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T1.Location = New System.Drawing.Point(484, 34)
        Me.kouhi3T1.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi3T1.MaxLength = 0
        Me.kouhi3T1.Name = "kouhi3T1"
        Me.kouhi3T1.Size = New System.Drawing.Size(52, 19)
        Me.kouhi3T1.TabIndex = 38
        Me.kouhi3T1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi3T2
        '
        Me.kouhi3T2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T2.Location = New System.Drawing.Point(484, 52)
        Me.kouhi3T2.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi3T2.MaxLength = 0
        Me.kouhi3T2.Name = "kouhi3T2"
        Me.kouhi3T2.Size = New System.Drawing.Size(52, 19)
        Me.kouhi3T2.TabIndex = 37
        Me.kouhi3T2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi3T3
        '
        Me.kouhi3T3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T3.Location = New System.Drawing.Point(484, 70)
        Me.kouhi3T3.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi3T3.MaxLength = 0
        Me.kouhi3T3.Name = "kouhi3T3"
        Me.kouhi3T3.Size = New System.Drawing.Size(52, 19)
        Me.kouhi3T3.TabIndex = 36
        Me.kouhi3T3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi3T4
        '
        Me.kouhi3T4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T4.Location = New System.Drawing.Point(484, 88)
        Me.kouhi3T4.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi3T4.MaxLength = 0
        Me.kouhi3T4.Name = "kouhi3T4"
        Me.kouhi3T4.Size = New System.Drawing.Size(52, 19)
        Me.kouhi3T4.TabIndex = 35
        Me.kouhi3T4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi3T5
        '
        Me.kouhi3T5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi3T5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi3T5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi3T5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi3T5.Location = New System.Drawing.Point(484, 106)
        Me.kouhi3T5.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi3T5.MaxLength = 0
        Me.kouhi3T5.Name = "kouhi3T5"
        Me.kouhi3T5.Size = New System.Drawing.Size(52, 19)
        Me.kouhi3T5.TabIndex = 34
        Me.kouhi3T5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T1
        '
        Me.kouhi4T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T1.Location = New System.Drawing.Point(544, 34)
        Me.kouhi4T1.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi4T1.MaxLength = 0
        Me.kouhi4T1.Name = "kouhi4T1"
        Me.kouhi4T1.Size = New System.Drawing.Size(52, 19)
        Me.kouhi4T1.TabIndex = 33
        Me.kouhi4T1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T2
        '
        Me.kouhi4T2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T2.Location = New System.Drawing.Point(544, 52)
        Me.kouhi4T2.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi4T2.MaxLength = 0
        Me.kouhi4T2.Name = "kouhi4T2"
        Me.kouhi4T2.Size = New System.Drawing.Size(52, 19)
        Me.kouhi4T2.TabIndex = 32
        Me.kouhi4T2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T3
        '
        Me.kouhi4T3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T3.Location = New System.Drawing.Point(544, 70)
        Me.kouhi4T3.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi4T3.MaxLength = 0
        Me.kouhi4T3.Name = "kouhi4T3"
        Me.kouhi4T3.Size = New System.Drawing.Size(52, 19)
        Me.kouhi4T3.TabIndex = 31
        Me.kouhi4T3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T4
        '
        Me.kouhi4T4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T4.Location = New System.Drawing.Point(544, 88)
        Me.kouhi4T4.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi4T4.MaxLength = 0
        Me.kouhi4T4.Name = "kouhi4T4"
        Me.kouhi4T4.Size = New System.Drawing.Size(52, 19)
        Me.kouhi4T4.TabIndex = 30
        Me.kouhi4T4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi4T5
        '
        Me.kouhi4T5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi4T5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi4T5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi4T5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi4T5.Location = New System.Drawing.Point(544, 106)
        Me.kouhi4T5.Margin = New System.Windows.Forms.Padding(0)
        Me.kouhi4T5.MaxLength = 0
        Me.kouhi4T5.Name = "kouhi4T5"
        Me.kouhi4T5.Size = New System.Drawing.Size(52, 19)
        Me.kouhi4T5.TabIndex = 29
        Me.kouhi4T5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'doctorL11
        '
        Me.doctorL11.BackColor = System.Drawing.Color.Transparent
        Me.doctorL11.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorL11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorL11.Location = New System.Drawing.Point(16, 136)
        Me.doctorL11.Name = "doctorL11"
        Me.doctorL11.Size = New System.Drawing.Size(64, 15)
        Me.doctorL11.TabIndex = 190
        Me.doctorL11.Text = "保険請求外"
        '
        'kouhi_3L3
        '
        Me.kouhi_3L3.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_3L3.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_3L3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_3L3.Location = New System.Drawing.Point(318, 166)
        Me.kouhi_3L3.Name = "kouhi_3L3"
        Me.kouhi_3L3.Size = New System.Drawing.Size(41, 14)
        Me.kouhi_3L3.TabIndex = 188
        Me.kouhi_3L3.Text = "公費④"
        '
        'kouhi_3L2
        '
        Me.kouhi_3L2.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_3L2.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_3L2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_3L2.Location = New System.Drawing.Point(236, 166)
        Me.kouhi_3L2.Name = "kouhi_3L2"
        Me.kouhi_3L2.Size = New System.Drawing.Size(41, 14)
        Me.kouhi_3L2.TabIndex = 187
        Me.kouhi_3L2.Text = "公費③"
        '
        'kouhi_3L1
        '
        Me.kouhi_3L1.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_3L1.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_3L1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_3L1.Location = New System.Drawing.Point(154, 166)
        Me.kouhi_3L1.Name = "kouhi_3L1"
        Me.kouhi_3L1.Size = New System.Drawing.Size(41, 14)
        Me.kouhi_3L1.TabIndex = 186
        Me.kouhi_3L1.Text = "公費②"
        '
        'insuranceL0
        '
        Me.insuranceL0.BackColor = System.Drawing.Color.Transparent
        Me.insuranceL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.insuranceL0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insuranceL0.Location = New System.Drawing.Point(408, 144)
        Me.insuranceL0.Name = "insuranceL0"
        Me.insuranceL0.Size = New System.Drawing.Size(56, 13)
        Me.insuranceL0.TabIndex = 170
        Me.insuranceL0.Text = "受付回数"
        Me.insuranceL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'detailsL6
        '
        Me.detailsL6.BackColor = System.Drawing.Color.Transparent
        Me.detailsL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.detailsL6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.detailsL6.Location = New System.Drawing.Point(38, 98)
        Me.detailsL6.Name = "detailsL6"
        Me.detailsL6.Size = New System.Drawing.Size(30, 15)
        Me.detailsL6.TabIndex = 169
        Me.detailsL6.Text = "番号"
        Me.detailsL6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'detailsL4
        '
        Me.detailsL4.BackColor = System.Drawing.Color.Transparent
        Me.detailsL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.detailsL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.detailsL4.Location = New System.Drawing.Point(37, 80)
        Me.detailsL4.Name = "detailsL4"
        Me.detailsL4.Size = New System.Drawing.Size(31, 15)
        Me.detailsL4.TabIndex = 168
        Me.detailsL4.Text = "記号"
        Me.detailsL4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'detailsL2
        '
        Me.detailsL2.BackColor = System.Drawing.Color.Transparent
        Me.detailsL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.detailsL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.detailsL2.Location = New System.Drawing.Point(1, 62)
        Me.detailsL2.Name = "detailsL2"
        Me.detailsL2.Size = New System.Drawing.Size(65, 15)
        Me.detailsL2.TabIndex = 167
        Me.detailsL2.Text = "保険者番号"
        Me.detailsL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'detailsL1
        '
        Me.detailsL1.BackColor = System.Drawing.Color.Transparent
        Me.detailsL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.detailsL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.detailsL1.Location = New System.Drawing.Point(16, 26)
        Me.detailsL1.Name = "detailsL1"
        Me.detailsL1.Size = New System.Drawing.Size(50, 15)
        Me.detailsL1.TabIndex = 166
        Me.detailsL1.Text = "生年月日"
        Me.detailsL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'detailsL0
        '
        Me.detailsL0.BackColor = System.Drawing.Color.Transparent
        Me.detailsL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.detailsL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.detailsL0.Location = New System.Drawing.Point(12, 8)
        Me.detailsL0.Name = "detailsL0"
        Me.detailsL0.Size = New System.Drawing.Size(54, 15)
        Me.detailsL0.TabIndex = 165
        Me.detailsL0.Text = "保険者名"
        Me.detailsL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'detailsL7
        '
        Me.detailsL7.BackColor = System.Drawing.Color.Transparent
        Me.detailsL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.detailsL7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.detailsL7.Location = New System.Drawing.Point(33, 44)
        Me.detailsL7.Name = "detailsL7"
        Me.detailsL7.Size = New System.Drawing.Size(33, 15)
        Me.detailsL7.TabIndex = 164
        Me.detailsL7.Text = "性別"
        Me.detailsL7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'doctorL0
        '
        Me.doctorL0.BackColor = System.Drawing.Color.Transparent
        Me.doctorL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorL0.Location = New System.Drawing.Point(174, 10)
        Me.doctorL0.Name = "doctorL0"
        Me.doctorL0.Size = New System.Drawing.Size(56, 14)
        Me.doctorL0.TabIndex = 163
        Me.doctorL0.Text = "医療機関"
        '
        'doctorL1
        '
        Me.doctorL1.BackColor = System.Drawing.Color.Transparent
        Me.doctorL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorL1.Location = New System.Drawing.Point(176, 46)
        Me.doctorL1.Name = "doctorL1"
        Me.doctorL1.Size = New System.Drawing.Size(45, 13)
        Me.doctorL1.TabIndex = 162
        Me.doctorL1.Text = "医師名"
        '
        'insuranceL1
        '
        Me.insuranceL1.BackColor = System.Drawing.Color.Transparent
        Me.insuranceL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.insuranceL1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insuranceL1.Location = New System.Drawing.Point(418, 162)
        Me.insuranceL1.Name = "insuranceL1"
        Me.insuranceL1.Size = New System.Drawing.Size(46, 13)
        Me.insuranceL1.TabIndex = 161
        Me.insuranceL1.Text = "請求点"
        Me.insuranceL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insuranceL3
        '
        Me.insuranceL3.BackColor = System.Drawing.Color.Transparent
        Me.insuranceL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.insuranceL3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insuranceL3.Location = New System.Drawing.Point(396, 180)
        Me.insuranceL3.Name = "insuranceL3"
        Me.insuranceL3.Size = New System.Drawing.Size(68, 13)
        Me.insuranceL3.TabIndex = 160
        Me.insuranceL3.Text = "一部負担金"
        Me.insuranceL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insuranceL4
        '
        Me.insuranceL4.BackColor = System.Drawing.Color.Transparent
        Me.insuranceL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.insuranceL4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insuranceL4.Location = New System.Drawing.Point(414, 198)
        Me.insuranceL4.Name = "insuranceL4"
        Me.insuranceL4.Size = New System.Drawing.Size(50, 13)
        Me.insuranceL4.TabIndex = 159
        Me.insuranceL4.Text = "基本料"
        Me.insuranceL4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insuranceL5
        '
        Me.insuranceL5.BackColor = System.Drawing.Color.Transparent
        Me.insuranceL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.insuranceL5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insuranceL5.Location = New System.Drawing.Point(398, 216)
        Me.insuranceL5.Name = "insuranceL5"
        Me.insuranceL5.Size = New System.Drawing.Size(44, 13)
        Me.insuranceL5.TabIndex = 158
        Me.insuranceL5.Text = "時間外"
        Me.insuranceL5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insuranceL6
        '
        Me.insuranceL6.BackColor = System.Drawing.Color.Transparent
        Me.insuranceL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.insuranceL6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceL6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insuranceL6.Location = New System.Drawing.Point(320, 234)
        Me.insuranceL6.Name = "insuranceL6"
        Me.insuranceL6.Size = New System.Drawing.Size(65, 13)
        Me.insuranceL6.TabIndex = 157
        Me.insuranceL6.Text = "薬学管理料"
        Me.insuranceL6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'detailsL8
        '
        Me.detailsL8.BackColor = System.Drawing.Color.Transparent
        Me.detailsL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.detailsL8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.detailsL8.Location = New System.Drawing.Point(166, 136)
        Me.detailsL8.Name = "detailsL8"
        Me.detailsL8.Size = New System.Drawing.Size(32, 12)
        Me.detailsL8.TabIndex = 156
        Me.detailsL8.Text = "種別"
        '
        'kouhi_2L0
        '
        Me.kouhi_2L0.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_2L0.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_2L0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_2L0.Location = New System.Drawing.Point(6, 186)
        Me.kouhi_2L0.Name = "kouhi_2L0"
        Me.kouhi_2L0.Size = New System.Drawing.Size(59, 14)
        Me.kouhi_2L0.TabIndex = 155
        Me.kouhi_2L0.Text = "公費番号"
        '
        'kouhi_2L1
        '
        Me.kouhi_2L1.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_2L1.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_2L1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_2L1.Location = New System.Drawing.Point(6, 204)
        Me.kouhi_2L1.Name = "kouhi_2L1"
        Me.kouhi_2L1.Size = New System.Drawing.Size(59, 14)
        Me.kouhi_2L1.TabIndex = 154
        Me.kouhi_2L1.Text = "受給番号"
        '
        'kouhi_2L3
        '
        Me.kouhi_2L3.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_2L3.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_2L3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_2L3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_2L3.Location = New System.Drawing.Point(364, 2)
        Me.kouhi_2L3.Name = "kouhi_2L3"
        Me.kouhi_2L3.Size = New System.Drawing.Size(52, 14)
        Me.kouhi_2L3.TabIndex = 153
        Me.kouhi_2L3.Text = "公費①"
        '
        'doctorL2
        '
        Me.doctorL2.BackColor = System.Drawing.Color.Transparent
        Me.doctorL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorL2.Location = New System.Drawing.Point(166, 64)
        Me.doctorL2.Name = "doctorL2"
        Me.doctorL2.Size = New System.Drawing.Size(10, 11)
        Me.doctorL2.TabIndex = 152
        Me.doctorL2.Text = "1"
        '
        'doctorL3
        '
        Me.doctorL3.BackColor = System.Drawing.Color.Transparent
        Me.doctorL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorL3.Location = New System.Drawing.Point(166, 82)
        Me.doctorL3.Name = "doctorL3"
        Me.doctorL3.Size = New System.Drawing.Size(10, 11)
        Me.doctorL3.TabIndex = 151
        Me.doctorL3.Text = "2"
        '
        'doctorL4
        '
        Me.doctorL4.BackColor = System.Drawing.Color.Transparent
        Me.doctorL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorL4.Location = New System.Drawing.Point(166, 100)
        Me.doctorL4.Name = "doctorL4"
        Me.doctorL4.Size = New System.Drawing.Size(10, 11)
        Me.doctorL4.TabIndex = 150
        Me.doctorL4.Text = "3"
        '
        'doctorL5
        '
        Me.doctorL5.BackColor = System.Drawing.Color.Transparent
        Me.doctorL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorL5.Location = New System.Drawing.Point(166, 118)
        Me.doctorL5.Name = "doctorL5"
        Me.doctorL5.Size = New System.Drawing.Size(10, 11)
        Me.doctorL5.TabIndex = 149
        Me.doctorL5.Text = "4"
        '
        'doctorL6
        '
        Me.doctorL6.BackColor = System.Drawing.Color.Transparent
        Me.doctorL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorL6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorL6.Location = New System.Drawing.Point(259, 64)
        Me.doctorL6.Name = "doctorL6"
        Me.doctorL6.Size = New System.Drawing.Size(10, 11)
        Me.doctorL6.TabIndex = 148
        Me.doctorL6.Text = "5"
        '
        'doctorL7
        '
        Me.doctorL7.BackColor = System.Drawing.Color.Transparent
        Me.doctorL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorL7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorL7.Location = New System.Drawing.Point(259, 82)
        Me.doctorL7.Name = "doctorL7"
        Me.doctorL7.Size = New System.Drawing.Size(10, 11)
        Me.doctorL7.TabIndex = 147
        Me.doctorL7.Text = "6"
        '
        'doctorL9
        '
        Me.doctorL9.BackColor = System.Drawing.Color.Transparent
        Me.doctorL9.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorL9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorL9.Location = New System.Drawing.Point(259, 118)
        Me.doctorL9.Name = "doctorL9"
        Me.doctorL9.Size = New System.Drawing.Size(10, 11)
        Me.doctorL9.TabIndex = 146
        Me.doctorL9.Text = "8"
        '
        'doctorL8
        '
        Me.doctorL8.BackColor = System.Drawing.Color.Transparent
        Me.doctorL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctorL8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.doctorL8.Location = New System.Drawing.Point(259, 100)
        Me.doctorL8.Name = "doctorL8"
        Me.doctorL8.Size = New System.Drawing.Size(10, 11)
        Me.doctorL8.TabIndex = 145
        Me.doctorL8.Text = "7"
        '
        'insuranceL13
        '
        Me.insuranceL13.BackColor = System.Drawing.Color.Transparent
        Me.insuranceL13.Cursor = System.Windows.Forms.Cursors.Default
        Me.insuranceL13.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceL13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insuranceL13.Location = New System.Drawing.Point(52, 226)
        Me.insuranceL13.Name = "insuranceL13"
        Me.insuranceL13.Size = New System.Drawing.Size(60, 13)
        Me.insuranceL13.TabIndex = 144
        Me.insuranceL13.Text = "処方内容"
        Me.insuranceL13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insuranceL14
        '
        Me.insuranceL14.BackColor = System.Drawing.Color.Transparent
        Me.insuranceL14.Cursor = System.Windows.Forms.Cursors.Default
        Me.insuranceL14.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceL14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insuranceL14.Location = New System.Drawing.Point(8, 242)
        Me.insuranceL14.Name = "insuranceL14"
        Me.insuranceL14.Size = New System.Drawing.Size(104, 13)
        Me.insuranceL14.TabIndex = 143
        Me.insuranceL14.Text = "OCRエリアの印刷"
        Me.insuranceL14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'kouhi_2L4
        '
        Me.kouhi_2L4.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_2L4.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_2L4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_2L4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_2L4.Location = New System.Drawing.Point(424, 2)
        Me.kouhi_2L4.Name = "kouhi_2L4"
        Me.kouhi_2L4.Size = New System.Drawing.Size(52, 14)
        Me.kouhi_2L4.TabIndex = 142
        Me.kouhi_2L4.Text = "公費②"
        '
        'kouhi_2L7
        '
        Me.kouhi_2L7.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_2L7.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_2L7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_2L7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_2L7.Location = New System.Drawing.Point(546, 130)
        Me.kouhi_2L7.Name = "kouhi_2L7"
        Me.kouhi_2L7.Size = New System.Drawing.Size(50, 14)
        Me.kouhi_2L7.TabIndex = 141
        Me.kouhi_2L7.Text = "医保分"
        '
        'kouhi_3L0
        '
        Me.kouhi_3L0.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_3L0.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_3L0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_3L0.Location = New System.Drawing.Point(68, 166)
        Me.kouhi_3L0.Name = "kouhi_3L0"
        Me.kouhi_3L0.Size = New System.Drawing.Size(41, 14)
        Me.kouhi_3L0.TabIndex = 140
        Me.kouhi_3L0.Text = "公費①"
        '
        'insuranceL2
        '
        Me.insuranceL2.BackColor = System.Drawing.Color.Transparent
        Me.insuranceL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.insuranceL2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuranceL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insuranceL2.Location = New System.Drawing.Point(134, 242)
        Me.insuranceL2.Name = "insuranceL2"
        Me.insuranceL2.Size = New System.Drawing.Size(116, 13)
        Me.insuranceL2.TabIndex = 139
        Me.insuranceL2.Text = "OCRオフセット(mm)"
        Me.insuranceL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'wariL
        '
        Me.wariL.BackColor = System.Drawing.Color.Transparent
        Me.wariL.Cursor = System.Windows.Forms.Cursors.Default
        Me.wariL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.wariL.Location = New System.Drawing.Point(12, 118)
        Me.wariL.Name = "wariL"
        Me.wariL.Size = New System.Drawing.Size(54, 14)
        Me.wariL.TabIndex = 138
        Me.wariL.Text = "負担割合"
        '
        'midasiL1
        '
        Me.midasiL1.BackColor = System.Drawing.Color.Transparent
        Me.midasiL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.midasiL1.Font = New System.Drawing.Font("ＭＳ 明朝", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.midasiL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.midasiL1.Location = New System.Drawing.Point(606, 184)
        Me.midasiL1.Name = "midasiL1"
        Me.midasiL1.Size = New System.Drawing.Size(214, 11)
        Me.midasiL1.TabIndex = 137
        Me.midasiL1.Text = "医療機関リスト"
        '
        'midasiL0
        '
        Me.midasiL0.BackColor = System.Drawing.Color.Transparent
        Me.midasiL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.midasiL0.Font = New System.Drawing.Font("ＭＳ 明朝", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.midasiL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.midasiL0.Location = New System.Drawing.Point(608, 4)
        Me.midasiL0.Name = "midasiL0"
        Me.midasiL0.Size = New System.Drawing.Size(96, 14)
        Me.midasiL0.TabIndex = 136
        Me.midasiL0.Text = "患者リスト"
        '
        'kouhi_2L2
        '
        Me.kouhi_2L2.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_2L2.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_2L2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_2L2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_2L2.Location = New System.Drawing.Point(476, 130)
        Me.kouhi_2L2.Name = "kouhi_2L2"
        Me.kouhi_2L2.Size = New System.Drawing.Size(50, 14)
        Me.kouhi_2L2.TabIndex = 135
        Me.kouhi_2L2.Text = "総点数"
        '
        'kouhi_2L5
        '
        Me.kouhi_2L5.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_2L5.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_2L5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_2L5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_2L5.Location = New System.Drawing.Point(484, 2)
        Me.kouhi_2L5.Name = "kouhi_2L5"
        Me.kouhi_2L5.Size = New System.Drawing.Size(52, 14)
        Me.kouhi_2L5.TabIndex = 134
        Me.kouhi_2L5.Text = "公費③"
        '
        'kouhi_2L6
        '
        Me.kouhi_2L6.BackColor = System.Drawing.Color.Transparent
        Me.kouhi_2L6.Cursor = System.Windows.Forms.Cursors.Default
        Me.kouhi_2L6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi_2L6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kouhi_2L6.Location = New System.Drawing.Point(544, 2)
        Me.kouhi_2L6.Name = "kouhi_2L6"
        Me.kouhi_2L6.Size = New System.Drawing.Size(52, 14)
        Me.kouhi_2L6.TabIndex = 133
        Me.kouhi_2L6.Text = "公費④"
        '
        'yearCO
        '
        Me.yearCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.yearCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.yearCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yearCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.yearCO.Location = New System.Drawing.Point(0, 0)
        Me.yearCO.Name = "yearCO"
        Me.yearCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yearCO.Size = New System.Drawing.Size(62, 21)
        Me.yearCO.TabIndex = 175
        '
        'monthCO
        '
        Me.monthCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.monthCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.monthCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.monthCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.monthCO.Location = New System.Drawing.Point(84, 0)
        Me.monthCO.Name = "monthCO"
        Me.monthCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.monthCO.Size = New System.Drawing.Size(40, 21)
        Me.monthCO.TabIndex = 174
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(64, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(20, 18)
        Me.Label13.TabIndex = 177
        Me.Label13.Text = "年"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(124, 2)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(16, 18)
        Me.Label14.TabIndex = 176
        Me.Label14.Text = "月"
        '
        'matomeB
        '
        Me.matomeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.matomeB.ForeColor = System.Drawing.Color.Red
        Me.matomeB.Location = New System.Drawing.Point(144, 0)
        Me.matomeB.Name = "matomeB"
        Me.matomeB.Size = New System.Drawing.Size(94, 24)
        Me.matomeB.TabIndex = 178
        Me.matomeB.Text = "まとめ(F1)"
        Me.matomeB.UseVisualStyleBackColor = True
        '
        'cancelB
        '
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cancelB.Location = New System.Drawing.Point(590, 0)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.Size = New System.Drawing.Size(84, 24)
        Me.cancelB.TabIndex = 179
        Me.cancelB.Text = "取消(F4)"
        Me.cancelB.UseVisualStyleBackColor = True
        '
        'inspectB
        '
        Me.inspectB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.inspectB.ForeColor = System.Drawing.Color.Blue
        Me.inspectB.Location = New System.Drawing.Point(352, 0)
        Me.inspectB.Name = "inspectB"
        Me.inspectB.Size = New System.Drawing.Size(92, 24)
        Me.inspectB.TabIndex = 180
        Me.inspectB.Text = "閲覧(F2)"
        Me.inspectB.UseVisualStyleBackColor = True
        '
        'all_printB
        '
        Me.all_printB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.all_printB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.all_printB.Location = New System.Drawing.Point(444, 0)
        Me.all_printB.Name = "all_printB"
        Me.all_printB.Size = New System.Drawing.Size(146, 24)
        Me.all_printB.TabIndex = 181
        Me.all_printB.Text = "全データの出力(F3)"
        Me.all_printB.UseVisualStyleBackColor = True
        '
        'insu_inpB
        '
        Me.insu_inpB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_inpB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insu_inpB.Location = New System.Drawing.Point(906, 0)
        Me.insu_inpB.Name = "insu_inpB"
        Me.insu_inpB.Size = New System.Drawing.Size(114, 24)
        Me.insu_inpB.TabIndex = 184
        Me.insu_inpB.Text = "調剤処理(F7)"
        Me.insu_inpB.UseVisualStyleBackColor = True
        '
        'henreiPA
        '
        Me.henreiPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.henreiPA.Controls.Add(Me.hen_menuB)
        Me.henreiPA.Controls.Add(Me.henraiLI)
        Me.henreiPA.Controls.Add(Me.midasiL2)
        Me.henreiPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.henreiPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.henreiPA.Location = New System.Drawing.Point(602, 26)
        Me.henreiPA.Name = "henreiPA"
        Me.henreiPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.henreiPA.Size = New System.Drawing.Size(418, 259)
        Me.henreiPA.TabIndex = 195
        Me.henreiPA.TabStop = True
        '
        'hen_menuB
        '
        Me.hen_menuB.BackColor = System.Drawing.SystemColors.Control
        Me.hen_menuB.Cursor = System.Windows.Forms.Cursors.Default
        Me.hen_menuB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hen_menuB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hen_menuB.Location = New System.Drawing.Point(288, 0)
        Me.hen_menuB.Name = "hen_menuB"
        Me.hen_menuB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hen_menuB.Size = New System.Drawing.Size(123, 19)
        Me.hen_menuB.TabIndex = 206
        Me.hen_menuB.Text = "処理メニューに戻る"
        Me.hen_menuB.UseVisualStyleBackColor = False
        '
        'henraiLI
        '
        Me.henraiLI.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.henraiLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.henraiLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.henraiLI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.henraiLI.IntegralHeight = False
        Me.henraiLI.ItemHeight = 12
        Me.henraiLI.Items.AddRange(New Object() {"henraiLI"})
        Me.henraiLI.Location = New System.Drawing.Point(6, 18)
        Me.henraiLI.Name = "henraiLI"
        Me.henraiLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.henraiLI.Size = New System.Drawing.Size(404, 233)
        Me.henraiLI.TabIndex = 195
        '
        'midasiL2
        '
        Me.midasiL2.BackColor = System.Drawing.Color.Transparent
        Me.midasiL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.midasiL2.Font = New System.Drawing.Font("ＭＳ 明朝", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.midasiL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.midasiL2.Location = New System.Drawing.Point(6, 4)
        Me.midasiL2.Name = "midasiL2"
        Me.midasiL2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.midasiL2.Size = New System.Drawing.Size(136, 14)
        Me.midasiL2.TabIndex = 196
        Me.midasiL2.Text = "レセプトリスト"
        '
        'basePA
        '
        Me.basePA.BackColor = System.Drawing.SystemColors.Control
        Me.basePA.Controls.Add(Me.printB)
        Me.basePA.Controls.Add(Me.inspect_closeB)
        Me.basePA.Controls.Add(Me.syuturyokuB)
        Me.basePA.Controls.Add(Me.tekiyouB)
        Me.basePA.Controls.Add(Me.tokkiB)
        Me.basePA.Controls.Add(Me.hen_takeB)
        Me.basePA.Controls.Add(Me.hen_choiceB)
        Me.basePA.Controls.Add(Me.base2PA)
        Me.basePA.Cursor = System.Windows.Forms.Cursors.Default
        Me.basePA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.basePA.Location = New System.Drawing.Point(0, 26)
        Me.basePA.Name = "basePA"
        Me.basePA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.basePA.Size = New System.Drawing.Size(1021, 696)
        Me.basePA.TabIndex = 196
        Me.basePA.TabStop = True
        '
        'printB
        '
        Me.printB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.printB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.printB.Location = New System.Drawing.Point(384, 0)
        Me.printB.Name = "printB"
        Me.printB.Size = New System.Drawing.Size(96, 24)
        Me.printB.TabIndex = 204
        Me.printB.Text = "印刷(F5)"
        Me.printB.UseVisualStyleBackColor = True
        '
        'inspect_closeB
        '
        Me.inspect_closeB.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.inspect_closeB.ForeColor = System.Drawing.Color.Fuchsia
        Me.inspect_closeB.Location = New System.Drawing.Point(480, 0)
        Me.inspect_closeB.Name = "inspect_closeB"
        Me.inspect_closeB.Size = New System.Drawing.Size(96, 24)
        Me.inspect_closeB.TabIndex = 203
        Me.inspect_closeB.Text = "閉じる(F6)"
        Me.inspect_closeB.UseVisualStyleBackColor = True
        '
        'syuturyokuB
        '
        Me.syuturyokuB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.syuturyokuB.ForeColor = System.Drawing.Color.Green
        Me.syuturyokuB.Location = New System.Drawing.Point(192, 2)
        Me.syuturyokuB.Name = "syuturyokuB"
        Me.syuturyokuB.Size = New System.Drawing.Size(96, 22)
        Me.syuturyokuB.TabIndex = 201
        Me.syuturyokuB.Text = "出力フラグ"
        Me.syuturyokuB.UseVisualStyleBackColor = True
        '
        'tekiyouB
        '
        Me.tekiyouB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tekiyouB.ForeColor = System.Drawing.Color.Green
        Me.tekiyouB.Location = New System.Drawing.Point(98, 2)
        Me.tekiyouB.Name = "tekiyouB"
        Me.tekiyouB.Size = New System.Drawing.Size(96, 22)
        Me.tekiyouB.TabIndex = 200
        Me.tekiyouB.Text = "摘要欄"
        Me.tekiyouB.UseVisualStyleBackColor = True
        '
        'tokkiB
        '
        Me.tokkiB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tokkiB.ForeColor = System.Drawing.Color.Green
        Me.tokkiB.Location = New System.Drawing.Point(4, 2)
        Me.tokkiB.Name = "tokkiB"
        Me.tokkiB.Size = New System.Drawing.Size(96, 22)
        Me.tokkiB.TabIndex = 199
        Me.tokkiB.Text = "特記事項"
        Me.tokkiB.UseVisualStyleBackColor = True
        '
        'hen_takeB
        '
        Me.hen_takeB.BackColor = System.Drawing.SystemColors.Control
        Me.hen_takeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.hen_takeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hen_takeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hen_takeB.Location = New System.Drawing.Point(766, 0)
        Me.hen_takeB.Name = "hen_takeB"
        Me.hen_takeB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hen_takeB.Size = New System.Drawing.Size(135, 21)
        Me.hen_takeB.TabIndex = 198
        Me.hen_takeB.Text = "返戻ファイルに取り込む"
        Me.hen_takeB.UseVisualStyleBackColor = False
        '
        'hen_choiceB
        '
        Me.hen_choiceB.BackColor = System.Drawing.SystemColors.Control
        Me.hen_choiceB.Cursor = System.Windows.Forms.Cursors.Default
        Me.hen_choiceB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hen_choiceB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hen_choiceB.Location = New System.Drawing.Point(900, 0)
        Me.hen_choiceB.Name = "hen_choiceB"
        Me.hen_choiceB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hen_choiceB.Size = New System.Drawing.Size(105, 21)
        Me.hen_choiceB.TabIndex = 197
        Me.hen_choiceB.Text = "修正レセプト選択"
        Me.hen_choiceB.UseVisualStyleBackColor = False
        '
        'base2PA
        '
        Me.base2PA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.base2PA.Cursor = System.Windows.Forms.Cursors.Default
        Me.base2PA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.base2PA.Location = New System.Drawing.Point(0, 24)
        Me.base2PA.Name = "base2PA"
        Me.base2PA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.base2PA.Size = New System.Drawing.Size(1019, 670)
        Me.base2PA.TabIndex = 6
        Me.base2PA.TabStop = True
        '
        'fileOpenOFD
        '
        Me.fileOpenOFD.FileName = "OpenFileDialog1"
        '
        'matome_resetB
        '
        Me.matome_resetB.BackColor = System.Drawing.SystemColors.Control
        Me.matome_resetB.Cursor = System.Windows.Forms.Cursors.Default
        Me.matome_resetB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.matome_resetB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.matome_resetB.Location = New System.Drawing.Point(240, 4)
        Me.matome_resetB.Name = "matome_resetB"
        Me.matome_resetB.Size = New System.Drawing.Size(98, 21)
        Me.matome_resetB.TabIndex = 204
        Me.matome_resetB.Text = "まとめのリセット"
        Me.matome_resetB.UseVisualStyleBackColor = False
        '
        'InsuranceF
        '
        Me.ClientSize = New System.Drawing.Size(1021, 713)
        Me.Controls.Add(Me.matome_resetB)
        Me.Controls.Add(Me.controlPA)
        Me.Controls.Add(Me.insu_inpB)
        Me.Controls.Add(Me.all_printB)
        Me.Controls.Add(Me.inspectB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.matomeB)
        Me.Controls.Add(Me.yearCO)
        Me.Controls.Add(Me.monthCO)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.henreiPA)
        Me.Controls.Add(Me.detailsPA)
        Me.Controls.Add(Me.basePA)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "InsuranceF"
        Me.Text = "保険請求"
        Me.controlPA.ResumeLayout(False)
        Me.henGB.ResumeLayout(False)
        Me.payFR.ResumeLayout(False)
        Me.mgGB.ResumeLayout(False)
        Me.outFR.ResumeLayout(False)
        Me.detailsPA.ResumeLayout(False)
        Me.detailsPA.PerformLayout()
        CType(Me.detailsDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.henreiPA.ResumeLayout(False)
        Me.basePA.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
