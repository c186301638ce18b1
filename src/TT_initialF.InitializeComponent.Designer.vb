Partial Class TT_initialF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TT_initialF))
        Me.setteiP = New System.Windows.Forms.Panel
        Me.GB5 = New System.Windows.Forms.GroupBox
        Me.connectYouGB = New System.Windows.Forms.GroupBox
        Me.connectY_RB = New System.Windows.Forms.RadioButton
        Me.connectYrenRB = New System.Windows.Forms.RadioButton
        Me.connectYRB = New System.Windows.Forms.RadioButton
        Me.connectRenGB = New System.Windows.Forms.GroupBox
        Me.connectRenRB = New System.Windows.Forms.RadioButton
        Me.connectManualRB = New System.Windows.Forms.RadioButton
        Me.connectCustGB = New System.Windows.Forms.GroupBox
        Me.connCuNameT = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.connCuSikiT = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.after_readingGB = New System.Windows.Forms.GroupBox
        Me.fileKillCH = New System.Windows.Forms.CheckBox
        Me.fileOutCH = New System.Windows.Forms.CheckBox
        Me.fileOutT = New System.Windows.Forms.TextBox
        Me.auto_readCH = New System.Windows.Forms.CheckBox
        Me.connectPrepareGB = New System.Windows.Forms.GroupBox
        Me.connBunSikiT = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.connYouCodeT = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.connDrSikiT = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.connTyouSikiT = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.connDrRyouT = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.connYouhouT = New System.Windows.Forms.TextBox
        Me.connZaiT = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.connDrNeruT = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.connBunYuuT = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.connBunHiruT = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.connBunAsaT = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.connBunOkiT = New System.Windows.Forms.TextBox
        Me.connSuuT = New System.Windows.Forms.TextBox
        Me.connDrCodeT = New System.Windows.Forms.TextBox
        Me.connSyoSikiT = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.connectDrugGB = New System.Windows.Forms.GroupBox
        Me.connectDyjRB = New System.Windows.Forms.RadioButton
        Me.connectDreseRB = New System.Windows.Forms.RadioButton
        Me.connectKugiriGB = New System.Windows.Forms.GroupBox
        Me.connectKtabRB = New System.Windows.Forms.RadioButton
        Me.connectKcsvRB = New System.Windows.Forms.RadioButton
        Me.Label24 = New System.Windows.Forms.Label
        Me.connectFolderT = New System.Windows.Forms.TextBox
        Me.set_okC = New System.Windows.Forms.Button
        Me.GB0 = New System.Windows.Forms.GroupBox
        Me.iryouT3 = New System.Windows.Forms.TextBox
        Me.iryouT2 = New System.Windows.Forms.TextBox
        Me.iryouT1 = New System.Windows.Forms.TextBox
        Me.iryouT0 = New System.Windows.Forms.TextBox
        Me.yakuzaisiT0 = New System.Windows.Forms.TextBox
        Me.yakuzaisiT1 = New System.Windows.Forms.TextBox
        Me.yakuzaisiT2 = New System.Windows.Forms.TextBox
        Me.yakuzaisiT3 = New System.Windows.Forms.TextBox
        Me.yakuzaisiT4 = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.syokiL1 = New System.Windows.Forms.Label
        Me.syokiL2 = New System.Windows.Forms.Label
        Me.syokiL3 = New System.Windows.Forms.Label
        Me.syokiL4 = New System.Windows.Forms.Label
        Me.syokiL5 = New System.Windows.Forms.Label
        Me.GB2 = New System.Windows.Forms.GroupBox
        Me.au_noteCH = New System.Windows.Forms.CheckBox
        Me.au_zyouCH = New System.Windows.Forms.CheckBox
        Me.au_out_taiCH = New System.Windows.Forms.CheckBox
        Me.au_print_taiCH = New System.Windows.Forms.CheckBox
        Me.GB4 = New System.Windows.Forms.GroupBox
        Me.comment_tackCH = New System.Windows.Forms.CheckBox
        Me.pic_tackCH = New System.Windows.Forms.CheckBox
        Me.kounou_tackCH = New System.Windows.Forms.CheckBox
        Me.color_tackCH = New System.Windows.Forms.CheckBox
        Me.tack_setT7 = New System.Windows.Forms.TextBox
        Me.tack_setT1 = New System.Windows.Forms.TextBox
        Me.tack_setT0 = New System.Windows.Forms.TextBox
        Me.Picture1 = New System.Windows.Forms.Panel
        Me.tack_setT2 = New System.Windows.Forms.TextBox
        Me.tack_setT3 = New System.Windows.Forms.TextBox
        Me.tack_setT4 = New System.Windows.Forms.TextBox
        Me.tack_setT5 = New System.Windows.Forms.TextBox
        Me.tack_setT6 = New System.Windows.Forms.TextBox
        Me.setteiL0 = New System.Windows.Forms.Label
        Me.setteiL5 = New System.Windows.Forms.Label
        Me.setteiL3 = New System.Windows.Forms.Label
        Me.setteiL2 = New System.Windows.Forms.Label
        Me.setteiL1 = New System.Windows.Forms.Label
        Me.GB1 = New System.Windows.Forms.GroupBox
        Me.color_zyouCH = New System.Windows.Forms.CheckBox
        Me.zyouhouP = New System.Windows.Forms.Panel
        Me.zyouhouOP1 = New System.Windows.Forms.RadioButton
        Me.zyouhouOP0 = New System.Windows.Forms.RadioButton
        Me.Label54 = New System.Windows.Forms.Label
        Me.pictureCH = New System.Windows.Forms.CheckBox
        Me.youhouCH = New System.Windows.Forms.CheckBox
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.zyouT0 = New System.Windows.Forms.TextBox
        Me.zyouT1 = New System.Windows.Forms.TextBox
        Me.zyouT2 = New System.Windows.Forms.TextBox
        Me.zyouT3 = New System.Windows.Forms.TextBox
        Me.zyouT4 = New System.Windows.Forms.TextBox
        Me.zyouT5 = New System.Windows.Forms.TextBox
        Me.syokiL19 = New System.Windows.Forms.Label
        Me.syokiL20 = New System.Windows.Forms.Label
        Me.syokiL21 = New System.Windows.Forms.Label
        Me.dr_pic_dirT = New System.Windows.Forms.TextBox
        Me.baseL1 = New System.Windows.Forms.Label
        Me.GB3 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.printerT2 = New System.Windows.Forms.TextBox
        Me.PaperSourceCO2 = New System.Windows.Forms.ComboBox
        Me.PaperSourceCO1 = New System.Windows.Forms.ComboBox
        Me.PaperSourceCO0 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.fontT3 = New System.Windows.Forms.TextBox
        Me.fontT2 = New System.Windows.Forms.TextBox
        Me.fontT1 = New System.Windows.Forms.TextBox
        Me.fontT0 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.syokiL23 = New System.Windows.Forms.Label
        Me.syokiL22 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.fontLI = New System.Windows.Forms.ListBox
        Me.printer_drLI = New System.Windows.Forms.ListBox
        Me.printerT1 = New System.Windows.Forms.TextBox
        Me.printerT0 = New System.Windows.Forms.TextBox
        Me.activ_prL = New System.Windows.Forms.Label
        Me.baseL21 = New System.Windows.Forms.Label
        Me.tatoFBD = New System.Windows.Forms.FolderBrowserDialog
        Me.tatoOFD = New System.Windows.Forms.OpenFileDialog
        Me.setteiP.SuspendLayout()
        Me.GB5.SuspendLayout()
        Me.connectYouGB.SuspendLayout()
        Me.connectRenGB.SuspendLayout()
        Me.connectCustGB.SuspendLayout()
        Me.after_readingGB.SuspendLayout()
        Me.connectPrepareGB.SuspendLayout()
        Me.connectDrugGB.SuspendLayout()
        Me.connectKugiriGB.SuspendLayout()
        Me.GB0.SuspendLayout()
        Me.GB2.SuspendLayout()
        Me.GB4.SuspendLayout()
        Me.Picture1.SuspendLayout()
        Me.GB1.SuspendLayout()
        Me.zyouhouP.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.GB3.SuspendLayout()
        Me.SuspendLayout()
        '
        'setteiP
        '
        Me.setteiP.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.setteiP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.setteiP.Controls.Add(Me.GB5)
        Me.setteiP.Controls.Add(Me.set_okC)
        Me.setteiP.Controls.Add(Me.GB0)
        Me.setteiP.Controls.Add(Me.GB2)
        Me.setteiP.Controls.Add(Me.GB4)
        Me.setteiP.Controls.Add(Me.GB1)
        Me.setteiP.Controls.Add(Me.GB3)
        Me.setteiP.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.setteiP.Location = New System.Drawing.Point(0, 0)
        Me.setteiP.Name = "setteiP"
        Me.setteiP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.setteiP.Size = New System.Drawing.Size(780, 746)
        Me.setteiP.TabIndex = 0
        Me.setteiP.TabStop = True
        '
        'GB5
        '
        Me.GB5.Controls.Add(Me.connectYouGB)
        Me.GB5.Controls.Add(Me.connectRenGB)
        Me.GB5.Controls.Add(Me.connectCustGB)
        Me.GB5.Controls.Add(Me.Label8)
        Me.GB5.Controls.Add(Me.after_readingGB)
        Me.GB5.Controls.Add(Me.fileOutT)
        Me.GB5.Controls.Add(Me.auto_readCH)
        Me.GB5.Controls.Add(Me.connectPrepareGB)
        Me.GB5.Controls.Add(Me.connectDrugGB)
        Me.GB5.Controls.Add(Me.connectKugiriGB)
        Me.GB5.Controls.Add(Me.Label24)
        Me.GB5.Controls.Add(Me.connectFolderT)
        Me.GB5.ForeColor = System.Drawing.Color.Yellow
        Me.GB5.Location = New System.Drawing.Point(14, 560)
        Me.GB5.Name = "GB5"
        Me.GB5.Size = New System.Drawing.Size(748, 172)
        Me.GB5.TabIndex = 90
        Me.GB5.TabStop = False
        Me.GB5.Text = "処方に関する連動用ファイルの読み込み "
        '
        'connectYouGB
        '
        Me.connectYouGB.Controls.Add(Me.connectY_RB)
        Me.connectYouGB.Controls.Add(Me.connectYrenRB)
        Me.connectYouGB.Controls.Add(Me.connectYRB)
        Me.connectYouGB.ForeColor = System.Drawing.Color.Yellow
        Me.connectYouGB.Location = New System.Drawing.Point(96, 68)
        Me.connectYouGB.Name = "connectYouGB"
        Me.connectYouGB.Size = New System.Drawing.Size(90, 96)
        Me.connectYouGB.TabIndex = 35
        Me.connectYouGB.TabStop = False
        Me.connectYouGB.Text = "用法コード"
        '
        'connectY_RB
        '
        Me.connectY_RB.AutoSize = True
        Me.connectY_RB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.connectY_RB.Location = New System.Drawing.Point(10, 64)
        Me.connectY_RB.Name = "connectY_RB"
        Me.connectY_RB.Size = New System.Drawing.Size(14, 13)
        Me.connectY_RB.TabIndex = 4
        Me.connectY_RB.TabStop = True
        Me.connectY_RB.UseVisualStyleBackColor = True
        '
        'connectYrenRB
        '
        Me.connectYrenRB.AutoSize = True
        Me.connectYrenRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.connectYrenRB.Location = New System.Drawing.Point(10, 42)
        Me.connectYrenRB.Name = "connectYrenRB"
        Me.connectYrenRB.Size = New System.Drawing.Size(59, 16)
        Me.connectYrenRB.TabIndex = 3
        Me.connectYrenRB.TabStop = True
        Me.connectYrenRB.Text = "連動型"
        Me.connectYrenRB.UseVisualStyleBackColor = True
        '
        'connectYRB
        '
        Me.connectYRB.AutoSize = True
        Me.connectYRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.connectYRB.Location = New System.Drawing.Point(10, 20)
        Me.connectYRB.Name = "connectYRB"
        Me.connectYRB.Size = New System.Drawing.Size(42, 16)
        Me.connectYRB.TabIndex = 1
        Me.connectYRB.TabStop = True
        Me.connectYRB.Text = "なし"
        Me.connectYRB.UseVisualStyleBackColor = True
        '
        'connectRenGB
        '
        Me.connectRenGB.Controls.Add(Me.connectRenRB)
        Me.connectRenGB.Controls.Add(Me.connectManualRB)
        Me.connectRenGB.ForeColor = System.Drawing.Color.Yellow
        Me.connectRenGB.Location = New System.Drawing.Point(500, 16)
        Me.connectRenGB.Name = "connectRenGB"
        Me.connectRenGB.Size = New System.Drawing.Size(86, 54)
        Me.connectRenGB.TabIndex = 34
        Me.connectRenGB.TabStop = False
        Me.connectRenGB.Text = "連動データ"
        '
        'connectRenRB
        '
        Me.connectRenRB.AutoSize = True
        Me.connectRenRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.connectRenRB.Location = New System.Drawing.Point(8, 34)
        Me.connectRenRB.Name = "connectRenRB"
        Me.connectRenRB.Size = New System.Drawing.Size(59, 16)
        Me.connectRenRB.TabIndex = 3
        Me.connectRenRB.TabStop = True
        Me.connectRenRB.Text = "連動型"
        Me.connectRenRB.UseVisualStyleBackColor = True
        '
        'connectManualRB
        '
        Me.connectManualRB.AutoSize = True
        Me.connectManualRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.connectManualRB.Location = New System.Drawing.Point(8, 16)
        Me.connectManualRB.Name = "connectManualRB"
        Me.connectManualRB.Size = New System.Drawing.Size(68, 16)
        Me.connectManualRB.TabIndex = 1
        Me.connectManualRB.TabStop = True
        Me.connectManualRB.Text = "マニュアル"
        Me.connectManualRB.UseVisualStyleBackColor = True
        '
        'connectCustGB
        '
        Me.connectCustGB.Controls.Add(Me.connCuNameT)
        Me.connectCustGB.Controls.Add(Me.Label17)
        Me.connectCustGB.Controls.Add(Me.connCuSikiT)
        Me.connectCustGB.Controls.Add(Me.Label16)
        Me.connectCustGB.ForeColor = System.Drawing.Color.Yellow
        Me.connectCustGB.Location = New System.Drawing.Point(284, 68)
        Me.connectCustGB.Name = "connectCustGB"
        Me.connectCustGB.Size = New System.Drawing.Size(84, 96)
        Me.connectCustGB.TabIndex = 33
        Me.connectCustGB.TabStop = False
        Me.connectCustGB.Text = "患者データ読込位置"
        '
        'connCuNameT
        '
        Me.connCuNameT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connCuNameT.Location = New System.Drawing.Point(46, 62)
        Me.connCuNameT.Name = "connCuNameT"
        Me.connCuNameT.Size = New System.Drawing.Size(32, 19)
        Me.connCuNameT.TabIndex = 30
        Me.connCuNameT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(4, 64)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 16)
        Me.Label17.TabIndex = 29
        Me.Label17.Text = "患者名"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connCuSikiT
        '
        Me.connCuSikiT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connCuSikiT.Location = New System.Drawing.Point(46, 34)
        Me.connCuSikiT.Name = "connCuSikiT"
        Me.connCuSikiT.Size = New System.Drawing.Size(32, 19)
        Me.connCuSikiT.TabIndex = 28
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(10, 30)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 28)
        Me.Label16.TabIndex = 27
        Me.Label16.Text = "患者識別"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(6, 46)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 16)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "出力ファイル名"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'after_readingGB
        '
        Me.after_readingGB.Controls.Add(Me.fileKillCH)
        Me.after_readingGB.Controls.Add(Me.fileOutCH)
        Me.after_readingGB.ForeColor = System.Drawing.Color.Yellow
        Me.after_readingGB.Location = New System.Drawing.Point(592, 16)
        Me.after_readingGB.Name = "after_readingGB"
        Me.after_readingGB.Size = New System.Drawing.Size(136, 54)
        Me.after_readingGB.TabIndex = 31
        Me.after_readingGB.TabStop = False
        Me.after_readingGB.Text = "読込後のファイル処理"
        '
        'fileKillCH
        '
        Me.fileKillCH.AutoSize = True
        Me.fileKillCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.fileKillCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fileKillCH.Location = New System.Drawing.Point(24, 14)
        Me.fileKillCH.Name = "fileKillCH"
        Me.fileKillCH.Size = New System.Drawing.Size(91, 16)
        Me.fileKillCH.TabIndex = 31
        Me.fileKillCH.Text = "ファイルを削除"
        Me.fileKillCH.UseVisualStyleBackColor = True
        '
        'fileOutCH
        '
        Me.fileOutCH.AutoSize = True
        Me.fileOutCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.fileOutCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fileOutCH.Location = New System.Drawing.Point(12, 32)
        Me.fileOutCH.Name = "fileOutCH"
        Me.fileOutCH.Size = New System.Drawing.Size(104, 16)
        Me.fileOutCH.TabIndex = 30
        Me.fileOutCH.Text = "別フォルダに出力"
        Me.fileOutCH.UseVisualStyleBackColor = True
        '
        'fileOutT
        '
        Me.fileOutT.Location = New System.Drawing.Point(100, 44)
        Me.fileOutT.Name = "fileOutT"
        Me.fileOutT.Size = New System.Drawing.Size(394, 19)
        Me.fileOutT.TabIndex = 30
        '
        'auto_readCH
        '
        Me.auto_readCH.AutoSize = True
        Me.auto_readCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.auto_readCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.auto_readCH.Location = New System.Drawing.Point(14, 68)
        Me.auto_readCH.Name = "auto_readCH"
        Me.auto_readCH.Size = New System.Drawing.Size(67, 16)
        Me.auto_readCH.TabIndex = 26
        Me.auto_readCH.Text = "連動する"
        Me.auto_readCH.UseVisualStyleBackColor = True
        '
        'connectPrepareGB
        '
        Me.connectPrepareGB.Controls.Add(Me.connBunSikiT)
        Me.connectPrepareGB.Controls.Add(Me.Label22)
        Me.connectPrepareGB.Controls.Add(Me.connYouCodeT)
        Me.connectPrepareGB.Controls.Add(Me.Label21)
        Me.connectPrepareGB.Controls.Add(Me.connDrSikiT)
        Me.connectPrepareGB.Controls.Add(Me.Label20)
        Me.connectPrepareGB.Controls.Add(Me.connTyouSikiT)
        Me.connectPrepareGB.Controls.Add(Me.Label19)
        Me.connectPrepareGB.Controls.Add(Me.connDrRyouT)
        Me.connectPrepareGB.Controls.Add(Me.Label18)
        Me.connectPrepareGB.Controls.Add(Me.connYouhouT)
        Me.connectPrepareGB.Controls.Add(Me.connZaiT)
        Me.connectPrepareGB.Controls.Add(Me.Label15)
        Me.connectPrepareGB.Controls.Add(Me.Label34)
        Me.connectPrepareGB.Controls.Add(Me.connDrNeruT)
        Me.connectPrepareGB.Controls.Add(Me.Label33)
        Me.connectPrepareGB.Controls.Add(Me.connBunYuuT)
        Me.connectPrepareGB.Controls.Add(Me.Label32)
        Me.connectPrepareGB.Controls.Add(Me.connBunHiruT)
        Me.connectPrepareGB.Controls.Add(Me.Label31)
        Me.connectPrepareGB.Controls.Add(Me.connBunAsaT)
        Me.connectPrepareGB.Controls.Add(Me.Label30)
        Me.connectPrepareGB.Controls.Add(Me.connBunOkiT)
        Me.connectPrepareGB.Controls.Add(Me.connSuuT)
        Me.connectPrepareGB.Controls.Add(Me.connDrCodeT)
        Me.connectPrepareGB.Controls.Add(Me.connSyoSikiT)
        Me.connectPrepareGB.Controls.Add(Me.Label29)
        Me.connectPrepareGB.Controls.Add(Me.Label27)
        Me.connectPrepareGB.Controls.Add(Me.Label26)
        Me.connectPrepareGB.Controls.Add(Me.Label25)
        Me.connectPrepareGB.ForeColor = System.Drawing.Color.Yellow
        Me.connectPrepareGB.Location = New System.Drawing.Point(376, 68)
        Me.connectPrepareGB.Name = "connectPrepareGB"
        Me.connectPrepareGB.Size = New System.Drawing.Size(364, 96)
        Me.connectPrepareGB.TabIndex = 24
        Me.connectPrepareGB.TabStop = False
        Me.connectPrepareGB.Text = "処方データ読込位置"
        '
        'connBunSikiT
        '
        Me.connBunSikiT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connBunSikiT.Location = New System.Drawing.Point(272, 22)
        Me.connBunSikiT.Name = "connBunSikiT"
        Me.connBunSikiT.Size = New System.Drawing.Size(32, 19)
        Me.connBunSikiT.TabIndex = 51
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(236, 18)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(33, 28)
        Me.Label22.TabIndex = 50
        Me.Label22.Text = "分識別"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connYouCodeT
        '
        Me.connYouCodeT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connYouCodeT.Location = New System.Drawing.Point(126, 73)
        Me.connYouCodeT.Name = "connYouCodeT"
        Me.connYouCodeT.Size = New System.Drawing.Size(26, 19)
        Me.connYouCodeT.TabIndex = 49
        Me.connYouCodeT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(66, 72)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 20)
        Me.Label21.TabIndex = 48
        Me.Label21.Text = "用法コード"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connDrSikiT
        '
        Me.connDrSikiT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connDrSikiT.Location = New System.Drawing.Point(200, 22)
        Me.connDrSikiT.Name = "connDrSikiT"
        Me.connDrSikiT.Size = New System.Drawing.Size(32, 19)
        Me.connDrSikiT.TabIndex = 47
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(164, 18)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(33, 28)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "医薬品識別"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connTyouSikiT
        '
        Me.connTyouSikiT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connTyouSikiT.Location = New System.Drawing.Point(126, 22)
        Me.connTyouSikiT.Name = "connTyouSikiT"
        Me.connTyouSikiT.Size = New System.Drawing.Size(32, 19)
        Me.connTyouSikiT.TabIndex = 45
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(90, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(33, 28)
        Me.Label19.TabIndex = 44
        Me.Label19.Text = "調剤識別"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connDrRyouT
        '
        Me.connDrRyouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connDrRyouT.Location = New System.Drawing.Point(200, 72)
        Me.connDrRyouT.Name = "connDrRyouT"
        Me.connDrRyouT.Size = New System.Drawing.Size(26, 19)
        Me.connDrRyouT.TabIndex = 43
        Me.connDrRyouT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(164, 74)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 16)
        Me.Label18.TabIndex = 42
        Me.Label18.Text = "用量"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connYouhouT
        '
        Me.connYouhouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connYouhouT.Location = New System.Drawing.Point(126, 46)
        Me.connYouhouT.Name = "connYouhouT"
        Me.connYouhouT.Size = New System.Drawing.Size(26, 19)
        Me.connYouhouT.TabIndex = 41
        Me.connYouhouT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'connZaiT
        '
        Me.connZaiT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connZaiT.Location = New System.Drawing.Point(40, 47)
        Me.connZaiT.Name = "connZaiT"
        Me.connZaiT.Size = New System.Drawing.Size(26, 19)
        Me.connZaiT.TabIndex = 39
        Me.connZaiT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(90, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 20)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "用法"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label34.Location = New System.Drawing.Point(308, 72)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(20, 18)
        Me.Label34.TabIndex = 38
        Me.Label34.Text = "寝"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connDrNeruT
        '
        Me.connDrNeruT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connDrNeruT.Location = New System.Drawing.Point(330, 71)
        Me.connDrNeruT.Name = "connDrNeruT"
        Me.connDrNeruT.Size = New System.Drawing.Size(26, 19)
        Me.connDrNeruT.TabIndex = 37
        Me.connDrNeruT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(308, 47)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(20, 18)
        Me.Label33.TabIndex = 36
        Me.Label33.Text = "夕"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connBunYuuT
        '
        Me.connBunYuuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connBunYuuT.Location = New System.Drawing.Point(330, 46)
        Me.connBunYuuT.Name = "connBunYuuT"
        Me.connBunYuuT.Size = New System.Drawing.Size(26, 19)
        Me.connBunYuuT.TabIndex = 35
        Me.connBunYuuT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label32
        '
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label32.Location = New System.Drawing.Point(308, 23)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(20, 18)
        Me.Label32.TabIndex = 34
        Me.Label32.Text = "昼"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connBunHiruT
        '
        Me.connBunHiruT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connBunHiruT.Location = New System.Drawing.Point(330, 22)
        Me.connBunHiruT.Name = "connBunHiruT"
        Me.connBunHiruT.Size = New System.Drawing.Size(26, 19)
        Me.connBunHiruT.TabIndex = 33
        Me.connBunHiruT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(250, 71)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(20, 18)
        Me.Label31.TabIndex = 32
        Me.Label31.Text = "朝"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connBunAsaT
        '
        Me.connBunAsaT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connBunAsaT.Location = New System.Drawing.Point(272, 70)
        Me.connBunAsaT.Name = "connBunAsaT"
        Me.connBunAsaT.Size = New System.Drawing.Size(26, 19)
        Me.connBunAsaT.TabIndex = 31
        Me.connBunAsaT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(250, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(20, 18)
        Me.Label30.TabIndex = 30
        Me.Label30.Text = "起"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connBunOkiT
        '
        Me.connBunOkiT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connBunOkiT.Location = New System.Drawing.Point(272, 46)
        Me.connBunOkiT.Name = "connBunOkiT"
        Me.connBunOkiT.Size = New System.Drawing.Size(26, 19)
        Me.connBunOkiT.TabIndex = 29
        Me.connBunOkiT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'connSuuT
        '
        Me.connSuuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connSuuT.Location = New System.Drawing.Point(39, 73)
        Me.connSuuT.Name = "connSuuT"
        Me.connSuuT.Size = New System.Drawing.Size(26, 19)
        Me.connSuuT.TabIndex = 28
        Me.connSuuT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'connDrCodeT
        '
        Me.connDrCodeT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connDrCodeT.Location = New System.Drawing.Point(200, 46)
        Me.connDrCodeT.Name = "connDrCodeT"
        Me.connDrCodeT.Size = New System.Drawing.Size(26, 19)
        Me.connDrCodeT.TabIndex = 27
        Me.connDrCodeT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'connSyoSikiT
        '
        Me.connSyoSikiT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.connSyoSikiT.Location = New System.Drawing.Point(40, 22)
        Me.connSyoSikiT.Name = "connSyoSikiT"
        Me.connSyoSikiT.Size = New System.Drawing.Size(32, 19)
        Me.connSyoSikiT.TabIndex = 26
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(6, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(33, 28)
        Me.Label29.TabIndex = 25
        Me.Label29.Text = "処方識別"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(6, 74)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(33, 16)
        Me.Label27.TabIndex = 23
        Me.Label27.Text = "数量"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(6, 48)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(33, 20)
        Me.Label26.TabIndex = 22
        Me.Label26.Text = "剤型"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label25
        '
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(154, 48)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(45, 16)
        Me.Label25.TabIndex = 21
        Me.Label25.Text = "医薬品"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connectDrugGB
        '
        Me.connectDrugGB.Controls.Add(Me.connectDyjRB)
        Me.connectDrugGB.Controls.Add(Me.connectDreseRB)
        Me.connectDrugGB.ForeColor = System.Drawing.Color.Yellow
        Me.connectDrugGB.Location = New System.Drawing.Point(194, 68)
        Me.connectDrugGB.Name = "connectDrugGB"
        Me.connectDrugGB.Size = New System.Drawing.Size(86, 96)
        Me.connectDrugGB.TabIndex = 22
        Me.connectDrugGB.TabStop = False
        Me.connectDrugGB.Text = "医薬品コード"
        '
        'connectDyjRB
        '
        Me.connectDyjRB.AutoSize = True
        Me.connectDyjRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.connectDyjRB.Location = New System.Drawing.Point(6, 62)
        Me.connectDyjRB.Name = "connectDyjRB"
        Me.connectDyjRB.Size = New System.Drawing.Size(64, 16)
        Me.connectDyjRB.TabIndex = 3
        Me.connectDyjRB.TabStop = True
        Me.connectDyjRB.Text = "YJコード"
        Me.connectDyjRB.UseVisualStyleBackColor = True
        '
        'connectDreseRB
        '
        Me.connectDreseRB.AutoSize = True
        Me.connectDreseRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.connectDreseRB.Location = New System.Drawing.Point(6, 36)
        Me.connectDreseRB.Name = "connectDreseRB"
        Me.connectDreseRB.Size = New System.Drawing.Size(74, 16)
        Me.connectDreseRB.TabIndex = 1
        Me.connectDreseRB.TabStop = True
        Me.connectDreseRB.Text = "請求コード"
        Me.connectDreseRB.UseVisualStyleBackColor = True
        '
        'connectKugiriGB
        '
        Me.connectKugiriGB.Controls.Add(Me.connectKtabRB)
        Me.connectKugiriGB.Controls.Add(Me.connectKcsvRB)
        Me.connectKugiriGB.ForeColor = System.Drawing.Color.Yellow
        Me.connectKugiriGB.Location = New System.Drawing.Point(8, 92)
        Me.connectKugiriGB.Name = "connectKugiriGB"
        Me.connectKugiriGB.Size = New System.Drawing.Size(78, 72)
        Me.connectKugiriGB.TabIndex = 21
        Me.connectKugiriGB.TabStop = False
        Me.connectKugiriGB.Text = "区切り文字"
        '
        'connectKtabRB
        '
        Me.connectKtabRB.AutoSize = True
        Me.connectKtabRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.connectKtabRB.Location = New System.Drawing.Point(8, 48)
        Me.connectKtabRB.Name = "connectKtabRB"
        Me.connectKtabRB.Size = New System.Drawing.Size(40, 16)
        Me.connectKtabRB.TabIndex = 1
        Me.connectKtabRB.TabStop = True
        Me.connectKtabRB.Text = "タブ"
        Me.connectKtabRB.UseVisualStyleBackColor = True
        '
        'connectKcsvRB
        '
        Me.connectKcsvRB.AutoSize = True
        Me.connectKcsvRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.connectKcsvRB.Location = New System.Drawing.Point(10, 22)
        Me.connectKcsvRB.Name = "connectKcsvRB"
        Me.connectKcsvRB.Size = New System.Drawing.Size(46, 16)
        Me.connectKcsvRB.TabIndex = 0
        Me.connectKcsvRB.TabStop = True
        Me.connectKcsvRB.Text = "CSV"
        Me.connectKcsvRB.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(6, 24)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(90, 16)
        Me.Label24.TabIndex = 20
        Me.Label24.Text = "連動用ファイル名"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'connectFolderT
        '
        Me.connectFolderT.Location = New System.Drawing.Point(100, 20)
        Me.connectFolderT.Name = "connectFolderT"
        Me.connectFolderT.Size = New System.Drawing.Size(394, 19)
        Me.connectFolderT.TabIndex = 19
        '
        'set_okC
        '
        Me.set_okC.BackColor = System.Drawing.SystemColors.Control
        Me.set_okC.Cursor = System.Windows.Forms.Cursors.Default
        Me.set_okC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.set_okC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.set_okC.Location = New System.Drawing.Point(332, 344)
        Me.set_okC.Name = "set_okC"
        Me.set_okC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.set_okC.Size = New System.Drawing.Size(210, 24)
        Me.set_okC.TabIndex = 89
        Me.set_okC.Text = "OK"
        Me.set_okC.UseVisualStyleBackColor = False
        '
        'GB0
        '
        Me.GB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GB0.Controls.Add(Me.iryouT3)
        Me.GB0.Controls.Add(Me.iryouT2)
        Me.GB0.Controls.Add(Me.iryouT1)
        Me.GB0.Controls.Add(Me.iryouT0)
        Me.GB0.Controls.Add(Me.yakuzaisiT0)
        Me.GB0.Controls.Add(Me.yakuzaisiT1)
        Me.GB0.Controls.Add(Me.yakuzaisiT2)
        Me.GB0.Controls.Add(Me.yakuzaisiT3)
        Me.GB0.Controls.Add(Me.yakuzaisiT4)
        Me.GB0.Controls.Add(Me.Label14)
        Me.GB0.Controls.Add(Me.Label13)
        Me.GB0.Controls.Add(Me.Label12)
        Me.GB0.Controls.Add(Me.Label11)
        Me.GB0.Controls.Add(Me.Label10)
        Me.GB0.Controls.Add(Me.syokiL1)
        Me.GB0.Controls.Add(Me.syokiL2)
        Me.GB0.Controls.Add(Me.syokiL3)
        Me.GB0.Controls.Add(Me.syokiL4)
        Me.GB0.Controls.Add(Me.syokiL5)
        Me.GB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GB0.ForeColor = System.Drawing.Color.Yellow
        Me.GB0.Location = New System.Drawing.Point(10, 10)
        Me.GB0.Name = "GB0"
        Me.GB0.Padding = New System.Windows.Forms.Padding(0)
        Me.GB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GB0.Size = New System.Drawing.Size(534, 136)
        Me.GB0.TabIndex = 61
        Me.GB0.TabStop = False
        Me.GB0.Text = "医療機関設定"
        '
        'iryouT3
        '
        Me.iryouT3.AcceptsReturn = True
        Me.iryouT3.BackColor = System.Drawing.SystemColors.Window
        Me.iryouT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.iryouT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.iryouT3.Location = New System.Drawing.Point(88, 108)
        Me.iryouT3.MaxLength = 0
        Me.iryouT3.Name = "iryouT3"
        Me.iryouT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.iryouT3.Size = New System.Drawing.Size(121, 20)
        Me.iryouT3.TabIndex = 88
        '
        'iryouT2
        '
        Me.iryouT2.AcceptsReturn = True
        Me.iryouT2.BackColor = System.Drawing.SystemColors.Window
        Me.iryouT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.iryouT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.iryouT2.Location = New System.Drawing.Point(88, 86)
        Me.iryouT2.MaxLength = 0
        Me.iryouT2.Name = "iryouT2"
        Me.iryouT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.iryouT2.Size = New System.Drawing.Size(121, 20)
        Me.iryouT2.TabIndex = 87
        '
        'iryouT1
        '
        Me.iryouT1.AcceptsReturn = True
        Me.iryouT1.BackColor = System.Drawing.SystemColors.Window
        Me.iryouT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.iryouT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.iryouT1.Location = New System.Drawing.Point(88, 42)
        Me.iryouT1.MaxLength = 0
        Me.iryouT1.Multiline = True
        Me.iryouT1.Name = "iryouT1"
        Me.iryouT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.iryouT1.Size = New System.Drawing.Size(282, 40)
        Me.iryouT1.TabIndex = 86
        '
        'iryouT0
        '
        Me.iryouT0.AcceptsReturn = True
        Me.iryouT0.BackColor = System.Drawing.SystemColors.Window
        Me.iryouT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.iryouT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.iryouT0.Location = New System.Drawing.Point(88, 20)
        Me.iryouT0.MaxLength = 0
        Me.iryouT0.Name = "iryouT0"
        Me.iryouT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.iryouT0.Size = New System.Drawing.Size(282, 20)
        Me.iryouT0.TabIndex = 85
        '
        'yakuzaisiT0
        '
        Me.yakuzaisiT0.AcceptsReturn = True
        Me.yakuzaisiT0.BackColor = System.Drawing.SystemColors.Window
        Me.yakuzaisiT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuzaisiT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuzaisiT0.Location = New System.Drawing.Point(432, 20)
        Me.yakuzaisiT0.MaxLength = 0
        Me.yakuzaisiT0.Name = "yakuzaisiT0"
        Me.yakuzaisiT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuzaisiT0.Size = New System.Drawing.Size(89, 20)
        Me.yakuzaisiT0.TabIndex = 74
        '
        'yakuzaisiT1
        '
        Me.yakuzaisiT1.AcceptsReturn = True
        Me.yakuzaisiT1.BackColor = System.Drawing.SystemColors.Window
        Me.yakuzaisiT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuzaisiT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuzaisiT1.Location = New System.Drawing.Point(432, 42)
        Me.yakuzaisiT1.MaxLength = 0
        Me.yakuzaisiT1.Name = "yakuzaisiT1"
        Me.yakuzaisiT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuzaisiT1.Size = New System.Drawing.Size(89, 20)
        Me.yakuzaisiT1.TabIndex = 73
        '
        'yakuzaisiT2
        '
        Me.yakuzaisiT2.AcceptsReturn = True
        Me.yakuzaisiT2.BackColor = System.Drawing.SystemColors.Window
        Me.yakuzaisiT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuzaisiT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuzaisiT2.Location = New System.Drawing.Point(432, 64)
        Me.yakuzaisiT2.MaxLength = 0
        Me.yakuzaisiT2.Name = "yakuzaisiT2"
        Me.yakuzaisiT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuzaisiT2.Size = New System.Drawing.Size(89, 20)
        Me.yakuzaisiT2.TabIndex = 72
        '
        'yakuzaisiT3
        '
        Me.yakuzaisiT3.AcceptsReturn = True
        Me.yakuzaisiT3.BackColor = System.Drawing.SystemColors.Window
        Me.yakuzaisiT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuzaisiT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuzaisiT3.Location = New System.Drawing.Point(432, 86)
        Me.yakuzaisiT3.MaxLength = 0
        Me.yakuzaisiT3.Name = "yakuzaisiT3"
        Me.yakuzaisiT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuzaisiT3.Size = New System.Drawing.Size(89, 20)
        Me.yakuzaisiT3.TabIndex = 71
        '
        'yakuzaisiT4
        '
        Me.yakuzaisiT4.AcceptsReturn = True
        Me.yakuzaisiT4.BackColor = System.Drawing.SystemColors.Window
        Me.yakuzaisiT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuzaisiT4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuzaisiT4.Location = New System.Drawing.Point(432, 108)
        Me.yakuzaisiT4.MaxLength = 0
        Me.yakuzaisiT4.Name = "yakuzaisiT4"
        Me.yakuzaisiT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuzaisiT4.Size = New System.Drawing.Size(89, 20)
        Me.yakuzaisiT4.TabIndex = 70
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(6, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(79, 14)
        Me.Label14.TabIndex = 84
        Me.Label14.Text = "責任者の肩書"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(16, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(69, 14)
        Me.Label13.TabIndex = 83
        Me.Label13.Text = "医療機関名"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(32, 90)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(53, 14)
        Me.Label12.TabIndex = 82
        Me.Label12.Text = "TEL"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(32, 46)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(53, 14)
        Me.Label11.TabIndex = 81
        Me.Label11.Text = "住所"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(366, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(53, 14)
        Me.Label10.TabIndex = 80
        Me.Label10.Text = "責任者"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL1
        '
        Me.syokiL1.BackColor = System.Drawing.Color.Transparent
        Me.syokiL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL1.Location = New System.Drawing.Point(422, 20)
        Me.syokiL1.Name = "syokiL1"
        Me.syokiL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL1.Size = New System.Drawing.Size(9, 15)
        Me.syokiL1.TabIndex = 79
        Me.syokiL1.Text = "1."
        '
        'syokiL2
        '
        Me.syokiL2.BackColor = System.Drawing.Color.Transparent
        Me.syokiL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL2.Location = New System.Drawing.Point(422, 42)
        Me.syokiL2.Name = "syokiL2"
        Me.syokiL2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL2.Size = New System.Drawing.Size(9, 15)
        Me.syokiL2.TabIndex = 78
        Me.syokiL2.Text = "2."
        '
        'syokiL3
        '
        Me.syokiL3.BackColor = System.Drawing.Color.Transparent
        Me.syokiL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL3.Location = New System.Drawing.Point(422, 64)
        Me.syokiL3.Name = "syokiL3"
        Me.syokiL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL3.Size = New System.Drawing.Size(9, 15)
        Me.syokiL3.TabIndex = 77
        Me.syokiL3.Text = "3."
        '
        'syokiL4
        '
        Me.syokiL4.BackColor = System.Drawing.Color.Transparent
        Me.syokiL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL4.Location = New System.Drawing.Point(422, 86)
        Me.syokiL4.Name = "syokiL4"
        Me.syokiL4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL4.Size = New System.Drawing.Size(9, 15)
        Me.syokiL4.TabIndex = 76
        Me.syokiL4.Text = "4."
        '
        'syokiL5
        '
        Me.syokiL5.BackColor = System.Drawing.Color.Transparent
        Me.syokiL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL5.Location = New System.Drawing.Point(422, 108)
        Me.syokiL5.Name = "syokiL5"
        Me.syokiL5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL5.Size = New System.Drawing.Size(9, 15)
        Me.syokiL5.TabIndex = 75
        Me.syokiL5.Text = "5."
        '
        'GB2
        '
        Me.GB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GB2.Controls.Add(Me.au_noteCH)
        Me.GB2.Controls.Add(Me.au_zyouCH)
        Me.GB2.Controls.Add(Me.au_out_taiCH)
        Me.GB2.Controls.Add(Me.au_print_taiCH)
        Me.GB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GB2.ForeColor = System.Drawing.Color.Yellow
        Me.GB2.Location = New System.Drawing.Point(10, 294)
        Me.GB2.Name = "GB2"
        Me.GB2.Padding = New System.Windows.Forms.Padding(0)
        Me.GB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GB2.Size = New System.Drawing.Size(534, 44)
        Me.GB2.TabIndex = 60
        Me.GB2.TabStop = False
        Me.GB2.Text = "メンテナンス"
        '
        'au_noteCH
        '
        Me.au_noteCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.au_noteCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.au_noteCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.au_noteCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.au_noteCH.Location = New System.Drawing.Point(170, 18)
        Me.au_noteCH.Name = "au_noteCH"
        Me.au_noteCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.au_noteCH.Size = New System.Drawing.Size(109, 16)
        Me.au_noteCH.TabIndex = 74
        Me.au_noteCH.Text = "自動手帳印刷"
        Me.au_noteCH.UseVisualStyleBackColor = False
        '
        'au_zyouCH
        '
        Me.au_zyouCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.au_zyouCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.au_zyouCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.au_zyouCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.au_zyouCH.Location = New System.Drawing.Point(50, 18)
        Me.au_zyouCH.Name = "au_zyouCH"
        Me.au_zyouCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.au_zyouCH.Size = New System.Drawing.Size(109, 16)
        Me.au_zyouCH.TabIndex = 72
        Me.au_zyouCH.Text = "自動薬情印刷"
        Me.au_zyouCH.UseVisualStyleBackColor = False
        '
        'au_out_taiCH
        '
        Me.au_out_taiCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.au_out_taiCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.au_out_taiCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.au_out_taiCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.au_out_taiCH.Location = New System.Drawing.Point(410, 18)
        Me.au_out_taiCH.Name = "au_out_taiCH"
        Me.au_out_taiCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.au_out_taiCH.Size = New System.Drawing.Size(109, 16)
        Me.au_out_taiCH.TabIndex = 71
        Me.au_out_taiCH.Text = "自動薬袋出力"
        Me.au_out_taiCH.UseVisualStyleBackColor = False
        '
        'au_print_taiCH
        '
        Me.au_print_taiCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.au_print_taiCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.au_print_taiCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.au_print_taiCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.au_print_taiCH.Location = New System.Drawing.Point(290, 18)
        Me.au_print_taiCH.Name = "au_print_taiCH"
        Me.au_print_taiCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.au_print_taiCH.Size = New System.Drawing.Size(109, 16)
        Me.au_print_taiCH.TabIndex = 70
        Me.au_print_taiCH.Text = "自動薬袋印刷"
        Me.au_print_taiCH.UseVisualStyleBackColor = False
        '
        'GB4
        '
        Me.GB4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GB4.Controls.Add(Me.comment_tackCH)
        Me.GB4.Controls.Add(Me.pic_tackCH)
        Me.GB4.Controls.Add(Me.kounou_tackCH)
        Me.GB4.Controls.Add(Me.color_tackCH)
        Me.GB4.Controls.Add(Me.tack_setT7)
        Me.GB4.Controls.Add(Me.tack_setT1)
        Me.GB4.Controls.Add(Me.tack_setT0)
        Me.GB4.Controls.Add(Me.Picture1)
        Me.GB4.Controls.Add(Me.setteiL5)
        Me.GB4.Controls.Add(Me.setteiL3)
        Me.GB4.Controls.Add(Me.setteiL2)
        Me.GB4.Controls.Add(Me.setteiL1)
        Me.GB4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GB4.ForeColor = System.Drawing.Color.Yellow
        Me.GB4.Location = New System.Drawing.Point(554, 12)
        Me.GB4.Name = "GB4"
        Me.GB4.Padding = New System.Windows.Forms.Padding(0)
        Me.GB4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GB4.Size = New System.Drawing.Size(211, 356)
        Me.GB4.TabIndex = 30
        Me.GB4.TabStop = False
        Me.GB4.Text = "お薬手帳用タック紙(単位mm)"
        '
        'comment_tackCH
        '
        Me.comment_tackCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.comment_tackCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.comment_tackCH.Checked = True
        Me.comment_tackCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.comment_tackCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.comment_tackCH.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.comment_tackCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.comment_tackCH.Location = New System.Drawing.Point(22, 328)
        Me.comment_tackCH.Name = "comment_tackCH"
        Me.comment_tackCH.Size = New System.Drawing.Size(145, 20)
        Me.comment_tackCH.TabIndex = 125
        Me.comment_tackCH.Text = "コメントに注意を入れる"
        Me.comment_tackCH.UseVisualStyleBackColor = False
        '
        'pic_tackCH
        '
        Me.pic_tackCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pic_tackCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pic_tackCH.Checked = True
        Me.pic_tackCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.pic_tackCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.pic_tackCH.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pic_tackCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pic_tackCH.Location = New System.Drawing.Point(38, 307)
        Me.pic_tackCH.Name = "pic_tackCH"
        Me.pic_tackCH.Size = New System.Drawing.Size(129, 18)
        Me.pic_tackCH.TabIndex = 124
        Me.pic_tackCH.Text = "医薬品写真を印刷する"
        Me.pic_tackCH.UseVisualStyleBackColor = False
        '
        'kounou_tackCH
        '
        Me.kounou_tackCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.kounou_tackCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.kounou_tackCH.Checked = True
        Me.kounou_tackCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.kounou_tackCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.kounou_tackCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kounou_tackCH.Location = New System.Drawing.Point(88, 286)
        Me.kounou_tackCH.Name = "kounou_tackCH"
        Me.kounou_tackCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kounou_tackCH.Size = New System.Drawing.Size(79, 18)
        Me.kounou_tackCH.TabIndex = 92
        Me.kounou_tackCH.Text = "効能印刷"
        Me.kounou_tackCH.UseVisualStyleBackColor = False
        '
        'color_tackCH
        '
        Me.color_tackCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.color_tackCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.color_tackCH.Checked = True
        Me.color_tackCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.color_tackCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.color_tackCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.color_tackCH.Location = New System.Drawing.Point(40, 264)
        Me.color_tackCH.Name = "color_tackCH"
        Me.color_tackCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.color_tackCH.Size = New System.Drawing.Size(127, 19)
        Me.color_tackCH.TabIndex = 91
        Me.color_tackCH.Text = "タック紙カラー印刷"
        Me.color_tackCH.UseVisualStyleBackColor = False
        '
        'tack_setT7
        '
        Me.tack_setT7.AcceptsReturn = True
        Me.tack_setT7.BackColor = System.Drawing.SystemColors.Window
        Me.tack_setT7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT7.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.tack_setT7.Location = New System.Drawing.Point(140, 64)
        Me.tack_setT7.MaxLength = 0
        Me.tack_setT7.Name = "tack_setT7"
        Me.tack_setT7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tack_setT7.Size = New System.Drawing.Size(61, 20)
        Me.tack_setT7.TabIndex = 41
        Me.tack_setT7.Text = "7"
        Me.tack_setT7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT1
        '
        Me.tack_setT1.AcceptsReturn = True
        Me.tack_setT1.BackColor = System.Drawing.SystemColors.Window
        Me.tack_setT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.tack_setT1.Location = New System.Drawing.Point(140, 42)
        Me.tack_setT1.MaxLength = 0
        Me.tack_setT1.Name = "tack_setT1"
        Me.tack_setT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tack_setT1.Size = New System.Drawing.Size(61, 20)
        Me.tack_setT1.TabIndex = 40
        Me.tack_setT1.Text = "8"
        Me.tack_setT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT0
        '
        Me.tack_setT0.AcceptsReturn = True
        Me.tack_setT0.BackColor = System.Drawing.SystemColors.Window
        Me.tack_setT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT0.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.tack_setT0.Location = New System.Drawing.Point(140, 20)
        Me.tack_setT0.MaxLength = 0
        Me.tack_setT0.Name = "tack_setT0"
        Me.tack_setT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tack_setT0.Size = New System.Drawing.Size(61, 20)
        Me.tack_setT0.TabIndex = 39
        Me.tack_setT0.Text = "3"
        Me.tack_setT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.BackgroundImage = CType(resources.GetObject("Picture1.BackgroundImage"), System.Drawing.Image)
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Controls.Add(Me.tack_setT2)
        Me.Picture1.Controls.Add(Me.tack_setT3)
        Me.Picture1.Controls.Add(Me.tack_setT4)
        Me.Picture1.Controls.Add(Me.tack_setT5)
        Me.Picture1.Controls.Add(Me.tack_setT6)
        Me.Picture1.Controls.Add(Me.setteiL0)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(20, 106)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(181, 153)
        Me.Picture1.TabIndex = 31
        Me.Picture1.TabStop = True
        '
        'tack_setT2
        '
        Me.tack_setT2.AcceptsReturn = True
        Me.tack_setT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tack_setT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.tack_setT2.Location = New System.Drawing.Point(12, 12)
        Me.tack_setT2.MaxLength = 0
        Me.tack_setT2.Name = "tack_setT2"
        Me.tack_setT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tack_setT2.Size = New System.Drawing.Size(37, 20)
        Me.tack_setT2.TabIndex = 36
        Me.tack_setT2.Text = "0"
        Me.tack_setT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT3
        '
        Me.tack_setT3.AcceptsReturn = True
        Me.tack_setT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tack_setT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.tack_setT3.Location = New System.Drawing.Point(44, 38)
        Me.tack_setT3.MaxLength = 0
        Me.tack_setT3.Name = "tack_setT3"
        Me.tack_setT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tack_setT3.Size = New System.Drawing.Size(37, 20)
        Me.tack_setT3.TabIndex = 35
        Me.tack_setT3.Text = "0"
        Me.tack_setT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT4
        '
        Me.tack_setT4.AcceptsReturn = True
        Me.tack_setT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tack_setT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.tack_setT4.Location = New System.Drawing.Point(54, 104)
        Me.tack_setT4.MaxLength = 0
        Me.tack_setT4.Name = "tack_setT4"
        Me.tack_setT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tack_setT4.Size = New System.Drawing.Size(55, 20)
        Me.tack_setT4.TabIndex = 34
        Me.tack_setT4.Text = "70"
        Me.tack_setT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT5
        '
        Me.tack_setT5.AcceptsReturn = True
        Me.tack_setT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tack_setT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.tack_setT5.Location = New System.Drawing.Point(128, 70)
        Me.tack_setT5.MaxLength = 0
        Me.tack_setT5.Name = "tack_setT5"
        Me.tack_setT5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tack_setT5.Size = New System.Drawing.Size(37, 20)
        Me.tack_setT5.TabIndex = 33
        Me.tack_setT5.Text = "37"
        Me.tack_setT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT6
        '
        Me.tack_setT6.AcceptsReturn = True
        Me.tack_setT6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tack_setT6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT6.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.tack_setT6.Location = New System.Drawing.Point(68, 80)
        Me.tack_setT6.MaxLength = 0
        Me.tack_setT6.Name = "tack_setT6"
        Me.tack_setT6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tack_setT6.Size = New System.Drawing.Size(37, 20)
        Me.tack_setT6.TabIndex = 32
        Me.tack_setT6.Text = "60"
        Me.tack_setT6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'setteiL0
        '
        Me.setteiL0.BackColor = System.Drawing.Color.Transparent
        Me.setteiL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL0.ForeColor = System.Drawing.Color.Black
        Me.setteiL0.Location = New System.Drawing.Point(40, 66)
        Me.setteiL0.Name = "setteiL0"
        Me.setteiL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.setteiL0.Size = New System.Drawing.Size(76, 16)
        Me.setteiL0.TabIndex = 37
        Me.setteiL0.Text = "文字列の横幅"
        Me.setteiL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'setteiL5
        '
        Me.setteiL5.BackColor = System.Drawing.Color.Transparent
        Me.setteiL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setteiL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.setteiL5.Location = New System.Drawing.Point(12, 90)
        Me.setteiL5.Name = "setteiL5"
        Me.setteiL5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.setteiL5.Size = New System.Drawing.Size(186, 15)
        Me.setteiL5.TabIndex = 46
        Me.setteiL5.Text = "ラベルの大きさとオフセット"
        '
        'setteiL3
        '
        Me.setteiL3.BackColor = System.Drawing.Color.Transparent
        Me.setteiL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.setteiL3.Location = New System.Drawing.Point(40, 68)
        Me.setteiL3.Name = "setteiL3"
        Me.setteiL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.setteiL3.Size = New System.Drawing.Size(100, 16)
        Me.setteiL3.TabIndex = 45
        Me.setteiL3.Text = "フォントサイズ"
        Me.setteiL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'setteiL2
        '
        Me.setteiL2.BackColor = System.Drawing.Color.Transparent
        Me.setteiL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setteiL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.setteiL2.Location = New System.Drawing.Point(14, 46)
        Me.setteiL2.Name = "setteiL2"
        Me.setteiL2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.setteiL2.Size = New System.Drawing.Size(124, 16)
        Me.setteiL2.TabIndex = 44
        Me.setteiL2.Text = "縦面数(縦ラベル枚数)"
        Me.setteiL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'setteiL1
        '
        Me.setteiL1.BackColor = System.Drawing.Color.Transparent
        Me.setteiL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setteiL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.setteiL1.Location = New System.Drawing.Point(18, 22)
        Me.setteiL1.Name = "setteiL1"
        Me.setteiL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.setteiL1.Size = New System.Drawing.Size(120, 16)
        Me.setteiL1.TabIndex = 43
        Me.setteiL1.Text = "横面数(横ラベル枚数)"
        Me.setteiL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GB1
        '
        Me.GB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GB1.Controls.Add(Me.color_zyouCH)
        Me.GB1.Controls.Add(Me.zyouhouP)
        Me.GB1.Controls.Add(Me.pictureCH)
        Me.GB1.Controls.Add(Me.youhouCH)
        Me.GB1.Controls.Add(Me.Frame4)
        Me.GB1.Controls.Add(Me.dr_pic_dirT)
        Me.GB1.Controls.Add(Me.baseL1)
        Me.GB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GB1.ForeColor = System.Drawing.Color.Yellow
        Me.GB1.Location = New System.Drawing.Point(10, 152)
        Me.GB1.Name = "GB1"
        Me.GB1.Padding = New System.Windows.Forms.Padding(0)
        Me.GB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GB1.Size = New System.Drawing.Size(534, 136)
        Me.GB1.TabIndex = 9
        Me.GB1.TabStop = False
        Me.GB1.Text = "薬剤情報"
        '
        'color_zyouCH
        '
        Me.color_zyouCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.color_zyouCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.color_zyouCH.Checked = True
        Me.color_zyouCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.color_zyouCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.color_zyouCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.color_zyouCH.Location = New System.Drawing.Point(14, 86)
        Me.color_zyouCH.Name = "color_zyouCH"
        Me.color_zyouCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.color_zyouCH.Size = New System.Drawing.Size(147, 18)
        Me.color_zyouCH.TabIndex = 90
        Me.color_zyouCH.Text = "薬剤情報カラー印刷"
        Me.color_zyouCH.UseVisualStyleBackColor = False
        '
        'zyouhouP
        '
        Me.zyouhouP.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.zyouhouP.Controls.Add(Me.zyouhouOP1)
        Me.zyouhouP.Controls.Add(Me.zyouhouOP0)
        Me.zyouhouP.Controls.Add(Me.Label54)
        Me.zyouhouP.Cursor = System.Windows.Forms.Cursors.Default
        Me.zyouhouP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouhouP.Location = New System.Drawing.Point(30, 22)
        Me.zyouhouP.Name = "zyouhouP"
        Me.zyouhouP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zyouhouP.Size = New System.Drawing.Size(171, 24)
        Me.zyouhouP.TabIndex = 23
        Me.zyouhouP.TabStop = True
        '
        'zyouhouOP1
        '
        Me.zyouhouOP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.zyouhouOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.zyouhouOP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.zyouhouOP1.Location = New System.Drawing.Point(126, -4)
        Me.zyouhouOP1.Name = "zyouhouOP1"
        Me.zyouhouOP1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zyouhouOP1.Size = New System.Drawing.Size(46, 20)
        Me.zyouhouOP1.TabIndex = 28
        Me.zyouhouOP1.TabStop = True
        Me.zyouhouOP1.Text = "A4"
        Me.zyouhouOP1.UseVisualStyleBackColor = False
        '
        'zyouhouOP0
        '
        Me.zyouhouOP0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.zyouhouOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.zyouhouOP0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.zyouhouOP0.Location = New System.Drawing.Point(74, -4)
        Me.zyouhouOP0.Name = "zyouhouOP0"
        Me.zyouhouOP0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zyouhouOP0.Size = New System.Drawing.Size(46, 20)
        Me.zyouhouOP0.TabIndex = 27
        Me.zyouhouOP0.TabStop = True
        Me.zyouhouOP0.Text = "B5"
        Me.zyouhouOP0.UseVisualStyleBackColor = False
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label54.Location = New System.Drawing.Point(-2, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(68, 14)
        Me.Label54.TabIndex = 29
        Me.Label54.Text = "用紙サイズ"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pictureCH
        '
        Me.pictureCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.pictureCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pictureCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.pictureCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pictureCH.Location = New System.Drawing.Point(6, 66)
        Me.pictureCH.Name = "pictureCH"
        Me.pictureCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pictureCH.Size = New System.Drawing.Size(155, 18)
        Me.pictureCH.TabIndex = 22
        Me.pictureCH.Text = "薬剤情報に写真を印刷"
        Me.pictureCH.UseVisualStyleBackColor = False
        '
        'youhouCH
        '
        Me.youhouCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.youhouCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.youhouCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.youhouCH.Location = New System.Drawing.Point(16, 44)
        Me.youhouCH.Name = "youhouCH"
        Me.youhouCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.youhouCH.Size = New System.Drawing.Size(145, 20)
        Me.youhouCH.TabIndex = 21
        Me.youhouCH.Text = "使用法を用法の文書とする"
        Me.youhouCH.UseVisualStyleBackColor = False
        Me.youhouCH.Visible = False
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Frame4.Controls.Add(Me.zyouT0)
        Me.Frame4.Controls.Add(Me.zyouT1)
        Me.Frame4.Controls.Add(Me.zyouT2)
        Me.Frame4.Controls.Add(Me.zyouT3)
        Me.Frame4.Controls.Add(Me.zyouT4)
        Me.Frame4.Controls.Add(Me.zyouT5)
        Me.Frame4.Controls.Add(Me.syokiL19)
        Me.Frame4.Controls.Add(Me.syokiL20)
        Me.Frame4.Controls.Add(Me.syokiL21)
        Me.Frame4.ForeColor = System.Drawing.Color.Yellow
        Me.Frame4.Location = New System.Drawing.Point(356, 14)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(168, 89)
        Me.Frame4.TabIndex = 11
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "薬情写真設定"
        '
        'zyouT0
        '
        Me.zyouT0.AcceptsReturn = True
        Me.zyouT0.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT0.Location = New System.Drawing.Point(90, 20)
        Me.zyouT0.MaxLength = 0
        Me.zyouT0.Name = "zyouT0"
        Me.zyouT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zyouT0.Size = New System.Drawing.Size(31, 20)
        Me.zyouT0.TabIndex = 17
        Me.zyouT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zyouT1
        '
        Me.zyouT1.AcceptsReturn = True
        Me.zyouT1.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT1.Location = New System.Drawing.Point(124, 20)
        Me.zyouT1.MaxLength = 0
        Me.zyouT1.Name = "zyouT1"
        Me.zyouT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zyouT1.Size = New System.Drawing.Size(31, 20)
        Me.zyouT1.TabIndex = 16
        Me.zyouT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zyouT2
        '
        Me.zyouT2.AcceptsReturn = True
        Me.zyouT2.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT2.Location = New System.Drawing.Point(90, 40)
        Me.zyouT2.MaxLength = 0
        Me.zyouT2.Name = "zyouT2"
        Me.zyouT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zyouT2.Size = New System.Drawing.Size(31, 20)
        Me.zyouT2.TabIndex = 15
        Me.zyouT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zyouT3
        '
        Me.zyouT3.AcceptsReturn = True
        Me.zyouT3.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT3.Location = New System.Drawing.Point(124, 40)
        Me.zyouT3.MaxLength = 0
        Me.zyouT3.Name = "zyouT3"
        Me.zyouT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zyouT3.Size = New System.Drawing.Size(31, 20)
        Me.zyouT3.TabIndex = 14
        Me.zyouT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zyouT4
        '
        Me.zyouT4.AcceptsReturn = True
        Me.zyouT4.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT4.Location = New System.Drawing.Point(90, 60)
        Me.zyouT4.MaxLength = 0
        Me.zyouT4.Name = "zyouT4"
        Me.zyouT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zyouT4.Size = New System.Drawing.Size(31, 20)
        Me.zyouT4.TabIndex = 13
        Me.zyouT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zyouT5
        '
        Me.zyouT5.AcceptsReturn = True
        Me.zyouT5.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT5.Location = New System.Drawing.Point(124, 60)
        Me.zyouT5.MaxLength = 0
        Me.zyouT5.Name = "zyouT5"
        Me.zyouT5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zyouT5.Size = New System.Drawing.Size(31, 20)
        Me.zyouT5.TabIndex = 12
        Me.zyouT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syokiL19
        '
        Me.syokiL19.BackColor = System.Drawing.Color.Transparent
        Me.syokiL19.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL19.Location = New System.Drawing.Point(4, 22)
        Me.syokiL19.Name = "syokiL19"
        Me.syokiL19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL19.Size = New System.Drawing.Size(80, 14)
        Me.syokiL19.TabIndex = 20
        Me.syokiL19.Text = "印刷　幅　高"
        Me.syokiL19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL20
        '
        Me.syokiL20.BackColor = System.Drawing.Color.Transparent
        Me.syokiL20.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL20.Location = New System.Drawing.Point(8, 42)
        Me.syokiL20.Name = "syokiL20"
        Me.syokiL20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL20.Size = New System.Drawing.Size(80, 14)
        Me.syokiL20.TabIndex = 19
        Me.syokiL20.Text = "画像　Ｘ　Ｙ"
        '
        'syokiL21
        '
        Me.syokiL21.BackColor = System.Drawing.Color.Transparent
        Me.syokiL21.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL21.Location = New System.Drawing.Point(4, 62)
        Me.syokiL21.Name = "syokiL21"
        Me.syokiL21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL21.Size = New System.Drawing.Size(82, 14)
        Me.syokiL21.TabIndex = 18
        Me.syokiL21.Text = "画像　幅　高"
        Me.syokiL21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'dr_pic_dirT
        '
        Me.dr_pic_dirT.AcceptsReturn = True
        Me.dr_pic_dirT.BackColor = System.Drawing.SystemColors.Window
        Me.dr_pic_dirT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.dr_pic_dirT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dr_pic_dirT.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dr_pic_dirT.Location = New System.Drawing.Point(162, 108)
        Me.dr_pic_dirT.MaxLength = 0
        Me.dr_pic_dirT.Name = "dr_pic_dirT"
        Me.dr_pic_dirT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dr_pic_dirT.Size = New System.Drawing.Size(365, 20)
        Me.dr_pic_dirT.TabIndex = 10
        '
        'baseL1
        '
        Me.baseL1.BackColor = System.Drawing.Color.Transparent
        Me.baseL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.baseL1.Location = New System.Drawing.Point(28, 112)
        Me.baseL1.Name = "baseL1"
        Me.baseL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.baseL1.Size = New System.Drawing.Size(130, 15)
        Me.baseL1.TabIndex = 27
        Me.baseL1.Text = "医薬品写真フォルダ"
        Me.baseL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GB3
        '
        Me.GB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GB3.Controls.Add(Me.Label7)
        Me.GB3.Controls.Add(Me.printerT2)
        Me.GB3.Controls.Add(Me.PaperSourceCO2)
        Me.GB3.Controls.Add(Me.PaperSourceCO1)
        Me.GB3.Controls.Add(Me.PaperSourceCO0)
        Me.GB3.Controls.Add(Me.Label2)
        Me.GB3.Controls.Add(Me.Label9)
        Me.GB3.Controls.Add(Me.fontT3)
        Me.GB3.Controls.Add(Me.fontT2)
        Me.GB3.Controls.Add(Me.fontT1)
        Me.GB3.Controls.Add(Me.fontT0)
        Me.GB3.Controls.Add(Me.Label3)
        Me.GB3.Controls.Add(Me.Label4)
        Me.GB3.Controls.Add(Me.syokiL23)
        Me.GB3.Controls.Add(Me.syokiL22)
        Me.GB3.Controls.Add(Me.Label6)
        Me.GB3.Controls.Add(Me.fontLI)
        Me.GB3.Controls.Add(Me.printer_drLI)
        Me.GB3.Controls.Add(Me.printerT1)
        Me.GB3.Controls.Add(Me.printerT0)
        Me.GB3.Controls.Add(Me.activ_prL)
        Me.GB3.Controls.Add(Me.baseL21)
        Me.GB3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GB3.ForeColor = System.Drawing.Color.Yellow
        Me.GB3.Location = New System.Drawing.Point(10, 374)
        Me.GB3.Name = "GB3"
        Me.GB3.Padding = New System.Windows.Forms.Padding(0)
        Me.GB3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GB3.Size = New System.Drawing.Size(754, 178)
        Me.GB3.TabIndex = 1
        Me.GB3.TabStop = False
        Me.GB3.Text = "プリンタの設定"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.Color.Yellow
        Me.Label7.Location = New System.Drawing.Point(118, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(84, 15)
        Me.Label7.TabIndex = 163
        Me.Label7.Text = "印刷プリンタ"
        '
        'printerT2
        '
        Me.printerT2.AcceptsReturn = True
        Me.printerT2.BackColor = System.Drawing.SystemColors.Window
        Me.printerT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.printerT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printerT2.Location = New System.Drawing.Point(70, 80)
        Me.printerT2.MaxLength = 0
        Me.printerT2.Name = "printerT2"
        Me.printerT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printerT2.Size = New System.Drawing.Size(224, 20)
        Me.printerT2.TabIndex = 162
        '
        'PaperSourceCO2
        '
        Me.PaperSourceCO2.FormattingEnabled = True
        Me.PaperSourceCO2.Location = New System.Drawing.Point(434, 80)
        Me.PaperSourceCO2.Name = "PaperSourceCO2"
        Me.PaperSourceCO2.Size = New System.Drawing.Size(142, 21)
        Me.PaperSourceCO2.TabIndex = 161
        '
        'PaperSourceCO1
        '
        Me.PaperSourceCO1.FormattingEnabled = True
        Me.PaperSourceCO1.Location = New System.Drawing.Point(434, 56)
        Me.PaperSourceCO1.Name = "PaperSourceCO1"
        Me.PaperSourceCO1.Size = New System.Drawing.Size(142, 21)
        Me.PaperSourceCO1.TabIndex = 160
        '
        'PaperSourceCO0
        '
        Me.PaperSourceCO0.FormattingEnabled = True
        Me.PaperSourceCO0.Location = New System.Drawing.Point(434, 32)
        Me.PaperSourceCO0.Name = "PaperSourceCO0"
        Me.PaperSourceCO0.Size = New System.Drawing.Size(142, 21)
        Me.PaperSourceCO0.TabIndex = 159
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Yellow
        Me.Label2.Location = New System.Drawing.Point(450, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(84, 15)
        Me.Label2.TabIndex = 158
        Me.Label2.Text = "給紙トレイ"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.Color.Yellow
        Me.Label9.Location = New System.Drawing.Point(312, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(84, 15)
        Me.Label9.TabIndex = 157
        Me.Label9.Text = "印刷フォント"
        '
        'fontT3
        '
        Me.fontT3.AcceptsReturn = True
        Me.fontT3.BackColor = System.Drawing.SystemColors.Window
        Me.fontT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fontT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontT3.Location = New System.Drawing.Point(296, 104)
        Me.fontT3.MaxLength = 0
        Me.fontT3.Name = "fontT3"
        Me.fontT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontT3.Size = New System.Drawing.Size(134, 20)
        Me.fontT3.TabIndex = 156
        '
        'fontT2
        '
        Me.fontT2.AcceptsReturn = True
        Me.fontT2.BackColor = System.Drawing.SystemColors.Window
        Me.fontT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fontT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontT2.Location = New System.Drawing.Point(296, 80)
        Me.fontT2.MaxLength = 0
        Me.fontT2.Name = "fontT2"
        Me.fontT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontT2.Size = New System.Drawing.Size(134, 20)
        Me.fontT2.TabIndex = 155
        '
        'fontT1
        '
        Me.fontT1.AcceptsReturn = True
        Me.fontT1.BackColor = System.Drawing.SystemColors.Window
        Me.fontT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fontT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontT1.Location = New System.Drawing.Point(296, 56)
        Me.fontT1.MaxLength = 0
        Me.fontT1.Name = "fontT1"
        Me.fontT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontT1.Size = New System.Drawing.Size(134, 20)
        Me.fontT1.TabIndex = 154
        '
        'fontT0
        '
        Me.fontT0.AcceptsReturn = True
        Me.fontT0.BackColor = System.Drawing.SystemColors.Window
        Me.fontT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fontT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontT0.Location = New System.Drawing.Point(296, 32)
        Me.fontT0.MaxLength = 0
        Me.fontT0.Name = "fontT0"
        Me.fontT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontT0.Size = New System.Drawing.Size(134, 20)
        Me.fontT0.TabIndex = 153
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(10, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(58, 16)
        Me.Label3.TabIndex = 152
        Me.Label3.Text = "薬袋"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(10, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(58, 16)
        Me.Label4.TabIndex = 151
        Me.Label4.Text = "ラベル"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL23
        '
        Me.syokiL23.BackColor = System.Drawing.Color.Transparent
        Me.syokiL23.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL23.Location = New System.Drawing.Point(10, 56)
        Me.syokiL23.Name = "syokiL23"
        Me.syokiL23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL23.Size = New System.Drawing.Size(58, 16)
        Me.syokiL23.TabIndex = 150
        Me.syokiL23.Text = "手帳用"
        Me.syokiL23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL22
        '
        Me.syokiL22.BackColor = System.Drawing.Color.Transparent
        Me.syokiL22.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL22.Location = New System.Drawing.Point(4, 32)
        Me.syokiL22.Name = "syokiL22"
        Me.syokiL22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL22.Size = New System.Drawing.Size(64, 18)
        Me.syokiL22.TabIndex = 149
        Me.syokiL22.Text = "薬剤情報"
        Me.syokiL22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.Color.Yellow
        Me.Label6.Location = New System.Drawing.Point(586, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(122, 14)
        Me.Label6.TabIndex = 148
        Me.Label6.Text = "すべてのフォント"
        '
        'fontLI
        '
        Me.fontLI.BackColor = System.Drawing.SystemColors.Window
        Me.fontLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.fontLI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fontLI.Location = New System.Drawing.Point(588, 32)
        Me.fontLI.Name = "fontLI"
        Me.fontLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fontLI.Size = New System.Drawing.Size(156, 134)
        Me.fontLI.TabIndex = 147
        '
        'printer_drLI
        '
        Me.printer_drLI.BackColor = System.Drawing.SystemColors.Window
        Me.printer_drLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.printer_drLI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printer_drLI.Location = New System.Drawing.Point(70, 130)
        Me.printer_drLI.Name = "printer_drLI"
        Me.printer_drLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printer_drLI.Size = New System.Drawing.Size(224, 43)
        Me.printer_drLI.TabIndex = 4
        '
        'printerT1
        '
        Me.printerT1.AcceptsReturn = True
        Me.printerT1.BackColor = System.Drawing.SystemColors.Window
        Me.printerT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.printerT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printerT1.Location = New System.Drawing.Point(70, 56)
        Me.printerT1.MaxLength = 0
        Me.printerT1.Name = "printerT1"
        Me.printerT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printerT1.Size = New System.Drawing.Size(224, 20)
        Me.printerT1.TabIndex = 3
        '
        'printerT0
        '
        Me.printerT0.AcceptsReturn = True
        Me.printerT0.BackColor = System.Drawing.SystemColors.Window
        Me.printerT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.printerT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printerT0.Location = New System.Drawing.Point(70, 32)
        Me.printerT0.MaxLength = 0
        Me.printerT0.Name = "printerT0"
        Me.printerT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printerT0.Size = New System.Drawing.Size(224, 20)
        Me.printerT0.TabIndex = 2
        '
        'activ_prL
        '
        Me.activ_prL.BackColor = System.Drawing.Color.Transparent
        Me.activ_prL.Cursor = System.Windows.Forms.Cursors.Default
        Me.activ_prL.ForeColor = System.Drawing.Color.Red
        Me.activ_prL.Location = New System.Drawing.Point(302, 154)
        Me.activ_prL.Name = "activ_prL"
        Me.activ_prL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.activ_prL.Size = New System.Drawing.Size(226, 15)
        Me.activ_prL.TabIndex = 8
        Me.activ_prL.Text = "activ_prL"
        '
        'baseL21
        '
        Me.baseL21.BackColor = System.Drawing.Color.Transparent
        Me.baseL21.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseL21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.baseL21.Location = New System.Drawing.Point(332, 134)
        Me.baseL21.Name = "baseL21"
        Me.baseL21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.baseL21.Size = New System.Drawing.Size(104, 15)
        Me.baseL21.TabIndex = 7
        Me.baseL21.Text = "通常使うプリンタ"
        Me.baseL21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tatoFBD
        '
        Me.tatoFBD.RootFolder = System.Environment.SpecialFolder.MyComputer
        '
        'TT_initialF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(774, 743)
        Me.Controls.Add(Me.setteiP)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(96, 240)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TT_initialF"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "設定"
        Me.setteiP.ResumeLayout(False)
        Me.GB5.ResumeLayout(False)
        Me.GB5.PerformLayout()
        Me.connectYouGB.ResumeLayout(False)
        Me.connectYouGB.PerformLayout()
        Me.connectRenGB.ResumeLayout(False)
        Me.connectRenGB.PerformLayout()
        Me.connectCustGB.ResumeLayout(False)
        Me.connectCustGB.PerformLayout()
        Me.after_readingGB.ResumeLayout(False)
        Me.after_readingGB.PerformLayout()
        Me.connectPrepareGB.ResumeLayout(False)
        Me.connectPrepareGB.PerformLayout()
        Me.connectDrugGB.ResumeLayout(False)
        Me.connectDrugGB.PerformLayout()
        Me.connectKugiriGB.ResumeLayout(False)
        Me.connectKugiriGB.PerformLayout()
        Me.GB0.ResumeLayout(False)
        Me.GB0.PerformLayout()
        Me.GB2.ResumeLayout(False)
        Me.GB4.ResumeLayout(False)
        Me.GB4.PerformLayout()
        Me.Picture1.ResumeLayout(False)
        Me.Picture1.PerformLayout()
        Me.GB1.ResumeLayout(False)
        Me.GB1.PerformLayout()
        Me.zyouhouP.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.GB3.ResumeLayout(False)
        Me.GB3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
