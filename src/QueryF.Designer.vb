Partial Class QueryF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryF))
        Me.date_yearCO = New System.Windows.Forms.ComboBox
        Me.date_monthCO = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.date_dayCO = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.yearB = New System.Windows.Forms.Button
        Me.dayB = New System.Windows.Forms.Button
        Me.monthB = New System.Windows.Forms.Button
        Me.practiceB = New System.Windows.Forms.Button
        Me.cancelB = New System.Windows.Forms.Button
        Me.printB = New System.Windows.Forms.Button
        Me.previewB = New System.Windows.Forms.Button
        Me.csvB = New System.Windows.Forms.Button
        Me.closeB = New System.Windows.Forms.Button
        Me.sansyouL = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.quDateBackDTP = New System.Windows.Forms.DateTimePicker
        Me.quDateFrontDTP = New System.Windows.Forms.DateTimePicker
        Me.monthPA = New System.Windows.Forms.Panel
        Me.moHoPointRB = New System.Windows.Forms.RadioButton
        Me.moCuFutanRB = New System.Windows.Forms.RadioButton
        Me.moCuPointRB = New System.Windows.Forms.RadioButton
        Me.formGB = New System.Windows.Forms.GroupBox
        Me.moDetailsRB = New System.Windows.Forms.RadioButton
        Me.moSimpleRB = New System.Windows.Forms.RadioButton
        Me.insuGB = New System.Windows.Forms.GroupBox
        Me.moZihiRB = New System.Windows.Forms.RadioButton
        Me.moGaiRB = New System.Windows.Forms.RadioButton
        Me.moKokuRB = New System.Windows.Forms.RadioButton
        Me.moSyaRB = New System.Windows.Forms.RadioButton
        Me.queryDGV = New System.Windows.Forms.DataGridView
        Me.queryPA = New System.Windows.Forms.Panel
        Me.quDrugRB = New System.Windows.Forms.RadioButton
        Me.quHospRB = New System.Windows.Forms.RadioButton
        Me.quDoctRB = New System.Windows.Forms.RadioButton
        Me.quCustRB = New System.Windows.Forms.RadioButton
        Me.quDrugPA = New System.Windows.Forms.Panel
        Me.quDrugHospRB = New System.Windows.Forms.RadioButton
        Me.quDrugDoctRB = New System.Windows.Forms.RadioButton
        Me.quDrugCustRB = New System.Windows.Forms.RadioButton
        Me.quHospPA = New System.Windows.Forms.Panel
        Me.quHospDrugRB = New System.Windows.Forms.RadioButton
        Me.quHospCustRB = New System.Windows.Forms.RadioButton
        Me.quDoctPA = New System.Windows.Forms.Panel
        Me.quDoctDrugRB = New System.Windows.Forms.RadioButton
        Me.quDoctCustRB = New System.Windows.Forms.RadioButton
        Me.quCustPA = New System.Windows.Forms.Panel
        Me.quCustNenRB = New System.Windows.Forms.RadioButton
        Me.quCustFutanRB = New System.Windows.Forms.RadioButton
        Me.quCustRekiRB = New System.Windows.Forms.RadioButton
        Me.quHospCO0 = New System.Windows.Forms.ComboBox
        Me.quHospCO1 = New System.Windows.Forms.ComboBox
        Me.quDoctCO0 = New System.Windows.Forms.ComboBox
        Me.quDoctCO1 = New System.Windows.Forms.ComboBox
        Me.quCustCO0 = New System.Windows.Forms.ComboBox
        Me.quCustCO1 = New System.Windows.Forms.ComboBox
        Me.quDrugCO0 = New System.Windows.Forms.ComboBox
        Me.quDrugCO1 = New System.Windows.Forms.ComboBox
        Me.applyPA = New System.Windows.Forms.Panel
        Me.scopeGB = New System.Windows.Forms.GroupBox
        Me.scYakuzaiRB = New System.Windows.Forms.RadioButton
        Me.scFutanRB = New System.Windows.Forms.RadioButton
        Me.scTensuuRB = New System.Windows.Forms.RadioButton
        Me.scopePA = New System.Windows.Forms.Panel
        Me.scBelowRB = New System.Windows.Forms.RadioButton
        Me.scAboveRB = New System.Windows.Forms.RadioButton
        Me.kaisuuCH = New System.Windows.Forms.CheckBox
        Me.scopeL = New System.Windows.Forms.Label
        Me.scopeT = New System.Windows.Forms.TextBox
        Me.indicateGB = New System.Windows.Forms.GroupBox
        Me.calculate_zaiL = New System.Windows.Forms.Label
        Me.indiCustRB = New System.Windows.Forms.RadioButton
        Me.calculateL = New System.Windows.Forms.Label
        Me.indiSimilitRB = New System.Windows.Forms.RadioButton
        Me.indiKouhatuRB = New System.Windows.Forms.RadioButton
        Me.indiPubRB = New System.Windows.Forms.RadioButton
        Me.detailsGB = New System.Windows.Forms.GroupBox
        Me.deDrPicCH = New System.Windows.Forms.CheckBox
        Me.deDrIhoCH = New System.Windows.Forms.CheckBox
        Me.details_custPA = New System.Windows.Forms.Panel
        Me.deCuInpRB = New System.Windows.Forms.RadioButton
        Me.deCuFriRB = New System.Windows.Forms.RadioButton
        Me.deDrugRB = New System.Windows.Forms.RadioButton
        Me.deHospRB = New System.Windows.Forms.RadioButton
        Me.deDoctRB = New System.Windows.Forms.RadioButton
        Me.deCustRB = New System.Windows.Forms.RadioButton
        Me.scopeB = New System.Windows.Forms.Button
        Me.commentT = New System.Windows.Forms.TextBox
        Me.masterB = New System.Windows.Forms.Button
        Me.masterPA = New System.Windows.Forms.Panel
        Me.maJoinRB = New System.Windows.Forms.RadioButton
        Me.maHospRB = New System.Windows.Forms.RadioButton
        Me.maDepaRB = New System.Windows.Forms.RadioButton
        Me.maDoctRB = New System.Windows.Forms.RadioButton
        Me.maCustRB = New System.Windows.Forms.RadioButton
        Me.monthPA.SuspendLayout()
        Me.formGB.SuspendLayout()
        Me.insuGB.SuspendLayout()
        CType(Me.queryDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.queryPA.SuspendLayout()
        Me.quDrugPA.SuspendLayout()
        Me.quHospPA.SuspendLayout()
        Me.quDoctPA.SuspendLayout()
        Me.quCustPA.SuspendLayout()
        Me.applyPA.SuspendLayout()
        Me.scopeGB.SuspendLayout()
        Me.scopePA.SuspendLayout()
        Me.indicateGB.SuspendLayout()
        Me.detailsGB.SuspendLayout()
        Me.details_custPA.SuspendLayout()
        Me.masterPA.SuspendLayout()
        Me.SuspendLayout()
        '
        'date_yearCO
        '
        Me.date_yearCO.BackColor = System.Drawing.Color.Yellow
        Me.date_yearCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.date_yearCO.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.date_yearCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.date_yearCO.Location = New System.Drawing.Point(0, 0)
        Me.date_yearCO.Name = "date_yearCO"
        Me.date_yearCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.date_yearCO.Size = New System.Drawing.Size(57, 20)
        Me.date_yearCO.TabIndex = 53
        '
        'date_monthCO
        '
        Me.date_monthCO.BackColor = System.Drawing.Color.Yellow
        Me.date_monthCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.date_monthCO.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.date_monthCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.date_monthCO.Location = New System.Drawing.Point(76, 0)
        Me.date_monthCO.Name = "date_monthCO"
        Me.date_monthCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.date_monthCO.Size = New System.Drawing.Size(43, 20)
        Me.date_monthCO.TabIndex = 52
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(58, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(20, 20)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "年"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(120, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(20, 20)
        Me.Label4.TabIndex = 54
        Me.Label4.Text = "月"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'date_dayCO
        '
        Me.date_dayCO.BackColor = System.Drawing.Color.Yellow
        Me.date_dayCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.date_dayCO.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.date_dayCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.date_dayCO.Location = New System.Drawing.Point(140, 0)
        Me.date_dayCO.Name = "date_dayCO"
        Me.date_dayCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.date_dayCO.Size = New System.Drawing.Size(43, 20)
        Me.date_dayCO.TabIndex = 56
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(184, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(20, 20)
        Me.Label3.TabIndex = 57
        Me.Label3.Text = "日"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'yearB
        '
        Me.yearB.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yearB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.yearB.Location = New System.Drawing.Point(204, 0)
        Me.yearB.Name = "yearB"
        Me.yearB.Size = New System.Drawing.Size(62, 22)
        Me.yearB.TabIndex = 58
        Me.yearB.Text = "年次"
        Me.yearB.UseVisualStyleBackColor = True
        '
        'dayB
        '
        Me.dayB.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dayB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dayB.Location = New System.Drawing.Point(328, 0)
        Me.dayB.Name = "dayB"
        Me.dayB.Size = New System.Drawing.Size(62, 22)
        Me.dayB.TabIndex = 59
        Me.dayB.Text = "日次"
        Me.dayB.UseVisualStyleBackColor = True
        '
        'monthB
        '
        Me.monthB.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.monthB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.monthB.Location = New System.Drawing.Point(266, 0)
        Me.monthB.Name = "monthB"
        Me.monthB.Size = New System.Drawing.Size(62, 22)
        Me.monthB.TabIndex = 60
        Me.monthB.Text = "月次"
        Me.monthB.UseVisualStyleBackColor = True
        '
        'practiceB
        '
        Me.practiceB.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.practiceB.ForeColor = System.Drawing.Color.Red
        Me.practiceB.Location = New System.Drawing.Point(552, 0)
        Me.practiceB.Name = "practiceB"
        Me.practiceB.Size = New System.Drawing.Size(74, 22)
        Me.practiceB.TabIndex = 61
        Me.practiceB.Text = "実行"
        Me.practiceB.UseVisualStyleBackColor = True
        '
        'cancelB
        '
        Me.cancelB.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cancelB.Location = New System.Drawing.Point(626, 0)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.Size = New System.Drawing.Size(74, 22)
        Me.cancelB.TabIndex = 62
        Me.cancelB.Text = "取消"
        Me.cancelB.UseVisualStyleBackColor = True
        '
        'printB
        '
        Me.printB.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.printB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.printB.Location = New System.Drawing.Point(706, 0)
        Me.printB.Name = "printB"
        Me.printB.Size = New System.Drawing.Size(74, 22)
        Me.printB.TabIndex = 63
        Me.printB.Text = "印刷"
        Me.printB.UseVisualStyleBackColor = True
        '
        'previewB
        '
        Me.previewB.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.previewB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.previewB.Location = New System.Drawing.Point(780, 0)
        Me.previewB.Name = "previewB"
        Me.previewB.Size = New System.Drawing.Size(74, 22)
        Me.previewB.TabIndex = 64
        Me.previewB.Text = "プレビュー"
        Me.previewB.UseVisualStyleBackColor = True
        '
        'csvB
        '
        Me.csvB.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.csvB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.csvB.Location = New System.Drawing.Point(854, 0)
        Me.csvB.Name = "csvB"
        Me.csvB.Size = New System.Drawing.Size(74, 22)
        Me.csvB.TabIndex = 65
        Me.csvB.Text = "csv出力"
        Me.csvB.UseVisualStyleBackColor = True
        '
        'closeB
        '
        Me.closeB.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.closeB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.closeB.Location = New System.Drawing.Point(944, 0)
        Me.closeB.Name = "closeB"
        Me.closeB.Size = New System.Drawing.Size(74, 22)
        Me.closeB.TabIndex = 66
        Me.closeB.Text = "終了"
        Me.closeB.UseVisualStyleBackColor = True
        '
        'sansyouL
        '
        Me.sansyouL.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sansyouL.Location = New System.Drawing.Point(4, 26)
        Me.sansyouL.Name = "sansyouL"
        Me.sansyouL.Size = New System.Drawing.Size(66, 22)
        Me.sansyouL.TabIndex = 70
        Me.sansyouL.Text = "参照期間"
        Me.sansyouL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.CausesValidation = False
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(228, 26)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 25)
        Me.Label2.TabIndex = 69
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'quDateBackDTP
        '
        Me.quDateBackDTP.CalendarFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDateBackDTP.Checked = False
        Me.quDateBackDTP.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDateBackDTP.Location = New System.Drawing.Point(242, 26)
        Me.quDateBackDTP.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.quDateBackDTP.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.quDateBackDTP.Name = "quDateBackDTP"
        Me.quDateBackDTP.ShowCheckBox = True
        Me.quDateBackDTP.Size = New System.Drawing.Size(154, 22)
        Me.quDateBackDTP.TabIndex = 68
        '
        'quDateFrontDTP
        '
        Me.quDateFrontDTP.CalendarFont = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDateFrontDTP.Checked = False
        Me.quDateFrontDTP.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDateFrontDTP.Location = New System.Drawing.Point(70, 26)
        Me.quDateFrontDTP.MaxDate = New Date(2099, 12, 31, 0, 0, 0, 0)
        Me.quDateFrontDTP.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.quDateFrontDTP.Name = "quDateFrontDTP"
        Me.quDateFrontDTP.ShowCheckBox = True
        Me.quDateFrontDTP.Size = New System.Drawing.Size(154, 22)
        Me.quDateFrontDTP.TabIndex = 67
        '
        'monthPA
        '
        Me.monthPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.monthPA.Controls.Add(Me.moHoPointRB)
        Me.monthPA.Controls.Add(Me.moCuFutanRB)
        Me.monthPA.Controls.Add(Me.moCuPointRB)
        Me.monthPA.Controls.Add(Me.formGB)
        Me.monthPA.Controls.Add(Me.insuGB)
        Me.monthPA.Location = New System.Drawing.Point(2, 50)
        Me.monthPA.Name = "monthPA"
        Me.monthPA.Size = New System.Drawing.Size(202, 168)
        Me.monthPA.TabIndex = 71
        '
        'moHoPointRB
        '
        Me.moHoPointRB.AutoSize = True
        Me.moHoPointRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.moHoPointRB.Location = New System.Drawing.Point(16, 142)
        Me.moHoPointRB.Name = "moHoPointRB"
        Me.moHoPointRB.Size = New System.Drawing.Size(162, 17)
        Me.moHoPointRB.TabIndex = 5
        Me.moHoPointRB.TabStop = True
        Me.moHoPointRB.Text = "医療機関・調剤日別点数"
        Me.moHoPointRB.UseVisualStyleBackColor = True
        '
        'moCuFutanRB
        '
        Me.moCuFutanRB.AutoSize = True
        Me.moCuFutanRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.moCuFutanRB.Location = New System.Drawing.Point(16, 120)
        Me.moCuFutanRB.Name = "moCuFutanRB"
        Me.moCuFutanRB.Size = New System.Drawing.Size(162, 17)
        Me.moCuFutanRB.TabIndex = 3
        Me.moCuFutanRB.TabStop = True
        Me.moCuFutanRB.Text = "患者・調剤日別支払金額"
        Me.moCuFutanRB.UseVisualStyleBackColor = True
        '
        'moCuPointRB
        '
        Me.moCuPointRB.AutoSize = True
        Me.moCuPointRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.moCuPointRB.Location = New System.Drawing.Point(16, 96)
        Me.moCuPointRB.Name = "moCuPointRB"
        Me.moCuPointRB.Size = New System.Drawing.Size(136, 17)
        Me.moCuPointRB.TabIndex = 2
        Me.moCuPointRB.TabStop = True
        Me.moCuPointRB.Text = "患者・調剤日別点数"
        Me.moCuPointRB.UseVisualStyleBackColor = True
        '
        'formGB
        '
        Me.formGB.Controls.Add(Me.moDetailsRB)
        Me.formGB.Controls.Add(Me.moSimpleRB)
        Me.formGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.formGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.formGB.Location = New System.Drawing.Point(112, 6)
        Me.formGB.Name = "formGB"
        Me.formGB.Size = New System.Drawing.Size(76, 60)
        Me.formGB.TabIndex = 1
        Me.formGB.TabStop = False
        Me.formGB.Text = "形態"
        '
        'moDetailsRB
        '
        Me.moDetailsRB.AutoSize = True
        Me.moDetailsRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.moDetailsRB.ForeColor = System.Drawing.Color.Black
        Me.moDetailsRB.Location = New System.Drawing.Point(8, 38)
        Me.moDetailsRB.Name = "moDetailsRB"
        Me.moDetailsRB.Size = New System.Drawing.Size(51, 17)
        Me.moDetailsRB.TabIndex = 1
        Me.moDetailsRB.TabStop = True
        Me.moDetailsRB.Text = "明細"
        Me.moDetailsRB.UseVisualStyleBackColor = True
        '
        'moSimpleRB
        '
        Me.moSimpleRB.AutoSize = True
        Me.moSimpleRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.moSimpleRB.ForeColor = System.Drawing.Color.Black
        Me.moSimpleRB.Location = New System.Drawing.Point(8, 18)
        Me.moSimpleRB.Name = "moSimpleRB"
        Me.moSimpleRB.Size = New System.Drawing.Size(51, 17)
        Me.moSimpleRB.TabIndex = 0
        Me.moSimpleRB.TabStop = True
        Me.moSimpleRB.Text = "簡易"
        Me.moSimpleRB.UseVisualStyleBackColor = True
        '
        'insuGB
        '
        Me.insuGB.Controls.Add(Me.moZihiRB)
        Me.insuGB.Controls.Add(Me.moGaiRB)
        Me.insuGB.Controls.Add(Me.moKokuRB)
        Me.insuGB.Controls.Add(Me.moSyaRB)
        Me.insuGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.insuGB.Location = New System.Drawing.Point(8, 4)
        Me.insuGB.Name = "insuGB"
        Me.insuGB.Size = New System.Drawing.Size(96, 80)
        Me.insuGB.TabIndex = 0
        Me.insuGB.TabStop = False
        Me.insuGB.Text = "保険種別"
        '
        'moZihiRB
        '
        Me.moZihiRB.AutoSize = True
        Me.moZihiRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.moZihiRB.ForeColor = System.Drawing.Color.Black
        Me.moZihiRB.Location = New System.Drawing.Point(44, 58)
        Me.moZihiRB.Name = "moZihiRB"
        Me.moZihiRB.Size = New System.Drawing.Size(51, 17)
        Me.moZihiRB.TabIndex = 3
        Me.moZihiRB.TabStop = True
        Me.moZihiRB.Text = "自費"
        Me.moZihiRB.UseVisualStyleBackColor = True
        Me.moZihiRB.Visible = False
        '
        'moGaiRB
        '
        Me.moGaiRB.AutoSize = True
        Me.moGaiRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.moGaiRB.ForeColor = System.Drawing.Color.Black
        Me.moGaiRB.Location = New System.Drawing.Point(8, 58)
        Me.moGaiRB.Name = "moGaiRB"
        Me.moGaiRB.Size = New System.Drawing.Size(64, 17)
        Me.moGaiRB.TabIndex = 2
        Me.moGaiRB.TabStop = True
        Me.moGaiRB.Text = "請求外"
        Me.moGaiRB.UseVisualStyleBackColor = True
        '
        'moKokuRB
        '
        Me.moKokuRB.AutoSize = True
        Me.moKokuRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.moKokuRB.ForeColor = System.Drawing.Color.Black
        Me.moKokuRB.Location = New System.Drawing.Point(8, 38)
        Me.moKokuRB.Name = "moKokuRB"
        Me.moKokuRB.Size = New System.Drawing.Size(51, 17)
        Me.moKokuRB.TabIndex = 1
        Me.moKokuRB.TabStop = True
        Me.moKokuRB.Text = "国保"
        Me.moKokuRB.UseVisualStyleBackColor = True
        '
        'moSyaRB
        '
        Me.moSyaRB.AutoSize = True
        Me.moSyaRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.moSyaRB.ForeColor = System.Drawing.Color.Black
        Me.moSyaRB.Location = New System.Drawing.Point(8, 18)
        Me.moSyaRB.Name = "moSyaRB"
        Me.moSyaRB.Size = New System.Drawing.Size(51, 17)
        Me.moSyaRB.TabIndex = 0
        Me.moSyaRB.TabStop = True
        Me.moSyaRB.Text = "社保"
        Me.moSyaRB.UseVisualStyleBackColor = True
        '
        'queryDGV
        '
        Me.queryDGV.BackgroundColor = System.Drawing.Color.White
        Me.queryDGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        Me.queryDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.queryDGV.Location = New System.Drawing.Point(2, 220)
        Me.queryDGV.Name = "queryDGV"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.queryDGV.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.queryDGV.RowTemplate.Height = 21
        Me.queryDGV.Size = New System.Drawing.Size(1126, 494)
        Me.queryDGV.TabIndex = 72
        '
        'queryPA
        '
        Me.queryPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.queryPA.Controls.Add(Me.quDrugRB)
        Me.queryPA.Controls.Add(Me.quHospRB)
        Me.queryPA.Controls.Add(Me.quDoctRB)
        Me.queryPA.Controls.Add(Me.quCustRB)
        Me.queryPA.Controls.Add(Me.quDrugPA)
        Me.queryPA.Controls.Add(Me.quHospPA)
        Me.queryPA.Controls.Add(Me.quDoctPA)
        Me.queryPA.Controls.Add(Me.quCustPA)
        Me.queryPA.Controls.Add(Me.quHospCO0)
        Me.queryPA.Controls.Add(Me.quHospCO1)
        Me.queryPA.Controls.Add(Me.quDoctCO0)
        Me.queryPA.Controls.Add(Me.quDoctCO1)
        Me.queryPA.Controls.Add(Me.quCustCO0)
        Me.queryPA.Controls.Add(Me.quCustCO1)
        Me.queryPA.Controls.Add(Me.quDrugCO0)
        Me.queryPA.Controls.Add(Me.quDrugCO1)
        Me.queryPA.Location = New System.Drawing.Point(202, 50)
        Me.queryPA.Name = "queryPA"
        Me.queryPA.Size = New System.Drawing.Size(440, 168)
        Me.queryPA.TabIndex = 73
        '
        'quDrugRB
        '
        Me.quDrugRB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.quDrugRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.quDrugRB.Location = New System.Drawing.Point(2, 126)
        Me.quDrugRB.Name = "quDrugRB"
        Me.quDrugRB.Size = New System.Drawing.Size(86, 20)
        Me.quDrugRB.TabIndex = 84
        Me.quDrugRB.TabStop = True
        Me.quDrugRB.Text = "医薬品"
        Me.quDrugRB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.quDrugRB.UseVisualStyleBackColor = True
        '
        'quHospRB
        '
        Me.quHospRB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.quHospRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.quHospRB.Location = New System.Drawing.Point(2, 86)
        Me.quHospRB.Name = "quHospRB"
        Me.quHospRB.Size = New System.Drawing.Size(86, 20)
        Me.quHospRB.TabIndex = 83
        Me.quHospRB.TabStop = True
        Me.quHospRB.Text = "医療機関"
        Me.quHospRB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.quHospRB.UseVisualStyleBackColor = True
        '
        'quDoctRB
        '
        Me.quDoctRB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.quDoctRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.quDoctRB.Location = New System.Drawing.Point(2, 46)
        Me.quDoctRB.Name = "quDoctRB"
        Me.quDoctRB.Size = New System.Drawing.Size(86, 20)
        Me.quDoctRB.TabIndex = 82
        Me.quDoctRB.TabStop = True
        Me.quDoctRB.Text = "医師"
        Me.quDoctRB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.quDoctRB.UseVisualStyleBackColor = True
        '
        'quCustRB
        '
        Me.quCustRB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.quCustRB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.quCustRB.Location = New System.Drawing.Point(2, 6)
        Me.quCustRB.Name = "quCustRB"
        Me.quCustRB.Size = New System.Drawing.Size(86, 20)
        Me.quCustRB.TabIndex = 81
        Me.quCustRB.TabStop = True
        Me.quCustRB.Text = "患者"
        Me.quCustRB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.quCustRB.UseVisualStyleBackColor = True
        '
        'quDrugPA
        '
        Me.quDrugPA.Controls.Add(Me.quDrugHospRB)
        Me.quDrugPA.Controls.Add(Me.quDrugDoctRB)
        Me.quDrugPA.Controls.Add(Me.quDrugCustRB)
        Me.quDrugPA.Location = New System.Drawing.Point(94, 148)
        Me.quDrugPA.Name = "quDrugPA"
        Me.quDrugPA.Size = New System.Drawing.Size(336, 18)
        Me.quDrugPA.TabIndex = 80
        '
        'quDrugHospRB
        '
        Me.quDrugHospRB.AutoSize = True
        Me.quDrugHospRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDrugHospRB.Location = New System.Drawing.Point(154, 2)
        Me.quDrugHospRB.Name = "quDrugHospRB"
        Me.quDrugHospRB.Size = New System.Drawing.Size(103, 17)
        Me.quDrugHospRB.TabIndex = 5
        Me.quDrugHospRB.TabStop = True
        Me.quDrugHospRB.Text = "処方医療機関"
        Me.quDrugHospRB.UseVisualStyleBackColor = True
        '
        'quDrugDoctRB
        '
        Me.quDrugDoctRB.AutoSize = True
        Me.quDrugDoctRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDrugDoctRB.Location = New System.Drawing.Point(77, 2)
        Me.quDrugDoctRB.Name = "quDrugDoctRB"
        Me.quDrugDoctRB.Size = New System.Drawing.Size(77, 17)
        Me.quDrugDoctRB.TabIndex = 4
        Me.quDrugDoctRB.TabStop = True
        Me.quDrugDoctRB.Text = "処方医師"
        Me.quDrugDoctRB.UseVisualStyleBackColor = True
        '
        'quDrugCustRB
        '
        Me.quDrugCustRB.AutoSize = True
        Me.quDrugCustRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDrugCustRB.Location = New System.Drawing.Point(0, 2)
        Me.quDrugCustRB.Name = "quDrugCustRB"
        Me.quDrugCustRB.Size = New System.Drawing.Size(77, 17)
        Me.quDrugCustRB.TabIndex = 3
        Me.quDrugCustRB.TabStop = True
        Me.quDrugCustRB.Text = "処方患者"
        Me.quDrugCustRB.UseVisualStyleBackColor = True
        '
        'quHospPA
        '
        Me.quHospPA.Controls.Add(Me.quHospDrugRB)
        Me.quHospPA.Controls.Add(Me.quHospCustRB)
        Me.quHospPA.Location = New System.Drawing.Point(94, 110)
        Me.quHospPA.Name = "quHospPA"
        Me.quHospPA.Size = New System.Drawing.Size(336, 16)
        Me.quHospPA.TabIndex = 79
        '
        'quHospDrugRB
        '
        Me.quHospDrugRB.AutoSize = True
        Me.quHospDrugRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quHospDrugRB.Location = New System.Drawing.Point(77, 0)
        Me.quHospDrugRB.Name = "quHospDrugRB"
        Me.quHospDrugRB.Size = New System.Drawing.Size(90, 17)
        Me.quHospDrugRB.TabIndex = 6
        Me.quHospDrugRB.TabStop = True
        Me.quHospDrugRB.Text = "使用医薬品"
        Me.quHospDrugRB.UseVisualStyleBackColor = True
        '
        'quHospCustRB
        '
        Me.quHospCustRB.AutoSize = True
        Me.quHospCustRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quHospCustRB.Location = New System.Drawing.Point(0, 0)
        Me.quHospCustRB.Name = "quHospCustRB"
        Me.quHospCustRB.Size = New System.Drawing.Size(77, 17)
        Me.quHospCustRB.TabIndex = 5
        Me.quHospCustRB.TabStop = True
        Me.quHospCustRB.Text = "診療患者"
        Me.quHospCustRB.UseVisualStyleBackColor = True
        '
        'quDoctPA
        '
        Me.quDoctPA.Controls.Add(Me.quDoctDrugRB)
        Me.quDoctPA.Controls.Add(Me.quDoctCustRB)
        Me.quDoctPA.Location = New System.Drawing.Point(94, 68)
        Me.quDoctPA.Name = "quDoctPA"
        Me.quDoctPA.Size = New System.Drawing.Size(336, 18)
        Me.quDoctPA.TabIndex = 78
        '
        'quDoctDrugRB
        '
        Me.quDoctDrugRB.AutoSize = True
        Me.quDoctDrugRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDoctDrugRB.Location = New System.Drawing.Point(77, 2)
        Me.quDoctDrugRB.Name = "quDoctDrugRB"
        Me.quDoctDrugRB.Size = New System.Drawing.Size(90, 17)
        Me.quDoctDrugRB.TabIndex = 4
        Me.quDoctDrugRB.TabStop = True
        Me.quDoctDrugRB.Text = "使用医薬品"
        Me.quDoctDrugRB.UseVisualStyleBackColor = True
        '
        'quDoctCustRB
        '
        Me.quDoctCustRB.AutoSize = True
        Me.quDoctCustRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDoctCustRB.Location = New System.Drawing.Point(0, 2)
        Me.quDoctCustRB.Name = "quDoctCustRB"
        Me.quDoctCustRB.Size = New System.Drawing.Size(77, 17)
        Me.quDoctCustRB.TabIndex = 3
        Me.quDoctCustRB.TabStop = True
        Me.quDoctCustRB.Text = "診療患者"
        Me.quDoctCustRB.UseVisualStyleBackColor = True
        '
        'quCustPA
        '
        Me.quCustPA.Controls.Add(Me.quCustNenRB)
        Me.quCustPA.Controls.Add(Me.quCustFutanRB)
        Me.quCustPA.Controls.Add(Me.quCustRekiRB)
        Me.quCustPA.Location = New System.Drawing.Point(94, 28)
        Me.quCustPA.Name = "quCustPA"
        Me.quCustPA.Size = New System.Drawing.Size(336, 18)
        Me.quCustPA.TabIndex = 77
        '
        'quCustNenRB
        '
        Me.quCustNenRB.AutoSize = True
        Me.quCustNenRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quCustNenRB.Location = New System.Drawing.Point(118, 2)
        Me.quCustNenRB.Name = "quCustNenRB"
        Me.quCustNenRB.Size = New System.Drawing.Size(77, 17)
        Me.quCustNenRB.TabIndex = 5
        Me.quCustNenRB.TabStop = True
        Me.quCustNenRB.Text = "利用明細"
        Me.quCustNenRB.UseVisualStyleBackColor = True
        '
        'quCustFutanRB
        '
        Me.quCustFutanRB.AutoSize = True
        Me.quCustFutanRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quCustFutanRB.Location = New System.Drawing.Point(54, 2)
        Me.quCustFutanRB.Name = "quCustFutanRB"
        Me.quCustFutanRB.Size = New System.Drawing.Size(64, 17)
        Me.quCustFutanRB.TabIndex = 4
        Me.quCustFutanRB.TabStop = True
        Me.quCustFutanRB.Text = "負担金"
        Me.quCustFutanRB.UseVisualStyleBackColor = True
        '
        'quCustRekiRB
        '
        Me.quCustRekiRB.AutoSize = True
        Me.quCustRekiRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quCustRekiRB.Location = New System.Drawing.Point(0, 2)
        Me.quCustRekiRB.Name = "quCustRekiRB"
        Me.quCustRekiRB.Size = New System.Drawing.Size(51, 17)
        Me.quCustRekiRB.TabIndex = 3
        Me.quCustRekiRB.TabStop = True
        Me.quCustRekiRB.Text = "薬歴"
        Me.quCustRekiRB.UseVisualStyleBackColor = True
        '
        'quHospCO0
        '
        Me.quHospCO0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quHospCO0.ForeColor = System.Drawing.Color.Black
        Me.quHospCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.quHospCO0.Location = New System.Drawing.Point(90, 86)
        Me.quHospCO0.Name = "quHospCO0"
        Me.quHospCO0.Size = New System.Drawing.Size(344, 21)
        Me.quHospCO0.TabIndex = 74
        Me.quHospCO0.Text = "quHospCO0"
        '
        'quHospCO1
        '
        Me.quHospCO1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quHospCO1.Location = New System.Drawing.Point(90, 86)
        Me.quHospCO1.Name = "quHospCO1"
        Me.quHospCO1.Size = New System.Drawing.Size(334, 21)
        Me.quHospCO1.TabIndex = 75
        Me.quHospCO1.Text = "quHospCO1"
        '
        'quDoctCO0
        '
        Me.quDoctCO0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDoctCO0.ForeColor = System.Drawing.Color.Black
        Me.quDoctCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.quDoctCO0.Location = New System.Drawing.Point(90, 46)
        Me.quDoctCO0.Name = "quDoctCO0"
        Me.quDoctCO0.Size = New System.Drawing.Size(344, 21)
        Me.quDoctCO0.TabIndex = 71
        Me.quDoctCO0.Text = "quDoctCO0"
        '
        'quDoctCO1
        '
        Me.quDoctCO1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDoctCO1.Location = New System.Drawing.Point(90, 46)
        Me.quDoctCO1.Name = "quDoctCO1"
        Me.quDoctCO1.Size = New System.Drawing.Size(334, 21)
        Me.quDoctCO1.TabIndex = 72
        Me.quDoctCO1.Text = "quDoctCO1"
        '
        'quCustCO0
        '
        Me.quCustCO0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quCustCO0.ForeColor = System.Drawing.Color.Black
        Me.quCustCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.quCustCO0.Location = New System.Drawing.Point(90, 6)
        Me.quCustCO0.Name = "quCustCO0"
        Me.quCustCO0.Size = New System.Drawing.Size(344, 21)
        Me.quCustCO0.TabIndex = 68
        Me.quCustCO0.Text = "quCustCO0"
        '
        'quCustCO1
        '
        Me.quCustCO1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quCustCO1.Location = New System.Drawing.Point(90, 6)
        Me.quCustCO1.Name = "quCustCO1"
        Me.quCustCO1.Size = New System.Drawing.Size(334, 21)
        Me.quCustCO1.TabIndex = 69
        Me.quCustCO1.Text = "quCustCO1"
        '
        'quDrugCO0
        '
        Me.quDrugCO0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDrugCO0.ForeColor = System.Drawing.Color.Black
        Me.quDrugCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.quDrugCO0.Location = New System.Drawing.Point(90, 126)
        Me.quDrugCO0.Name = "quDrugCO0"
        Me.quDrugCO0.Size = New System.Drawing.Size(344, 21)
        Me.quDrugCO0.Sorted = True
        Me.quDrugCO0.TabIndex = 65
        Me.quDrugCO0.Text = "quDrugCO0"
        '
        'quDrugCO1
        '
        Me.quDrugCO1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.quDrugCO1.Location = New System.Drawing.Point(90, 126)
        Me.quDrugCO1.Name = "quDrugCO1"
        Me.quDrugCO1.Size = New System.Drawing.Size(334, 21)
        Me.quDrugCO1.TabIndex = 66
        Me.quDrugCO1.Text = "quDrugCO1"
        '
        'applyPA
        '
        Me.applyPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.applyPA.Controls.Add(Me.scopeGB)
        Me.applyPA.Controls.Add(Me.indicateGB)
        Me.applyPA.Controls.Add(Me.detailsGB)
        Me.applyPA.Location = New System.Drawing.Point(642, 50)
        Me.applyPA.Name = "applyPA"
        Me.applyPA.Size = New System.Drawing.Size(482, 168)
        Me.applyPA.TabIndex = 75
        '
        'scopeGB
        '
        Me.scopeGB.Controls.Add(Me.scYakuzaiRB)
        Me.scopeGB.Controls.Add(Me.scFutanRB)
        Me.scopeGB.Controls.Add(Me.scTensuuRB)
        Me.scopeGB.Controls.Add(Me.scopePA)
        Me.scopeGB.Controls.Add(Me.kaisuuCH)
        Me.scopeGB.Controls.Add(Me.scopeL)
        Me.scopeGB.Controls.Add(Me.scopeT)
        Me.scopeGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.scopeGB.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.scopeGB.Location = New System.Drawing.Point(368, 0)
        Me.scopeGB.Name = "scopeGB"
        Me.scopeGB.Size = New System.Drawing.Size(108, 166)
        Me.scopeGB.TabIndex = 83
        Me.scopeGB.TabStop = False
        Me.scopeGB.Text = "選択範囲"
        '
        'scYakuzaiRB
        '
        Me.scYakuzaiRB.AutoSize = True
        Me.scYakuzaiRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.scYakuzaiRB.ForeColor = System.Drawing.Color.Black
        Me.scYakuzaiRB.Location = New System.Drawing.Point(8, 82)
        Me.scYakuzaiRB.Name = "scYakuzaiRB"
        Me.scYakuzaiRB.Size = New System.Drawing.Size(64, 17)
        Me.scYakuzaiRB.TabIndex = 8
        Me.scYakuzaiRB.TabStop = True
        Me.scYakuzaiRB.Text = "薬剤料"
        Me.scYakuzaiRB.UseVisualStyleBackColor = True
        '
        'scFutanRB
        '
        Me.scFutanRB.AutoSize = True
        Me.scFutanRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.scFutanRB.ForeColor = System.Drawing.Color.Black
        Me.scFutanRB.Location = New System.Drawing.Point(8, 52)
        Me.scFutanRB.Name = "scFutanRB"
        Me.scFutanRB.Size = New System.Drawing.Size(64, 17)
        Me.scFutanRB.TabIndex = 7
        Me.scFutanRB.TabStop = True
        Me.scFutanRB.Text = "負担金"
        Me.scFutanRB.UseVisualStyleBackColor = True
        '
        'scTensuuRB
        '
        Me.scTensuuRB.AutoSize = True
        Me.scTensuuRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.scTensuuRB.ForeColor = System.Drawing.Color.Black
        Me.scTensuuRB.Location = New System.Drawing.Point(8, 22)
        Me.scTensuuRB.Name = "scTensuuRB"
        Me.scTensuuRB.Size = New System.Drawing.Size(51, 17)
        Me.scTensuuRB.TabIndex = 6
        Me.scTensuuRB.TabStop = True
        Me.scTensuuRB.Text = "点数"
        Me.scTensuuRB.UseVisualStyleBackColor = True
        '
        'scopePA
        '
        Me.scopePA.Controls.Add(Me.scBelowRB)
        Me.scopePA.Controls.Add(Me.scAboveRB)
        Me.scopePA.Location = New System.Drawing.Point(6, 134)
        Me.scopePA.Name = "scopePA"
        Me.scopePA.Size = New System.Drawing.Size(102, 22)
        Me.scopePA.TabIndex = 5
        '
        'scBelowRB
        '
        Me.scBelowRB.AutoSize = True
        Me.scBelowRB.ForeColor = System.Drawing.Color.Black
        Me.scBelowRB.Location = New System.Drawing.Point(50, 3)
        Me.scBelowRB.Name = "scBelowRB"
        Me.scBelowRB.Size = New System.Drawing.Size(47, 16)
        Me.scBelowRB.TabIndex = 5
        Me.scBelowRB.TabStop = True
        Me.scBelowRB.Text = "以下"
        Me.scBelowRB.UseVisualStyleBackColor = True
        '
        'scAboveRB
        '
        Me.scAboveRB.AutoSize = True
        Me.scAboveRB.ForeColor = System.Drawing.Color.Black
        Me.scAboveRB.Location = New System.Drawing.Point(4, 3)
        Me.scAboveRB.Name = "scAboveRB"
        Me.scAboveRB.Size = New System.Drawing.Size(47, 16)
        Me.scAboveRB.TabIndex = 4
        Me.scAboveRB.TabStop = True
        Me.scAboveRB.Text = "以上"
        Me.scAboveRB.UseVisualStyleBackColor = True
        '
        'kaisuuCH
        '
        Me.kaisuuCH.AutoSize = True
        Me.kaisuuCH.Location = New System.Drawing.Point(88, 10)
        Me.kaisuuCH.Name = "kaisuuCH"
        Me.kaisuuCH.Size = New System.Drawing.Size(15, 14)
        Me.kaisuuCH.TabIndex = 4
        Me.kaisuuCH.UseVisualStyleBackColor = True
        '
        'scopeL
        '
        Me.scopeL.AutoSize = True
        Me.scopeL.ForeColor = System.Drawing.Color.Black
        Me.scopeL.Location = New System.Drawing.Point(80, 114)
        Me.scopeL.Name = "scopeL"
        Me.scopeL.Size = New System.Drawing.Size(17, 12)
        Me.scopeL.TabIndex = 1
        Me.scopeL.Text = "点"
        '
        'scopeT
        '
        Me.scopeT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.scopeT.Location = New System.Drawing.Point(8, 110)
        Me.scopeT.Name = "scopeT"
        Me.scopeT.Size = New System.Drawing.Size(70, 19)
        Me.scopeT.TabIndex = 0
        Me.scopeT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'indicateGB
        '
        Me.indicateGB.Controls.Add(Me.calculate_zaiL)
        Me.indicateGB.Controls.Add(Me.indiCustRB)
        Me.indicateGB.Controls.Add(Me.calculateL)
        Me.indicateGB.Controls.Add(Me.indiSimilitRB)
        Me.indicateGB.Controls.Add(Me.indiKouhatuRB)
        Me.indicateGB.Controls.Add(Me.indiPubRB)
        Me.indicateGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.indicateGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.indicateGB.Location = New System.Drawing.Point(206, 2)
        Me.indicateGB.Name = "indicateGB"
        Me.indicateGB.Size = New System.Drawing.Size(154, 166)
        Me.indicateGB.TabIndex = 1
        Me.indicateGB.TabStop = False
        Me.indicateGB.Text = "表示"
        '
        'calculate_zaiL
        '
        Me.calculate_zaiL.BackColor = System.Drawing.Color.Transparent
        Me.calculate_zaiL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.calculate_zaiL.Location = New System.Drawing.Point(6, 140)
        Me.calculate_zaiL.Name = "calculate_zaiL"
        Me.calculate_zaiL.Size = New System.Drawing.Size(144, 18)
        Me.calculate_zaiL.TabIndex = 8
        '
        'indiCustRB
        '
        Me.indiCustRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.indiCustRB.ForeColor = System.Drawing.Color.Black
        Me.indiCustRB.Location = New System.Drawing.Point(6, 94)
        Me.indiCustRB.Name = "indiCustRB"
        Me.indiCustRB.Size = New System.Drawing.Size(100, 18)
        Me.indiCustRB.TabIndex = 7
        Me.indiCustRB.TabStop = True
        Me.indiCustRB.Text = "使用患者数"
        Me.indiCustRB.UseVisualStyleBackColor = True
        '
        'calculateL
        '
        Me.calculateL.BackColor = System.Drawing.Color.Transparent
        Me.calculateL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.calculateL.Location = New System.Drawing.Point(6, 118)
        Me.calculateL.Name = "calculateL"
        Me.calculateL.Size = New System.Drawing.Size(144, 18)
        Me.calculateL.TabIndex = 6
        '
        'indiSimilitRB
        '
        Me.indiSimilitRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.indiSimilitRB.ForeColor = System.Drawing.Color.Black
        Me.indiSimilitRB.Location = New System.Drawing.Point(6, 72)
        Me.indiSimilitRB.Name = "indiSimilitRB"
        Me.indiSimilitRB.Size = New System.Drawing.Size(140, 20)
        Me.indiSimilitRB.TabIndex = 2
        Me.indiSimilitRB.TabStop = True
        Me.indiSimilitRB.Text = "後発シミュレート"
        Me.indiSimilitRB.UseVisualStyleBackColor = True
        '
        'indiKouhatuRB
        '
        Me.indiKouhatuRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.indiKouhatuRB.ForeColor = System.Drawing.Color.Black
        Me.indiKouhatuRB.Location = New System.Drawing.Point(6, 36)
        Me.indiKouhatuRB.Name = "indiKouhatuRB"
        Me.indiKouhatuRB.Size = New System.Drawing.Size(134, 36)
        Me.indiKouhatuRB.TabIndex = 1
        Me.indiKouhatuRB.Text = "時間外加算等を含む受付"
        Me.indiKouhatuRB.UseVisualStyleBackColor = True
        '
        'indiPubRB
        '
        Me.indiPubRB.AutoSize = True
        Me.indiPubRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.indiPubRB.ForeColor = System.Drawing.Color.Black
        Me.indiPubRB.Location = New System.Drawing.Point(6, 20)
        Me.indiPubRB.Name = "indiPubRB"
        Me.indiPubRB.Size = New System.Drawing.Size(51, 17)
        Me.indiPubRB.TabIndex = 0
        Me.indiPubRB.TabStop = True
        Me.indiPubRB.Text = "公費"
        Me.indiPubRB.UseVisualStyleBackColor = True
        '
        'detailsGB
        '
        Me.detailsGB.Controls.Add(Me.deDrPicCH)
        Me.detailsGB.Controls.Add(Me.deDrIhoCH)
        Me.detailsGB.Controls.Add(Me.details_custPA)
        Me.detailsGB.Controls.Add(Me.deDrugRB)
        Me.detailsGB.Controls.Add(Me.deHospRB)
        Me.detailsGB.Controls.Add(Me.deDoctRB)
        Me.detailsGB.Controls.Add(Me.deCustRB)
        Me.detailsGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.detailsGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.detailsGB.Location = New System.Drawing.Point(8, 2)
        Me.detailsGB.Name = "detailsGB"
        Me.detailsGB.Size = New System.Drawing.Size(190, 166)
        Me.detailsGB.TabIndex = 0
        Me.detailsGB.TabStop = False
        Me.detailsGB.Text = "明細"
        '
        'deDrPicCH
        '
        Me.deDrPicCH.AutoSize = True
        Me.deDrPicCH.Location = New System.Drawing.Point(88, 88)
        Me.deDrPicCH.Name = "deDrPicCH"
        Me.deDrPicCH.Size = New System.Drawing.Size(91, 17)
        Me.deDrPicCH.TabIndex = 6
        Me.deDrPicCH.Text = "医薬品写真"
        Me.deDrPicCH.UseVisualStyleBackColor = True
        '
        'deDrIhoCH
        '
        Me.deDrIhoCH.AutoSize = True
        Me.deDrIhoCH.Location = New System.Drawing.Point(14, 108)
        Me.deDrIhoCH.Name = "deDrIhoCH"
        Me.deDrIhoCH.Size = New System.Drawing.Size(78, 17)
        Me.deDrIhoCH.TabIndex = 5
        Me.deDrIhoCH.Text = "医保のみ"
        Me.deDrIhoCH.UseVisualStyleBackColor = True
        '
        'details_custPA
        '
        Me.details_custPA.Controls.Add(Me.deCuInpRB)
        Me.details_custPA.Controls.Add(Me.deCuFriRB)
        Me.details_custPA.Location = New System.Drawing.Point(88, 10)
        Me.details_custPA.Name = "details_custPA"
        Me.details_custPA.Size = New System.Drawing.Size(88, 40)
        Me.details_custPA.TabIndex = 4
        '
        'deCuInpRB
        '
        Me.deCuInpRB.AutoSize = True
        Me.deCuInpRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deCuInpRB.ForeColor = System.Drawing.Color.Black
        Me.deCuInpRB.Location = New System.Drawing.Point(2, 22)
        Me.deCuInpRB.Name = "deCuInpRB"
        Me.deCuInpRB.Size = New System.Drawing.Size(64, 17)
        Me.deCuInpRB.TabIndex = 2
        Me.deCuInpRB.TabStop = True
        Me.deCuInpRB.Text = "入力順"
        Me.deCuInpRB.UseVisualStyleBackColor = True
        '
        'deCuFriRB
        '
        Me.deCuFriRB.AutoSize = True
        Me.deCuFriRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deCuFriRB.ForeColor = System.Drawing.Color.Black
        Me.deCuFriRB.Location = New System.Drawing.Point(2, 4)
        Me.deCuFriRB.Name = "deCuFriRB"
        Me.deCuFriRB.Size = New System.Drawing.Size(69, 17)
        Me.deCuFriRB.TabIndex = 1
        Me.deCuFriRB.TabStop = True
        Me.deCuFriRB.Text = "フリガナ"
        Me.deCuFriRB.UseVisualStyleBackColor = True
        '
        'deDrugRB
        '
        Me.deDrugRB.AutoSize = True
        Me.deDrugRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deDrugRB.ForeColor = System.Drawing.Color.Black
        Me.deDrugRB.Location = New System.Drawing.Point(8, 88)
        Me.deDrugRB.Name = "deDrugRB"
        Me.deDrugRB.Size = New System.Drawing.Size(64, 17)
        Me.deDrugRB.TabIndex = 3
        Me.deDrugRB.TabStop = True
        Me.deDrugRB.Text = "医薬品"
        Me.deDrugRB.UseVisualStyleBackColor = True
        '
        'deHospRB
        '
        Me.deHospRB.AutoSize = True
        Me.deHospRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deHospRB.ForeColor = System.Drawing.Color.Black
        Me.deHospRB.Location = New System.Drawing.Point(8, 66)
        Me.deHospRB.Name = "deHospRB"
        Me.deHospRB.Size = New System.Drawing.Size(77, 17)
        Me.deHospRB.TabIndex = 2
        Me.deHospRB.TabStop = True
        Me.deHospRB.Text = "医療機関"
        Me.deHospRB.UseVisualStyleBackColor = True
        '
        'deDoctRB
        '
        Me.deDoctRB.AutoSize = True
        Me.deDoctRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deDoctRB.ForeColor = System.Drawing.Color.Black
        Me.deDoctRB.Location = New System.Drawing.Point(8, 44)
        Me.deDoctRB.Name = "deDoctRB"
        Me.deDoctRB.Size = New System.Drawing.Size(51, 17)
        Me.deDoctRB.TabIndex = 1
        Me.deDoctRB.TabStop = True
        Me.deDoctRB.Text = "医師"
        Me.deDoctRB.UseVisualStyleBackColor = True
        '
        'deCustRB
        '
        Me.deCustRB.AutoSize = True
        Me.deCustRB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deCustRB.ForeColor = System.Drawing.Color.Black
        Me.deCustRB.Location = New System.Drawing.Point(8, 20)
        Me.deCustRB.Name = "deCustRB"
        Me.deCustRB.Size = New System.Drawing.Size(51, 17)
        Me.deCustRB.TabIndex = 0
        Me.deCustRB.TabStop = True
        Me.deCustRB.Text = "患者"
        Me.deCustRB.UseVisualStyleBackColor = True
        '
        'scopeB
        '
        Me.scopeB.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.scopeB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.scopeB.Location = New System.Drawing.Point(390, 0)
        Me.scopeB.Name = "scopeB"
        Me.scopeB.Size = New System.Drawing.Size(62, 22)
        Me.scopeB.TabIndex = 76
        Me.scopeB.Text = "期間"
        Me.scopeB.UseVisualStyleBackColor = True
        '
        'commentT
        '
        Me.commentT.Location = New System.Drawing.Point(408, 28)
        Me.commentT.Name = "commentT"
        Me.commentT.Size = New System.Drawing.Size(534, 19)
        Me.commentT.TabIndex = 77
        '
        'masterB
        '
        Me.masterB.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.masterB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.masterB.Location = New System.Drawing.Point(452, 0)
        Me.masterB.Name = "masterB"
        Me.masterB.Size = New System.Drawing.Size(70, 22)
        Me.masterB.TabIndex = 78
        Me.masterB.Text = "マスター"
        Me.masterB.UseVisualStyleBackColor = True
        '
        'masterPA
        '
        Me.masterPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.masterPA.Controls.Add(Me.maJoinRB)
        Me.masterPA.Controls.Add(Me.maHospRB)
        Me.masterPA.Controls.Add(Me.maDepaRB)
        Me.masterPA.Controls.Add(Me.maDoctRB)
        Me.masterPA.Controls.Add(Me.maCustRB)
        Me.masterPA.Location = New System.Drawing.Point(2, 50)
        Me.masterPA.Name = "masterPA"
        Me.masterPA.Size = New System.Drawing.Size(202, 168)
        Me.masterPA.TabIndex = 79
        '
        'maJoinRB
        '
        Me.maJoinRB.AutoSize = True
        Me.maJoinRB.Location = New System.Drawing.Point(30, 126)
        Me.maJoinRB.Name = "maJoinRB"
        Me.maJoinRB.Size = New System.Drawing.Size(83, 16)
        Me.maJoinRB.TabIndex = 4
        Me.maJoinRB.TabStop = True
        Me.maJoinRB.Text = "結合マスター"
        Me.maJoinRB.UseVisualStyleBackColor = True
        '
        'maHospRB
        '
        Me.maHospRB.AutoSize = True
        Me.maHospRB.Location = New System.Drawing.Point(30, 48)
        Me.maHospRB.Name = "maHospRB"
        Me.maHospRB.Size = New System.Drawing.Size(107, 16)
        Me.maHospRB.TabIndex = 3
        Me.maHospRB.TabStop = True
        Me.maHospRB.Text = "医療機関マスター"
        Me.maHospRB.UseVisualStyleBackColor = True
        '
        'maDepaRB
        '
        Me.maDepaRB.AutoSize = True
        Me.maDepaRB.Location = New System.Drawing.Point(30, 100)
        Me.maDepaRB.Name = "maDepaRB"
        Me.maDepaRB.Size = New System.Drawing.Size(83, 16)
        Me.maDepaRB.TabIndex = 2
        Me.maDepaRB.TabStop = True
        Me.maDepaRB.Text = "科名マスター"
        Me.maDepaRB.UseVisualStyleBackColor = True
        '
        'maDoctRB
        '
        Me.maDoctRB.AutoSize = True
        Me.maDoctRB.Location = New System.Drawing.Point(30, 74)
        Me.maDoctRB.Name = "maDoctRB"
        Me.maDoctRB.Size = New System.Drawing.Size(83, 16)
        Me.maDoctRB.TabIndex = 1
        Me.maDoctRB.TabStop = True
        Me.maDoctRB.Text = "医師マスター"
        Me.maDoctRB.UseVisualStyleBackColor = True
        '
        'maCustRB
        '
        Me.maCustRB.AutoSize = True
        Me.maCustRB.Location = New System.Drawing.Point(30, 22)
        Me.maCustRB.Name = "maCustRB"
        Me.maCustRB.Size = New System.Drawing.Size(83, 16)
        Me.maCustRB.TabIndex = 0
        Me.maCustRB.TabStop = True
        Me.maCustRB.Text = "患者マスター"
        Me.maCustRB.UseVisualStyleBackColor = True
        '
        'QueryF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1132, 718)
        Me.Controls.Add(Me.masterB)
        Me.Controls.Add(Me.commentT)
        Me.Controls.Add(Me.scopeB)
        Me.Controls.Add(Me.applyPA)
        Me.Controls.Add(Me.queryPA)
        Me.Controls.Add(Me.queryDGV)
        Me.Controls.Add(Me.sansyouL)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.quDateBackDTP)
        Me.Controls.Add(Me.quDateFrontDTP)
        Me.Controls.Add(Me.closeB)
        Me.Controls.Add(Me.csvB)
        Me.Controls.Add(Me.previewB)
        Me.Controls.Add(Me.printB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.practiceB)
        Me.Controls.Add(Me.monthB)
        Me.Controls.Add(Me.dayB)
        Me.Controls.Add(Me.yearB)
        Me.Controls.Add(Me.date_dayCO)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.date_yearCO)
        Me.Controls.Add(Me.date_monthCO)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.monthPA)
        Me.Controls.Add(Me.masterPA)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "QueryF"
        Me.Text = "クエリー"
        Me.monthPA.ResumeLayout(False)
        Me.monthPA.PerformLayout()
        Me.formGB.ResumeLayout(False)
        Me.formGB.PerformLayout()
        Me.insuGB.ResumeLayout(False)
        Me.insuGB.PerformLayout()
        CType(Me.queryDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.queryPA.ResumeLayout(False)
        Me.quDrugPA.ResumeLayout(False)
        Me.quDrugPA.PerformLayout()
        Me.quHospPA.ResumeLayout(False)
        Me.quHospPA.PerformLayout()
        Me.quDoctPA.ResumeLayout(False)
        Me.quDoctPA.PerformLayout()
        Me.quCustPA.ResumeLayout(False)
        Me.quCustPA.PerformLayout()
        Me.applyPA.ResumeLayout(False)
        Me.scopeGB.ResumeLayout(False)
        Me.scopeGB.PerformLayout()
        Me.scopePA.ResumeLayout(False)
        Me.scopePA.PerformLayout()
        Me.indicateGB.ResumeLayout(False)
        Me.indicateGB.PerformLayout()
        Me.detailsGB.ResumeLayout(False)
        Me.detailsGB.PerformLayout()
        Me.details_custPA.ResumeLayout(False)
        Me.details_custPA.PerformLayout()
        Me.masterPA.ResumeLayout(False)
        Me.masterPA.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
