Partial Class InitialF
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナによって生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InitialF))
        Me.pharmacyT = New System.Windows.Forms.TextBox()
        Me.doc_sortCH = New System.Windows.Forms.CheckBox()
        Me.ba_addLI = New System.Windows.Forms.ListBox()
        Me.guideCH = New System.Windows.Forms.CheckBox()
        Me.syn_stockCH = New System.Windows.Forms.CheckBox()
        Me.syn_zyouCH = New System.Windows.Forms.CheckBox()
        Me.reseK_dirT = New System.Windows.Forms.TextBox()
        Me.reseS_dirT = New System.Windows.Forms.TextBox()
        Me.nameT = New System.Windows.Forms.TextBox()
        Me.set_closeC = New System.Windows.Forms.Button()
        Me.sortCH = New System.Windows.Forms.CheckBox()
        Me.tackFR = New System.Windows.Forms.GroupBox()
        Me.comment_tackCH = New System.Windows.Forms.CheckBox()
        Me.pic_tackCH = New System.Windows.Forms.CheckBox()
        Me.tack_setT7 = New System.Windows.Forms.TextBox()
        Me.tack_setT1 = New System.Windows.Forms.TextBox()
        Me.tack_setT0 = New System.Windows.Forms.TextBox()
        Me.Picture2 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tack_setT2 = New System.Windows.Forms.TextBox()
        Me.tack_setT3 = New System.Windows.Forms.TextBox()
        Me.tack_setT4 = New System.Windows.Forms.TextBox()
        Me.tack_setT5 = New System.Windows.Forms.TextBox()
        Me.tack_setT6 = New System.Windows.Forms.TextBox()
        Me.setteiL4 = New System.Windows.Forms.Label()
        Me.color_tackCH = New System.Windows.Forms.CheckBox()
        Me.kounou_tackCH = New System.Windows.Forms.CheckBox()
        Me.setteiL5 = New System.Windows.Forms.Label()
        Me.setteiL3 = New System.Windows.Forms.Label()
        Me.setteiL2 = New System.Windows.Forms.Label()
        Me.setteiL1 = New System.Windows.Forms.Label()
        Me.font_coT = New System.Windows.Forms.TextBox()
        Me.msgboxCH = New System.Windows.Forms.CheckBox()
        Me.font_liT = New System.Windows.Forms.TextBox()
        Me.font_grT = New System.Windows.Forms.TextBox()
        Me.zyouFR = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.infoT = New System.Windows.Forms.TextBox()
        Me.rece_qrCH = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.zyouhouP = New System.Windows.Forms.Panel()
        Me.zyouhouOP1 = New System.Windows.Forms.RadioButton()
        Me.zyouhouOP0 = New System.Windows.Forms.RadioButton()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.kirokuP = New System.Windows.Forms.Panel()
        Me.kirokuOP3 = New System.Windows.Forms.RadioButton()
        Me.kirokuOP2 = New System.Windows.Forms.RadioButton()
        Me.kirokuOP1 = New System.Windows.Forms.RadioButton()
        Me.kirokuOP0 = New System.Windows.Forms.RadioButton()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.fukuyakuT = New System.Windows.Forms.TextBox()
        Me.fukuyakuCH = New System.Windows.Forms.CheckBox()
        Me.pictureCH = New System.Windows.Forms.CheckBox()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.zyouT5 = New System.Windows.Forms.TextBox()
        Me.zyouT4 = New System.Windows.Forms.TextBox()
        Me.zyouT3 = New System.Windows.Forms.TextBox()
        Me.zyouT2 = New System.Windows.Forms.TextBox()
        Me.zyouT1 = New System.Windows.Forms.TextBox()
        Me.zyouT0 = New System.Windows.Forms.TextBox()
        Me.syokiL21 = New System.Windows.Forms.Label()
        Me.syokiL20 = New System.Windows.Forms.Label()
        Me.syokiL19 = New System.Windows.Forms.Label()
        Me.pic_dirT = New System.Windows.Forms.TextBox()
        Me.receP = New System.Windows.Forms.Panel()
        Me.receOP4 = New System.Windows.Forms.RadioButton()
        Me.receOP3 = New System.Windows.Forms.RadioButton()
        Me.receOP0 = New System.Windows.Forms.RadioButton()
        Me.receOP1 = New System.Windows.Forms.RadioButton()
        Me.receOP2 = New System.Windows.Forms.RadioButton()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.color_zyouCH = New System.Windows.Forms.CheckBox()
        Me.divide_zyouCH = New System.Windows.Forms.CheckBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.baseL1 = New System.Windows.Forms.Label()
        Me.baseCO = New System.Windows.Forms.ComboBox()
        Me.mayakuT = New System.Windows.Forms.TextBox()
        Me.winsizeCH = New System.Windows.Forms.CheckBox()
        Me.hyouCH = New System.Windows.Forms.CheckBox()
        Me.backup_dirT = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.baseL3 = New System.Windows.Forms.Label()
        Me.baseL2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.setteiL0 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.settei_6 = New System.Windows.Forms.Label()
        Me.setteiL7 = New System.Windows.Forms.Label()
        Me.baseL0 = New System.Windows.Forms.Label()
        Me.iniFBD = New System.Windows.Forms.FolderBrowserDialog()
        Me.seek_itiCH = New System.Windows.Forms.CheckBox()
        Me.netVerB = New System.Windows.Forms.Button()
        Me.conectGB = New System.Windows.Forms.GroupBox()
        Me.connect2_RB = New System.Windows.Forms.RadioButton()
        Me.connect1_RB = New System.Windows.Forms.RadioButton()
        Me.tackFR.SuspendLayout()
        Me.Picture2.SuspendLayout()
        Me.zyouFR.SuspendLayout()
        Me.zyouhouP.SuspendLayout()
        Me.kirokuP.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.receP.SuspendLayout()
        Me.conectGB.SuspendLayout()
        Me.SuspendLayout()
        '
        'pharmacyT
        '
        Me.pharmacyT.AcceptsReturn = True
        Me.pharmacyT.BackColor = System.Drawing.SystemColors.Window
        Me.pharmacyT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pharmacyT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pharmacyT.Location = New System.Drawing.Point(8, 148)
        Me.pharmacyT.MaxLength = 0
        Me.pharmacyT.Name = "pharmacyT"
        Me.pharmacyT.Size = New System.Drawing.Size(287, 19)
        Me.pharmacyT.TabIndex = 204
        '
        'doc_sortCH
        '
        Me.doc_sortCH.BackColor = System.Drawing.SystemColors.Control
        Me.doc_sortCH.Checked = True
        Me.doc_sortCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.doc_sortCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.doc_sortCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.doc_sortCH.Location = New System.Drawing.Point(548, 146)
        Me.doc_sortCH.Name = "doc_sortCH"
        Me.doc_sortCH.Size = New System.Drawing.Size(13, 13)
        Me.doc_sortCH.TabIndex = 202
        Me.doc_sortCH.UseVisualStyleBackColor = False
        '
        'ba_addLI
        '
        Me.ba_addLI.BackColor = System.Drawing.Color.White
        Me.ba_addLI.Cursor = System.Windows.Forms.Cursors.Help
        Me.ba_addLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ba_addLI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ba_addLI.IntegralHeight = False
        Me.ba_addLI.ItemHeight = 12
        Me.ba_addLI.Items.AddRange(New Object() {"ba_addLI"})
        Me.ba_addLI.Location = New System.Drawing.Point(8, 54)
        Me.ba_addLI.Name = "ba_addLI"
        Me.ba_addLI.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ba_addLI.Size = New System.Drawing.Size(287, 46)
        Me.ba_addLI.TabIndex = 200
        '
        'guideCH
        '
        Me.guideCH.BackColor = System.Drawing.SystemColors.Control
        Me.guideCH.Checked = True
        Me.guideCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.guideCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.guideCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.guideCH.Location = New System.Drawing.Point(548, 56)
        Me.guideCH.Name = "guideCH"
        Me.guideCH.Size = New System.Drawing.Size(13, 13)
        Me.guideCH.TabIndex = 198
        Me.guideCH.UseVisualStyleBackColor = False
        '
        'syn_stockCH
        '
        Me.syn_stockCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.syn_stockCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.syn_stockCH.Checked = True
        Me.syn_stockCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.syn_stockCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.syn_stockCH.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.syn_stockCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syn_stockCH.Location = New System.Drawing.Point(62, 192)
        Me.syn_stockCH.Name = "syn_stockCH"
        Me.syn_stockCH.Size = New System.Drawing.Size(231, 16)
        Me.syn_stockCH.TabIndex = 197
        Me.syn_stockCH.Text = "在庫データベースとのデータ同期ボックス"
        Me.syn_stockCH.UseVisualStyleBackColor = False
        '
        'syn_zyouCH
        '
        Me.syn_zyouCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.syn_zyouCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.syn_zyouCH.Checked = True
        Me.syn_zyouCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.syn_zyouCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.syn_zyouCH.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.syn_zyouCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syn_zyouCH.Location = New System.Drawing.Point(40, 172)
        Me.syn_zyouCH.Name = "syn_zyouCH"
        Me.syn_zyouCH.Size = New System.Drawing.Size(253, 18)
        Me.syn_zyouCH.TabIndex = 196
        Me.syn_zyouCH.Text = "薬剤情報不備医薬品に関する処理ボックス"
        Me.syn_zyouCH.UseVisualStyleBackColor = False
        '
        'reseK_dirT
        '
        Me.reseK_dirT.AcceptsReturn = True
        Me.reseK_dirT.BackColor = System.Drawing.SystemColors.Window
        Me.reseK_dirT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.reseK_dirT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.reseK_dirT.Location = New System.Drawing.Point(194, 270)
        Me.reseK_dirT.MaxLength = 0
        Me.reseK_dirT.Name = "reseK_dirT"
        Me.reseK_dirT.Size = New System.Drawing.Size(367, 19)
        Me.reseK_dirT.TabIndex = 195
        '
        'reseS_dirT
        '
        Me.reseS_dirT.AcceptsReturn = True
        Me.reseS_dirT.BackColor = System.Drawing.SystemColors.Window
        Me.reseS_dirT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.reseS_dirT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.reseS_dirT.Location = New System.Drawing.Point(194, 250)
        Me.reseS_dirT.MaxLength = 0
        Me.reseS_dirT.Name = "reseS_dirT"
        Me.reseS_dirT.Size = New System.Drawing.Size(367, 19)
        Me.reseS_dirT.TabIndex = 194
        '
        'nameT
        '
        Me.nameT.AcceptsReturn = True
        Me.nameT.BackColor = System.Drawing.Color.White
        Me.nameT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.nameT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.nameT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nameT.Location = New System.Drawing.Point(92, 104)
        Me.nameT.MaxLength = 0
        Me.nameT.Name = "nameT"
        Me.nameT.Size = New System.Drawing.Size(142, 22)
        Me.nameT.TabIndex = 180
        Me.nameT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'set_closeC
        '
        Me.set_closeC.BackColor = System.Drawing.SystemColors.Control
        Me.set_closeC.Cursor = System.Windows.Forms.Cursors.Default
        Me.set_closeC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.set_closeC.Location = New System.Drawing.Point(478, 14)
        Me.set_closeC.Name = "set_closeC"
        Me.set_closeC.Size = New System.Drawing.Size(83, 26)
        Me.set_closeC.TabIndex = 179
        Me.set_closeC.Text = "設定終了"
        Me.set_closeC.UseVisualStyleBackColor = False
        '
        'sortCH
        '
        Me.sortCH.BackColor = System.Drawing.SystemColors.Control
        Me.sortCH.Checked = True
        Me.sortCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.sortCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.sortCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sortCH.Location = New System.Drawing.Point(548, 74)
        Me.sortCH.Name = "sortCH"
        Me.sortCH.Size = New System.Drawing.Size(13, 13)
        Me.sortCH.TabIndex = 178
        Me.sortCH.UseVisualStyleBackColor = False
        '
        'tackFR
        '
        Me.tackFR.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tackFR.Controls.Add(Me.comment_tackCH)
        Me.tackFR.Controls.Add(Me.pic_tackCH)
        Me.tackFR.Controls.Add(Me.tack_setT7)
        Me.tackFR.Controls.Add(Me.tack_setT1)
        Me.tackFR.Controls.Add(Me.tack_setT0)
        Me.tackFR.Controls.Add(Me.Picture2)
        Me.tackFR.Controls.Add(Me.color_tackCH)
        Me.tackFR.Controls.Add(Me.kounou_tackCH)
        Me.tackFR.Controls.Add(Me.setteiL5)
        Me.tackFR.Controls.Add(Me.setteiL3)
        Me.tackFR.Controls.Add(Me.setteiL2)
        Me.tackFR.Controls.Add(Me.setteiL1)
        Me.tackFR.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tackFR.ForeColor = System.Drawing.Color.Yellow
        Me.tackFR.Location = New System.Drawing.Point(8, 542)
        Me.tackFR.Name = "tackFR"
        Me.tackFR.Padding = New System.Windows.Forms.Padding(0)
        Me.tackFR.Size = New System.Drawing.Size(555, 181)
        Me.tackFR.TabIndex = 177
        Me.tackFR.TabStop = False
        Me.tackFR.Text = "お薬手帳用タック紙(単位mm)"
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
        Me.comment_tackCH.Location = New System.Drawing.Point(60, 156)
        Me.comment_tackCH.Name = "comment_tackCH"
        Me.comment_tackCH.Size = New System.Drawing.Size(151, 20)
        Me.comment_tackCH.TabIndex = 123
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
        Me.pic_tackCH.Location = New System.Drawing.Point(74, 138)
        Me.pic_tackCH.Name = "pic_tackCH"
        Me.pic_tackCH.Size = New System.Drawing.Size(137, 18)
        Me.pic_tackCH.TabIndex = 122
        Me.pic_tackCH.Text = "医薬品写真を印刷する"
        Me.pic_tackCH.UseVisualStyleBackColor = False
        '
        'tack_setT7
        '
        Me.tack_setT7.AcceptsReturn = True
        Me.tack_setT7.BackColor = System.Drawing.SystemColors.Window
        Me.tack_setT7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tack_setT7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT7.Location = New System.Drawing.Point(198, 76)
        Me.tack_setT7.MaxLength = 0
        Me.tack_setT7.Name = "tack_setT7"
        Me.tack_setT7.Size = New System.Drawing.Size(61, 20)
        Me.tack_setT7.TabIndex = 86
        Me.tack_setT7.Tag = "7"
        Me.tack_setT7.Text = "7"
        Me.tack_setT7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT1
        '
        Me.tack_setT1.AcceptsReturn = True
        Me.tack_setT1.BackColor = System.Drawing.SystemColors.Window
        Me.tack_setT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tack_setT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT1.Location = New System.Drawing.Point(198, 50)
        Me.tack_setT1.MaxLength = 0
        Me.tack_setT1.Name = "tack_setT1"
        Me.tack_setT1.Size = New System.Drawing.Size(61, 20)
        Me.tack_setT1.TabIndex = 85
        Me.tack_setT1.Tag = "1"
        Me.tack_setT1.Text = "8"
        Me.tack_setT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT0
        '
        Me.tack_setT0.AcceptsReturn = True
        Me.tack_setT0.BackColor = System.Drawing.SystemColors.Window
        Me.tack_setT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tack_setT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT0.Location = New System.Drawing.Point(198, 24)
        Me.tack_setT0.MaxLength = 0
        Me.tack_setT0.Name = "tack_setT0"
        Me.tack_setT0.Size = New System.Drawing.Size(61, 20)
        Me.tack_setT0.TabIndex = 84
        Me.tack_setT0.Tag = "0"
        Me.tack_setT0.Text = "3"
        Me.tack_setT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.SystemColors.Control
        Me.Picture2.BackgroundImage = CType(resources.GetObject("Picture2.BackgroundImage"), System.Drawing.Image)
        Me.Picture2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture2.Controls.Add(Me.Label14)
        Me.Picture2.Controls.Add(Me.Label13)
        Me.Picture2.Controls.Add(Me.Label12)
        Me.Picture2.Controls.Add(Me.Label11)
        Me.Picture2.Controls.Add(Me.tack_setT2)
        Me.Picture2.Controls.Add(Me.tack_setT3)
        Me.Picture2.Controls.Add(Me.tack_setT4)
        Me.Picture2.Controls.Add(Me.tack_setT5)
        Me.Picture2.Controls.Add(Me.tack_setT6)
        Me.Picture2.Controls.Add(Me.setteiL4)
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture2.Location = New System.Drawing.Point(348, 20)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Size = New System.Drawing.Size(181, 153)
        Me.Picture2.TabIndex = 77
        Me.Picture2.TabStop = True
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(164, 74)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(16, 10)
        Me.Label14.TabIndex = 91
        Me.Label14.Text = "高"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Location = New System.Drawing.Point(72, 124)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 12)
        Me.Label13.TabIndex = 90
        Me.Label13.Text = "幅"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(46, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(74, 14)
        Me.Label12.TabIndex = 89
        Me.Label12.Text = "X軸オフセット"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(82, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 12)
        Me.Label11.TabIndex = 88
        Me.Label11.Text = "Y軸オフセット"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tack_setT2
        '
        Me.tack_setT2.AcceptsReturn = True
        Me.tack_setT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tack_setT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tack_setT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT2.Location = New System.Drawing.Point(10, 8)
        Me.tack_setT2.MaxLength = 0
        Me.tack_setT2.Name = "tack_setT2"
        Me.tack_setT2.Size = New System.Drawing.Size(35, 19)
        Me.tack_setT2.TabIndex = 82
        Me.tack_setT2.Tag = "2"
        Me.tack_setT2.Text = "0"
        Me.tack_setT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT3
        '
        Me.tack_setT3.AcceptsReturn = True
        Me.tack_setT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tack_setT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tack_setT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT3.Location = New System.Drawing.Point(44, 36)
        Me.tack_setT3.MaxLength = 0
        Me.tack_setT3.Name = "tack_setT3"
        Me.tack_setT3.Size = New System.Drawing.Size(35, 19)
        Me.tack_setT3.TabIndex = 81
        Me.tack_setT3.Tag = "3"
        Me.tack_setT3.Text = "0"
        Me.tack_setT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT4
        '
        Me.tack_setT4.AcceptsReturn = True
        Me.tack_setT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tack_setT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tack_setT4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT4.Location = New System.Drawing.Point(62, 102)
        Me.tack_setT4.MaxLength = 0
        Me.tack_setT4.Name = "tack_setT4"
        Me.tack_setT4.Size = New System.Drawing.Size(35, 19)
        Me.tack_setT4.TabIndex = 80
        Me.tack_setT4.Tag = "4"
        Me.tack_setT4.Text = "70"
        Me.tack_setT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT5
        '
        Me.tack_setT5.AcceptsReturn = True
        Me.tack_setT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tack_setT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tack_setT5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT5.Location = New System.Drawing.Point(128, 70)
        Me.tack_setT5.MaxLength = 0
        Me.tack_setT5.Name = "tack_setT5"
        Me.tack_setT5.Size = New System.Drawing.Size(35, 19)
        Me.tack_setT5.TabIndex = 79
        Me.tack_setT5.Tag = "5"
        Me.tack_setT5.Text = "37"
        Me.tack_setT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tack_setT6
        '
        Me.tack_setT6.AcceptsReturn = True
        Me.tack_setT6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tack_setT6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tack_setT6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tack_setT6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tack_setT6.Location = New System.Drawing.Point(58, 78)
        Me.tack_setT6.MaxLength = 0
        Me.tack_setT6.Name = "tack_setT6"
        Me.tack_setT6.Size = New System.Drawing.Size(35, 19)
        Me.tack_setT6.TabIndex = 78
        Me.tack_setT6.Tag = "6"
        Me.tack_setT6.Text = "60"
        Me.tack_setT6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'setteiL4
        '
        Me.setteiL4.BackColor = System.Drawing.Color.Transparent
        Me.setteiL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setteiL4.ForeColor = System.Drawing.Color.Black
        Me.setteiL4.Location = New System.Drawing.Point(40, 66)
        Me.setteiL4.Name = "setteiL4"
        Me.setteiL4.Size = New System.Drawing.Size(76, 12)
        Me.setteiL4.TabIndex = 83
        Me.setteiL4.Text = "文字列の横幅"
        Me.setteiL4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'color_tackCH
        '
        Me.color_tackCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.color_tackCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.color_tackCH.Checked = True
        Me.color_tackCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.color_tackCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.color_tackCH.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.color_tackCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.color_tackCH.Location = New System.Drawing.Point(82, 104)
        Me.color_tackCH.Name = "color_tackCH"
        Me.color_tackCH.Size = New System.Drawing.Size(129, 16)
        Me.color_tackCH.TabIndex = 76
        Me.color_tackCH.Text = "タック紙カラー印刷"
        Me.color_tackCH.UseVisualStyleBackColor = False
        '
        'kounou_tackCH
        '
        Me.kounou_tackCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.kounou_tackCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.kounou_tackCH.Checked = True
        Me.kounou_tackCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.kounou_tackCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.kounou_tackCH.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kounou_tackCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kounou_tackCH.Location = New System.Drawing.Point(124, 120)
        Me.kounou_tackCH.Name = "kounou_tackCH"
        Me.kounou_tackCH.Size = New System.Drawing.Size(87, 20)
        Me.kounou_tackCH.TabIndex = 75
        Me.kounou_tackCH.Text = "効能印刷"
        Me.kounou_tackCH.UseVisualStyleBackColor = False
        '
        'setteiL5
        '
        Me.setteiL5.BackColor = System.Drawing.Color.Transparent
        Me.setteiL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setteiL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.setteiL5.Location = New System.Drawing.Point(290, 28)
        Me.setteiL5.Name = "setteiL5"
        Me.setteiL5.Size = New System.Drawing.Size(54, 50)
        Me.setteiL5.TabIndex = 90
        Me.setteiL5.Text = "ラベルの大きさとオフセット"
        '
        'setteiL3
        '
        Me.setteiL3.BackColor = System.Drawing.Color.Transparent
        Me.setteiL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setteiL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.setteiL3.Location = New System.Drawing.Point(112, 78)
        Me.setteiL3.Name = "setteiL3"
        Me.setteiL3.Size = New System.Drawing.Size(76, 13)
        Me.setteiL3.TabIndex = 89
        Me.setteiL3.Text = "フォントサイズ"
        Me.setteiL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'setteiL2
        '
        Me.setteiL2.BackColor = System.Drawing.Color.Transparent
        Me.setteiL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setteiL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.setteiL2.Location = New System.Drawing.Point(66, 52)
        Me.setteiL2.Name = "setteiL2"
        Me.setteiL2.Size = New System.Drawing.Size(124, 13)
        Me.setteiL2.TabIndex = 88
        Me.setteiL2.Text = "縦面数(縦ラベル枚数)"
        Me.setteiL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'setteiL1
        '
        Me.setteiL1.BackColor = System.Drawing.Color.Transparent
        Me.setteiL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setteiL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.setteiL1.Location = New System.Drawing.Point(70, 26)
        Me.setteiL1.Name = "setteiL1"
        Me.setteiL1.Size = New System.Drawing.Size(120, 13)
        Me.setteiL1.TabIndex = 87
        Me.setteiL1.Text = "横面数(横ラベル枚数)"
        Me.setteiL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'font_coT
        '
        Me.font_coT.AcceptsReturn = True
        Me.font_coT.BackColor = System.Drawing.SystemColors.Window
        Me.font_coT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.font_coT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.font_coT.Location = New System.Drawing.Point(508, 170)
        Me.font_coT.MaxLength = 0
        Me.font_coT.Name = "font_coT"
        Me.font_coT.Size = New System.Drawing.Size(53, 19)
        Me.font_coT.TabIndex = 176
        Me.font_coT.Text = "9"
        Me.font_coT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'msgboxCH
        '
        Me.msgboxCH.BackColor = System.Drawing.SystemColors.Control
        Me.msgboxCH.Checked = True
        Me.msgboxCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.msgboxCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.msgboxCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.msgboxCH.Location = New System.Drawing.Point(548, 92)
        Me.msgboxCH.Name = "msgboxCH"
        Me.msgboxCH.Size = New System.Drawing.Size(13, 13)
        Me.msgboxCH.TabIndex = 175
        Me.msgboxCH.UseVisualStyleBackColor = False
        '
        'font_liT
        '
        Me.font_liT.AcceptsReturn = True
        Me.font_liT.BackColor = System.Drawing.SystemColors.Window
        Me.font_liT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.font_liT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.font_liT.Location = New System.Drawing.Point(508, 190)
        Me.font_liT.MaxLength = 0
        Me.font_liT.Name = "font_liT"
        Me.font_liT.Size = New System.Drawing.Size(53, 19)
        Me.font_liT.TabIndex = 174
        Me.font_liT.Text = "9"
        Me.font_liT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'font_grT
        '
        Me.font_grT.AcceptsReturn = True
        Me.font_grT.BackColor = System.Drawing.SystemColors.Window
        Me.font_grT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.font_grT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.font_grT.Location = New System.Drawing.Point(508, 210)
        Me.font_grT.MaxLength = 0
        Me.font_grT.Name = "font_grT"
        Me.font_grT.Size = New System.Drawing.Size(53, 19)
        Me.font_grT.TabIndex = 173
        Me.font_grT.Text = "9"
        Me.font_grT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zyouFR
        '
        Me.zyouFR.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.zyouFR.Controls.Add(Me.Label8)
        Me.zyouFR.Controls.Add(Me.infoT)
        Me.zyouFR.Controls.Add(Me.rece_qrCH)
        Me.zyouFR.Controls.Add(Me.Label5)
        Me.zyouFR.Controls.Add(Me.zyouhouP)
        Me.zyouFR.Controls.Add(Me.kirokuP)
        Me.zyouFR.Controls.Add(Me.fukuyakuT)
        Me.zyouFR.Controls.Add(Me.fukuyakuCH)
        Me.zyouFR.Controls.Add(Me.pictureCH)
        Me.zyouFR.Controls.Add(Me.Frame3)
        Me.zyouFR.Controls.Add(Me.pic_dirT)
        Me.zyouFR.Controls.Add(Me.receP)
        Me.zyouFR.Controls.Add(Me.color_zyouCH)
        Me.zyouFR.Controls.Add(Me.divide_zyouCH)
        Me.zyouFR.Controls.Add(Me.Label52)
        Me.zyouFR.Controls.Add(Me.Label51)
        Me.zyouFR.Controls.Add(Me.Label50)
        Me.zyouFR.Controls.Add(Me.baseL1)
        Me.zyouFR.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zyouFR.ForeColor = System.Drawing.Color.Yellow
        Me.zyouFR.Location = New System.Drawing.Point(8, 292)
        Me.zyouFR.Name = "zyouFR"
        Me.zyouFR.Padding = New System.Windows.Forms.Padding(0)
        Me.zyouFR.Size = New System.Drawing.Size(553, 246)
        Me.zyouFR.TabIndex = 172
        Me.zyouFR.TabStop = False
        Me.zyouFR.Text = "調剤録・薬剤情報"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(8, 198)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 14)
        Me.Label8.TabIndex = 73
        Me.Label8.Text = "情報"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'infoT
        '
        Me.infoT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.infoT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.infoT.Location = New System.Drawing.Point(46, 198)
        Me.infoT.Multiline = True
        Me.infoT.Name = "infoT"
        Me.infoT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.infoT.Size = New System.Drawing.Size(492, 42)
        Me.infoT.TabIndex = 72
        '
        'rece_qrCH
        '
        Me.rece_qrCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rece_qrCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rece_qrCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.rece_qrCH.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rece_qrCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rece_qrCH.Location = New System.Drawing.Point(32, 88)
        Me.rece_qrCH.Name = "rece_qrCH"
        Me.rece_qrCH.Size = New System.Drawing.Size(183, 16)
        Me.rece_qrCH.TabIndex = 71
        Me.rece_qrCH.Text = "領収書にお薬手帳QRを印刷"
        Me.rece_qrCH.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(278, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 28)
        Me.Label5.TabIndex = 70
        Me.Label5.Text = "(後発品変更報告書)"
        '
        'zyouhouP
        '
        Me.zyouhouP.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.zyouhouP.Controls.Add(Me.zyouhouOP1)
        Me.zyouhouP.Controls.Add(Me.zyouhouOP0)
        Me.zyouhouP.Controls.Add(Me.Label54)
        Me.zyouhouP.Cursor = System.Windows.Forms.Cursors.Default
        Me.zyouhouP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouhouP.Location = New System.Drawing.Point(18, 46)
        Me.zyouhouP.Name = "zyouhouP"
        Me.zyouhouP.Size = New System.Drawing.Size(199, 17)
        Me.zyouhouP.TabIndex = 62
        Me.zyouhouP.TabStop = True
        '
        'zyouhouOP1
        '
        Me.zyouhouOP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.zyouhouOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.zyouhouOP1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zyouhouOP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.zyouhouOP1.Location = New System.Drawing.Point(150, -2)
        Me.zyouhouOP1.Name = "zyouhouOP1"
        Me.zyouhouOP1.Size = New System.Drawing.Size(42, 16)
        Me.zyouhouOP1.TabIndex = 64
        Me.zyouhouOP1.TabStop = True
        Me.zyouhouOP1.Text = "A4"
        Me.zyouhouOP1.UseVisualStyleBackColor = False
        '
        'zyouhouOP0
        '
        Me.zyouhouOP0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.zyouhouOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.zyouhouOP0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zyouhouOP0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.zyouhouOP0.Location = New System.Drawing.Point(106, -2)
        Me.zyouhouOP0.Name = "zyouhouOP0"
        Me.zyouhouOP0.Size = New System.Drawing.Size(42, 16)
        Me.zyouhouOP0.TabIndex = 63
        Me.zyouhouOP0.TabStop = True
        Me.zyouhouOP0.Text = "B5"
        Me.zyouhouOP0.UseVisualStyleBackColor = False
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label54.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label54.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label54.Location = New System.Drawing.Point(-12, -2)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(68, 16)
        Me.Label54.TabIndex = 65
        Me.Label54.Text = "薬剤情報"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'kirokuP
        '
        Me.kirokuP.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.kirokuP.Controls.Add(Me.kirokuOP3)
        Me.kirokuP.Controls.Add(Me.kirokuOP2)
        Me.kirokuP.Controls.Add(Me.kirokuOP1)
        Me.kirokuP.Controls.Add(Me.kirokuOP0)
        Me.kirokuP.Controls.Add(Me.Label53)
        Me.kirokuP.Cursor = System.Windows.Forms.Cursors.Default
        Me.kirokuP.ForeColor = System.Drawing.Color.Black
        Me.kirokuP.Location = New System.Drawing.Point(18, 24)
        Me.kirokuP.Name = "kirokuP"
        Me.kirokuP.Size = New System.Drawing.Size(269, 17)
        Me.kirokuP.TabIndex = 57
        Me.kirokuP.TabStop = True
        '
        'kirokuOP3
        '
        Me.kirokuOP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.kirokuOP3.Cursor = System.Windows.Forms.Cursors.Default
        Me.kirokuOP3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kirokuOP3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kirokuOP3.Location = New System.Drawing.Point(194, 0)
        Me.kirokuOP3.Name = "kirokuOP3"
        Me.kirokuOP3.Size = New System.Drawing.Size(63, 16)
        Me.kirokuOP3.TabIndex = 114
        Me.kirokuOP3.TabStop = True
        Me.kirokuOP3.Tag = "4"
        Me.kirokuOP3.Text = "A5(A4)"
        Me.kirokuOP3.UseVisualStyleBackColor = False
        '
        'kirokuOP2
        '
        Me.kirokuOP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.kirokuOP2.Cursor = System.Windows.Forms.Cursors.Default
        Me.kirokuOP2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kirokuOP2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kirokuOP2.Location = New System.Drawing.Point(150, 0)
        Me.kirokuOP2.Name = "kirokuOP2"
        Me.kirokuOP2.Size = New System.Drawing.Size(42, 16)
        Me.kirokuOP2.TabIndex = 60
        Me.kirokuOP2.TabStop = True
        Me.kirokuOP2.Tag = "3"
        Me.kirokuOP2.Text = "A4"
        Me.kirokuOP2.UseVisualStyleBackColor = False
        '
        'kirokuOP1
        '
        Me.kirokuOP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.kirokuOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.kirokuOP1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kirokuOP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kirokuOP1.Location = New System.Drawing.Point(106, 0)
        Me.kirokuOP1.Name = "kirokuOP1"
        Me.kirokuOP1.Size = New System.Drawing.Size(42, 16)
        Me.kirokuOP1.TabIndex = 59
        Me.kirokuOP1.TabStop = True
        Me.kirokuOP1.Tag = "2"
        Me.kirokuOP1.Text = "B5"
        Me.kirokuOP1.UseVisualStyleBackColor = False
        '
        'kirokuOP0
        '
        Me.kirokuOP0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.kirokuOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.kirokuOP0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kirokuOP0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kirokuOP0.Location = New System.Drawing.Point(60, 0)
        Me.kirokuOP0.Name = "kirokuOP0"
        Me.kirokuOP0.Size = New System.Drawing.Size(42, 16)
        Me.kirokuOP0.TabIndex = 58
        Me.kirokuOP0.TabStop = True
        Me.kirokuOP0.Tag = "1"
        Me.kirokuOP0.Text = "A5"
        Me.kirokuOP0.UseVisualStyleBackColor = False
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label53.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label53.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label53.Location = New System.Drawing.Point(-2, 0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(58, 16)
        Me.Label53.TabIndex = 61
        Me.Label53.Text = "調剤録"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fukuyakuT
        '
        Me.fukuyakuT.AcceptsReturn = True
        Me.fukuyakuT.BackColor = System.Drawing.SystemColors.Window
        Me.fukuyakuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fukuyakuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fukuyakuT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fukuyakuT.Location = New System.Drawing.Point(200, 174)
        Me.fukuyakuT.MaxLength = 0
        Me.fukuyakuT.Name = "fukuyakuT"
        Me.fukuyakuT.Size = New System.Drawing.Size(23, 19)
        Me.fukuyakuT.TabIndex = 56
        Me.fukuyakuT.Text = "ER"
        Me.fukuyakuT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fukuyakuCH
        '
        Me.fukuyakuCH.BackColor = System.Drawing.SystemColors.Control
        Me.fukuyakuCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.fukuyakuCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fukuyakuCH.Location = New System.Drawing.Point(200, 156)
        Me.fukuyakuCH.Name = "fukuyakuCH"
        Me.fukuyakuCH.Size = New System.Drawing.Size(13, 13)
        Me.fukuyakuCH.TabIndex = 55
        Me.fukuyakuCH.UseVisualStyleBackColor = False
        '
        'pictureCH
        '
        Me.pictureCH.BackColor = System.Drawing.SystemColors.Control
        Me.pictureCH.Checked = True
        Me.pictureCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.pictureCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.pictureCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pictureCH.Location = New System.Drawing.Point(200, 114)
        Me.pictureCH.Name = "pictureCH"
        Me.pictureCH.Size = New System.Drawing.Size(13, 11)
        Me.pictureCH.TabIndex = 54
        Me.pictureCH.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Frame3.Controls.Add(Me.zyouT5)
        Me.Frame3.Controls.Add(Me.zyouT4)
        Me.Frame3.Controls.Add(Me.zyouT3)
        Me.Frame3.Controls.Add(Me.zyouT2)
        Me.Frame3.Controls.Add(Me.zyouT1)
        Me.Frame3.Controls.Add(Me.zyouT0)
        Me.Frame3.Controls.Add(Me.syokiL21)
        Me.Frame3.Controls.Add(Me.syokiL20)
        Me.Frame3.Controls.Add(Me.syokiL19)
        Me.Frame3.ForeColor = System.Drawing.Color.Yellow
        Me.Frame3.Location = New System.Drawing.Point(376, 20)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.Size = New System.Drawing.Size(159, 84)
        Me.Frame3.TabIndex = 44
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "薬情写真設定"
        '
        'zyouT5
        '
        Me.zyouT5.AcceptsReturn = True
        Me.zyouT5.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zyouT5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT5.Location = New System.Drawing.Point(120, 60)
        Me.zyouT5.MaxLength = 0
        Me.zyouT5.Name = "zyouT5"
        Me.zyouT5.Size = New System.Drawing.Size(31, 19)
        Me.zyouT5.TabIndex = 50
        Me.zyouT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zyouT4
        '
        Me.zyouT4.AcceptsReturn = True
        Me.zyouT4.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zyouT4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT4.Location = New System.Drawing.Point(86, 60)
        Me.zyouT4.MaxLength = 0
        Me.zyouT4.Name = "zyouT4"
        Me.zyouT4.Size = New System.Drawing.Size(31, 19)
        Me.zyouT4.TabIndex = 49
        Me.zyouT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zyouT3
        '
        Me.zyouT3.AcceptsReturn = True
        Me.zyouT3.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zyouT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT3.Location = New System.Drawing.Point(120, 40)
        Me.zyouT3.MaxLength = 0
        Me.zyouT3.Name = "zyouT3"
        Me.zyouT3.Size = New System.Drawing.Size(31, 19)
        Me.zyouT3.TabIndex = 48
        Me.zyouT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zyouT2
        '
        Me.zyouT2.AcceptsReturn = True
        Me.zyouT2.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zyouT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT2.Location = New System.Drawing.Point(86, 40)
        Me.zyouT2.MaxLength = 0
        Me.zyouT2.Name = "zyouT2"
        Me.zyouT2.Size = New System.Drawing.Size(31, 19)
        Me.zyouT2.TabIndex = 47
        Me.zyouT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zyouT1
        '
        Me.zyouT1.AcceptsReturn = True
        Me.zyouT1.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zyouT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT1.Location = New System.Drawing.Point(120, 20)
        Me.zyouT1.MaxLength = 0
        Me.zyouT1.Name = "zyouT1"
        Me.zyouT1.Size = New System.Drawing.Size(31, 19)
        Me.zyouT1.TabIndex = 46
        Me.zyouT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'zyouT0
        '
        Me.zyouT0.AcceptsReturn = True
        Me.zyouT0.BackColor = System.Drawing.SystemColors.Window
        Me.zyouT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.zyouT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zyouT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.zyouT0.Location = New System.Drawing.Point(86, 20)
        Me.zyouT0.MaxLength = 0
        Me.zyouT0.Name = "zyouT0"
        Me.zyouT0.Size = New System.Drawing.Size(31, 19)
        Me.zyouT0.TabIndex = 45
        Me.zyouT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'syokiL21
        '
        Me.syokiL21.BackColor = System.Drawing.Color.Transparent
        Me.syokiL21.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL21.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.syokiL21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL21.Location = New System.Drawing.Point(8, 60)
        Me.syokiL21.Name = "syokiL21"
        Me.syokiL21.Size = New System.Drawing.Size(69, 18)
        Me.syokiL21.TabIndex = 53
        Me.syokiL21.Text = "画像 幅 高"
        Me.syokiL21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL20
        '
        Me.syokiL20.BackColor = System.Drawing.Color.Transparent
        Me.syokiL20.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL20.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.syokiL20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL20.Location = New System.Drawing.Point(8, 42)
        Me.syokiL20.Name = "syokiL20"
        Me.syokiL20.Size = New System.Drawing.Size(69, 18)
        Me.syokiL20.TabIndex = 52
        Me.syokiL20.Text = "画像 Ｘ Ｙ"
        Me.syokiL20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL19
        '
        Me.syokiL19.BackColor = System.Drawing.Color.Transparent
        Me.syokiL19.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL19.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.syokiL19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL19.Location = New System.Drawing.Point(8, 22)
        Me.syokiL19.Name = "syokiL19"
        Me.syokiL19.Size = New System.Drawing.Size(69, 18)
        Me.syokiL19.TabIndex = 51
        Me.syokiL19.Text = "印刷 幅 高"
        Me.syokiL19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pic_dirT
        '
        Me.pic_dirT.AcceptsReturn = True
        Me.pic_dirT.BackColor = System.Drawing.SystemColors.Window
        Me.pic_dirT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pic_dirT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pic_dirT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pic_dirT.Location = New System.Drawing.Point(200, 132)
        Me.pic_dirT.MaxLength = 0
        Me.pic_dirT.Name = "pic_dirT"
        Me.pic_dirT.Size = New System.Drawing.Size(337, 19)
        Me.pic_dirT.TabIndex = 43
        '
        'receP
        '
        Me.receP.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.receP.Controls.Add(Me.receOP4)
        Me.receP.Controls.Add(Me.receOP3)
        Me.receP.Controls.Add(Me.receOP0)
        Me.receP.Controls.Add(Me.receOP1)
        Me.receP.Controls.Add(Me.receOP2)
        Me.receP.Controls.Add(Me.Label55)
        Me.receP.Cursor = System.Windows.Forms.Cursors.Default
        Me.receP.ForeColor = System.Drawing.Color.Black
        Me.receP.Location = New System.Drawing.Point(18, 66)
        Me.receP.Name = "receP"
        Me.receP.Size = New System.Drawing.Size(355, 17)
        Me.receP.TabIndex = 38
        Me.receP.TabStop = True
        '
        'receOP4
        '
        Me.receOP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.receOP4.Cursor = System.Windows.Forms.Cursors.Default
        Me.receOP4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.receOP4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.receOP4.Location = New System.Drawing.Point(264, 0)
        Me.receOP4.Name = "receOP4"
        Me.receOP4.Size = New System.Drawing.Size(68, 16)
        Me.receOP4.TabIndex = 113
        Me.receOP4.TabStop = True
        Me.receOP4.Text = "B6(B5)"
        Me.receOP4.UseVisualStyleBackColor = False
        '
        'receOP3
        '
        Me.receOP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.receOP3.Cursor = System.Windows.Forms.Cursors.Default
        Me.receOP3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.receOP3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.receOP3.Location = New System.Drawing.Point(194, 0)
        Me.receOP3.Name = "receOP3"
        Me.receOP3.Size = New System.Drawing.Size(70, 16)
        Me.receOP3.TabIndex = 112
        Me.receOP3.TabStop = True
        Me.receOP3.Text = "A5(A4)"
        Me.receOP3.UseVisualStyleBackColor = False
        '
        'receOP0
        '
        Me.receOP0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.receOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.receOP0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.receOP0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.receOP0.Location = New System.Drawing.Point(60, 0)
        Me.receOP0.Name = "receOP0"
        Me.receOP0.Size = New System.Drawing.Size(44, 16)
        Me.receOP0.TabIndex = 41
        Me.receOP0.TabStop = True
        Me.receOP0.Text = "A5"
        Me.receOP0.UseVisualStyleBackColor = False
        '
        'receOP1
        '
        Me.receOP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.receOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.receOP1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.receOP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.receOP1.Location = New System.Drawing.Point(106, 0)
        Me.receOP1.Name = "receOP1"
        Me.receOP1.Size = New System.Drawing.Size(42, 16)
        Me.receOP1.TabIndex = 40
        Me.receOP1.TabStop = True
        Me.receOP1.Text = "B5"
        Me.receOP1.UseVisualStyleBackColor = False
        '
        'receOP2
        '
        Me.receOP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.receOP2.Cursor = System.Windows.Forms.Cursors.Default
        Me.receOP2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.receOP2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.receOP2.Location = New System.Drawing.Point(150, 0)
        Me.receOP2.Name = "receOP2"
        Me.receOP2.Size = New System.Drawing.Size(42, 16)
        Me.receOP2.TabIndex = 39
        Me.receOP2.TabStop = True
        Me.receOP2.Text = "A4"
        Me.receOP2.UseVisualStyleBackColor = False
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.Transparent
        Me.Label55.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label55.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label55.Location = New System.Drawing.Point(-2, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(58, 16)
        Me.Label55.TabIndex = 42
        Me.Label55.Text = "領収書"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'color_zyouCH
        '
        Me.color_zyouCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.color_zyouCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.color_zyouCH.Checked = True
        Me.color_zyouCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.color_zyouCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.color_zyouCH.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.color_zyouCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.color_zyouCH.Location = New System.Drawing.Point(396, 176)
        Me.color_zyouCH.Name = "color_zyouCH"
        Me.color_zyouCH.Size = New System.Drawing.Size(139, 16)
        Me.color_zyouCH.TabIndex = 37
        Me.color_zyouCH.Text = "薬剤情報カラー印刷"
        Me.color_zyouCH.UseVisualStyleBackColor = False
        '
        'divide_zyouCH
        '
        Me.divide_zyouCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.divide_zyouCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.divide_zyouCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.divide_zyouCH.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.divide_zyouCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.divide_zyouCH.Location = New System.Drawing.Point(388, 156)
        Me.divide_zyouCH.Name = "divide_zyouCH"
        Me.divide_zyouCH.Size = New System.Drawing.Size(147, 16)
        Me.divide_zyouCH.TabIndex = 36
        Me.divide_zyouCH.Text = "薬剤情報医師別印刷"
        Me.divide_zyouCH.UseVisualStyleBackColor = False
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label52.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label52.Location = New System.Drawing.Point(54, 176)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(136, 16)
        Me.Label52.TabIndex = 69
        Me.Label52.Text = "患者フラグ"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label51.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label51.Location = New System.Drawing.Point(22, 156)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(168, 14)
        Me.Label51.TabIndex = 68
        Me.Label51.Text = "薬剤情報印刷システムと連動"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label50.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label50.Location = New System.Drawing.Point(54, 112)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(136, 16)
        Me.Label50.TabIndex = 67
        Me.Label50.Text = "薬剤情報に写真を印刷"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'baseL1
        '
        Me.baseL1.BackColor = System.Drawing.Color.Transparent
        Me.baseL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseL1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.baseL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.baseL1.Location = New System.Drawing.Point(56, 134)
        Me.baseL1.Name = "baseL1"
        Me.baseL1.Size = New System.Drawing.Size(134, 16)
        Me.baseL1.TabIndex = 66
        Me.baseL1.Text = "医薬品写真フォルダ"
        Me.baseL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'baseCO
        '
        Me.baseCO.BackColor = System.Drawing.SystemColors.Window
        Me.baseCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.baseCO.Location = New System.Drawing.Point(8, 30)
        Me.baseCO.Name = "baseCO"
        Me.baseCO.Size = New System.Drawing.Size(287, 20)
        Me.baseCO.TabIndex = 171
        Me.baseCO.Text = "baseCO"
        '
        'mayakuT
        '
        Me.mayakuT.AcceptsReturn = True
        Me.mayakuT.BackColor = System.Drawing.Color.White
        Me.mayakuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.mayakuT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mayakuT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mayakuT.Location = New System.Drawing.Point(304, 30)
        Me.mayakuT.MaxLength = 0
        Me.mayakuT.Name = "mayakuT"
        Me.mayakuT.Size = New System.Drawing.Size(142, 22)
        Me.mayakuT.TabIndex = 170
        Me.mayakuT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'winsizeCH
        '
        Me.winsizeCH.BackColor = System.Drawing.SystemColors.Control
        Me.winsizeCH.Checked = True
        Me.winsizeCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.winsizeCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.winsizeCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.winsizeCH.Location = New System.Drawing.Point(548, 110)
        Me.winsizeCH.Name = "winsizeCH"
        Me.winsizeCH.Size = New System.Drawing.Size(13, 13)
        Me.winsizeCH.TabIndex = 169
        Me.winsizeCH.UseVisualStyleBackColor = False
        '
        'hyouCH
        '
        Me.hyouCH.BackColor = System.Drawing.SystemColors.Control
        Me.hyouCH.Checked = True
        Me.hyouCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.hyouCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.hyouCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hyouCH.Location = New System.Drawing.Point(548, 128)
        Me.hyouCH.Name = "hyouCH"
        Me.hyouCH.Size = New System.Drawing.Size(13, 13)
        Me.hyouCH.TabIndex = 168
        Me.hyouCH.UseVisualStyleBackColor = False
        '
        'backup_dirT
        '
        Me.backup_dirT.AcceptsReturn = True
        Me.backup_dirT.BackColor = System.Drawing.SystemColors.Window
        Me.backup_dirT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.backup_dirT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.backup_dirT.Location = New System.Drawing.Point(194, 230)
        Me.backup_dirT.MaxLength = 0
        Me.backup_dirT.Name = "backup_dirT"
        Me.backup_dirT.Size = New System.Drawing.Size(367, 19)
        Me.backup_dirT.TabIndex = 167
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(8, 130)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(99, 16)
        Me.Label10.TabIndex = 203
        Me.Label10.Text = "保険薬局名称"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.Transparent
        Me.Label81.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label81.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label81.Location = New System.Drawing.Point(336, 146)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(208, 16)
        Me.Label81.TabIndex = 201
        Me.Label81.Text = "医師リストを調剤頻度でソートする"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(426, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(118, 16)
        Me.Label6.TabIndex = 199
        Me.Label6.Text = "ガイドの表示"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'baseL3
        '
        Me.baseL3.BackColor = System.Drawing.Color.Transparent
        Me.baseL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseL3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.baseL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.baseL3.Location = New System.Drawing.Point(20, 272)
        Me.baseL3.Name = "baseL3"
        Me.baseL3.Size = New System.Drawing.Size(171, 16)
        Me.baseL3.TabIndex = 193
        Me.baseL3.Text = "国保レセ電ファイル出力フォルダ"
        Me.baseL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'baseL2
        '
        Me.baseL2.BackColor = System.Drawing.Color.Transparent
        Me.baseL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseL2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.baseL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.baseL2.Location = New System.Drawing.Point(20, 252)
        Me.baseL2.Name = "baseL2"
        Me.baseL2.Size = New System.Drawing.Size(171, 16)
        Me.baseL2.TabIndex = 192
        Me.baseL2.Text = "社保レセ電ファイル出力フォルダ"
        Me.baseL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(8, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 16)
        Me.Label1.TabIndex = 191
        Me.Label1.Text = "調剤基本料"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(8, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 16)
        Me.Label2.TabIndex = 190
        Me.Label2.Text = "薬剤師名"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(426, 74)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 16)
        Me.Label4.TabIndex = 189
        Me.Label4.Text = "処方薬のソート"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'setteiL0
        '
        Me.setteiL0.BackColor = System.Drawing.Color.Transparent
        Me.setteiL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setteiL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.setteiL0.Location = New System.Drawing.Point(338, 172)
        Me.setteiL0.Name = "setteiL0"
        Me.setteiL0.Size = New System.Drawing.Size(166, 16)
        Me.setteiL0.TabIndex = 188
        Me.setteiL0.Text = "コンボボックスのフォントサイズ"
        Me.setteiL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(304, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 16)
        Me.Label9.TabIndex = 184
        Me.Label9.Text = "麻薬免許番号"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(366, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(178, 16)
        Me.Label3.TabIndex = 183
        Me.Label3.Text = "メインウインドウサイズ固定"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.Transparent
        Me.Label80.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label80.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label80.Location = New System.Drawing.Point(384, 128)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(160, 16)
        Me.Label80.TabIndex = 182
        Me.Label80.Text = "入力を処方箋様式とする"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(398, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(146, 16)
        Me.Label7.TabIndex = 187
        Me.Label7.Text = "確認のメッセージを表示"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'settei_6
        '
        Me.settei_6.BackColor = System.Drawing.Color.Transparent
        Me.settei_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.settei_6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.settei_6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.settei_6.Location = New System.Drawing.Point(338, 192)
        Me.settei_6.Name = "settei_6"
        Me.settei_6.Size = New System.Drawing.Size(166, 16)
        Me.settei_6.TabIndex = 186
        Me.settei_6.Text = "リストのフォントサイズ"
        Me.settei_6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'setteiL7
        '
        Me.setteiL7.BackColor = System.Drawing.Color.Transparent
        Me.setteiL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.setteiL7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setteiL7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.setteiL7.Location = New System.Drawing.Point(348, 210)
        Me.setteiL7.Name = "setteiL7"
        Me.setteiL7.Size = New System.Drawing.Size(156, 16)
        Me.setteiL7.TabIndex = 185
        Me.setteiL7.Text = "表のフォントサイズ"
        Me.setteiL7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'baseL0
        '
        Me.baseL0.BackColor = System.Drawing.Color.Transparent
        Me.baseL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseL0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.baseL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.baseL0.Location = New System.Drawing.Point(24, 232)
        Me.baseL0.Name = "baseL0"
        Me.baseL0.Size = New System.Drawing.Size(167, 16)
        Me.baseL0.TabIndex = 181
        Me.baseL0.Text = "外部データバックアップフォルダ"
        Me.baseL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'seek_itiCH
        '
        Me.seek_itiCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.seek_itiCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.seek_itiCH.Checked = True
        Me.seek_itiCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.seek_itiCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.seek_itiCH.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.seek_itiCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.seek_itiCH.Location = New System.Drawing.Point(48, 212)
        Me.seek_itiCH.Name = "seek_itiCH"
        Me.seek_itiCH.Size = New System.Drawing.Size(245, 16)
        Me.seek_itiCH.TabIndex = 205
        Me.seek_itiCH.Text = "入力文字を検索文字中の一部として検索"
        Me.seek_itiCH.UseVisualStyleBackColor = False
        '
        'netVerB
        '
        Me.netVerB.BackColor = System.Drawing.SystemColors.Control
        Me.netVerB.Cursor = System.Windows.Forms.Cursors.Default
        Me.netVerB.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.netVerB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.netVerB.Location = New System.Drawing.Point(312, 208)
        Me.netVerB.Name = "netVerB"
        Me.netVerB.Size = New System.Drawing.Size(69, 18)
        Me.netVerB.TabIndex = 206
        Me.netVerB.Text = "NET Ver"
        Me.netVerB.UseVisualStyleBackColor = False
        '
        'conectGB
        '
        Me.conectGB.Controls.Add(Me.connect2_RB)
        Me.conectGB.Controls.Add(Me.connect1_RB)
        Me.conectGB.ForeColor = System.Drawing.Color.Yellow
        Me.conectGB.Location = New System.Drawing.Point(304, 60)
        Me.conectGB.Name = "conectGB"
        Me.conectGB.Size = New System.Drawing.Size(94, 78)
        Me.conectGB.TabIndex = 207
        Me.conectGB.TabStop = False
        Me.conectGB.Text = "データベースとの接続法"
        '
        'connect2_RB
        '
        Me.connect2_RB.AutoSize = True
        Me.connect2_RB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.connect2_RB.Location = New System.Drawing.Point(8, 50)
        Me.connect2_RB.Name = "connect2_RB"
        Me.connect2_RB.Size = New System.Drawing.Size(83, 16)
        Me.connect2_RB.TabIndex = 1
        Me.connect2_RB.TabStop = True
        Me.connect2_RB.Tag = "2"
        Me.connect2_RB.Text = "ACE (64bit)"
        Me.connect2_RB.UseVisualStyleBackColor = True
        '
        'connect1_RB
        '
        Me.connect1_RB.AutoSize = True
        Me.connect1_RB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.connect1_RB.Location = New System.Drawing.Point(8, 30)
        Me.connect1_RB.Name = "connect1_RB"
        Me.connect1_RB.Size = New System.Drawing.Size(81, 16)
        Me.connect1_RB.TabIndex = 0
        Me.connect1_RB.TabStop = True
        Me.connect1_RB.Tag = "1"
        Me.connect1_RB.Text = "JET (32bit)"
        Me.connect1_RB.UseVisualStyleBackColor = True
        '
        'InitialF
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(572, 728)
        Me.Controls.Add(Me.conectGB)
        Me.Controls.Add(Me.netVerB)
        Me.Controls.Add(Me.seek_itiCH)
        Me.Controls.Add(Me.pharmacyT)
        Me.Controls.Add(Me.doc_sortCH)
        Me.Controls.Add(Me.ba_addLI)
        Me.Controls.Add(Me.guideCH)
        Me.Controls.Add(Me.syn_stockCH)
        Me.Controls.Add(Me.syn_zyouCH)
        Me.Controls.Add(Me.reseK_dirT)
        Me.Controls.Add(Me.reseS_dirT)
        Me.Controls.Add(Me.nameT)
        Me.Controls.Add(Me.set_closeC)
        Me.Controls.Add(Me.sortCH)
        Me.Controls.Add(Me.tackFR)
        Me.Controls.Add(Me.font_coT)
        Me.Controls.Add(Me.msgboxCH)
        Me.Controls.Add(Me.font_liT)
        Me.Controls.Add(Me.font_grT)
        Me.Controls.Add(Me.zyouFR)
        Me.Controls.Add(Me.baseCO)
        Me.Controls.Add(Me.mayakuT)
        Me.Controls.Add(Me.winsizeCH)
        Me.Controls.Add(Me.hyouCH)
        Me.Controls.Add(Me.backup_dirT)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label81)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.baseL3)
        Me.Controls.Add(Me.baseL2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.setteiL0)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label80)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.settei_6)
        Me.Controls.Add(Me.setteiL7)
        Me.Controls.Add(Me.baseL0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InitialF"
        Me.Text = "初期設定"
        Me.tackFR.ResumeLayout(False)
        Me.tackFR.PerformLayout()
        Me.Picture2.ResumeLayout(False)
        Me.Picture2.PerformLayout()
        Me.zyouFR.ResumeLayout(False)
        Me.zyouFR.PerformLayout()
        Me.zyouhouP.ResumeLayout(False)
        Me.kirokuP.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.receP.ResumeLayout(False)
        Me.conectGB.ResumeLayout(False)
        Me.conectGB.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
