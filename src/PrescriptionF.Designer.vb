Partial Class PrescriptionF
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrescriptionF))
        Me.doctPA = New System.Windows.Forms.Panel
        Me.doctAllB = New System.Windows.Forms.Button
        Me.hospAllB = New System.Windows.Forms.Button
        Me.hospSeekB = New System.Windows.Forms.Button
        Me.depaKamokuCO = New System.Windows.Forms.ComboBox
        Me.doctSeekB = New System.Windows.Forms.Button
        Me.hospClearB = New System.Windows.Forms.Button
        Me.doctFuriT = New System.Windows.Forms.TextBox
        Me.hospFuriT = New System.Windows.Forms.TextBox
        Me.doctNameCO = New System.Windows.Forms.ComboBox
        Me.hospNameCO = New System.Windows.Forms.ComboBox
        Me.hospAddressT = New System.Windows.Forms.TextBox
        Me.hospTelT = New System.Windows.Forms.TextBox
        Me.itemL21 = New System.Windows.Forms.Label
        Me.itemL20 = New System.Windows.Forms.Label
        Me.itemL10 = New System.Windows.Forms.Label
        Me.itemL11 = New System.Windows.Forms.Label
        Me.itemL12 = New System.Windows.Forms.Label
        Me.itemL13 = New System.Windows.Forms.Label
        Me.custPA = New System.Windows.Forms.Panel
        Me.custAllB = New System.Windows.Forms.Button
        Me.custSeekB = New System.Windows.Forms.Button
        Me.custClearB = New System.Windows.Forms.Button
        Me.custNameCO = New System.Windows.Forms.ComboBox
        Me.custBirthT = New System.Windows.Forms.TextBox
        Me.distinctPA = New System.Windows.Forms.Panel
        Me.custDistiT = New System.Windows.Forms.TextBox
        Me.custDistiRB0 = New System.Windows.Forms.RadioButton
        Me.custDistiRB1 = New System.Windows.Forms.RadioButton
        Me.kubunPA = New System.Windows.Forms.Panel
        Me.custKubunT = New System.Windows.Forms.TextBox
        Me.custKubunRB1 = New System.Windows.Forms.RadioButton
        Me.custKubunRB0 = New System.Windows.Forms.RadioButton
        Me.itemL17 = New System.Windows.Forms.Label
        Me.custKindCO = New System.Windows.Forms.ComboBox
        Me.custFtanT = New System.Windows.Forms.TextBox
        Me.custFuriT = New System.Windows.Forms.TextBox
        Me.itemL19 = New System.Windows.Forms.Label
        Me.itemL5 = New System.Windows.Forms.Label
        Me.itemL6 = New System.Windows.Forms.Label
        Me.itemL7 = New System.Windows.Forms.Label
        Me.itemL8 = New System.Windows.Forms.Label
        Me.itemL18 = New System.Windows.Forms.Label
        Me.pub2ZyukyuT = New System.Windows.Forms.TextBox
        Me.pub2NoT = New System.Windows.Forms.TextBox
        Me.datePresT = New System.Windows.Forms.TextBox
        Me.insuKigouT = New System.Windows.Forms.TextBox
        Me.insuBangouT = New System.Windows.Forms.TextBox
        Me.pub1ZyukyuT = New System.Windows.Forms.TextBox
        Me.insuNoT = New System.Windows.Forms.TextBox
        Me.pub1NoT = New System.Windows.Forms.TextBox
        Me.itemL16 = New System.Windows.Forms.Label
        Me.itemL15 = New System.Windows.Forms.Label
        Me.itemL14 = New System.Windows.Forms.Label
        Me.itemL9 = New System.Windows.Forms.Label
        Me.itemL4 = New System.Windows.Forms.Label
        Me.itemL3 = New System.Windows.Forms.Label
        Me.itemL2 = New System.Windows.Forms.Label
        Me.itemL1 = New System.Windows.Forms.Label
        Me.itemL0 = New System.Windows.Forms.Label
        Me.dateConsT = New System.Windows.Forms.TextBox
        Me.itemL22 = New System.Windows.Forms.Label
        Me.controlPA = New System.Windows.Forms.Panel
        Me.drAddB = New System.Windows.Forms.Button
        Me.ambiguousB = New System.Windows.Forms.Button
        Me.drugAllB = New System.Windows.Forms.Button
        Me.drYouhouT = New System.Windows.Forms.TextBox
        Me.drSuuT = New System.Windows.Forms.TextBox
        Me.drRyouT = New System.Windows.Forms.TextBox
        Me.drYouhouLI = New System.Windows.Forms.ListBox
        Me.ziGB = New System.Windows.Forms.GroupBox
        Me.drZiRB2 = New System.Windows.Forms.RadioButton
        Me.drZiRB1 = New System.Windows.Forms.RadioButton
        Me.drZiRB0 = New System.Windows.Forms.RadioButton
        Me.futanGB = New System.Windows.Forms.GroupBox
        Me.futanCH0 = New System.Windows.Forms.CheckBox
        Me.futanCH1 = New System.Windows.Forms.CheckBox
        Me.futanCH2 = New System.Windows.Forms.CheckBox
        Me.zaiGB = New System.Windows.Forms.GroupBox
        Me.drZaiRB9 = New System.Windows.Forms.RadioButton
        Me.drZaiRB8 = New System.Windows.Forms.RadioButton
        Me.drZaiRB7 = New System.Windows.Forms.RadioButton
        Me.drZaiRB6 = New System.Windows.Forms.RadioButton
        Me.drZaiRB5 = New System.Windows.Forms.RadioButton
        Me.drZaiRB4 = New System.Windows.Forms.RadioButton
        Me.drZaiRB3 = New System.Windows.Forms.RadioButton
        Me.drZaiRB2 = New System.Windows.Forms.RadioButton
        Me.drZaiRB1 = New System.Windows.Forms.RadioButton
        Me.drZaiRB0 = New System.Windows.Forms.RadioButton
        Me.youhouGB = New System.Windows.Forms.GroupBox
        Me.youhouRB0 = New System.Windows.Forms.RadioButton
        Me.youhouRB1 = New System.Windows.Forms.RadioButton
        Me.youhouRB2 = New System.Windows.Forms.RadioButton
        Me.youhouRB3 = New System.Windows.Forms.RadioButton
        Me.youhouRB4 = New System.Windows.Forms.RadioButton
        Me.youhouRB5 = New System.Windows.Forms.RadioButton
        Me.bunGB = New System.Windows.Forms.GroupBox
        Me.drBunT = New System.Windows.Forms.TextBox
        Me.drBunRB3 = New System.Windows.Forms.RadioButton
        Me.drBunRB2 = New System.Windows.Forms.RadioButton
        Me.drBunRB1 = New System.Windows.Forms.RadioButton
        Me.drBunRB0 = New System.Windows.Forms.RadioButton
        Me.drugCO = New System.Windows.Forms.ComboBox
        Me.itemL23 = New System.Windows.Forms.Label
        Me.suu_unitL = New System.Windows.Forms.Label
        Me.suuL = New System.Windows.Forms.Label
        Me.unitL = New System.Windows.Forms.Label
        Me.ryouL = New System.Windows.Forms.Label
        Me.gridPA = New System.Windows.Forms.Panel
        Me.doDGV = New System.Windows.Forms.DataGridView
        Me.consDGV = New System.Windows.Forms.DataGridView
        Me.newB = New System.Windows.Forms.Button
        Me.deleteB = New System.Windows.Forms.Button
        Me.inputSyuB = New System.Windows.Forms.Button
        Me.inputNextB = New System.Windows.Forms.Button
        Me.qrPA = New System.Windows.Forms.Panel
        Me.qrReadB = New System.Windows.Forms.Button
        Me.qrT = New System.Windows.Forms.TextBox
        Me.doctPA.SuspendLayout()
        Me.custPA.SuspendLayout()
        Me.distinctPA.SuspendLayout()
        Me.kubunPA.SuspendLayout()
        Me.controlPA.SuspendLayout()
        Me.ziGB.SuspendLayout()
        Me.futanGB.SuspendLayout()
        Me.zaiGB.SuspendLayout()
        Me.youhouGB.SuspendLayout()
        Me.bunGB.SuspendLayout()
        Me.gridPA.SuspendLayout()
        CType(Me.doDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.consDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.qrPA.SuspendLayout()
        Me.SuspendLayout()
        '
        'doctPA
        '
        Me.doctPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.doctPA.Controls.Add(Me.doctAllB)
        Me.doctPA.Controls.Add(Me.hospAllB)
        Me.doctPA.Controls.Add(Me.hospSeekB)
        Me.doctPA.Controls.Add(Me.depaKamokuCO)
        Me.doctPA.Controls.Add(Me.doctSeekB)
        Me.doctPA.Controls.Add(Me.hospClearB)
        Me.doctPA.Controls.Add(Me.doctFuriT)
        Me.doctPA.Controls.Add(Me.hospFuriT)
        Me.doctPA.Controls.Add(Me.doctNameCO)
        Me.doctPA.Controls.Add(Me.hospNameCO)
        Me.doctPA.Controls.Add(Me.hospAddressT)
        Me.doctPA.Controls.Add(Me.hospTelT)
        Me.doctPA.Controls.Add(Me.itemL21)
        Me.doctPA.Controls.Add(Me.itemL20)
        Me.doctPA.Controls.Add(Me.itemL10)
        Me.doctPA.Controls.Add(Me.itemL11)
        Me.doctPA.Controls.Add(Me.itemL12)
        Me.doctPA.Controls.Add(Me.itemL13)
        Me.doctPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.doctPA.Location = New System.Drawing.Point(254, 54)
        Me.doctPA.Name = "doctPA"
        Me.doctPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doctPA.Size = New System.Drawing.Size(330, 192)
        Me.doctPA.TabIndex = 58
        Me.doctPA.TabStop = True
        '
        'doctAllB
        '
        Me.doctAllB.BackColor = System.Drawing.SystemColors.Control
        Me.doctAllB.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctAllB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctAllB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.doctAllB.Location = New System.Drawing.Point(230, 144)
        Me.doctAllB.Name = "doctAllB"
        Me.doctAllB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doctAllB.Size = New System.Drawing.Size(60, 19)
        Me.doctAllB.TabIndex = 113
        Me.doctAllB.Text = "全データ"
        Me.doctAllB.UseVisualStyleBackColor = False
        '
        'hospAllB
        '
        Me.hospAllB.BackColor = System.Drawing.SystemColors.Control
        Me.hospAllB.Cursor = System.Windows.Forms.Cursors.Default
        Me.hospAllB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hospAllB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hospAllB.Location = New System.Drawing.Point(176, 2)
        Me.hospAllB.Name = "hospAllB"
        Me.hospAllB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hospAllB.Size = New System.Drawing.Size(59, 19)
        Me.hospAllB.TabIndex = 112
        Me.hospAllB.Text = "全データ"
        Me.hospAllB.UseVisualStyleBackColor = False
        '
        'hospSeekB
        '
        Me.hospSeekB.BackColor = System.Drawing.SystemColors.Control
        Me.hospSeekB.Cursor = System.Windows.Forms.Cursors.Default
        Me.hospSeekB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hospSeekB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hospSeekB.Location = New System.Drawing.Point(232, 2)
        Me.hospSeekB.Name = "hospSeekB"
        Me.hospSeekB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hospSeekB.Size = New System.Drawing.Size(47, 19)
        Me.hospSeekB.TabIndex = 109
        Me.hospSeekB.Text = "検索"
        Me.hospSeekB.UseVisualStyleBackColor = False
        '
        'depaKamokuCO
        '
        Me.depaKamokuCO.BackColor = System.Drawing.SystemColors.Window
        Me.depaKamokuCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.depaKamokuCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.depaKamokuCO.Location = New System.Drawing.Point(214, 170)
        Me.depaKamokuCO.Name = "depaKamokuCO"
        Me.depaKamokuCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.depaKamokuCO.Size = New System.Drawing.Size(111, 20)
        Me.depaKamokuCO.TabIndex = 107
        Me.depaKamokuCO.Text = "depaKamokuCO"
        '
        'doctSeekB
        '
        Me.doctSeekB.BackColor = System.Drawing.SystemColors.Control
        Me.doctSeekB.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctSeekB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctSeekB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.doctSeekB.Location = New System.Drawing.Point(288, 144)
        Me.doctSeekB.Name = "doctSeekB"
        Me.doctSeekB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doctSeekB.Size = New System.Drawing.Size(39, 19)
        Me.doctSeekB.TabIndex = 103
        Me.doctSeekB.Text = "検索"
        Me.doctSeekB.UseVisualStyleBackColor = False
        '
        'hospClearB
        '
        Me.hospClearB.BackColor = System.Drawing.SystemColors.Control
        Me.hospClearB.Cursor = System.Windows.Forms.Cursors.Default
        Me.hospClearB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hospClearB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hospClearB.Location = New System.Drawing.Point(276, 2)
        Me.hospClearB.Name = "hospClearB"
        Me.hospClearB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hospClearB.Size = New System.Drawing.Size(49, 19)
        Me.hospClearB.TabIndex = 53
        Me.hospClearB.Text = "クリア"
        Me.hospClearB.UseVisualStyleBackColor = False
        '
        'doctFuriT
        '
        Me.doctFuriT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.doctFuriT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.doctFuriT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.doctFuriT.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.doctFuriT.Location = New System.Drawing.Point(72, 170)
        Me.doctFuriT.MaxLength = 0
        Me.doctFuriT.Name = "doctFuriT"
        Me.doctFuriT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doctFuriT.Size = New System.Drawing.Size(141, 19)
        Me.doctFuriT.TabIndex = 50
        Me.doctFuriT.Text = "doctFuriT"
        '
        'hospFuriT
        '
        Me.hospFuriT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.hospFuriT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.hospFuriT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.hospFuriT.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.hospFuriT.Location = New System.Drawing.Point(4, 44)
        Me.hospFuriT.MaxLength = 0
        Me.hospFuriT.Name = "hospFuriT"
        Me.hospFuriT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hospFuriT.Size = New System.Drawing.Size(305, 19)
        Me.hospFuriT.TabIndex = 49
        Me.hospFuriT.Text = "hospFuriT"
        '
        'doctNameCO
        '
        Me.doctNameCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.doctNameCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.doctNameCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.doctNameCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.doctNameCO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.doctNameCO.Location = New System.Drawing.Point(72, 144)
        Me.doctNameCO.Name = "doctNameCO"
        Me.doctNameCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.doctNameCO.Size = New System.Drawing.Size(159, 23)
        Me.doctNameCO.TabIndex = 43
        Me.doctNameCO.Text = "doctNameCO"
        '
        'hospNameCO
        '
        Me.hospNameCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.hospNameCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.hospNameCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hospNameCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.hospNameCO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.hospNameCO.Location = New System.Drawing.Point(4, 20)
        Me.hospNameCO.Name = "hospNameCO"
        Me.hospNameCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hospNameCO.Size = New System.Drawing.Size(321, 23)
        Me.hospNameCO.TabIndex = 42
        Me.hospNameCO.Text = "hospNameCO"
        '
        'hospAddressT
        '
        Me.hospAddressT.BackColor = System.Drawing.SystemColors.Window
        Me.hospAddressT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.hospAddressT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hospAddressT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.hospAddressT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.hospAddressT.Location = New System.Drawing.Point(4, 78)
        Me.hospAddressT.MaxLength = 0
        Me.hospAddressT.Multiline = True
        Me.hospAddressT.Name = "hospAddressT"
        Me.hospAddressT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hospAddressT.Size = New System.Drawing.Size(321, 40)
        Me.hospAddressT.TabIndex = 41
        Me.hospAddressT.Text = "hospAddressT"
        '
        'hospTelT
        '
        Me.hospTelT.BackColor = System.Drawing.SystemColors.Window
        Me.hospTelT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.hospTelT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hospTelT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.hospTelT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.hospTelT.Location = New System.Drawing.Point(72, 120)
        Me.hospTelT.MaxLength = 0
        Me.hospTelT.Name = "hospTelT"
        Me.hospTelT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hospTelT.Size = New System.Drawing.Size(145, 22)
        Me.hospTelT.TabIndex = 40
        Me.hospTelT.Text = "hospTelT"
        '
        'itemL21
        '
        Me.itemL21.BackColor = System.Drawing.Color.Transparent
        Me.itemL21.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL21.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL21.Location = New System.Drawing.Point(12, 172)
        Me.itemL21.Name = "itemL21"
        Me.itemL21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL21.Size = New System.Drawing.Size(55, 15)
        Me.itemL21.TabIndex = 51
        Me.itemL21.Text = "ﾌﾘｶﾞﾅ"
        Me.itemL21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL20
        '
        Me.itemL20.BackColor = System.Drawing.Color.Transparent
        Me.itemL20.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL20.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL20.Location = New System.Drawing.Point(78, 4)
        Me.itemL20.Name = "itemL20"
        Me.itemL20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL20.Size = New System.Drawing.Size(98, 16)
        Me.itemL20.TabIndex = 48
        Me.itemL20.Text = "保険医療機関"
        '
        'itemL10
        '
        Me.itemL10.BackColor = System.Drawing.Color.Transparent
        Me.itemL10.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL10.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL10.Location = New System.Drawing.Point(4, 64)
        Me.itemL10.Name = "itemL10"
        Me.itemL10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL10.Size = New System.Drawing.Size(43, 17)
        Me.itemL10.TabIndex = 47
        Me.itemL10.Text = "所在地"
        '
        'itemL11
        '
        Me.itemL11.BackColor = System.Drawing.Color.Transparent
        Me.itemL11.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL11.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL11.Location = New System.Drawing.Point(4, 6)
        Me.itemL11.Name = "itemL11"
        Me.itemL11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL11.Size = New System.Drawing.Size(77, 15)
        Me.itemL11.TabIndex = 46
        Me.itemL11.Text = "名称・ﾌﾘｶﾞﾅ"
        '
        'itemL12
        '
        Me.itemL12.BackColor = System.Drawing.Color.Transparent
        Me.itemL12.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL12.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL12.Location = New System.Drawing.Point(16, 124)
        Me.itemL12.Name = "itemL12"
        Me.itemL12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL12.Size = New System.Drawing.Size(53, 17)
        Me.itemL12.TabIndex = 45
        Me.itemL12.Text = "電話番号"
        Me.itemL12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL13
        '
        Me.itemL13.BackColor = System.Drawing.Color.Transparent
        Me.itemL13.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL13.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL13.Location = New System.Drawing.Point(2, 150)
        Me.itemL13.Name = "itemL13"
        Me.itemL13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL13.Size = New System.Drawing.Size(67, 16)
        Me.itemL13.TabIndex = 44
        Me.itemL13.Text = "保険医氏名"
        Me.itemL13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custPA
        '
        Me.custPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custPA.Controls.Add(Me.custAllB)
        Me.custPA.Controls.Add(Me.custSeekB)
        Me.custPA.Controls.Add(Me.custClearB)
        Me.custPA.Controls.Add(Me.custNameCO)
        Me.custPA.Controls.Add(Me.custBirthT)
        Me.custPA.Controls.Add(Me.distinctPA)
        Me.custPA.Controls.Add(Me.kubunPA)
        Me.custPA.Controls.Add(Me.custKindCO)
        Me.custPA.Controls.Add(Me.custFtanT)
        Me.custPA.Controls.Add(Me.custFuriT)
        Me.custPA.Controls.Add(Me.itemL19)
        Me.custPA.Controls.Add(Me.itemL5)
        Me.custPA.Controls.Add(Me.itemL6)
        Me.custPA.Controls.Add(Me.itemL7)
        Me.custPA.Controls.Add(Me.itemL8)
        Me.custPA.Controls.Add(Me.itemL18)
        Me.custPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.custPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.custPA.Location = New System.Drawing.Point(4, 54)
        Me.custPA.Name = "custPA"
        Me.custPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custPA.Size = New System.Drawing.Size(249, 150)
        Me.custPA.TabIndex = 57
        Me.custPA.TabStop = True
        '
        'custAllB
        '
        Me.custAllB.BackColor = System.Drawing.SystemColors.Control
        Me.custAllB.Cursor = System.Windows.Forms.Cursors.Default
        Me.custAllB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custAllB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.custAllB.Location = New System.Drawing.Point(60, 0)
        Me.custAllB.Name = "custAllB"
        Me.custAllB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custAllB.Size = New System.Drawing.Size(59, 19)
        Me.custAllB.TabIndex = 111
        Me.custAllB.Text = "全データ"
        Me.custAllB.UseVisualStyleBackColor = False
        '
        'custSeekB
        '
        Me.custSeekB.BackColor = System.Drawing.SystemColors.Control
        Me.custSeekB.Cursor = System.Windows.Forms.Cursors.Default
        Me.custSeekB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custSeekB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.custSeekB.Location = New System.Drawing.Point(116, 0)
        Me.custSeekB.Name = "custSeekB"
        Me.custSeekB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custSeekB.Size = New System.Drawing.Size(53, 19)
        Me.custSeekB.TabIndex = 102
        Me.custSeekB.Text = "検索"
        Me.custSeekB.UseVisualStyleBackColor = False
        '
        'custClearB
        '
        Me.custClearB.BackColor = System.Drawing.SystemColors.Control
        Me.custClearB.Cursor = System.Windows.Forms.Cursors.Default
        Me.custClearB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custClearB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.custClearB.Location = New System.Drawing.Point(168, 0)
        Me.custClearB.Name = "custClearB"
        Me.custClearB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custClearB.Size = New System.Drawing.Size(53, 19)
        Me.custClearB.TabIndex = 52
        Me.custClearB.Text = "クリア"
        Me.custClearB.UseVisualStyleBackColor = False
        '
        'custNameCO
        '
        Me.custNameCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.custNameCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.custNameCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custNameCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.custNameCO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.custNameCO.Location = New System.Drawing.Point(58, 18)
        Me.custNameCO.Name = "custNameCO"
        Me.custNameCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custNameCO.Size = New System.Drawing.Size(165, 23)
        Me.custNameCO.TabIndex = 32
        Me.custNameCO.Text = "custNameCO"
        '
        'custBirthT
        '
        Me.custBirthT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.custBirthT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custBirthT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custBirthT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.custBirthT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.custBirthT.Location = New System.Drawing.Point(58, 66)
        Me.custBirthT.MaxLength = 0
        Me.custBirthT.Name = "custBirthT"
        Me.custBirthT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custBirthT.Size = New System.Drawing.Size(147, 22)
        Me.custBirthT.TabIndex = 31
        Me.custBirthT.Text = "custBirthT"
        '
        'distinctPA
        '
        Me.distinctPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.distinctPA.Controls.Add(Me.custDistiT)
        Me.distinctPA.Controls.Add(Me.custDistiRB0)
        Me.distinctPA.Controls.Add(Me.custDistiRB1)
        Me.distinctPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.distinctPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.distinctPA.Location = New System.Drawing.Point(206, 32)
        Me.distinctPA.Name = "distinctPA"
        Me.distinctPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.distinctPA.Size = New System.Drawing.Size(40, 61)
        Me.distinctPA.TabIndex = 28
        Me.distinctPA.TabStop = True
        '
        'custDistiT
        '
        Me.custDistiT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custDistiT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custDistiT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custDistiT.ForeColor = System.Drawing.Color.Black
        Me.custDistiT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.custDistiT.Location = New System.Drawing.Point(22, 0)
        Me.custDistiT.MaxLength = 15
        Me.custDistiT.Name = "custDistiT"
        Me.custDistiT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custDistiT.Size = New System.Drawing.Size(14, 19)
        Me.custDistiT.TabIndex = 100
        Me.custDistiT.Text = "custDistiT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'custDistiRB0
        '
        Me.custDistiRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custDistiRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.custDistiRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custDistiRB0.ForeColor = System.Drawing.Color.Black
        Me.custDistiRB0.Location = New System.Drawing.Point(2, 22)
        Me.custDistiRB0.Name = "custDistiRB0"
        Me.custDistiRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custDistiRB0.Size = New System.Drawing.Size(44, 16)
        Me.custDistiRB0.TabIndex = 30
        Me.custDistiRB0.TabStop = True
        Me.custDistiRB0.Text = "1男"
        Me.custDistiRB0.UseVisualStyleBackColor = False
        '
        'custDistiRB1
        '
        Me.custDistiRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custDistiRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.custDistiRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custDistiRB1.ForeColor = System.Drawing.Color.Black
        Me.custDistiRB1.Location = New System.Drawing.Point(2, 40)
        Me.custDistiRB1.Name = "custDistiRB1"
        Me.custDistiRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custDistiRB1.Size = New System.Drawing.Size(46, 16)
        Me.custDistiRB1.TabIndex = 29
        Me.custDistiRB1.TabStop = True
        Me.custDistiRB1.Text = "2女"
        Me.custDistiRB1.UseVisualStyleBackColor = False
        '
        'kubunPA
        '
        Me.kubunPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kubunPA.Controls.Add(Me.custKubunT)
        Me.kubunPA.Controls.Add(Me.custKubunRB1)
        Me.kubunPA.Controls.Add(Me.custKubunRB0)
        Me.kubunPA.Controls.Add(Me.itemL17)
        Me.kubunPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.kubunPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.kubunPA.Location = New System.Drawing.Point(20, 90)
        Me.kubunPA.Name = "kubunPA"
        Me.kubunPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kubunPA.Size = New System.Drawing.Size(225, 23)
        Me.kubunPA.TabIndex = 24
        Me.kubunPA.TabStop = True
        '
        'custKubunT
        '
        Me.custKubunT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custKubunT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custKubunT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custKubunT.ForeColor = System.Drawing.Color.Black
        Me.custKubunT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.custKubunT.Location = New System.Drawing.Point(38, 4)
        Me.custKubunT.MaxLength = 15
        Me.custKubunT.Name = "custKubunT"
        Me.custKubunT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custKubunT.Size = New System.Drawing.Size(14, 19)
        Me.custKubunT.TabIndex = 101
        Me.custKubunT.Text = "custKubunT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'custKubunRB1
        '
        Me.custKubunRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custKubunRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.custKubunRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custKubunRB1.ForeColor = System.Drawing.Color.Black
        Me.custKubunRB1.Location = New System.Drawing.Point(132, 4)
        Me.custKubunRB1.Name = "custKubunRB1"
        Me.custKubunRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custKubunRB1.Size = New System.Drawing.Size(81, 17)
        Me.custKubunRB1.TabIndex = 26
        Me.custKubunRB1.TabStop = True
        Me.custKubunRB1.Text = "2被扶養者"
        Me.custKubunRB1.UseVisualStyleBackColor = False
        '
        'custKubunRB0
        '
        Me.custKubunRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custKubunRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.custKubunRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custKubunRB0.ForeColor = System.Drawing.Color.Black
        Me.custKubunRB0.Location = New System.Drawing.Point(56, 4)
        Me.custKubunRB0.Name = "custKubunRB0"
        Me.custKubunRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custKubunRB0.Size = New System.Drawing.Size(75, 17)
        Me.custKubunRB0.TabIndex = 25
        Me.custKubunRB0.TabStop = True
        Me.custKubunRB0.Text = "1被保険者"
        Me.custKubunRB0.UseVisualStyleBackColor = False
        '
        'itemL17
        '
        Me.itemL17.BackColor = System.Drawing.Color.Transparent
        Me.itemL17.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL17.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL17.Location = New System.Drawing.Point(-2, 6)
        Me.itemL17.Name = "itemL17"
        Me.itemL17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL17.Size = New System.Drawing.Size(33, 17)
        Me.itemL17.TabIndex = 27
        Me.itemL17.Text = "区分"
        Me.itemL17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custKindCO
        '
        Me.custKindCO.BackColor = System.Drawing.SystemColors.Window
        Me.custKindCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.custKindCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custKindCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.custKindCO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.custKindCO.Location = New System.Drawing.Point(58, 116)
        Me.custKindCO.Name = "custKindCO"
        Me.custKindCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custKindCO.Size = New System.Drawing.Size(95, 23)
        Me.custKindCO.TabIndex = 23
        Me.custKindCO.Text = "custKindCO"
        '
        'custFtanT
        '
        Me.custFtanT.BackColor = System.Drawing.SystemColors.Window
        Me.custFtanT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custFtanT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custFtanT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.custFtanT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.custFtanT.Location = New System.Drawing.Point(204, 116)
        Me.custFtanT.MaxLength = 2
        Me.custFtanT.Name = "custFtanT"
        Me.custFtanT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custFtanT.Size = New System.Drawing.Size(38, 22)
        Me.custFtanT.TabIndex = 22
        Me.custFtanT.Text = "custFtanT"
        Me.custFtanT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'custFuriT
        '
        Me.custFuriT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.custFuriT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custFuriT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.custFuriT.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.custFuriT.Location = New System.Drawing.Point(58, 44)
        Me.custFuriT.MaxLength = 0
        Me.custFuriT.Name = "custFuriT"
        Me.custFuriT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custFuriT.Size = New System.Drawing.Size(147, 19)
        Me.custFuriT.TabIndex = 21
        Me.custFuriT.Text = "custFuriT"
        '
        'itemL19
        '
        Me.itemL19.BackColor = System.Drawing.Color.Transparent
        Me.itemL19.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL19.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL19.Location = New System.Drawing.Point(0, 2)
        Me.itemL19.Name = "itemL19"
        Me.itemL19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL19.Size = New System.Drawing.Size(52, 16)
        Me.itemL19.TabIndex = 38
        Me.itemL19.Text = "患者"
        '
        'itemL5
        '
        Me.itemL5.BackColor = System.Drawing.Color.Transparent
        Me.itemL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL5.Location = New System.Drawing.Point(-2, 24)
        Me.itemL5.Name = "itemL5"
        Me.itemL5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL5.Size = New System.Drawing.Size(53, 17)
        Me.itemL5.TabIndex = 37
        Me.itemL5.Text = "氏名"
        Me.itemL5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL6
        '
        Me.itemL6.BackColor = System.Drawing.Color.Transparent
        Me.itemL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL6.Location = New System.Drawing.Point(-2, 70)
        Me.itemL6.Name = "itemL6"
        Me.itemL6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL6.Size = New System.Drawing.Size(55, 17)
        Me.itemL6.TabIndex = 36
        Me.itemL6.Text = "生年月日"
        Me.itemL6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL7
        '
        Me.itemL7.BackColor = System.Drawing.Color.Transparent
        Me.itemL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL7.Location = New System.Drawing.Point(8, 118)
        Me.itemL7.Name = "itemL7"
        Me.itemL7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL7.Size = New System.Drawing.Size(43, 17)
        Me.itemL7.TabIndex = 35
        Me.itemL7.Text = "種別"
        Me.itemL7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL8
        '
        Me.itemL8.BackColor = System.Drawing.Color.Transparent
        Me.itemL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL8.Location = New System.Drawing.Point(156, 118)
        Me.itemL8.Name = "itemL8"
        Me.itemL8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL8.Size = New System.Drawing.Size(43, 29)
        Me.itemL8.TabIndex = 34
        Me.itemL8.Text = "保険負担割"
        Me.itemL8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL18
        '
        Me.itemL18.BackColor = System.Drawing.Color.Transparent
        Me.itemL18.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL18.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL18.Location = New System.Drawing.Point(-10, 46)
        Me.itemL18.Name = "itemL18"
        Me.itemL18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL18.Size = New System.Drawing.Size(61, 17)
        Me.itemL18.TabIndex = 33
        Me.itemL18.Text = "ﾌﾘｶﾞﾅ"
        Me.itemL18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pub2ZyukyuT
        '
        Me.pub2ZyukyuT.BackColor = System.Drawing.SystemColors.Window
        Me.pub2ZyukyuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub2ZyukyuT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub2ZyukyuT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pub2ZyukyuT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub2ZyukyuT.Location = New System.Drawing.Point(466, 674)
        Me.pub2ZyukyuT.MaxLength = 7
        Me.pub2ZyukyuT.Name = "pub2ZyukyuT"
        Me.pub2ZyukyuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub2ZyukyuT.Size = New System.Drawing.Size(113, 22)
        Me.pub2ZyukyuT.TabIndex = 55
        Me.pub2ZyukyuT.Text = "pub2Zyu"
        Me.pub2ZyukyuT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pub2NoT
        '
        Me.pub2NoT.BackColor = System.Drawing.SystemColors.Window
        Me.pub2NoT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub2NoT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub2NoT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pub2NoT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub2NoT.Location = New System.Drawing.Point(466, 650)
        Me.pub2NoT.MaxLength = 8
        Me.pub2NoT.Name = "pub2NoT"
        Me.pub2NoT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub2NoT.Size = New System.Drawing.Size(113, 22)
        Me.pub2NoT.TabIndex = 54
        Me.pub2NoT.Text = "pub2NoT"
        Me.pub2NoT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'datePresT
        '
        Me.datePresT.BackColor = System.Drawing.SystemColors.Window
        Me.datePresT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.datePresT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.datePresT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datePresT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.datePresT.Location = New System.Drawing.Point(78, 208)
        Me.datePresT.MaxLength = 0
        Me.datePresT.Name = "datePresT"
        Me.datePresT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.datePresT.Size = New System.Drawing.Size(163, 22)
        Me.datePresT.TabIndex = 53
        Me.datePresT.Text = "datePresT"
        '
        'insuKigouT
        '
        Me.insuKigouT.BackColor = System.Drawing.SystemColors.Window
        Me.insuKigouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insuKigouT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuKigouT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.insuKigouT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.insuKigouT.Location = New System.Drawing.Point(320, 28)
        Me.insuKigouT.MaxLength = 0
        Me.insuKigouT.Name = "insuKigouT"
        Me.insuKigouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insuKigouT.Size = New System.Drawing.Size(95, 22)
        Me.insuKigouT.TabIndex = 52
        Me.insuKigouT.Text = "insuKigouT"
        '
        'insuBangouT
        '
        Me.insuBangouT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insuBangouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insuBangouT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuBangouT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.insuBangouT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.insuBangouT.Location = New System.Drawing.Point(452, 28)
        Me.insuBangouT.MaxLength = 0
        Me.insuBangouT.Name = "insuBangouT"
        Me.insuBangouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insuBangouT.Size = New System.Drawing.Size(125, 22)
        Me.insuBangouT.TabIndex = 51
        Me.insuBangouT.Text = "insuBangouT"
        Me.insuBangouT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pub1ZyukyuT
        '
        Me.pub1ZyukyuT.BackColor = System.Drawing.SystemColors.Window
        Me.pub1ZyukyuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub1ZyukyuT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub1ZyukyuT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pub1ZyukyuT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub1ZyukyuT.Location = New System.Drawing.Point(130, 30)
        Me.pub1ZyukyuT.MaxLength = 7
        Me.pub1ZyukyuT.Name = "pub1ZyukyuT"
        Me.pub1ZyukyuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub1ZyukyuT.Size = New System.Drawing.Size(99, 22)
        Me.pub1ZyukyuT.TabIndex = 50
        Me.pub1ZyukyuT.Text = "pub1Zyu"
        Me.pub1ZyukyuT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'insuNoT
        '
        Me.insuNoT.BackColor = System.Drawing.SystemColors.Window
        Me.insuNoT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insuNoT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuNoT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.insuNoT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.insuNoT.Location = New System.Drawing.Point(320, 4)
        Me.insuNoT.MaxLength = 8
        Me.insuNoT.Name = "insuNoT"
        Me.insuNoT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insuNoT.Size = New System.Drawing.Size(95, 22)
        Me.insuNoT.TabIndex = 49
        Me.insuNoT.Text = "insuNoT"
        Me.insuNoT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pub1NoT
        '
        Me.pub1NoT.BackColor = System.Drawing.SystemColors.Window
        Me.pub1NoT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub1NoT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub1NoT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pub1NoT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub1NoT.Location = New System.Drawing.Point(130, 4)
        Me.pub1NoT.MaxLength = 8
        Me.pub1NoT.Name = "pub1NoT"
        Me.pub1NoT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub1NoT.Size = New System.Drawing.Size(99, 22)
        Me.pub1NoT.TabIndex = 48
        Me.pub1NoT.TabStop = False
        Me.pub1NoT.Text = "pub1NoT"
        Me.pub1NoT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.pub1NoT.WordWrap = False
        '
        'itemL16
        '
        Me.itemL16.BackColor = System.Drawing.Color.Transparent
        Me.itemL16.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL16.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.itemL16.Location = New System.Drawing.Point(8, 232)
        Me.itemL16.Name = "itemL16"
        Me.itemL16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL16.Size = New System.Drawing.Size(52, 16)
        Me.itemL16.TabIndex = 56
        Me.itemL16.Text = "処方"
        '
        'itemL15
        '
        Me.itemL15.BackColor = System.Drawing.Color.Transparent
        Me.itemL15.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL15.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL15.Location = New System.Drawing.Point(300, 678)
        Me.itemL15.Name = "itemL15"
        Me.itemL15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL15.Size = New System.Drawing.Size(163, 15)
        Me.itemL15.TabIndex = 47
        Me.itemL15.Text = "公費負担医療の受給者番号"
        Me.itemL15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL14
        '
        Me.itemL14.BackColor = System.Drawing.Color.Transparent
        Me.itemL14.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL14.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL14.Location = New System.Drawing.Point(364, 656)
        Me.itemL14.Name = "itemL14"
        Me.itemL14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL14.Size = New System.Drawing.Size(99, 15)
        Me.itemL14.TabIndex = 46
        Me.itemL14.Text = "公費負担者番号"
        Me.itemL14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL9
        '
        Me.itemL9.BackColor = System.Drawing.Color.Transparent
        Me.itemL9.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.itemL9.Location = New System.Drawing.Point(10, 212)
        Me.itemL9.Name = "itemL9"
        Me.itemL9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL9.Size = New System.Drawing.Size(65, 17)
        Me.itemL9.TabIndex = 45
        Me.itemL9.Text = "交付年月日"
        Me.itemL9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL4
        '
        Me.itemL4.BackColor = System.Drawing.Color.Transparent
        Me.itemL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.itemL4.Location = New System.Drawing.Point(418, 32)
        Me.itemL4.Name = "itemL4"
        Me.itemL4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL4.Size = New System.Drawing.Size(31, 17)
        Me.itemL4.TabIndex = 44
        Me.itemL4.Text = "番号"
        Me.itemL4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL3
        '
        Me.itemL3.BackColor = System.Drawing.Color.Transparent
        Me.itemL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.itemL3.Location = New System.Drawing.Point(280, 32)
        Me.itemL3.Name = "itemL3"
        Me.itemL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL3.Size = New System.Drawing.Size(35, 17)
        Me.itemL3.TabIndex = 43
        Me.itemL3.Text = "記号"
        Me.itemL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL2
        '
        Me.itemL2.BackColor = System.Drawing.Color.Transparent
        Me.itemL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.itemL2.Location = New System.Drawing.Point(244, 8)
        Me.itemL2.Name = "itemL2"
        Me.itemL2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL2.Size = New System.Drawing.Size(71, 17)
        Me.itemL2.TabIndex = 42
        Me.itemL2.Text = "保険者番号"
        Me.itemL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'itemL1
        '
        Me.itemL1.BackColor = System.Drawing.Color.Transparent
        Me.itemL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL1.Location = New System.Drawing.Point(38, 30)
        Me.itemL1.Name = "itemL1"
        Me.itemL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL1.Size = New System.Drawing.Size(93, 24)
        Me.itemL1.TabIndex = 41
        Me.itemL1.Text = "公費負担医療の受給者番号"
        '
        'itemL0
        '
        Me.itemL0.BackColor = System.Drawing.Color.Transparent
        Me.itemL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL0.Location = New System.Drawing.Point(40, 10)
        Me.itemL0.Name = "itemL0"
        Me.itemL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL0.Size = New System.Drawing.Size(91, 15)
        Me.itemL0.TabIndex = 40
        Me.itemL0.Text = "公費負担者番号"
        '
        'dateConsT
        '
        Me.dateConsT.BackColor = System.Drawing.SystemColors.Window
        Me.dateConsT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.dateConsT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dateConsT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dateConsT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dateConsT.Location = New System.Drawing.Point(666, 8)
        Me.dateConsT.MaxLength = 0
        Me.dateConsT.Name = "dateConsT"
        Me.dateConsT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dateConsT.Size = New System.Drawing.Size(163, 22)
        Me.dateConsT.TabIndex = 59
        Me.dateConsT.Text = "dateConsT"
        Me.dateConsT.WordWrap = False
        '
        'itemL22
        '
        Me.itemL22.BackColor = System.Drawing.Color.Transparent
        Me.itemL22.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL22.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.itemL22.Location = New System.Drawing.Point(596, 12)
        Me.itemL22.Name = "itemL22"
        Me.itemL22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL22.Size = New System.Drawing.Size(65, 17)
        Me.itemL22.TabIndex = 60
        Me.itemL22.Text = "調剤年月日"
        Me.itemL22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'controlPA
        '
        Me.controlPA.Controls.Add(Me.drAddB)
        Me.controlPA.Controls.Add(Me.ambiguousB)
        Me.controlPA.Controls.Add(Me.drugAllB)
        Me.controlPA.Controls.Add(Me.drYouhouT)
        Me.controlPA.Controls.Add(Me.drSuuT)
        Me.controlPA.Controls.Add(Me.drRyouT)
        Me.controlPA.Controls.Add(Me.drYouhouLI)
        Me.controlPA.Controls.Add(Me.ziGB)
        Me.controlPA.Controls.Add(Me.futanGB)
        Me.controlPA.Controls.Add(Me.zaiGB)
        Me.controlPA.Controls.Add(Me.youhouGB)
        Me.controlPA.Controls.Add(Me.bunGB)
        Me.controlPA.Controls.Add(Me.drugCO)
        Me.controlPA.Controls.Add(Me.itemL23)
        Me.controlPA.Controls.Add(Me.suu_unitL)
        Me.controlPA.Controls.Add(Me.suuL)
        Me.controlPA.Controls.Add(Me.unitL)
        Me.controlPA.Controls.Add(Me.ryouL)
        Me.controlPA.Location = New System.Drawing.Point(588, 56)
        Me.controlPA.Name = "controlPA"
        Me.controlPA.Size = New System.Drawing.Size(424, 642)
        Me.controlPA.TabIndex = 61
        '
        'drAddB
        '
        Me.drAddB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drAddB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drAddB.Location = New System.Drawing.Point(8, 604)
        Me.drAddB.Name = "drAddB"
        Me.drAddB.Size = New System.Drawing.Size(128, 26)
        Me.drAddB.TabIndex = 134
        Me.drAddB.Text = "処方医薬品決定"
        Me.drAddB.UseVisualStyleBackColor = True
        '
        'ambiguousB
        '
        Me.ambiguousB.BackColor = System.Drawing.SystemColors.Control
        Me.ambiguousB.Cursor = System.Windows.Forms.Cursors.Default
        Me.ambiguousB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ambiguousB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ambiguousB.Location = New System.Drawing.Point(164, 62)
        Me.ambiguousB.Name = "ambiguousB"
        Me.ambiguousB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ambiguousB.Size = New System.Drawing.Size(117, 23)
        Me.ambiguousB.TabIndex = 133
        Me.ambiguousB.Text = "あいまい検索"
        Me.ambiguousB.UseVisualStyleBackColor = False
        '
        'drugAllB
        '
        Me.drugAllB.BackColor = System.Drawing.SystemColors.Control
        Me.drugAllB.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugAllB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugAllB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.drugAllB.Location = New System.Drawing.Point(74, 62)
        Me.drugAllB.Name = "drugAllB"
        Me.drugAllB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugAllB.Size = New System.Drawing.Size(93, 23)
        Me.drugAllB.TabIndex = 132
        Me.drugAllB.Text = "全データ"
        Me.drugAllB.UseVisualStyleBackColor = False
        '
        'drYouhouT
        '
        Me.drYouhouT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.drYouhouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drYouhouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drYouhouT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.drYouhouT.Location = New System.Drawing.Point(6, 316)
        Me.drYouhouT.MaxLength = 30
        Me.drYouhouT.Name = "drYouhouT"
        Me.drYouhouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drYouhouT.Size = New System.Drawing.Size(411, 22)
        Me.drYouhouT.TabIndex = 129
        Me.drYouhouT.Text = "drYouhouT"
        '
        'drSuuT
        '
        Me.drSuuT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.drSuuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drSuuT.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drSuuT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.drSuuT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.drSuuT.Location = New System.Drawing.Point(254, 114)
        Me.drSuuT.MaxLength = 0
        Me.drSuuT.Name = "drSuuT"
        Me.drSuuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drSuuT.Size = New System.Drawing.Size(67, 23)
        Me.drSuuT.TabIndex = 127
        Me.drSuuT.Text = "drSuuT"
        Me.drSuuT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drRyouT
        '
        Me.drRyouT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.drRyouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drRyouT.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drRyouT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.drRyouT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.drRyouT.Location = New System.Drawing.Point(244, 606)
        Me.drRyouT.MaxLength = 0
        Me.drRyouT.Name = "drRyouT"
        Me.drRyouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drRyouT.Size = New System.Drawing.Size(67, 23)
        Me.drRyouT.TabIndex = 124
        Me.drRyouT.Text = "drRyouT"
        Me.drRyouT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drYouhouLI
        '
        Me.drYouhouLI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.drYouhouLI.ColumnWidth = 206
        Me.drYouhouLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.drYouhouLI.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drYouhouLI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.drYouhouLI.Items.AddRange(New Object() {"drYouhouLI"})
        Me.drYouhouLI.Location = New System.Drawing.Point(6, 338)
        Me.drYouhouLI.MultiColumn = True
        Me.drYouhouLI.Name = "drYouhouLI"
        Me.drYouhouLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drYouhouLI.Size = New System.Drawing.Size(411, 251)
        Me.drYouhouLI.TabIndex = 123
        '
        'ziGB
        '
        Me.ziGB.BackColor = System.Drawing.SystemColors.Control
        Me.ziGB.Controls.Add(Me.drZiRB2)
        Me.ziGB.Controls.Add(Me.drZiRB1)
        Me.ziGB.Controls.Add(Me.drZiRB0)
        Me.ziGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ziGB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ziGB.Location = New System.Drawing.Point(226, 220)
        Me.ziGB.Name = "ziGB"
        Me.ziGB.Padding = New System.Windows.Forms.Padding(0)
        Me.ziGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ziGB.Size = New System.Drawing.Size(191, 41)
        Me.ziGB.TabIndex = 122
        Me.ziGB.TabStop = False
        Me.ziGB.Text = "服用時"
        '
        'drZiRB2
        '
        Me.drZiRB2.BackColor = System.Drawing.SystemColors.Control
        Me.drZiRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZiRB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZiRB2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.drZiRB2.Location = New System.Drawing.Point(128, 16)
        Me.drZiRB2.Name = "drZiRB2"
        Me.drZiRB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZiRB2.Size = New System.Drawing.Size(49, 17)
        Me.drZiRB2.TabIndex = 90
        Me.drZiRB2.TabStop = True
        Me.drZiRB2.Text = "食間"
        Me.drZiRB2.UseVisualStyleBackColor = False
        '
        'drZiRB1
        '
        Me.drZiRB1.BackColor = System.Drawing.SystemColors.Control
        Me.drZiRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZiRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZiRB1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.drZiRB1.Location = New System.Drawing.Point(72, 16)
        Me.drZiRB1.Name = "drZiRB1"
        Me.drZiRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZiRB1.Size = New System.Drawing.Size(49, 17)
        Me.drZiRB1.TabIndex = 89
        Me.drZiRB1.TabStop = True
        Me.drZiRB1.Text = "食後"
        Me.drZiRB1.UseVisualStyleBackColor = False
        '
        'drZiRB0
        '
        Me.drZiRB0.BackColor = System.Drawing.SystemColors.Control
        Me.drZiRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZiRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZiRB0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.drZiRB0.Location = New System.Drawing.Point(16, 16)
        Me.drZiRB0.Name = "drZiRB0"
        Me.drZiRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZiRB0.Size = New System.Drawing.Size(49, 17)
        Me.drZiRB0.TabIndex = 88
        Me.drZiRB0.TabStop = True
        Me.drZiRB0.Text = "食前"
        Me.drZiRB0.UseVisualStyleBackColor = False
        '
        'futanGB
        '
        Me.futanGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.futanGB.Controls.Add(Me.futanCH0)
        Me.futanGB.Controls.Add(Me.futanCH1)
        Me.futanGB.Controls.Add(Me.futanCH2)
        Me.futanGB.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanGB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.futanGB.Location = New System.Drawing.Point(8, 4)
        Me.futanGB.Name = "futanGB"
        Me.futanGB.Padding = New System.Windows.Forms.Padding(0)
        Me.futanGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.futanGB.Size = New System.Drawing.Size(182, 35)
        Me.futanGB.TabIndex = 121
        Me.futanGB.TabStop = False
        Me.futanGB.Text = "負担"
        '
        'futanCH0
        '
        Me.futanCH0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.futanCH0.Cursor = System.Windows.Forms.Cursors.Default
        Me.futanCH0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanCH0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.futanCH0.Location = New System.Drawing.Point(6, 16)
        Me.futanCH0.Name = "futanCH0"
        Me.futanCH0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.futanCH0.Size = New System.Drawing.Size(54, 15)
        Me.futanCH0.TabIndex = 82
        Me.futanCH0.Text = "保険"
        Me.futanCH0.UseVisualStyleBackColor = False
        '
        'futanCH1
        '
        Me.futanCH1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.futanCH1.Cursor = System.Windows.Forms.Cursors.Default
        Me.futanCH1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanCH1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.futanCH1.Location = New System.Drawing.Point(61, 16)
        Me.futanCH1.Name = "futanCH1"
        Me.futanCH1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.futanCH1.Size = New System.Drawing.Size(54, 15)
        Me.futanCH1.TabIndex = 81
        Me.futanCH1.Text = "公①"
        Me.futanCH1.UseVisualStyleBackColor = False
        '
        'futanCH2
        '
        Me.futanCH2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.futanCH2.Cursor = System.Windows.Forms.Cursors.Default
        Me.futanCH2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanCH2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.futanCH2.Location = New System.Drawing.Point(116, 16)
        Me.futanCH2.Name = "futanCH2"
        Me.futanCH2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.futanCH2.Size = New System.Drawing.Size(54, 16)
        Me.futanCH2.TabIndex = 80
        Me.futanCH2.Text = "公②"
        Me.futanCH2.UseVisualStyleBackColor = False
        '
        'zaiGB
        '
        Me.zaiGB.BackColor = System.Drawing.SystemColors.Control
        Me.zaiGB.Controls.Add(Me.drZaiRB9)
        Me.zaiGB.Controls.Add(Me.drZaiRB8)
        Me.zaiGB.Controls.Add(Me.drZaiRB7)
        Me.zaiGB.Controls.Add(Me.drZaiRB6)
        Me.zaiGB.Controls.Add(Me.drZaiRB5)
        Me.zaiGB.Controls.Add(Me.drZaiRB4)
        Me.zaiGB.Controls.Add(Me.drZaiRB3)
        Me.zaiGB.Controls.Add(Me.drZaiRB2)
        Me.zaiGB.Controls.Add(Me.drZaiRB1)
        Me.zaiGB.Controls.Add(Me.drZaiRB0)
        Me.zaiGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zaiGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.zaiGB.Location = New System.Drawing.Point(6, 144)
        Me.zaiGB.Name = "zaiGB"
        Me.zaiGB.Padding = New System.Windows.Forms.Padding(0)
        Me.zaiGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zaiGB.Size = New System.Drawing.Size(411, 65)
        Me.zaiGB.TabIndex = 120
        Me.zaiGB.TabStop = False
        Me.zaiGB.Text = "剤型"
        '
        'drZaiRB9
        '
        Me.drZaiRB9.BackColor = System.Drawing.SystemColors.Control
        Me.drZaiRB9.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZaiRB9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZaiRB9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.drZaiRB9.Location = New System.Drawing.Point(332, 40)
        Me.drZaiRB9.Name = "drZaiRB9"
        Me.drZaiRB9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZaiRB9.Size = New System.Drawing.Size(59, 19)
        Me.drZaiRB9.TabIndex = 78
        Me.drZaiRB9.TabStop = True
        Me.drZaiRB9.Text = "材料"
        Me.drZaiRB9.UseVisualStyleBackColor = False
        '
        'drZaiRB8
        '
        Me.drZaiRB8.BackColor = System.Drawing.SystemColors.Control
        Me.drZaiRB8.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZaiRB8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZaiRB8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drZaiRB8.Location = New System.Drawing.Point(332, 20)
        Me.drZaiRB8.Name = "drZaiRB8"
        Me.drZaiRB8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZaiRB8.Size = New System.Drawing.Size(59, 19)
        Me.drZaiRB8.TabIndex = 77
        Me.drZaiRB8.TabStop = True
        Me.drZaiRB8.Text = "一包"
        Me.drZaiRB8.UseVisualStyleBackColor = False
        '
        'drZaiRB7
        '
        Me.drZaiRB7.BackColor = System.Drawing.SystemColors.Control
        Me.drZaiRB7.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZaiRB7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZaiRB7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drZaiRB7.Location = New System.Drawing.Point(180, 40)
        Me.drZaiRB7.Name = "drZaiRB7"
        Me.drZaiRB7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZaiRB7.Size = New System.Drawing.Size(59, 19)
        Me.drZaiRB7.TabIndex = 76
        Me.drZaiRB7.TabStop = True
        Me.drZaiRB7.Text = "湯"
        Me.drZaiRB7.UseVisualStyleBackColor = False
        '
        'drZaiRB6
        '
        Me.drZaiRB6.BackColor = System.Drawing.SystemColors.Control
        Me.drZaiRB6.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZaiRB6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZaiRB6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drZaiRB6.Location = New System.Drawing.Point(100, 40)
        Me.drZaiRB6.Name = "drZaiRB6"
        Me.drZaiRB6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZaiRB6.Size = New System.Drawing.Size(59, 19)
        Me.drZaiRB6.TabIndex = 75
        Me.drZaiRB6.TabStop = True
        Me.drZaiRB6.Text = "浸煎"
        Me.drZaiRB6.UseVisualStyleBackColor = False
        '
        'drZaiRB5
        '
        Me.drZaiRB5.BackColor = System.Drawing.SystemColors.Control
        Me.drZaiRB5.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZaiRB5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZaiRB5.ForeColor = System.Drawing.Color.Red
        Me.drZaiRB5.Location = New System.Drawing.Point(100, 20)
        Me.drZaiRB5.Name = "drZaiRB5"
        Me.drZaiRB5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZaiRB5.Size = New System.Drawing.Size(59, 19)
        Me.drZaiRB5.TabIndex = 74
        Me.drZaiRB5.TabStop = True
        Me.drZaiRB5.Text = "外用"
        Me.drZaiRB5.UseVisualStyleBackColor = False
        '
        'drZaiRB4
        '
        Me.drZaiRB4.BackColor = System.Drawing.SystemColors.Control
        Me.drZaiRB4.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZaiRB4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZaiRB4.ForeColor = System.Drawing.Color.Red
        Me.drZaiRB4.Location = New System.Drawing.Point(258, 20)
        Me.drZaiRB4.Name = "drZaiRB4"
        Me.drZaiRB4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZaiRB4.Size = New System.Drawing.Size(59, 19)
        Me.drZaiRB4.TabIndex = 73
        Me.drZaiRB4.TabStop = True
        Me.drZaiRB4.Text = "注射"
        Me.drZaiRB4.UseVisualStyleBackColor = False
        '
        'drZaiRB3
        '
        Me.drZaiRB3.BackColor = System.Drawing.SystemColors.Control
        Me.drZaiRB3.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZaiRB3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZaiRB3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.drZaiRB3.Location = New System.Drawing.Point(180, 20)
        Me.drZaiRB3.Name = "drZaiRB3"
        Me.drZaiRB3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZaiRB3.Size = New System.Drawing.Size(59, 19)
        Me.drZaiRB3.TabIndex = 72
        Me.drZaiRB3.TabStop = True
        Me.drZaiRB3.Text = "屯服"
        Me.drZaiRB3.UseVisualStyleBackColor = False
        '
        'drZaiRB2
        '
        Me.drZaiRB2.BackColor = System.Drawing.SystemColors.Control
        Me.drZaiRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZaiRB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZaiRB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drZaiRB2.Location = New System.Drawing.Point(20, 40)
        Me.drZaiRB2.Name = "drZaiRB2"
        Me.drZaiRB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZaiRB2.Size = New System.Drawing.Size(59, 19)
        Me.drZaiRB2.TabIndex = 71
        Me.drZaiRB2.TabStop = True
        Me.drZaiRB2.Text = "内滴"
        Me.drZaiRB2.UseVisualStyleBackColor = False
        '
        'drZaiRB1
        '
        Me.drZaiRB1.BackColor = System.Drawing.SystemColors.Control
        Me.drZaiRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZaiRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZaiRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.drZaiRB1.Location = New System.Drawing.Point(20, 20)
        Me.drZaiRB1.Name = "drZaiRB1"
        Me.drZaiRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZaiRB1.Size = New System.Drawing.Size(59, 19)
        Me.drZaiRB1.TabIndex = 70
        Me.drZaiRB1.TabStop = True
        Me.drZaiRB1.Text = "内服"
        Me.drZaiRB1.UseVisualStyleBackColor = False
        '
        'drZaiRB0
        '
        Me.drZaiRB0.BackColor = System.Drawing.SystemColors.Control
        Me.drZaiRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.drZaiRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drZaiRB0.ForeColor = System.Drawing.Color.Cyan
        Me.drZaiRB0.Location = New System.Drawing.Point(258, 40)
        Me.drZaiRB0.Name = "drZaiRB0"
        Me.drZaiRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drZaiRB0.Size = New System.Drawing.Size(59, 19)
        Me.drZaiRB0.TabIndex = 69
        Me.drZaiRB0.TabStop = True
        Me.drZaiRB0.Text = "内服_1"
        Me.drZaiRB0.UseVisualStyleBackColor = False
        '
        'youhouGB
        '
        Me.youhouGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.youhouGB.Controls.Add(Me.youhouRB0)
        Me.youhouGB.Controls.Add(Me.youhouRB1)
        Me.youhouGB.Controls.Add(Me.youhouRB2)
        Me.youhouGB.Controls.Add(Me.youhouRB3)
        Me.youhouGB.Controls.Add(Me.youhouRB4)
        Me.youhouGB.Controls.Add(Me.youhouRB5)
        Me.youhouGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouGB.Location = New System.Drawing.Point(6, 266)
        Me.youhouGB.Name = "youhouGB"
        Me.youhouGB.Padding = New System.Windows.Forms.Padding(0)
        Me.youhouGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.youhouGB.Size = New System.Drawing.Size(411, 43)
        Me.youhouGB.TabIndex = 119
        Me.youhouGB.TabStop = False
        Me.youhouGB.Text = "用法"
        '
        'youhouRB0
        '
        Me.youhouRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.youhouRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouRB0.ForeColor = System.Drawing.Color.Blue
        Me.youhouRB0.Location = New System.Drawing.Point(18, 22)
        Me.youhouRB0.Name = "youhouRB0"
        Me.youhouRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.youhouRB0.Size = New System.Drawing.Size(54, 16)
        Me.youhouRB0.TabIndex = 67
        Me.youhouRB0.TabStop = True
        Me.youhouRB0.Text = "内服"
        Me.youhouRB0.UseVisualStyleBackColor = False
        '
        'youhouRB1
        '
        Me.youhouRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.youhouRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouRB1.Location = New System.Drawing.Point(84, 22)
        Me.youhouRB1.Name = "youhouRB1"
        Me.youhouRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.youhouRB1.Size = New System.Drawing.Size(54, 16)
        Me.youhouRB1.TabIndex = 66
        Me.youhouRB1.TabStop = True
        Me.youhouRB1.Text = "容態"
        Me.youhouRB1.UseVisualStyleBackColor = False
        '
        'youhouRB2
        '
        Me.youhouRB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.youhouRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouRB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouRB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouRB2.Location = New System.Drawing.Point(150, 22)
        Me.youhouRB2.Name = "youhouRB2"
        Me.youhouRB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.youhouRB2.Size = New System.Drawing.Size(54, 16)
        Me.youhouRB2.TabIndex = 65
        Me.youhouRB2.TabStop = True
        Me.youhouRB2.Text = "部位"
        Me.youhouRB2.UseVisualStyleBackColor = False
        '
        'youhouRB3
        '
        Me.youhouRB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.youhouRB3.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouRB3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouRB3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouRB3.Location = New System.Drawing.Point(218, 22)
        Me.youhouRB3.Name = "youhouRB3"
        Me.youhouRB3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.youhouRB3.Size = New System.Drawing.Size(54, 16)
        Me.youhouRB3.TabIndex = 64
        Me.youhouRB3.TabStop = True
        Me.youhouRB3.Text = "用量"
        Me.youhouRB3.UseVisualStyleBackColor = False
        '
        'youhouRB4
        '
        Me.youhouRB4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.youhouRB4.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouRB4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouRB4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouRB4.Location = New System.Drawing.Point(286, 22)
        Me.youhouRB4.Name = "youhouRB4"
        Me.youhouRB4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.youhouRB4.Size = New System.Drawing.Size(54, 16)
        Me.youhouRB4.TabIndex = 63
        Me.youhouRB4.TabStop = True
        Me.youhouRB4.Text = "回数"
        Me.youhouRB4.UseVisualStyleBackColor = False
        '
        'youhouRB5
        '
        Me.youhouRB5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.youhouRB5.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouRB5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouRB5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.youhouRB5.Location = New System.Drawing.Point(352, 22)
        Me.youhouRB5.Name = "youhouRB5"
        Me.youhouRB5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.youhouRB5.Size = New System.Drawing.Size(54, 16)
        Me.youhouRB5.TabIndex = 62
        Me.youhouRB5.TabStop = True
        Me.youhouRB5.Text = "用法"
        Me.youhouRB5.UseVisualStyleBackColor = False
        '
        'bunGB
        '
        Me.bunGB.BackColor = System.Drawing.SystemColors.Control
        Me.bunGB.Controls.Add(Me.drBunT)
        Me.bunGB.Controls.Add(Me.drBunRB3)
        Me.bunGB.Controls.Add(Me.drBunRB2)
        Me.bunGB.Controls.Add(Me.drBunRB1)
        Me.bunGB.Controls.Add(Me.drBunRB0)
        Me.bunGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bunGB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.bunGB.Location = New System.Drawing.Point(6, 220)
        Me.bunGB.Name = "bunGB"
        Me.bunGB.Padding = New System.Windows.Forms.Padding(0)
        Me.bunGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.bunGB.Size = New System.Drawing.Size(207, 41)
        Me.bunGB.TabIndex = 118
        Me.bunGB.TabStop = False
        Me.bunGB.Text = "分"
        '
        'drBunT
        '
        Me.drBunT.AcceptsReturn = True
        Me.drBunT.BackColor = System.Drawing.SystemColors.Window
        Me.drBunT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.drBunT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drBunT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.drBunT.Location = New System.Drawing.Point(178, 14)
        Me.drBunT.MaxLength = 0
        Me.drBunT.Name = "drBunT"
        Me.drBunT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drBunT.Size = New System.Drawing.Size(23, 19)
        Me.drBunT.TabIndex = 99
        Me.drBunT.Text = "drBunT"
        Me.drBunT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'drBunRB3
        '
        Me.drBunRB3.BackColor = System.Drawing.SystemColors.Control
        Me.drBunRB3.Cursor = System.Windows.Forms.Cursors.Default
        Me.drBunRB3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drBunRB3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.drBunRB3.Location = New System.Drawing.Point(134, 16)
        Me.drBunRB3.Name = "drBunRB3"
        Me.drBunRB3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drBunRB3.Size = New System.Drawing.Size(46, 16)
        Me.drBunRB3.TabIndex = 86
        Me.drBunRB3.TabStop = True
        Me.drBunRB3.Text = "分4"
        Me.drBunRB3.UseVisualStyleBackColor = False
        '
        'drBunRB2
        '
        Me.drBunRB2.BackColor = System.Drawing.SystemColors.Control
        Me.drBunRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.drBunRB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drBunRB2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.drBunRB2.Location = New System.Drawing.Point(92, 16)
        Me.drBunRB2.Name = "drBunRB2"
        Me.drBunRB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drBunRB2.Size = New System.Drawing.Size(46, 16)
        Me.drBunRB2.TabIndex = 85
        Me.drBunRB2.TabStop = True
        Me.drBunRB2.Text = "分3"
        Me.drBunRB2.UseVisualStyleBackColor = False
        '
        'drBunRB1
        '
        Me.drBunRB1.BackColor = System.Drawing.SystemColors.Control
        Me.drBunRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.drBunRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drBunRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.drBunRB1.Location = New System.Drawing.Point(50, 16)
        Me.drBunRB1.Name = "drBunRB1"
        Me.drBunRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drBunRB1.Size = New System.Drawing.Size(46, 16)
        Me.drBunRB1.TabIndex = 84
        Me.drBunRB1.TabStop = True
        Me.drBunRB1.Text = "分2"
        Me.drBunRB1.UseVisualStyleBackColor = False
        '
        'drBunRB0
        '
        Me.drBunRB0.BackColor = System.Drawing.SystemColors.Control
        Me.drBunRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.drBunRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drBunRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.drBunRB0.Location = New System.Drawing.Point(8, 16)
        Me.drBunRB0.Name = "drBunRB0"
        Me.drBunRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drBunRB0.Size = New System.Drawing.Size(46, 16)
        Me.drBunRB0.TabIndex = 83
        Me.drBunRB0.TabStop = True
        Me.drBunRB0.Text = "分1"
        Me.drBunRB0.UseVisualStyleBackColor = False
        '
        'drugCO
        '
        Me.drugCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.drugCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.drugCO.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.drugCO.Location = New System.Drawing.Point(6, 84)
        Me.drugCO.Name = "drugCO"
        Me.drugCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugCO.Size = New System.Drawing.Size(411, 23)
        Me.drugCO.TabIndex = 117
        Me.drugCO.Text = "drugCO"
        '
        'itemL23
        '
        Me.itemL23.BackColor = System.Drawing.Color.Transparent
        Me.itemL23.Cursor = System.Windows.Forms.Cursors.Default
        Me.itemL23.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.itemL23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.itemL23.Location = New System.Drawing.Point(6, 66)
        Me.itemL23.Name = "itemL23"
        Me.itemL23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.itemL23.Size = New System.Drawing.Size(77, 15)
        Me.itemL23.TabIndex = 131
        Me.itemL23.Text = "医薬品"
        '
        'suu_unitL
        '
        Me.suu_unitL.BackColor = System.Drawing.Color.Transparent
        Me.suu_unitL.Cursor = System.Windows.Forms.Cursors.Default
        Me.suu_unitL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.suu_unitL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.suu_unitL.Location = New System.Drawing.Point(326, 118)
        Me.suu_unitL.Name = "suu_unitL"
        Me.suu_unitL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.suu_unitL.Size = New System.Drawing.Size(92, 20)
        Me.suu_unitL.TabIndex = 130
        '
        'suuL
        '
        Me.suuL.BackColor = System.Drawing.Color.Transparent
        Me.suuL.Cursor = System.Windows.Forms.Cursors.Default
        Me.suuL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.suuL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.suuL.Location = New System.Drawing.Point(152, 120)
        Me.suuL.Name = "suuL"
        Me.suuL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.suuL.Size = New System.Drawing.Size(97, 17)
        Me.suuL.TabIndex = 128
        Me.suuL.Text = "数量"
        Me.suuL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'unitL
        '
        Me.unitL.BackColor = System.Drawing.Color.Transparent
        Me.unitL.Cursor = System.Windows.Forms.Cursors.Default
        Me.unitL.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.unitL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.unitL.Location = New System.Drawing.Point(314, 610)
        Me.unitL.Name = "unitL"
        Me.unitL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.unitL.Size = New System.Drawing.Size(92, 20)
        Me.unitL.TabIndex = 126
        '
        'ryouL
        '
        Me.ryouL.BackColor = System.Drawing.Color.Transparent
        Me.ryouL.Cursor = System.Windows.Forms.Cursors.Default
        Me.ryouL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ryouL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ryouL.Location = New System.Drawing.Point(146, 610)
        Me.ryouL.Name = "ryouL"
        Me.ryouL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ryouL.Size = New System.Drawing.Size(95, 17)
        Me.ryouL.TabIndex = 125
        Me.ryouL.Text = "用量"
        Me.ryouL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'gridPA
        '
        Me.gridPA.Controls.Add(Me.doDGV)
        Me.gridPA.Location = New System.Drawing.Point(588, 56)
        Me.gridPA.Name = "gridPA"
        Me.gridPA.Size = New System.Drawing.Size(424, 640)
        Me.gridPA.TabIndex = 62
        '
        'doDGV
        '
        Me.doDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.doDGV.Location = New System.Drawing.Point(4, 8)
        Me.doDGV.Name = "doDGV"
        Me.doDGV.RowTemplate.Height = 21
        Me.doDGV.Size = New System.Drawing.Size(414, 628)
        Me.doDGV.TabIndex = 0
        '
        'consDGV
        '
        Me.consDGV.BackgroundColor = System.Drawing.Color.White
        Me.consDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.consDGV.Location = New System.Drawing.Point(4, 248)
        Me.consDGV.Name = "consDGV"
        Me.consDGV.RowTemplate.Height = 21
        Me.consDGV.Size = New System.Drawing.Size(580, 398)
        Me.consDGV.TabIndex = 63
        '
        'newB
        '
        Me.newB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.newB.ForeColor = System.Drawing.Color.Blue
        Me.newB.Location = New System.Drawing.Point(588, 34)
        Me.newB.Name = "newB"
        Me.newB.Size = New System.Drawing.Size(80, 22)
        Me.newB.TabIndex = 64
        Me.newB.Text = "処方入力"
        Me.newB.UseVisualStyleBackColor = True
        '
        'deleteB
        '
        Me.deleteB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deleteB.ForeColor = System.Drawing.Color.Red
        Me.deleteB.Location = New System.Drawing.Point(668, 34)
        Me.deleteB.Name = "deleteB"
        Me.deleteB.Size = New System.Drawing.Size(76, 22)
        Me.deleteB.TabIndex = 65
        Me.deleteB.Text = "削除"
        Me.deleteB.UseVisualStyleBackColor = True
        '
        'inputSyuB
        '
        Me.inputSyuB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.inputSyuB.ForeColor = System.Drawing.Color.Red
        Me.inputSyuB.Location = New System.Drawing.Point(860, 0)
        Me.inputSyuB.Name = "inputSyuB"
        Me.inputSyuB.Size = New System.Drawing.Size(152, 24)
        Me.inputSyuB.TabIndex = 66
        Me.inputSyuB.Text = "処方箋入力終了"
        Me.inputSyuB.UseVisualStyleBackColor = True
        '
        'inputNextB
        '
        Me.inputNextB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.inputNextB.ForeColor = System.Drawing.Color.Blue
        Me.inputNextB.Location = New System.Drawing.Point(860, 22)
        Me.inputNextB.Name = "inputNextB"
        Me.inputNextB.Size = New System.Drawing.Size(152, 24)
        Me.inputNextB.TabIndex = 67
        Me.inputNextB.Text = "次の処方箋入力"
        Me.inputNextB.UseVisualStyleBackColor = True
        '
        'qrPA
        '
        Me.qrPA.Controls.Add(Me.qrReadB)
        Me.qrPA.Controls.Add(Me.qrT)
        Me.qrPA.Location = New System.Drawing.Point(588, 56)
        Me.qrPA.Name = "qrPA"
        Me.qrPA.Size = New System.Drawing.Size(424, 640)
        Me.qrPA.TabIndex = 69
        '
        'qrReadB
        '
        Me.qrReadB.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.qrReadB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.qrReadB.Location = New System.Drawing.Point(304, 0)
        Me.qrReadB.Name = "qrReadB"
        Me.qrReadB.Size = New System.Drawing.Size(112, 24)
        Me.qrReadB.TabIndex = 70
        Me.qrReadB.Text = "QR読込(F1)"
        Me.qrReadB.UseVisualStyleBackColor = True
        '
        'qrT
        '
        Me.qrT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.qrT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.qrT.Location = New System.Drawing.Point(6, 24)
        Me.qrT.Multiline = True
        Me.qrT.Name = "qrT"
        Me.qrT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.qrT.Size = New System.Drawing.Size(412, 612)
        Me.qrT.TabIndex = 69
        '
        'PrescriptionF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1010, 701)
        Me.Controls.Add(Me.inputNextB)
        Me.Controls.Add(Me.inputSyuB)
        Me.Controls.Add(Me.deleteB)
        Me.Controls.Add(Me.newB)
        Me.Controls.Add(Me.consDGV)
        Me.Controls.Add(Me.dateConsT)
        Me.Controls.Add(Me.itemL22)
        Me.Controls.Add(Me.doctPA)
        Me.Controls.Add(Me.custPA)
        Me.Controls.Add(Me.pub2ZyukyuT)
        Me.Controls.Add(Me.pub2NoT)
        Me.Controls.Add(Me.datePresT)
        Me.Controls.Add(Me.insuKigouT)
        Me.Controls.Add(Me.insuBangouT)
        Me.Controls.Add(Me.pub1ZyukyuT)
        Me.Controls.Add(Me.insuNoT)
        Me.Controls.Add(Me.pub1NoT)
        Me.Controls.Add(Me.itemL16)
        Me.Controls.Add(Me.itemL15)
        Me.Controls.Add(Me.itemL14)
        Me.Controls.Add(Me.itemL9)
        Me.Controls.Add(Me.itemL4)
        Me.Controls.Add(Me.itemL3)
        Me.Controls.Add(Me.itemL2)
        Me.Controls.Add(Me.itemL1)
        Me.Controls.Add(Me.itemL0)
        Me.Controls.Add(Me.controlPA)
        Me.Controls.Add(Me.gridPA)
        Me.Controls.Add(Me.qrPA)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PrescriptionF"
        Me.Text = "処方箋様入力"
        Me.doctPA.ResumeLayout(False)
        Me.doctPA.PerformLayout()
        Me.custPA.ResumeLayout(False)
        Me.custPA.PerformLayout()
        Me.distinctPA.ResumeLayout(False)
        Me.distinctPA.PerformLayout()
        Me.kubunPA.ResumeLayout(False)
        Me.kubunPA.PerformLayout()
        Me.controlPA.ResumeLayout(False)
        Me.controlPA.PerformLayout()
        Me.ziGB.ResumeLayout(False)
        Me.futanGB.ResumeLayout(False)
        Me.zaiGB.ResumeLayout(False)
        Me.youhouGB.ResumeLayout(False)
        Me.bunGB.ResumeLayout(False)
        Me.bunGB.PerformLayout()
        Me.gridPA.ResumeLayout(False)
        CType(Me.doDGV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.consDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.qrPA.ResumeLayout(False)
        Me.qrPA.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
