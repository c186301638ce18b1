Partial Class CustDataF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustDataF))
        Me.closeB = New System.Windows.Forms.Button
        Me.cancelB = New System.Windows.Forms.Button
        Me.okB = New System.Windows.Forms.Button
        Me.deleteB = New System.Windows.Forms.Button
        Me.updateB = New System.Windows.Forms.Button
        Me.addB = New System.Windows.Forms.Button
        Me.customerPA = New System.Windows.Forms.Panel
        Me.Label19 = New System.Windows.Forms.Label
        Me.yakkyokuT = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.kakari_yaCO = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.INdata9CO = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.INdata8CO = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.INdata7CO = New System.Windows.Forms.ComboBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.INdata6CO = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.INdata5CO = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.INdata4CO = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.kougaku_kuCO = New System.Windows.Forms.ComboBox
        Me.tokkiT = New System.Windows.Forms.TextBox
        Me.tokkiL = New System.Windows.Forms.Label
        Me.custFR8 = New System.Windows.Forms.GroupBox
        Me.pubClearB3 = New System.Windows.Forms.Button
        Me.pub4_niniCH = New System.Windows.Forms.CheckBox
        Me.pub4_futanT = New System.Windows.Forms.TextBox
        Me.pub4_zyukyuT = New System.Windows.Forms.TextBox
        Me.pub4_NoCO = New System.Windows.Forms.ComboBox
        Me.pub4_zyouT = New System.Windows.Forms.TextBox
        Me.insu_custL43 = New System.Windows.Forms.Label
        Me.insu_custL42 = New System.Windows.Forms.Label
        Me.insu_custL41 = New System.Windows.Forms.Label
        Me.insu_custL40 = New System.Windows.Forms.Label
        Me.custFR5 = New System.Windows.Forms.GroupBox
        Me.pubClearB2 = New System.Windows.Forms.Button
        Me.pub3_niniCH = New System.Windows.Forms.CheckBox
        Me.pub3_futanT = New System.Windows.Forms.TextBox
        Me.pub3_zyukyuT = New System.Windows.Forms.TextBox
        Me.pub3_NoCO = New System.Windows.Forms.ComboBox
        Me.pub3_zyouT = New System.Windows.Forms.TextBox
        Me.insu_custL39 = New System.Windows.Forms.Label
        Me.insu_custL38 = New System.Windows.Forms.Label
        Me.insu_custL37 = New System.Windows.Forms.Label
        Me.insu_custL36 = New System.Windows.Forms.Label
        Me.data_custT7 = New System.Windows.Forms.TextBox
        Me.data_custT6 = New System.Windows.Forms.TextBox
        Me.data_custT1 = New System.Windows.Forms.TextBox
        Me.cust_hyouziB = New System.Windows.Forms.Button
        Me.cust_hyouziCH = New System.Windows.Forms.CheckBox
        Me.data_custT5 = New System.Windows.Forms.TextBox
        Me.localFR = New System.Windows.Forms.GroupBox
        Me.pubClearB4 = New System.Windows.Forms.Button
        Me.lo_moziT = New System.Windows.Forms.TextBox
        Me.lo_zyukyuT = New System.Windows.Forms.TextBox
        Me.lo_futanT = New System.Windows.Forms.TextBox
        Me.lo_zyougenT = New System.Windows.Forms.TextBox
        Me.lo_kigouCO = New System.Windows.Forms.ComboBox
        Me.lo_NoCO = New System.Windows.Forms.ComboBox
        Me.insu_custL28 = New System.Windows.Forms.Label
        Me.insu_custL18 = New System.Windows.Forms.Label
        Me.insu_custL19 = New System.Windows.Forms.Label
        Me.insu_custL20 = New System.Windows.Forms.Label
        Me.insu_custL21 = New System.Windows.Forms.Label
        Me.insu_custL22 = New System.Windows.Forms.Label
        Me.genmenB = New System.Windows.Forms.Button
        Me.custFR6 = New System.Windows.Forms.GroupBox
        Me.gen_kinT = New System.Windows.Forms.TextBox
        Me.gen_wariT = New System.Windows.Forms.TextBox
        Me.gen_NoT = New System.Windows.Forms.TextBox
        Me.gen_kubunCO = New System.Windows.Forms.ComboBox
        Me.genmenL3 = New System.Windows.Forms.Label
        Me.genmenL2 = New System.Windows.Forms.Label
        Me.genmenL1 = New System.Windows.Forms.Label
        Me.genmenL0 = New System.Windows.Forms.Label
        Me.custFR4 = New System.Windows.Forms.GroupBox
        Me.pubClearB1 = New System.Windows.Forms.Button
        Me.pub2_zyouT = New System.Windows.Forms.TextBox
        Me.pub2_NoCO = New System.Windows.Forms.ComboBox
        Me.pub2_zyukyuT = New System.Windows.Forms.TextBox
        Me.pub2_futanT = New System.Windows.Forms.TextBox
        Me.pub2_niniCH = New System.Windows.Forms.CheckBox
        Me.insu_custL25 = New System.Windows.Forms.Label
        Me.insu_custL12 = New System.Windows.Forms.Label
        Me.insu_custL10 = New System.Windows.Forms.Label
        Me.insu_custL29 = New System.Windows.Forms.Label
        Me.custFR3 = New System.Windows.Forms.GroupBox
        Me.pubClearB0 = New System.Windows.Forms.Button
        Me.pub1_zyouT = New System.Windows.Forms.TextBox
        Me.pub1_NoCO = New System.Windows.Forms.ComboBox
        Me.pub1_zyukyuT = New System.Windows.Forms.TextBox
        Me.pub1_futanT = New System.Windows.Forms.TextBox
        Me.pub1_niniCH = New System.Windows.Forms.CheckBox
        Me.insu_custL13 = New System.Windows.Forms.Label
        Me.insu_custL4 = New System.Windows.Forms.Label
        Me.insu_custL3 = New System.Windows.Forms.Label
        Me.insu_custL26 = New System.Windows.Forms.Label
        Me.custFR1 = New System.Windows.Forms.GroupBox
        Me.insu_koufuT = New System.Windows.Forms.TextBox
        Me.insu_bangouT = New System.Windows.Forms.TextBox
        Me.insu_kigouCO = New System.Windows.Forms.ComboBox
        Me.insu_noCO = New System.Windows.Forms.ComboBox
        Me.insu_yuukouT = New System.Windows.Forms.TextBox
        Me.insu_futanT = New System.Windows.Forms.TextBox
        Me.insu_syokuCO = New System.Windows.Forms.ComboBox
        Me.insu_custL27 = New System.Windows.Forms.Label
        Me.insu_custL2 = New System.Windows.Forms.Label
        Me.insu_custL1 = New System.Windows.Forms.Label
        Me.insu_custL24 = New System.Windows.Forms.Label
        Me.insu_custL23 = New System.Windows.Forms.Label
        Me.insu_custL7 = New System.Windows.Forms.Label
        Me.insu_custL31 = New System.Windows.Forms.Label
        Me.cust_kindCO = New System.Windows.Forms.ComboBox
        Me.custFR7 = New System.Windows.Forms.GroupBox
        Me.cust_kubunT = New System.Windows.Forms.TextBox
        Me.kubunRB0 = New System.Windows.Forms.RadioButton
        Me.kubunRB1 = New System.Windows.Forms.RadioButton
        Me.custFR2 = New System.Windows.Forms.GroupBox
        Me.cust_distiT = New System.Windows.Forms.TextBox
        Me.distiRB1 = New System.Windows.Forms.RadioButton
        Me.distiRB0 = New System.Windows.Forms.RadioButton
        Me.data_custT4 = New System.Windows.Forms.TextBox
        Me.cust_nameCO0 = New System.Windows.Forms.ComboBox
        Me.reki_printCH = New System.Windows.Forms.CheckBox
        Me.INdata3CO1 = New System.Windows.Forms.ComboBox
        Me.INdata2CO1 = New System.Windows.Forms.ComboBox
        Me.INdata1CO4 = New System.Windows.Forms.ComboBox
        Me.INdata1CO3 = New System.Windows.Forms.ComboBox
        Me.INdata1CO2 = New System.Windows.Forms.ComboBox
        Me.INdata1CO1 = New System.Windows.Forms.ComboBox
        Me.INdata3CO0 = New System.Windows.Forms.ComboBox
        Me.INdata2CO0 = New System.Windows.Forms.ComboBox
        Me.INdata1CO0 = New System.Windows.Forms.ComboBox
        Me.cust_furiganaT = New System.Windows.Forms.TextBox
        Me.cust_nameT = New System.Windows.Forms.TextBox
        Me.data_custT0 = New System.Windows.Forms.TextBox
        Me.data_custT3 = New System.Windows.Forms.TextBox
        Me.data_custT2 = New System.Windows.Forms.TextBox
        Me.cust_birthT = New System.Windows.Forms.TextBox
        Me.cust_telT = New System.Windows.Forms.TextBox
        Me.custFR0 = New System.Windows.Forms.GroupBox
        Me.receRB1 = New System.Windows.Forms.RadioButton
        Me.receRB0 = New System.Windows.Forms.RadioButton
        Me.cust_nameCO1 = New System.Windows.Forms.ComboBox
        Me.insu_custL35 = New System.Windows.Forms.Label
        Me.insu_custL34 = New System.Windows.Forms.Label
        Me.insu_custL30 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.insu_custL33 = New System.Windows.Forms.Label
        Me.nenreiL = New System.Windows.Forms.Label
        Me.insu_custL32 = New System.Windows.Forms.Label
        Me.insu_custL8 = New System.Windows.Forms.Label
        Me.insu_custL17 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label0 = New System.Windows.Forms.Label
        Me.insu_custL16 = New System.Windows.Forms.Label
        Me.insu_custL15 = New System.Windows.Forms.Label
        Me.insu_custL14 = New System.Windows.Forms.Label
        Me.insu_custL11 = New System.Windows.Forms.Label
        Me.insu_custL9 = New System.Windows.Forms.Label
        Me.insu_custL6 = New System.Windows.Forms.Label
        Me.insu_custL5 = New System.Windows.Forms.Label
        Me.insu_custL0 = New System.Windows.Forms.Label
        Me.reki_printB = New System.Windows.Forms.Button
        Me.reki_previewB = New System.Windows.Forms.Button
        Me.customerPA.SuspendLayout()
        Me.custFR8.SuspendLayout()
        Me.custFR5.SuspendLayout()
        Me.localFR.SuspendLayout()
        Me.custFR6.SuspendLayout()
        Me.custFR4.SuspendLayout()
        Me.custFR3.SuspendLayout()
        Me.custFR1.SuspendLayout()
        Me.custFR7.SuspendLayout()
        Me.custFR2.SuspendLayout()
        Me.custFR0.SuspendLayout()
        Me.SuspendLayout()
        '
        'closeB
        '
        Me.closeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.closeB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.closeB.Location = New System.Drawing.Point(392, 0)
        Me.closeB.Name = "closeB"
        Me.closeB.Size = New System.Drawing.Size(98, 24)
        Me.closeB.TabIndex = 109
        Me.closeB.Text = "調剤処理(F6)"
        Me.closeB.UseVisualStyleBackColor = True
        '
        'cancelB
        '
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cancelB.Location = New System.Drawing.Point(306, 0)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.Size = New System.Drawing.Size(76, 24)
        Me.cancelB.TabIndex = 108
        Me.cancelB.Text = "取消(F5)"
        Me.cancelB.UseVisualStyleBackColor = True
        '
        'okB
        '
        Me.okB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.okB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.okB.Location = New System.Drawing.Point(230, 0)
        Me.okB.Name = "okB"
        Me.okB.Size = New System.Drawing.Size(76, 24)
        Me.okB.TabIndex = 107
        Me.okB.Text = "OK(F4)"
        Me.okB.UseVisualStyleBackColor = True
        '
        'deleteB
        '
        Me.deleteB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deleteB.ForeColor = System.Drawing.Color.Red
        Me.deleteB.Location = New System.Drawing.Point(154, 0)
        Me.deleteB.Name = "deleteB"
        Me.deleteB.Size = New System.Drawing.Size(76, 24)
        Me.deleteB.TabIndex = 106
        Me.deleteB.Text = "削除(F3)"
        Me.deleteB.UseVisualStyleBackColor = True
        '
        'updateB
        '
        Me.updateB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.updateB.ForeColor = System.Drawing.Color.Blue
        Me.updateB.Location = New System.Drawing.Point(78, 0)
        Me.updateB.Name = "updateB"
        Me.updateB.Size = New System.Drawing.Size(76, 24)
        Me.updateB.TabIndex = 105
        Me.updateB.Text = "修正(F2)"
        Me.updateB.UseVisualStyleBackColor = True
        '
        'addB
        '
        Me.addB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addB.ForeColor = System.Drawing.Color.Blue
        Me.addB.Location = New System.Drawing.Point(0, 0)
        Me.addB.Name = "addB"
        Me.addB.Size = New System.Drawing.Size(78, 24)
        Me.addB.TabIndex = 104
        Me.addB.Text = "追加(F1)"
        Me.addB.UseVisualStyleBackColor = True
        '
        'customerPA
        '
        Me.customerPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.customerPA.Controls.Add(Me.Label19)
        Me.customerPA.Controls.Add(Me.yakkyokuT)
        Me.customerPA.Controls.Add(Me.Label18)
        Me.customerPA.Controls.Add(Me.kakari_yaCO)
        Me.customerPA.Controls.Add(Me.Label17)
        Me.customerPA.Controls.Add(Me.INdata9CO)
        Me.customerPA.Controls.Add(Me.Label16)
        Me.customerPA.Controls.Add(Me.INdata8CO)
        Me.customerPA.Controls.Add(Me.Label15)
        Me.customerPA.Controls.Add(Me.INdata7CO)
        Me.customerPA.Controls.Add(Me.Label14)
        Me.customerPA.Controls.Add(Me.INdata6CO)
        Me.customerPA.Controls.Add(Me.Label13)
        Me.customerPA.Controls.Add(Me.INdata5CO)
        Me.customerPA.Controls.Add(Me.Label12)
        Me.customerPA.Controls.Add(Me.INdata4CO)
        Me.customerPA.Controls.Add(Me.Label11)
        Me.customerPA.Controls.Add(Me.Label10)
        Me.customerPA.Controls.Add(Me.kougaku_kuCO)
        Me.customerPA.Controls.Add(Me.tokkiT)
        Me.customerPA.Controls.Add(Me.tokkiL)
        Me.customerPA.Controls.Add(Me.custFR8)
        Me.customerPA.Controls.Add(Me.custFR5)
        Me.customerPA.Controls.Add(Me.data_custT7)
        Me.customerPA.Controls.Add(Me.data_custT6)
        Me.customerPA.Controls.Add(Me.data_custT1)
        Me.customerPA.Controls.Add(Me.cust_hyouziB)
        Me.customerPA.Controls.Add(Me.cust_hyouziCH)
        Me.customerPA.Controls.Add(Me.data_custT5)
        Me.customerPA.Controls.Add(Me.localFR)
        Me.customerPA.Controls.Add(Me.genmenB)
        Me.customerPA.Controls.Add(Me.custFR6)
        Me.customerPA.Controls.Add(Me.custFR4)
        Me.customerPA.Controls.Add(Me.custFR3)
        Me.customerPA.Controls.Add(Me.custFR1)
        Me.customerPA.Controls.Add(Me.cust_kindCO)
        Me.customerPA.Controls.Add(Me.custFR7)
        Me.customerPA.Controls.Add(Me.custFR2)
        Me.customerPA.Controls.Add(Me.data_custT4)
        Me.customerPA.Controls.Add(Me.cust_nameCO0)
        Me.customerPA.Controls.Add(Me.reki_printCH)
        Me.customerPA.Controls.Add(Me.INdata3CO1)
        Me.customerPA.Controls.Add(Me.INdata2CO1)
        Me.customerPA.Controls.Add(Me.INdata1CO4)
        Me.customerPA.Controls.Add(Me.INdata1CO3)
        Me.customerPA.Controls.Add(Me.INdata1CO2)
        Me.customerPA.Controls.Add(Me.INdata1CO1)
        Me.customerPA.Controls.Add(Me.INdata3CO0)
        Me.customerPA.Controls.Add(Me.INdata2CO0)
        Me.customerPA.Controls.Add(Me.INdata1CO0)
        Me.customerPA.Controls.Add(Me.cust_furiganaT)
        Me.customerPA.Controls.Add(Me.cust_nameT)
        Me.customerPA.Controls.Add(Me.data_custT0)
        Me.customerPA.Controls.Add(Me.data_custT3)
        Me.customerPA.Controls.Add(Me.data_custT2)
        Me.customerPA.Controls.Add(Me.cust_birthT)
        Me.customerPA.Controls.Add(Me.cust_telT)
        Me.customerPA.Controls.Add(Me.custFR0)
        Me.customerPA.Controls.Add(Me.cust_nameCO1)
        Me.customerPA.Controls.Add(Me.insu_custL35)
        Me.customerPA.Controls.Add(Me.insu_custL34)
        Me.customerPA.Controls.Add(Me.insu_custL30)
        Me.customerPA.Controls.Add(Me.Label9)
        Me.customerPA.Controls.Add(Me.insu_custL33)
        Me.customerPA.Controls.Add(Me.nenreiL)
        Me.customerPA.Controls.Add(Me.insu_custL32)
        Me.customerPA.Controls.Add(Me.insu_custL8)
        Me.customerPA.Controls.Add(Me.insu_custL17)
        Me.customerPA.Controls.Add(Me.Label8)
        Me.customerPA.Controls.Add(Me.Label7)
        Me.customerPA.Controls.Add(Me.Label6)
        Me.customerPA.Controls.Add(Me.Label5)
        Me.customerPA.Controls.Add(Me.Label4)
        Me.customerPA.Controls.Add(Me.Label3)
        Me.customerPA.Controls.Add(Me.Label2)
        Me.customerPA.Controls.Add(Me.Label1)
        Me.customerPA.Controls.Add(Me.Label0)
        Me.customerPA.Controls.Add(Me.insu_custL16)
        Me.customerPA.Controls.Add(Me.insu_custL15)
        Me.customerPA.Controls.Add(Me.insu_custL14)
        Me.customerPA.Controls.Add(Me.insu_custL11)
        Me.customerPA.Controls.Add(Me.insu_custL9)
        Me.customerPA.Controls.Add(Me.insu_custL6)
        Me.customerPA.Controls.Add(Me.insu_custL5)
        Me.customerPA.Controls.Add(Me.insu_custL0)
        Me.customerPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerPA.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.customerPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.customerPA.Location = New System.Drawing.Point(0, 24)
        Me.customerPA.Name = "customerPA"
        Me.customerPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerPA.Size = New System.Drawing.Size(904, 696)
        Me.customerPA.TabIndex = 110
        Me.customerPA.TabStop = True
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label19.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label19.Location = New System.Drawing.Point(500, 394)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(98, 50)
        Me.Label19.TabIndex = 202
        Me.Label19.Text = "かかりつけ薬剤師が他の薬局の場合のみ、他薬局名を記入してください。"
        '
        'yakkyokuT
        '
        Me.yakkyokuT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.yakkyokuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakkyokuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yakkyokuT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.yakkyokuT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.yakkyokuT.Location = New System.Drawing.Point(360, 370)
        Me.yakkyokuT.MaxLength = 0
        Me.yakkyokuT.Name = "yakkyokuT"
        Me.yakkyokuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakkyokuT.Size = New System.Drawing.Size(244, 20)
        Me.yakkyokuT.TabIndex = 201
        Me.yakkyokuT.Text = "yakkyokuT"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(268, 376)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(89, 14)
        Me.Label18.TabIndex = 200
        Me.Label18.Text = "他薬局名"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'kakari_yaCO
        '
        Me.kakari_yaCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kakari_yaCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.kakari_yaCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kakari_yaCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kakari_yaCO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.kakari_yaCO.Location = New System.Drawing.Point(360, 392)
        Me.kakari_yaCO.Name = "kakari_yaCO"
        Me.kakari_yaCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kakari_yaCO.Size = New System.Drawing.Size(136, 21)
        Me.kakari_yaCO.TabIndex = 199
        Me.kakari_yaCO.Text = "kakari_yaCO"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(268, 396)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(89, 14)
        Me.Label17.TabIndex = 198
        Me.Label17.Text = "かかりつけ薬剤師"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'INdata9CO
        '
        Me.INdata9CO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata9CO.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata9CO.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata9CO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata9CO.Location = New System.Drawing.Point(612, 532)
        Me.INdata9CO.Name = "INdata9CO"
        Me.INdata9CO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata9CO.Size = New System.Drawing.Size(132, 20)
        Me.INdata9CO.TabIndex = 197
        Me.INdata9CO.Text = "Combo1"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(612, 518)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(130, 14)
        Me.Label16.TabIndex = 196
        Me.Label16.Text = "お薬手帳"
        '
        'INdata8CO
        '
        Me.INdata8CO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata8CO.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata8CO.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata8CO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata8CO.Location = New System.Drawing.Point(612, 496)
        Me.INdata8CO.Name = "INdata8CO"
        Me.INdata8CO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata8CO.Size = New System.Drawing.Size(132, 20)
        Me.INdata8CO.TabIndex = 195
        Me.INdata8CO.Text = "Combo1"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(612, 482)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(130, 14)
        Me.Label15.TabIndex = 194
        Me.Label15.Text = "職種"
        '
        'INdata7CO
        '
        Me.INdata7CO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata7CO.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata7CO.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata7CO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata7CO.Location = New System.Drawing.Point(612, 462)
        Me.INdata7CO.Name = "INdata7CO"
        Me.INdata7CO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata7CO.Size = New System.Drawing.Size(132, 20)
        Me.INdata7CO.TabIndex = 193
        Me.INdata7CO.Text = "Combo1"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(612, 448)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(130, 14)
        Me.Label14.TabIndex = 192
        Me.Label14.Text = "活動時間"
        '
        'INdata6CO
        '
        Me.INdata6CO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata6CO.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata6CO.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata6CO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata6CO.Location = New System.Drawing.Point(612, 426)
        Me.INdata6CO.Name = "INdata6CO"
        Me.INdata6CO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata6CO.Size = New System.Drawing.Size(132, 20)
        Me.INdata6CO.TabIndex = 191
        Me.INdata6CO.Text = "Combo1"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(612, 412)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(130, 14)
        Me.Label13.TabIndex = 190
        Me.Label13.Text = "家族構成"
        '
        'INdata5CO
        '
        Me.INdata5CO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata5CO.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata5CO.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata5CO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata5CO.Location = New System.Drawing.Point(612, 390)
        Me.INdata5CO.Name = "INdata5CO"
        Me.INdata5CO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata5CO.Size = New System.Drawing.Size(132, 20)
        Me.INdata5CO.TabIndex = 189
        Me.INdata5CO.Text = "Combo1"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(612, 376)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(130, 14)
        Me.Label12.TabIndex = 188
        Me.Label12.Text = "後発医薬品使用"
        '
        'INdata4CO
        '
        Me.INdata4CO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata4CO.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata4CO.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata4CO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata4CO.Location = New System.Drawing.Point(660, 350)
        Me.INdata4CO.Name = "INdata4CO"
        Me.INdata4CO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata4CO.Size = New System.Drawing.Size(84, 20)
        Me.INdata4CO.TabIndex = 187
        Me.INdata4CO.Text = "Combo1"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(660, 336)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(84, 14)
        Me.Label11.TabIndex = 186
        Me.Label11.Text = "妊娠"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(522, 644)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(118, 16)
        Me.Label10.TabIndex = 185
        Me.Label10.Text = "高額療養費所得区分"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'kougaku_kuCO
        '
        Me.kougaku_kuCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kougaku_kuCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.kougaku_kuCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kougaku_kuCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kougaku_kuCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.kougaku_kuCO.Location = New System.Drawing.Point(522, 660)
        Me.kougaku_kuCO.Name = "kougaku_kuCO"
        Me.kougaku_kuCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kougaku_kuCO.Size = New System.Drawing.Size(216, 21)
        Me.kougaku_kuCO.TabIndex = 184
        Me.kougaku_kuCO.Text = "kougaku_kuCO"
        '
        'tokkiT
        '
        Me.tokkiT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tokkiT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tokkiT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tokkiT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tokkiT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.tokkiT.Location = New System.Drawing.Point(522, 620)
        Me.tokkiT.MaxLength = 0
        Me.tokkiT.Name = "tokkiT"
        Me.tokkiT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tokkiT.Size = New System.Drawing.Size(123, 20)
        Me.tokkiT.TabIndex = 183
        '
        'tokkiL
        '
        Me.tokkiL.BackColor = System.Drawing.Color.Transparent
        Me.tokkiL.Cursor = System.Windows.Forms.Cursors.Default
        Me.tokkiL.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tokkiL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.tokkiL.Location = New System.Drawing.Point(522, 602)
        Me.tokkiL.Name = "tokkiL"
        Me.tokkiL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tokkiL.Size = New System.Drawing.Size(59, 15)
        Me.tokkiL.TabIndex = 182
        Me.tokkiL.Text = "特記事項"
        Me.tokkiL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'custFR8
        '
        Me.custFR8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custFR8.Controls.Add(Me.pubClearB3)
        Me.custFR8.Controls.Add(Me.pub4_niniCH)
        Me.custFR8.Controls.Add(Me.pub4_futanT)
        Me.custFR8.Controls.Add(Me.pub4_zyukyuT)
        Me.custFR8.Controls.Add(Me.pub4_NoCO)
        Me.custFR8.Controls.Add(Me.pub4_zyouT)
        Me.custFR8.Controls.Add(Me.insu_custL43)
        Me.custFR8.Controls.Add(Me.insu_custL42)
        Me.custFR8.Controls.Add(Me.insu_custL41)
        Me.custFR8.Controls.Add(Me.insu_custL40)
        Me.custFR8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custFR8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.custFR8.Location = New System.Drawing.Point(6, 606)
        Me.custFR8.Name = "custFR8"
        Me.custFR8.Padding = New System.Windows.Forms.Padding(0)
        Me.custFR8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custFR8.Size = New System.Drawing.Size(251, 78)
        Me.custFR8.TabIndex = 181
        Me.custFR8.TabStop = False
        Me.custFR8.Text = "公費④"
        '
        'pubClearB3
        '
        Me.pubClearB3.BackColor = System.Drawing.SystemColors.Control
        Me.pubClearB3.Cursor = System.Windows.Forms.Cursors.Default
        Me.pubClearB3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pubClearB3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pubClearB3.Location = New System.Drawing.Point(196, 54)
        Me.pubClearB3.Name = "pubClearB3"
        Me.pubClearB3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pubClearB3.Size = New System.Drawing.Size(51, 20)
        Me.pubClearB3.TabIndex = 194
        Me.pubClearB3.Text = "クリア"
        Me.pubClearB3.UseVisualStyleBackColor = False
        '
        'pub4_niniCH
        '
        Me.pub4_niniCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pub4_niniCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pub4_niniCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.pub4_niniCH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub4_niniCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pub4_niniCH.Location = New System.Drawing.Point(210, 18)
        Me.pub4_niniCH.Name = "pub4_niniCH"
        Me.pub4_niniCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub4_niniCH.Size = New System.Drawing.Size(33, 17)
        Me.pub4_niniCH.TabIndex = 186
        Me.pub4_niniCH.Text = "任"
        Me.pub4_niniCH.UseVisualStyleBackColor = False
        '
        'pub4_futanT
        '
        Me.pub4_futanT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub4_futanT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub4_futanT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub4_futanT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub4_futanT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub4_futanT.Location = New System.Drawing.Point(194, 34)
        Me.pub4_futanT.MaxLength = 0
        Me.pub4_futanT.Name = "pub4_futanT"
        Me.pub4_futanT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub4_futanT.Size = New System.Drawing.Size(41, 20)
        Me.pub4_futanT.TabIndex = 185
        Me.pub4_futanT.Text = "pub4_futanT"
        Me.pub4_futanT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pub4_zyukyuT
        '
        Me.pub4_zyukyuT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub4_zyukyuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub4_zyukyuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub4_zyukyuT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub4_zyukyuT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub4_zyukyuT.Location = New System.Drawing.Point(88, 34)
        Me.pub4_zyukyuT.MaxLength = 0
        Me.pub4_zyukyuT.Name = "pub4_zyukyuT"
        Me.pub4_zyukyuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub4_zyukyuT.Size = New System.Drawing.Size(103, 20)
        Me.pub4_zyukyuT.TabIndex = 184
        Me.pub4_zyukyuT.Text = "pub4_zyukyuT"
        '
        'pub4_NoCO
        '
        Me.pub4_NoCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub4_NoCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.pub4_NoCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub4_NoCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub4_NoCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub4_NoCO.Location = New System.Drawing.Point(88, 12)
        Me.pub4_NoCO.Name = "pub4_NoCO"
        Me.pub4_NoCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub4_NoCO.Size = New System.Drawing.Size(121, 21)
        Me.pub4_NoCO.TabIndex = 183
        Me.pub4_NoCO.Text = "pub4_NoCO"
        '
        'pub4_zyouT
        '
        Me.pub4_zyouT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub4_zyouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub4_zyouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub4_zyouT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub4_zyouT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub4_zyouT.Location = New System.Drawing.Point(114, 54)
        Me.pub4_zyouT.MaxLength = 0
        Me.pub4_zyouT.Name = "pub4_zyouT"
        Me.pub4_zyouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub4_zyouT.Size = New System.Drawing.Size(77, 20)
        Me.pub4_zyouT.TabIndex = 182
        Me.pub4_zyouT.Text = "pub4_zyouT"
        Me.pub4_zyouT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'insu_custL43
        '
        Me.insu_custL43.BackColor = System.Drawing.SystemColors.Control
        Me.insu_custL43.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL43.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL43.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL43.Location = New System.Drawing.Point(236, 40)
        Me.insu_custL43.Name = "insu_custL43"
        Me.insu_custL43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL43.Size = New System.Drawing.Size(12, 16)
        Me.insu_custL43.TabIndex = 190
        Me.insu_custL43.Text = "%"
        Me.insu_custL43.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL42
        '
        Me.insu_custL42.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL42.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL42.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL42.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL42.Location = New System.Drawing.Point(6, 36)
        Me.insu_custL42.Name = "insu_custL42"
        Me.insu_custL42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL42.Size = New System.Drawing.Size(77, 16)
        Me.insu_custL42.TabIndex = 189
        Me.insu_custL42.Text = "受番・負担"
        Me.insu_custL42.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL41
        '
        Me.insu_custL41.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL41.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL41.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL41.Location = New System.Drawing.Point(12, 16)
        Me.insu_custL41.Name = "insu_custL41"
        Me.insu_custL41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL41.Size = New System.Drawing.Size(71, 15)
        Me.insu_custL41.TabIndex = 188
        Me.insu_custL41.Text = "負担者番号"
        Me.insu_custL41.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL40
        '
        Me.insu_custL40.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL40.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL40.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL40.Location = New System.Drawing.Point(-8, 56)
        Me.insu_custL40.Name = "insu_custL40"
        Me.insu_custL40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL40.Size = New System.Drawing.Size(119, 16)
        Me.insu_custL40.TabIndex = 187
        Me.insu_custL40.Text = "月額自己負担上限額"
        Me.insu_custL40.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custFR5
        '
        Me.custFR5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custFR5.Controls.Add(Me.pubClearB2)
        Me.custFR5.Controls.Add(Me.pub3_niniCH)
        Me.custFR5.Controls.Add(Me.pub3_futanT)
        Me.custFR5.Controls.Add(Me.pub3_zyukyuT)
        Me.custFR5.Controls.Add(Me.pub3_NoCO)
        Me.custFR5.Controls.Add(Me.pub3_zyouT)
        Me.custFR5.Controls.Add(Me.insu_custL39)
        Me.custFR5.Controls.Add(Me.insu_custL38)
        Me.custFR5.Controls.Add(Me.insu_custL37)
        Me.custFR5.Controls.Add(Me.insu_custL36)
        Me.custFR5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custFR5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.custFR5.Location = New System.Drawing.Point(8, 526)
        Me.custFR5.Name = "custFR5"
        Me.custFR5.Padding = New System.Windows.Forms.Padding(0)
        Me.custFR5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custFR5.Size = New System.Drawing.Size(251, 78)
        Me.custFR5.TabIndex = 171
        Me.custFR5.TabStop = False
        Me.custFR5.Text = "公費③"
        '
        'pubClearB2
        '
        Me.pubClearB2.BackColor = System.Drawing.SystemColors.Control
        Me.pubClearB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.pubClearB2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pubClearB2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pubClearB2.Location = New System.Drawing.Point(196, 54)
        Me.pubClearB2.Name = "pubClearB2"
        Me.pubClearB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pubClearB2.Size = New System.Drawing.Size(51, 20)
        Me.pubClearB2.TabIndex = 193
        Me.pubClearB2.Text = "クリア"
        Me.pubClearB2.UseVisualStyleBackColor = False
        '
        'pub3_niniCH
        '
        Me.pub3_niniCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pub3_niniCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pub3_niniCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.pub3_niniCH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub3_niniCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pub3_niniCH.Location = New System.Drawing.Point(210, 18)
        Me.pub3_niniCH.Name = "pub3_niniCH"
        Me.pub3_niniCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub3_niniCH.Size = New System.Drawing.Size(33, 17)
        Me.pub3_niniCH.TabIndex = 176
        Me.pub3_niniCH.Text = "任"
        Me.pub3_niniCH.UseVisualStyleBackColor = False
        '
        'pub3_futanT
        '
        Me.pub3_futanT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub3_futanT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub3_futanT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub3_futanT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub3_futanT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub3_futanT.Location = New System.Drawing.Point(194, 34)
        Me.pub3_futanT.MaxLength = 0
        Me.pub3_futanT.Name = "pub3_futanT"
        Me.pub3_futanT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub3_futanT.Size = New System.Drawing.Size(41, 20)
        Me.pub3_futanT.TabIndex = 175
        Me.pub3_futanT.Text = "pub3_futanT"
        Me.pub3_futanT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pub3_zyukyuT
        '
        Me.pub3_zyukyuT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub3_zyukyuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub3_zyukyuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub3_zyukyuT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub3_zyukyuT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub3_zyukyuT.Location = New System.Drawing.Point(88, 34)
        Me.pub3_zyukyuT.MaxLength = 0
        Me.pub3_zyukyuT.Name = "pub3_zyukyuT"
        Me.pub3_zyukyuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub3_zyukyuT.Size = New System.Drawing.Size(103, 20)
        Me.pub3_zyukyuT.TabIndex = 174
        Me.pub3_zyukyuT.Text = "pub3_zyukyuT"
        '
        'pub3_NoCO
        '
        Me.pub3_NoCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub3_NoCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.pub3_NoCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub3_NoCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub3_NoCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub3_NoCO.Location = New System.Drawing.Point(88, 12)
        Me.pub3_NoCO.Name = "pub3_NoCO"
        Me.pub3_NoCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub3_NoCO.Size = New System.Drawing.Size(121, 21)
        Me.pub3_NoCO.TabIndex = 173
        Me.pub3_NoCO.Text = "pub3_NoCO"
        '
        'pub3_zyouT
        '
        Me.pub3_zyouT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub3_zyouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub3_zyouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub3_zyouT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub3_zyouT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub3_zyouT.Location = New System.Drawing.Point(114, 54)
        Me.pub3_zyouT.MaxLength = 0
        Me.pub3_zyouT.Name = "pub3_zyouT"
        Me.pub3_zyouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub3_zyouT.Size = New System.Drawing.Size(77, 20)
        Me.pub3_zyouT.TabIndex = 172
        Me.pub3_zyouT.Text = "pub3_zyouT"
        Me.pub3_zyouT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'insu_custL39
        '
        Me.insu_custL39.BackColor = System.Drawing.SystemColors.Control
        Me.insu_custL39.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL39.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL39.Location = New System.Drawing.Point(236, 40)
        Me.insu_custL39.Name = "insu_custL39"
        Me.insu_custL39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL39.Size = New System.Drawing.Size(12, 16)
        Me.insu_custL39.TabIndex = 180
        Me.insu_custL39.Text = "%"
        Me.insu_custL39.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL38
        '
        Me.insu_custL38.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL38.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL38.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL38.Location = New System.Drawing.Point(6, 36)
        Me.insu_custL38.Name = "insu_custL38"
        Me.insu_custL38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL38.Size = New System.Drawing.Size(77, 16)
        Me.insu_custL38.TabIndex = 179
        Me.insu_custL38.Text = "受番・負担"
        Me.insu_custL38.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL37
        '
        Me.insu_custL37.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL37.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL37.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL37.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL37.Location = New System.Drawing.Point(12, 16)
        Me.insu_custL37.Name = "insu_custL37"
        Me.insu_custL37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL37.Size = New System.Drawing.Size(71, 15)
        Me.insu_custL37.TabIndex = 178
        Me.insu_custL37.Text = "負担者番号"
        Me.insu_custL37.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL36
        '
        Me.insu_custL36.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL36.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL36.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL36.Location = New System.Drawing.Point(-8, 56)
        Me.insu_custL36.Name = "insu_custL36"
        Me.insu_custL36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL36.Size = New System.Drawing.Size(119, 16)
        Me.insu_custL36.TabIndex = 177
        Me.insu_custL36.Text = "月額自己負担上限額"
        Me.insu_custL36.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'data_custT7
        '
        Me.data_custT7.AcceptsReturn = True
        Me.data_custT7.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.data_custT7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.data_custT7.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.data_custT7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.data_custT7.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.data_custT7.Location = New System.Drawing.Point(360, 326)
        Me.data_custT7.MaxLength = 100
        Me.data_custT7.Multiline = True
        Me.data_custT7.Name = "data_custT7"
        Me.data_custT7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.data_custT7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.data_custT7.Size = New System.Drawing.Size(296, 41)
        Me.data_custT7.TabIndex = 155
        Me.data_custT7.Text = "data_custT(7)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'data_custT6
        '
        Me.data_custT6.AcceptsReturn = True
        Me.data_custT6.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.data_custT6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.data_custT6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.data_custT6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.data_custT6.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.data_custT6.Location = New System.Drawing.Point(360, 280)
        Me.data_custT6.MaxLength = 200
        Me.data_custT6.Multiline = True
        Me.data_custT6.Name = "data_custT6"
        Me.data_custT6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.data_custT6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.data_custT6.Size = New System.Drawing.Size(296, 45)
        Me.data_custT6.TabIndex = 153
        Me.data_custT6.Text = "data_custT(6)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'data_custT1
        '
        Me.data_custT1.AcceptsReturn = True
        Me.data_custT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.data_custT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.data_custT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.data_custT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.data_custT1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.data_custT1.Location = New System.Drawing.Point(360, 48)
        Me.data_custT1.MaxLength = 200
        Me.data_custT1.Multiline = True
        Me.data_custT1.Name = "data_custT1"
        Me.data_custT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.data_custT1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.data_custT1.Size = New System.Drawing.Size(296, 43)
        Me.data_custT1.TabIndex = 151
        Me.data_custT1.Text = "data_custT(1)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cust_hyouziB
        '
        Me.cust_hyouziB.BackColor = System.Drawing.SystemColors.Control
        Me.cust_hyouziB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_hyouziB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_hyouziB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cust_hyouziB.Location = New System.Drawing.Point(782, 488)
        Me.cust_hyouziB.Name = "cust_hyouziB"
        Me.cust_hyouziB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_hyouziB.Size = New System.Drawing.Size(113, 19)
        Me.cust_hyouziB.TabIndex = 138
        Me.cust_hyouziB.Text = "一括変更"
        Me.cust_hyouziB.UseVisualStyleBackColor = False
        '
        'cust_hyouziCH
        '
        Me.cust_hyouziCH.BackColor = System.Drawing.SystemColors.Control
        Me.cust_hyouziCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_hyouziCH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_hyouziCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cust_hyouziCH.Location = New System.Drawing.Point(762, 490)
        Me.cust_hyouziCH.Name = "cust_hyouziCH"
        Me.cust_hyouziCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_hyouziCH.Size = New System.Drawing.Size(15, 17)
        Me.cust_hyouziCH.TabIndex = 137
        Me.cust_hyouziCH.Text = "Check1"
        Me.cust_hyouziCH.UseVisualStyleBackColor = False
        '
        'data_custT5
        '
        Me.data_custT5.AcceptsReturn = True
        Me.data_custT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.data_custT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.data_custT5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.data_custT5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.data_custT5.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.data_custT5.Location = New System.Drawing.Point(360, 236)
        Me.data_custT5.MaxLength = 100
        Me.data_custT5.Multiline = True
        Me.data_custT5.Name = "data_custT5"
        Me.data_custT5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.data_custT5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.data_custT5.Size = New System.Drawing.Size(296, 43)
        Me.data_custT5.TabIndex = 132
        Me.data_custT5.Text = "data_custT(5)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'localFR
        '
        Me.localFR.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.localFR.Controls.Add(Me.pubClearB4)
        Me.localFR.Controls.Add(Me.lo_moziT)
        Me.localFR.Controls.Add(Me.lo_zyukyuT)
        Me.localFR.Controls.Add(Me.lo_futanT)
        Me.localFR.Controls.Add(Me.lo_zyougenT)
        Me.localFR.Controls.Add(Me.lo_kigouCO)
        Me.localFR.Controls.Add(Me.lo_NoCO)
        Me.localFR.Controls.Add(Me.insu_custL28)
        Me.localFR.Controls.Add(Me.insu_custL18)
        Me.localFR.Controls.Add(Me.insu_custL19)
        Me.localFR.Controls.Add(Me.insu_custL20)
        Me.localFR.Controls.Add(Me.insu_custL21)
        Me.localFR.Controls.Add(Me.insu_custL22)
        Me.localFR.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.localFR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.localFR.Location = New System.Drawing.Point(264, 518)
        Me.localFR.Name = "localFR"
        Me.localFR.Padding = New System.Windows.Forms.Padding(0)
        Me.localFR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.localFR.Size = New System.Drawing.Size(253, 166)
        Me.localFR.TabIndex = 108
        Me.localFR.TabStop = False
        Me.localFR.Text = "保険請求外公費"
        '
        'pubClearB4
        '
        Me.pubClearB4.BackColor = System.Drawing.SystemColors.Control
        Me.pubClearB4.Cursor = System.Windows.Forms.Cursors.Default
        Me.pubClearB4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pubClearB4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pubClearB4.Location = New System.Drawing.Point(196, 120)
        Me.pubClearB4.Name = "pubClearB4"
        Me.pubClearB4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pubClearB4.Size = New System.Drawing.Size(51, 20)
        Me.pubClearB4.TabIndex = 195
        Me.pubClearB4.Text = "クリア"
        Me.pubClearB4.UseVisualStyleBackColor = False
        '
        'lo_moziT
        '
        Me.lo_moziT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lo_moziT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.lo_moziT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lo_moziT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lo_moziT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.lo_moziT.Location = New System.Drawing.Point(8, 140)
        Me.lo_moziT.MaxLength = 10
        Me.lo_moziT.Name = "lo_moziT"
        Me.lo_moziT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lo_moziT.Size = New System.Drawing.Size(241, 20)
        Me.lo_moziT.TabIndex = 114
        Me.lo_moziT.Text = "lo_moziT"
        '
        'lo_zyukyuT
        '
        Me.lo_zyukyuT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lo_zyukyuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.lo_zyukyuT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lo_zyukyuT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lo_zyukyuT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.lo_zyukyuT.Location = New System.Drawing.Point(102, 60)
        Me.lo_zyukyuT.MaxLength = 0
        Me.lo_zyukyuT.Name = "lo_zyukyuT"
        Me.lo_zyukyuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lo_zyukyuT.Size = New System.Drawing.Size(145, 20)
        Me.lo_zyukyuT.TabIndex = 113
        Me.lo_zyukyuT.Text = "lo_zyukyuT"
        '
        'lo_futanT
        '
        Me.lo_futanT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lo_futanT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.lo_futanT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lo_futanT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lo_futanT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.lo_futanT.Location = New System.Drawing.Point(102, 80)
        Me.lo_futanT.MaxLength = 10
        Me.lo_futanT.Name = "lo_futanT"
        Me.lo_futanT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lo_futanT.Size = New System.Drawing.Size(51, 20)
        Me.lo_futanT.TabIndex = 112
        Me.lo_futanT.Text = "lo_futanT"
        Me.lo_futanT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lo_zyougenT
        '
        Me.lo_zyougenT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lo_zyougenT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.lo_zyougenT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lo_zyougenT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lo_zyougenT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.lo_zyougenT.Location = New System.Drawing.Point(102, 100)
        Me.lo_zyougenT.MaxLength = 10
        Me.lo_zyougenT.Name = "lo_zyougenT"
        Me.lo_zyougenT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lo_zyougenT.Size = New System.Drawing.Size(145, 20)
        Me.lo_zyougenT.TabIndex = 111
        Me.lo_zyougenT.Text = "lo_zyougen"
        Me.lo_zyougenT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lo_kigouCO
        '
        Me.lo_kigouCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lo_kigouCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.lo_kigouCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lo_kigouCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lo_kigouCO.Location = New System.Drawing.Point(102, 16)
        Me.lo_kigouCO.Name = "lo_kigouCO"
        Me.lo_kigouCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lo_kigouCO.Size = New System.Drawing.Size(145, 21)
        Me.lo_kigouCO.TabIndex = 110
        Me.lo_kigouCO.Text = "lo_kigouCO"
        '
        'lo_NoCO
        '
        Me.lo_NoCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lo_NoCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.lo_NoCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lo_NoCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lo_NoCO.Location = New System.Drawing.Point(102, 38)
        Me.lo_NoCO.Name = "lo_NoCO"
        Me.lo_NoCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lo_NoCO.Size = New System.Drawing.Size(145, 21)
        Me.lo_NoCO.TabIndex = 109
        Me.lo_NoCO.Text = "lo_NoCO"
        '
        'insu_custL28
        '
        Me.insu_custL28.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL28.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL28.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL28.Location = New System.Drawing.Point(4, 62)
        Me.insu_custL28.Name = "insu_custL28"
        Me.insu_custL28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL28.Size = New System.Drawing.Size(95, 15)
        Me.insu_custL28.TabIndex = 120
        Me.insu_custL28.Text = "受給者番号"
        Me.insu_custL28.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL18
        '
        Me.insu_custL18.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL18.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL18.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL18.Location = New System.Drawing.Point(4, 18)
        Me.insu_custL18.Name = "insu_custL18"
        Me.insu_custL18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL18.Size = New System.Drawing.Size(95, 15)
        Me.insu_custL18.TabIndex = 119
        Me.insu_custL18.Text = "公費記号等"
        Me.insu_custL18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL19
        '
        Me.insu_custL19.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL19.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL19.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL19.Location = New System.Drawing.Point(4, 82)
        Me.insu_custL19.Name = "insu_custL19"
        Me.insu_custL19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL19.Size = New System.Drawing.Size(95, 15)
        Me.insu_custL19.TabIndex = 118
        Me.insu_custL19.Text = "患者負担割(%)"
        Me.insu_custL19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL20
        '
        Me.insu_custL20.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL20.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL20.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL20.Location = New System.Drawing.Point(4, 102)
        Me.insu_custL20.Name = "insu_custL20"
        Me.insu_custL20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL20.Size = New System.Drawing.Size(95, 15)
        Me.insu_custL20.TabIndex = 117
        Me.insu_custL20.Text = "負担上限(円)"
        Me.insu_custL20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL21
        '
        Me.insu_custL21.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL21.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL21.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL21.Location = New System.Drawing.Point(4, 40)
        Me.insu_custL21.Name = "insu_custL21"
        Me.insu_custL21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL21.Size = New System.Drawing.Size(95, 15)
        Me.insu_custL21.TabIndex = 116
        Me.insu_custL21.Text = "番号"
        Me.insu_custL21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL22
        '
        Me.insu_custL22.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL22.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL22.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL22.Location = New System.Drawing.Point(2, 124)
        Me.insu_custL22.Name = "insu_custL22"
        Me.insu_custL22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL22.Size = New System.Drawing.Size(61, 15)
        Me.insu_custL22.TabIndex = 115
        Me.insu_custL22.Text = "レセ文字"
        Me.insu_custL22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'genmenB
        '
        Me.genmenB.BackColor = System.Drawing.SystemColors.Control
        Me.genmenB.Cursor = System.Windows.Forms.Cursors.Default
        Me.genmenB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.genmenB.Location = New System.Drawing.Point(196, 184)
        Me.genmenB.Name = "genmenB"
        Me.genmenB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.genmenB.Size = New System.Drawing.Size(59, 21)
        Me.genmenB.TabIndex = 107
        Me.genmenB.Text = "減免"
        Me.genmenB.UseVisualStyleBackColor = False
        '
        'custFR6
        '
        Me.custFR6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custFR6.Controls.Add(Me.gen_kinT)
        Me.custFR6.Controls.Add(Me.gen_wariT)
        Me.custFR6.Controls.Add(Me.gen_NoT)
        Me.custFR6.Controls.Add(Me.gen_kubunCO)
        Me.custFR6.Controls.Add(Me.genmenL3)
        Me.custFR6.Controls.Add(Me.genmenL2)
        Me.custFR6.Controls.Add(Me.genmenL1)
        Me.custFR6.Controls.Add(Me.genmenL0)
        Me.custFR6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custFR6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.custFR6.Location = New System.Drawing.Point(258, 428)
        Me.custFR6.Name = "custFR6"
        Me.custFR6.Padding = New System.Windows.Forms.Padding(0)
        Me.custFR6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custFR6.Size = New System.Drawing.Size(238, 87)
        Me.custFR6.TabIndex = 98
        Me.custFR6.TabStop = False
        Me.custFR6.Text = "減免"
        '
        'gen_kinT
        '
        Me.gen_kinT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gen_kinT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.gen_kinT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gen_kinT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gen_kinT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.gen_kinT.Location = New System.Drawing.Point(110, 64)
        Me.gen_kinT.MaxLength = 0
        Me.gen_kinT.Name = "gen_kinT"
        Me.gen_kinT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gen_kinT.Size = New System.Drawing.Size(123, 20)
        Me.gen_kinT.TabIndex = 102
        Me.gen_kinT.Text = "gen_kinT"
        Me.gen_kinT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'gen_wariT
        '
        Me.gen_wariT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gen_wariT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.gen_wariT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gen_wariT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gen_wariT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.gen_wariT.Location = New System.Drawing.Point(110, 44)
        Me.gen_wariT.MaxLength = 0
        Me.gen_wariT.Name = "gen_wariT"
        Me.gen_wariT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gen_wariT.Size = New System.Drawing.Size(123, 20)
        Me.gen_wariT.TabIndex = 101
        Me.gen_wariT.Text = "gen_wariT"
        Me.gen_wariT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'gen_NoT
        '
        Me.gen_NoT.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gen_NoT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.gen_NoT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gen_NoT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gen_NoT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.gen_NoT.Location = New System.Drawing.Point(110, 2)
        Me.gen_NoT.MaxLength = 0
        Me.gen_NoT.Name = "gen_NoT"
        Me.gen_NoT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gen_NoT.Size = New System.Drawing.Size(123, 20)
        Me.gen_NoT.TabIndex = 100
        Me.gen_NoT.Text = "gen_NoT"
        '
        'gen_kubunCO
        '
        Me.gen_kubunCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gen_kubunCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.gen_kubunCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gen_kubunCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.gen_kubunCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.gen_kubunCO.Location = New System.Drawing.Point(110, 22)
        Me.gen_kubunCO.Name = "gen_kubunCO"
        Me.gen_kubunCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.gen_kubunCO.Size = New System.Drawing.Size(123, 21)
        Me.gen_kubunCO.TabIndex = 99
        Me.gen_kubunCO.Text = "gen_kubunCO"
        '
        'genmenL3
        '
        Me.genmenL3.BackColor = System.Drawing.Color.Transparent
        Me.genmenL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.genmenL3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.genmenL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.genmenL3.Location = New System.Drawing.Point(38, 66)
        Me.genmenL3.Name = "genmenL3"
        Me.genmenL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.genmenL3.Size = New System.Drawing.Size(71, 15)
        Me.genmenL3.TabIndex = 106
        Me.genmenL3.Text = "減額金額"
        Me.genmenL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'genmenL2
        '
        Me.genmenL2.BackColor = System.Drawing.Color.Transparent
        Me.genmenL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.genmenL2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.genmenL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.genmenL2.Location = New System.Drawing.Point(34, 46)
        Me.genmenL2.Name = "genmenL2"
        Me.genmenL2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.genmenL2.Size = New System.Drawing.Size(75, 15)
        Me.genmenL2.TabIndex = 105
        Me.genmenL2.Text = "減額割合"
        Me.genmenL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'genmenL1
        '
        Me.genmenL1.BackColor = System.Drawing.Color.Transparent
        Me.genmenL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.genmenL1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.genmenL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.genmenL1.Location = New System.Drawing.Point(38, 26)
        Me.genmenL1.Name = "genmenL1"
        Me.genmenL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.genmenL1.Size = New System.Drawing.Size(71, 15)
        Me.genmenL1.TabIndex = 104
        Me.genmenL1.Text = "減免区分"
        Me.genmenL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'genmenL0
        '
        Me.genmenL0.BackColor = System.Drawing.Color.Transparent
        Me.genmenL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.genmenL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.genmenL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.genmenL0.Location = New System.Drawing.Point(32, 6)
        Me.genmenL0.Name = "genmenL0"
        Me.genmenL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.genmenL0.Size = New System.Drawing.Size(77, 15)
        Me.genmenL0.TabIndex = 103
        Me.genmenL0.Text = "証明書番号"
        Me.genmenL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custFR4
        '
        Me.custFR4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custFR4.Controls.Add(Me.pubClearB1)
        Me.custFR4.Controls.Add(Me.pub2_zyouT)
        Me.custFR4.Controls.Add(Me.pub2_NoCO)
        Me.custFR4.Controls.Add(Me.pub2_zyukyuT)
        Me.custFR4.Controls.Add(Me.pub2_futanT)
        Me.custFR4.Controls.Add(Me.pub2_niniCH)
        Me.custFR4.Controls.Add(Me.insu_custL25)
        Me.custFR4.Controls.Add(Me.insu_custL12)
        Me.custFR4.Controls.Add(Me.insu_custL10)
        Me.custFR4.Controls.Add(Me.insu_custL29)
        Me.custFR4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custFR4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.custFR4.Location = New System.Drawing.Point(8, 446)
        Me.custFR4.Name = "custFR4"
        Me.custFR4.Padding = New System.Windows.Forms.Padding(0)
        Me.custFR4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custFR4.Size = New System.Drawing.Size(251, 78)
        Me.custFR4.TabIndex = 90
        Me.custFR4.TabStop = False
        Me.custFR4.Text = "公費②"
        '
        'pubClearB1
        '
        Me.pubClearB1.BackColor = System.Drawing.SystemColors.Control
        Me.pubClearB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.pubClearB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pubClearB1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pubClearB1.Location = New System.Drawing.Point(194, 54)
        Me.pubClearB1.Name = "pubClearB1"
        Me.pubClearB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pubClearB1.Size = New System.Drawing.Size(51, 20)
        Me.pubClearB1.TabIndex = 192
        Me.pubClearB1.Text = "クリア"
        Me.pubClearB1.UseVisualStyleBackColor = False
        '
        'pub2_zyouT
        '
        Me.pub2_zyouT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub2_zyouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub2_zyouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub2_zyouT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub2_zyouT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub2_zyouT.Location = New System.Drawing.Point(114, 54)
        Me.pub2_zyouT.MaxLength = 0
        Me.pub2_zyouT.Name = "pub2_zyouT"
        Me.pub2_zyouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub2_zyouT.Size = New System.Drawing.Size(77, 20)
        Me.pub2_zyouT.TabIndex = 150
        Me.pub2_zyouT.Text = "pub2_zyouT"
        Me.pub2_zyouT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pub2_NoCO
        '
        Me.pub2_NoCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub2_NoCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.pub2_NoCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub2_NoCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub2_NoCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub2_NoCO.Location = New System.Drawing.Point(88, 12)
        Me.pub2_NoCO.Name = "pub2_NoCO"
        Me.pub2_NoCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub2_NoCO.Size = New System.Drawing.Size(121, 21)
        Me.pub2_NoCO.TabIndex = 94
        Me.pub2_NoCO.Text = "pub2_NoCO"
        '
        'pub2_zyukyuT
        '
        Me.pub2_zyukyuT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub2_zyukyuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub2_zyukyuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub2_zyukyuT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub2_zyukyuT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub2_zyukyuT.Location = New System.Drawing.Point(88, 34)
        Me.pub2_zyukyuT.MaxLength = 0
        Me.pub2_zyukyuT.Name = "pub2_zyukyuT"
        Me.pub2_zyukyuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub2_zyukyuT.Size = New System.Drawing.Size(103, 20)
        Me.pub2_zyukyuT.TabIndex = 93
        Me.pub2_zyukyuT.Text = "pub2_zyukyuT"
        '
        'pub2_futanT
        '
        Me.pub2_futanT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub2_futanT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub2_futanT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub2_futanT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub2_futanT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub2_futanT.Location = New System.Drawing.Point(194, 34)
        Me.pub2_futanT.MaxLength = 0
        Me.pub2_futanT.Name = "pub2_futanT"
        Me.pub2_futanT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub2_futanT.Size = New System.Drawing.Size(41, 20)
        Me.pub2_futanT.TabIndex = 92
        Me.pub2_futanT.Text = "pub2_futanT"
        Me.pub2_futanT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pub2_niniCH
        '
        Me.pub2_niniCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pub2_niniCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pub2_niniCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.pub2_niniCH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub2_niniCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pub2_niniCH.Location = New System.Drawing.Point(210, 18)
        Me.pub2_niniCH.Name = "pub2_niniCH"
        Me.pub2_niniCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub2_niniCH.Size = New System.Drawing.Size(33, 17)
        Me.pub2_niniCH.TabIndex = 91
        Me.pub2_niniCH.Text = "任"
        Me.pub2_niniCH.UseVisualStyleBackColor = False
        '
        'insu_custL25
        '
        Me.insu_custL25.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL25.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL25.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL25.Location = New System.Drawing.Point(-6, 56)
        Me.insu_custL25.Name = "insu_custL25"
        Me.insu_custL25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL25.Size = New System.Drawing.Size(119, 16)
        Me.insu_custL25.TabIndex = 149
        Me.insu_custL25.Text = "月額自己負担上限額"
        Me.insu_custL25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL12
        '
        Me.insu_custL12.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL12.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL12.Location = New System.Drawing.Point(12, 16)
        Me.insu_custL12.Name = "insu_custL12"
        Me.insu_custL12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL12.Size = New System.Drawing.Size(71, 15)
        Me.insu_custL12.TabIndex = 97
        Me.insu_custL12.Text = "負担者番号"
        Me.insu_custL12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL10
        '
        Me.insu_custL10.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL10.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL10.Location = New System.Drawing.Point(6, 34)
        Me.insu_custL10.Name = "insu_custL10"
        Me.insu_custL10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL10.Size = New System.Drawing.Size(77, 16)
        Me.insu_custL10.TabIndex = 96
        Me.insu_custL10.Text = "受番・負担"
        Me.insu_custL10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL29
        '
        Me.insu_custL29.BackColor = System.Drawing.SystemColors.Control
        Me.insu_custL29.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL29.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL29.Location = New System.Drawing.Point(236, 40)
        Me.insu_custL29.Name = "insu_custL29"
        Me.insu_custL29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL29.Size = New System.Drawing.Size(12, 16)
        Me.insu_custL29.TabIndex = 95
        Me.insu_custL29.Text = "%"
        Me.insu_custL29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custFR3
        '
        Me.custFR3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custFR3.Controls.Add(Me.pubClearB0)
        Me.custFR3.Controls.Add(Me.pub1_zyouT)
        Me.custFR3.Controls.Add(Me.pub1_NoCO)
        Me.custFR3.Controls.Add(Me.pub1_zyukyuT)
        Me.custFR3.Controls.Add(Me.pub1_futanT)
        Me.custFR3.Controls.Add(Me.pub1_niniCH)
        Me.custFR3.Controls.Add(Me.insu_custL13)
        Me.custFR3.Controls.Add(Me.insu_custL4)
        Me.custFR3.Controls.Add(Me.insu_custL3)
        Me.custFR3.Controls.Add(Me.insu_custL26)
        Me.custFR3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custFR3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.custFR3.Location = New System.Drawing.Point(8, 366)
        Me.custFR3.Name = "custFR3"
        Me.custFR3.Padding = New System.Windows.Forms.Padding(0)
        Me.custFR3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custFR3.Size = New System.Drawing.Size(251, 78)
        Me.custFR3.TabIndex = 82
        Me.custFR3.TabStop = False
        Me.custFR3.Text = "公費①"
        '
        'pubClearB0
        '
        Me.pubClearB0.BackColor = System.Drawing.SystemColors.Control
        Me.pubClearB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.pubClearB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pubClearB0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pubClearB0.Location = New System.Drawing.Point(196, 54)
        Me.pubClearB0.Name = "pubClearB0"
        Me.pubClearB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pubClearB0.Size = New System.Drawing.Size(51, 20)
        Me.pubClearB0.TabIndex = 191
        Me.pubClearB0.Text = "クリア"
        Me.pubClearB0.UseVisualStyleBackColor = False
        '
        'pub1_zyouT
        '
        Me.pub1_zyouT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub1_zyouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub1_zyouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub1_zyouT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub1_zyouT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub1_zyouT.Location = New System.Drawing.Point(114, 54)
        Me.pub1_zyouT.MaxLength = 0
        Me.pub1_zyouT.Name = "pub1_zyouT"
        Me.pub1_zyouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub1_zyouT.Size = New System.Drawing.Size(77, 20)
        Me.pub1_zyouT.TabIndex = 148
        Me.pub1_zyouT.Text = "pub1_zyouT"
        Me.pub1_zyouT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pub1_NoCO
        '
        Me.pub1_NoCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub1_NoCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.pub1_NoCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub1_NoCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub1_NoCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub1_NoCO.Location = New System.Drawing.Point(90, 12)
        Me.pub1_NoCO.Name = "pub1_NoCO"
        Me.pub1_NoCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub1_NoCO.Size = New System.Drawing.Size(119, 21)
        Me.pub1_NoCO.TabIndex = 86
        Me.pub1_NoCO.Text = "pub1_NoCO"
        '
        'pub1_zyukyuT
        '
        Me.pub1_zyukyuT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub1_zyukyuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub1_zyukyuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub1_zyukyuT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub1_zyukyuT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub1_zyukyuT.Location = New System.Drawing.Point(90, 34)
        Me.pub1_zyukyuT.MaxLength = 0
        Me.pub1_zyukyuT.Name = "pub1_zyukyuT"
        Me.pub1_zyukyuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub1_zyukyuT.Size = New System.Drawing.Size(101, 20)
        Me.pub1_zyukyuT.TabIndex = 85
        Me.pub1_zyukyuT.Text = "pub1_zyukyuT"
        '
        'pub1_futanT
        '
        Me.pub1_futanT.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pub1_futanT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pub1_futanT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub1_futanT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pub1_futanT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.pub1_futanT.Location = New System.Drawing.Point(194, 34)
        Me.pub1_futanT.MaxLength = 0
        Me.pub1_futanT.Name = "pub1_futanT"
        Me.pub1_futanT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub1_futanT.Size = New System.Drawing.Size(41, 20)
        Me.pub1_futanT.TabIndex = 84
        Me.pub1_futanT.Text = "pub1_futanT"
        Me.pub1_futanT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pub1_niniCH
        '
        Me.pub1_niniCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pub1_niniCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.pub1_niniCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.pub1_niniCH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pub1_niniCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pub1_niniCH.Location = New System.Drawing.Point(208, 16)
        Me.pub1_niniCH.Name = "pub1_niniCH"
        Me.pub1_niniCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pub1_niniCH.Size = New System.Drawing.Size(33, 17)
        Me.pub1_niniCH.TabIndex = 83
        Me.pub1_niniCH.Text = "任"
        Me.pub1_niniCH.UseVisualStyleBackColor = False
        '
        'insu_custL13
        '
        Me.insu_custL13.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL13.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL13.Location = New System.Drawing.Point(-8, 56)
        Me.insu_custL13.Name = "insu_custL13"
        Me.insu_custL13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL13.Size = New System.Drawing.Size(119, 16)
        Me.insu_custL13.TabIndex = 147
        Me.insu_custL13.Text = "月額自己負担上限額"
        Me.insu_custL13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL4
        '
        Me.insu_custL4.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL4.Location = New System.Drawing.Point(10, 36)
        Me.insu_custL4.Name = "insu_custL4"
        Me.insu_custL4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL4.Size = New System.Drawing.Size(77, 16)
        Me.insu_custL4.TabIndex = 89
        Me.insu_custL4.Text = "受番・負担"
        Me.insu_custL4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL3
        '
        Me.insu_custL3.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL3.Location = New System.Drawing.Point(16, 15)
        Me.insu_custL3.Name = "insu_custL3"
        Me.insu_custL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL3.Size = New System.Drawing.Size(71, 15)
        Me.insu_custL3.TabIndex = 88
        Me.insu_custL3.Text = "負担者番号"
        Me.insu_custL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL26
        '
        Me.insu_custL26.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insu_custL26.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL26.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL26.Location = New System.Drawing.Point(236, 40)
        Me.insu_custL26.Name = "insu_custL26"
        Me.insu_custL26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL26.Size = New System.Drawing.Size(12, 16)
        Me.insu_custL26.TabIndex = 87
        Me.insu_custL26.Text = "%"
        Me.insu_custL26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'custFR1
        '
        Me.custFR1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custFR1.Controls.Add(Me.insu_koufuT)
        Me.custFR1.Controls.Add(Me.insu_bangouT)
        Me.custFR1.Controls.Add(Me.insu_kigouCO)
        Me.custFR1.Controls.Add(Me.insu_noCO)
        Me.custFR1.Controls.Add(Me.insu_yuukouT)
        Me.custFR1.Controls.Add(Me.insu_futanT)
        Me.custFR1.Controls.Add(Me.insu_syokuCO)
        Me.custFR1.Controls.Add(Me.insu_custL27)
        Me.custFR1.Controls.Add(Me.insu_custL2)
        Me.custFR1.Controls.Add(Me.insu_custL1)
        Me.custFR1.Controls.Add(Me.insu_custL24)
        Me.custFR1.Controls.Add(Me.insu_custL23)
        Me.custFR1.Controls.Add(Me.insu_custL7)
        Me.custFR1.Controls.Add(Me.insu_custL31)
        Me.custFR1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custFR1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.custFR1.Location = New System.Drawing.Point(8, 210)
        Me.custFR1.Name = "custFR1"
        Me.custFR1.Padding = New System.Windows.Forms.Padding(0)
        Me.custFR1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custFR1.Size = New System.Drawing.Size(251, 154)
        Me.custFR1.TabIndex = 68
        Me.custFR1.TabStop = False
        Me.custFR1.Text = "医療保険・老人医療"
        '
        'insu_koufuT
        '
        Me.insu_koufuT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_koufuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insu_koufuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_koufuT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_koufuT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.insu_koufuT.Location = New System.Drawing.Point(90, 82)
        Me.insu_koufuT.MaxLength = 0
        Me.insu_koufuT.Name = "insu_koufuT"
        Me.insu_koufuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_koufuT.Size = New System.Drawing.Size(151, 22)
        Me.insu_koufuT.TabIndex = 196
        Me.insu_koufuT.Text = "insu_koufuT"
        '
        'insu_bangouT
        '
        Me.insu_bangouT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_bangouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insu_bangouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_bangouT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_bangouT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.insu_bangouT.Location = New System.Drawing.Point(90, 60)
        Me.insu_bangouT.MaxLength = 0
        Me.insu_bangouT.Name = "insu_bangouT"
        Me.insu_bangouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_bangouT.Size = New System.Drawing.Size(151, 22)
        Me.insu_bangouT.TabIndex = 74
        Me.insu_bangouT.Text = "insu_bangouT"
        '
        'insu_kigouCO
        '
        Me.insu_kigouCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_kigouCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_kigouCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_kigouCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_kigouCO.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.insu_kigouCO.Location = New System.Drawing.Point(90, 37)
        Me.insu_kigouCO.Name = "insu_kigouCO"
        Me.insu_kigouCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_kigouCO.Size = New System.Drawing.Size(151, 23)
        Me.insu_kigouCO.TabIndex = 73
        Me.insu_kigouCO.Text = "insu_kigouCO"
        '
        'insu_noCO
        '
        Me.insu_noCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_noCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_noCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_noCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_noCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.insu_noCO.Location = New System.Drawing.Point(90, 14)
        Me.insu_noCO.Name = "insu_noCO"
        Me.insu_noCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_noCO.Size = New System.Drawing.Size(151, 23)
        Me.insu_noCO.TabIndex = 72
        Me.insu_noCO.Text = "insu_noCO"
        '
        'insu_yuukouT
        '
        Me.insu_yuukouT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_yuukouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insu_yuukouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_yuukouT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_yuukouT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.insu_yuukouT.Location = New System.Drawing.Point(90, 104)
        Me.insu_yuukouT.MaxLength = 0
        Me.insu_yuukouT.Name = "insu_yuukouT"
        Me.insu_yuukouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_yuukouT.Size = New System.Drawing.Size(151, 22)
        Me.insu_yuukouT.TabIndex = 71
        Me.insu_yuukouT.Text = "insu_yuukouT"
        '
        'insu_futanT
        '
        Me.insu_futanT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_futanT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insu_futanT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_futanT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_futanT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.insu_futanT.Location = New System.Drawing.Point(90, 126)
        Me.insu_futanT.MaxLength = 0
        Me.insu_futanT.Name = "insu_futanT"
        Me.insu_futanT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_futanT.Size = New System.Drawing.Size(47, 22)
        Me.insu_futanT.TabIndex = 70
        Me.insu_futanT.Text = "insu_futanT"
        Me.insu_futanT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'insu_syokuCO
        '
        Me.insu_syokuCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_syokuCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_syokuCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_syokuCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_syokuCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.insu_syokuCO.Location = New System.Drawing.Point(172, 126)
        Me.insu_syokuCO.Name = "insu_syokuCO"
        Me.insu_syokuCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_syokuCO.Size = New System.Drawing.Size(69, 21)
        Me.insu_syokuCO.TabIndex = 69
        Me.insu_syokuCO.Text = "insu_syokuCO"
        '
        'insu_custL27
        '
        Me.insu_custL27.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insu_custL27.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL27.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL27.Location = New System.Drawing.Point(25, 64)
        Me.insu_custL27.Name = "insu_custL27"
        Me.insu_custL27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL27.Size = New System.Drawing.Size(60, 14)
        Me.insu_custL27.TabIndex = 81
        Me.insu_custL27.Text = "番号"
        Me.insu_custL27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL2
        '
        Me.insu_custL2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insu_custL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL2.Location = New System.Drawing.Point(34, 41)
        Me.insu_custL2.Name = "insu_custL2"
        Me.insu_custL2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL2.Size = New System.Drawing.Size(51, 14)
        Me.insu_custL2.TabIndex = 80
        Me.insu_custL2.Text = "記号"
        Me.insu_custL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL1
        '
        Me.insu_custL1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insu_custL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL1.Location = New System.Drawing.Point(2, 18)
        Me.insu_custL1.Name = "insu_custL1"
        Me.insu_custL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL1.Size = New System.Drawing.Size(83, 14)
        Me.insu_custL1.TabIndex = 79
        Me.insu_custL1.Text = "保険者番号"
        Me.insu_custL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL24
        '
        Me.insu_custL24.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insu_custL24.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL24.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL24.Location = New System.Drawing.Point(4, 108)
        Me.insu_custL24.Name = "insu_custL24"
        Me.insu_custL24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL24.Size = New System.Drawing.Size(81, 14)
        Me.insu_custL24.TabIndex = 78
        Me.insu_custL24.Text = "有効期限"
        Me.insu_custL24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL23
        '
        Me.insu_custL23.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insu_custL23.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL23.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL23.Location = New System.Drawing.Point(4, 86)
        Me.insu_custL23.Name = "insu_custL23"
        Me.insu_custL23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL23.Size = New System.Drawing.Size(81, 14)
        Me.insu_custL23.TabIndex = 77
        Me.insu_custL23.Text = "交付年月日"
        Me.insu_custL23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL7
        '
        Me.insu_custL7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insu_custL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL7.Location = New System.Drawing.Point(24, 130)
        Me.insu_custL7.Name = "insu_custL7"
        Me.insu_custL7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL7.Size = New System.Drawing.Size(61, 14)
        Me.insu_custL7.TabIndex = 76
        Me.insu_custL7.Text = "負担(%)"
        Me.insu_custL7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL31
        '
        Me.insu_custL31.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insu_custL31.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL31.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL31.Location = New System.Drawing.Point(140, 128)
        Me.insu_custL31.Name = "insu_custL31"
        Me.insu_custL31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL31.Size = New System.Drawing.Size(31, 16)
        Me.insu_custL31.TabIndex = 75
        Me.insu_custL31.Text = "職務"
        Me.insu_custL31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cust_kindCO
        '
        Me.cust_kindCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cust_kindCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_kindCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_kindCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cust_kindCO.Location = New System.Drawing.Point(104, 184)
        Me.cust_kindCO.Name = "cust_kindCO"
        Me.cust_kindCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_kindCO.Size = New System.Drawing.Size(79, 21)
        Me.cust_kindCO.TabIndex = 65
        Me.cust_kindCO.Text = "cust_kindCO"
        '
        'custFR7
        '
        Me.custFR7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custFR7.Controls.Add(Me.cust_kubunT)
        Me.custFR7.Controls.Add(Me.kubunRB0)
        Me.custFR7.Controls.Add(Me.kubunRB1)
        Me.custFR7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custFR7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.custFR7.Location = New System.Drawing.Point(104, 146)
        Me.custFR7.Name = "custFR7"
        Me.custFR7.Padding = New System.Windows.Forms.Padding(0)
        Me.custFR7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custFR7.Size = New System.Drawing.Size(151, 35)
        Me.custFR7.TabIndex = 61
        Me.custFR7.TabStop = False
        Me.custFR7.Text = "本人・家族"
        '
        'cust_kubunT
        '
        Me.cust_kubunT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cust_kubunT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cust_kubunT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_kubunT.ForeColor = System.Drawing.Color.Black
        Me.cust_kubunT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cust_kubunT.Location = New System.Drawing.Point(130, 10)
        Me.cust_kubunT.MaxLength = 15
        Me.cust_kubunT.Name = "cust_kubunT"
        Me.cust_kubunT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_kubunT.Size = New System.Drawing.Size(14, 19)
        Me.cust_kubunT.TabIndex = 67
        Me.cust_kubunT.Text = "cust_kubunT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'kubunRB0
        '
        Me.kubunRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kubunRB0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.kubunRB0.Checked = True
        Me.kubunRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.kubunRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kubunRB0.Location = New System.Drawing.Point(6, 16)
        Me.kubunRB0.Name = "kubunRB0"
        Me.kubunRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kubunRB0.Size = New System.Drawing.Size(51, 15)
        Me.kubunRB0.TabIndex = 63
        Me.kubunRB0.TabStop = True
        Me.kubunRB0.Text = "1本人"
        Me.kubunRB0.UseVisualStyleBackColor = False
        '
        'kubunRB1
        '
        Me.kubunRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kubunRB1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.kubunRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.kubunRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.kubunRB1.Location = New System.Drawing.Point(68, 16)
        Me.kubunRB1.Name = "kubunRB1"
        Me.kubunRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kubunRB1.Size = New System.Drawing.Size(51, 15)
        Me.kubunRB1.TabIndex = 62
        Me.kubunRB1.Text = "2家族"
        Me.kubunRB1.UseVisualStyleBackColor = False
        '
        'custFR2
        '
        Me.custFR2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custFR2.Controls.Add(Me.cust_distiT)
        Me.custFR2.Controls.Add(Me.distiRB1)
        Me.custFR2.Controls.Add(Me.distiRB0)
        Me.custFR2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custFR2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.custFR2.Location = New System.Drawing.Point(104, 108)
        Me.custFR2.Name = "custFR2"
        Me.custFR2.Padding = New System.Windows.Forms.Padding(0)
        Me.custFR2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custFR2.Size = New System.Drawing.Size(151, 35)
        Me.custFR2.TabIndex = 59
        Me.custFR2.TabStop = False
        Me.custFR2.Text = "性別"
        '
        'cust_distiT
        '
        Me.cust_distiT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cust_distiT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cust_distiT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_distiT.ForeColor = System.Drawing.Color.Black
        Me.cust_distiT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cust_distiT.Location = New System.Drawing.Point(130, 10)
        Me.cust_distiT.MaxLength = 15
        Me.cust_distiT.Name = "cust_distiT"
        Me.cust_distiT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_distiT.Size = New System.Drawing.Size(14, 19)
        Me.cust_distiT.TabIndex = 66
        Me.cust_distiT.Text = "cust_distiT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'distiRB1
        '
        Me.distiRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.distiRB1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.distiRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.distiRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.distiRB1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.distiRB1.Location = New System.Drawing.Point(68, 14)
        Me.distiRB1.Name = "distiRB1"
        Me.distiRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.distiRB1.Size = New System.Drawing.Size(51, 18)
        Me.distiRB1.TabIndex = 64
        Me.distiRB1.TabStop = True
        Me.distiRB1.Text = "2女"
        Me.distiRB1.UseVisualStyleBackColor = False
        '
        'distiRB0
        '
        Me.distiRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.distiRB0.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.distiRB0.Checked = True
        Me.distiRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.distiRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.distiRB0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.distiRB0.Location = New System.Drawing.Point(6, 14)
        Me.distiRB0.Name = "distiRB0"
        Me.distiRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.distiRB0.Size = New System.Drawing.Size(51, 18)
        Me.distiRB0.TabIndex = 60
        Me.distiRB0.TabStop = True
        Me.distiRB0.Text = "1男"
        Me.distiRB0.UseVisualStyleBackColor = False
        '
        'data_custT4
        '
        Me.data_custT4.AcceptsReturn = True
        Me.data_custT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.data_custT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.data_custT4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.data_custT4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.data_custT4.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.data_custT4.Location = New System.Drawing.Point(360, 188)
        Me.data_custT4.MaxLength = 400
        Me.data_custT4.Multiline = True
        Me.data_custT4.Name = "data_custT4"
        Me.data_custT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.data_custT4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.data_custT4.Size = New System.Drawing.Size(296, 47)
        Me.data_custT4.TabIndex = 55
        Me.data_custT4.Text = "data_custT(4)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cust_nameCO0
        '
        Me.cust_nameCO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cust_nameCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_nameCO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cust_nameCO0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_nameCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cust_nameCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cust_nameCO0.Location = New System.Drawing.Point(752, 54)
        Me.cust_nameCO0.Name = "cust_nameCO0"
        Me.cust_nameCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_nameCO0.Size = New System.Drawing.Size(145, 415)
        Me.cust_nameCO0.TabIndex = 54
        Me.cust_nameCO0.Text = "cust_nameCO"
        '
        'reki_printCH
        '
        Me.reki_printCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.reki_printCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.reki_printCH.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.reki_printCH.ForeColor = System.Drawing.Color.Black
        Me.reki_printCH.Location = New System.Drawing.Point(752, 4)
        Me.reki_printCH.Name = "reki_printCH"
        Me.reki_printCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.reki_printCH.Size = New System.Drawing.Size(97, 17)
        Me.reki_printCH.TabIndex = 53
        Me.reki_printCH.Text = "項目のみ印刷"
        Me.reki_printCH.UseVisualStyleBackColor = False
        '
        'INdata3CO1
        '
        Me.INdata3CO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata3CO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata3CO1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata3CO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata3CO1.Location = New System.Drawing.Point(660, 314)
        Me.INdata3CO1.Name = "INdata3CO1"
        Me.INdata3CO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata3CO1.Size = New System.Drawing.Size(84, 20)
        Me.INdata3CO1.TabIndex = 51
        Me.INdata3CO1.Text = "Combo1"
        '
        'INdata2CO1
        '
        Me.INdata2CO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata2CO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata2CO1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata2CO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata2CO1.Location = New System.Drawing.Point(660, 242)
        Me.INdata2CO1.Name = "INdata2CO1"
        Me.INdata2CO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata2CO1.Size = New System.Drawing.Size(84, 20)
        Me.INdata2CO1.TabIndex = 50
        Me.INdata2CO1.Text = "Combo1"
        '
        'INdata1CO4
        '
        Me.INdata1CO4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata1CO4.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata1CO4.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata1CO4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata1CO4.Location = New System.Drawing.Point(660, 170)
        Me.INdata1CO4.Name = "INdata1CO4"
        Me.INdata1CO4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata1CO4.Size = New System.Drawing.Size(84, 20)
        Me.INdata1CO4.TabIndex = 49
        Me.INdata1CO4.Text = "Combo1"
        '
        'INdata1CO3
        '
        Me.INdata1CO3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata1CO3.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata1CO3.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata1CO3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata1CO3.Location = New System.Drawing.Point(660, 134)
        Me.INdata1CO3.Name = "INdata1CO3"
        Me.INdata1CO3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata1CO3.Size = New System.Drawing.Size(84, 20)
        Me.INdata1CO3.TabIndex = 48
        Me.INdata1CO3.Text = "Combo1"
        '
        'INdata1CO2
        '
        Me.INdata1CO2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata1CO2.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata1CO2.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata1CO2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata1CO2.Location = New System.Drawing.Point(660, 98)
        Me.INdata1CO2.Name = "INdata1CO2"
        Me.INdata1CO2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata1CO2.Size = New System.Drawing.Size(84, 20)
        Me.INdata1CO2.TabIndex = 47
        Me.INdata1CO2.Text = "Combo1"
        '
        'INdata1CO1
        '
        Me.INdata1CO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata1CO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata1CO1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata1CO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata1CO1.Location = New System.Drawing.Point(660, 62)
        Me.INdata1CO1.Name = "INdata1CO1"
        Me.INdata1CO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata1CO1.Size = New System.Drawing.Size(84, 20)
        Me.INdata1CO1.TabIndex = 46
        Me.INdata1CO1.Text = "Combo1"
        '
        'INdata3CO0
        '
        Me.INdata3CO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata3CO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata3CO0.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata3CO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata3CO0.Location = New System.Drawing.Point(662, 278)
        Me.INdata3CO0.Name = "INdata3CO0"
        Me.INdata3CO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata3CO0.Size = New System.Drawing.Size(84, 20)
        Me.INdata3CO0.TabIndex = 45
        Me.INdata3CO0.Text = "Combo1"
        '
        'INdata2CO0
        '
        Me.INdata2CO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata2CO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata2CO0.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata2CO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata2CO0.Location = New System.Drawing.Point(660, 206)
        Me.INdata2CO0.Name = "INdata2CO0"
        Me.INdata2CO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata2CO0.Size = New System.Drawing.Size(84, 20)
        Me.INdata2CO0.TabIndex = 44
        Me.INdata2CO0.Text = "Combo1"
        '
        'INdata1CO0
        '
        Me.INdata1CO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.INdata1CO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.INdata1CO0.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.INdata1CO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.INdata1CO0.Location = New System.Drawing.Point(660, 26)
        Me.INdata1CO0.Name = "INdata1CO0"
        Me.INdata1CO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.INdata1CO0.Size = New System.Drawing.Size(84, 20)
        Me.INdata1CO0.TabIndex = 43
        Me.INdata1CO0.Text = "Combo1"
        '
        'cust_furiganaT
        '
        Me.cust_furiganaT.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cust_furiganaT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cust_furiganaT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_furiganaT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cust_furiganaT.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.cust_furiganaT.Location = New System.Drawing.Point(106, 62)
        Me.cust_furiganaT.MaxLength = 30
        Me.cust_furiganaT.Name = "cust_furiganaT"
        Me.cust_furiganaT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_furiganaT.Size = New System.Drawing.Size(148, 20)
        Me.cust_furiganaT.TabIndex = 21
        Me.cust_furiganaT.Text = "cust_furiganaT"
        '
        'cust_nameT
        '
        Me.cust_nameT.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cust_nameT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cust_nameT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_nameT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cust_nameT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.cust_nameT.Location = New System.Drawing.Point(106, 36)
        Me.cust_nameT.MaxLength = 30
        Me.cust_nameT.Name = "cust_nameT"
        Me.cust_nameT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_nameT.Size = New System.Drawing.Size(148, 22)
        Me.cust_nameT.TabIndex = 20
        Me.cust_nameT.Text = "cust_nameT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'data_custT0
        '
        Me.data_custT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.data_custT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.data_custT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.data_custT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.data_custT0.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.data_custT0.Location = New System.Drawing.Point(360, 12)
        Me.data_custT0.MaxLength = 50
        Me.data_custT0.Multiline = True
        Me.data_custT0.Name = "data_custT0"
        Me.data_custT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.data_custT0.Size = New System.Drawing.Size(294, 33)
        Me.data_custT0.TabIndex = 13
        Me.data_custT0.Text = "data_custT(0)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'data_custT3
        '
        Me.data_custT3.AcceptsReturn = True
        Me.data_custT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.data_custT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.data_custT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.data_custT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.data_custT3.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.data_custT3.Location = New System.Drawing.Point(360, 138)
        Me.data_custT3.MaxLength = 200
        Me.data_custT3.Multiline = True
        Me.data_custT3.Name = "data_custT3"
        Me.data_custT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.data_custT3.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.data_custT3.Size = New System.Drawing.Size(296, 49)
        Me.data_custT3.TabIndex = 10
        Me.data_custT3.Text = "data_custT(3)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'data_custT2
        '
        Me.data_custT2.AcceptsReturn = True
        Me.data_custT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.data_custT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.data_custT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.data_custT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.data_custT2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.data_custT2.Location = New System.Drawing.Point(360, 92)
        Me.data_custT2.MaxLength = 100
        Me.data_custT2.Multiline = True
        Me.data_custT2.Name = "data_custT2"
        Me.data_custT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.data_custT2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.data_custT2.Size = New System.Drawing.Size(296, 45)
        Me.data_custT2.TabIndex = 4
        Me.data_custT2.Text = "data_custT(2)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cust_birthT
        '
        Me.cust_birthT.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cust_birthT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cust_birthT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_birthT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cust_birthT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cust_birthT.Location = New System.Drawing.Point(106, 84)
        Me.cust_birthT.MaxLength = 15
        Me.cust_birthT.Name = "cust_birthT"
        Me.cust_birthT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_birthT.Size = New System.Drawing.Size(113, 22)
        Me.cust_birthT.TabIndex = 3
        Me.cust_birthT.Text = "cust_birthT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cust_telT
        '
        Me.cust_telT.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cust_telT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cust_telT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_telT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.cust_telT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.cust_telT.Location = New System.Drawing.Point(106, 12)
        Me.cust_telT.MaxLength = 15
        Me.cust_telT.Name = "cust_telT"
        Me.cust_telT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_telT.Size = New System.Drawing.Size(148, 22)
        Me.cust_telT.TabIndex = 2
        Me.cust_telT.Text = "cust_telT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'custFR0
        '
        Me.custFR0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.custFR0.Controls.Add(Me.receRB1)
        Me.custFR0.Controls.Add(Me.receRB0)
        Me.custFR0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.custFR0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.custFR0.Location = New System.Drawing.Point(522, 528)
        Me.custFR0.Name = "custFR0"
        Me.custFR0.Padding = New System.Windows.Forms.Padding(0)
        Me.custFR0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custFR0.Size = New System.Drawing.Size(68, 64)
        Me.custFR0.TabIndex = 58
        Me.custFR0.TabStop = False
        Me.custFR0.Text = "領収書"
        '
        'receRB1
        '
        Me.receRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.receRB1.Checked = True
        Me.receRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.receRB1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.receRB1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.receRB1.Location = New System.Drawing.Point(8, 40)
        Me.receRB1.Name = "receRB1"
        Me.receRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.receRB1.Size = New System.Drawing.Size(57, 17)
        Me.receRB1.TabIndex = 131
        Me.receRB1.TabStop = True
        Me.receRB1.Text = "明細"
        Me.receRB1.UseVisualStyleBackColor = False
        '
        'receRB0
        '
        Me.receRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.receRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.receRB0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.receRB0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.receRB0.Location = New System.Drawing.Point(8, 18)
        Me.receRB0.Name = "receRB0"
        Me.receRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.receRB0.Size = New System.Drawing.Size(57, 17)
        Me.receRB0.TabIndex = 130
        Me.receRB0.Text = "普通"
        Me.receRB0.UseVisualStyleBackColor = False
        '
        'cust_nameCO1
        '
        Me.cust_nameCO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cust_nameCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_nameCO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cust_nameCO1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_nameCO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cust_nameCO1.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.cust_nameCO1.Location = New System.Drawing.Point(752, 54)
        Me.cust_nameCO1.Name = "cust_nameCO1"
        Me.cust_nameCO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_nameCO1.Size = New System.Drawing.Size(145, 415)
        Me.cust_nameCO1.TabIndex = 139
        Me.cust_nameCO1.Text = "cust_nameCO"
        '
        'insu_custL35
        '
        Me.insu_custL35.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL35.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL35.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL35.Location = New System.Drawing.Point(280, 138)
        Me.insu_custL35.Name = "insu_custL35"
        Me.insu_custL35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL35.Size = New System.Drawing.Size(76, 18)
        Me.insu_custL35.TabIndex = 156
        Me.insu_custL35.Text = "アレルギー薬"
        Me.insu_custL35.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL34
        '
        Me.insu_custL34.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL34.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL34.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL34.Location = New System.Drawing.Point(298, 328)
        Me.insu_custL34.Name = "insu_custL34"
        Me.insu_custL34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL34.Size = New System.Drawing.Size(59, 15)
        Me.insu_custL34.TabIndex = 154
        Me.insu_custL34.Text = "コメント"
        Me.insu_custL34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL30
        '
        Me.insu_custL30.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL30.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL30.Location = New System.Drawing.Point(296, 50)
        Me.insu_custL30.Name = "insu_custL30"
        Me.insu_custL30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL30.Size = New System.Drawing.Size(59, 15)
        Me.insu_custL30.TabIndex = 152
        Me.insu_custL30.Text = "副作用歴"
        Me.insu_custL30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(780, 472)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(117, 15)
        Me.Label9.TabIndex = 136
        Me.Label9.Text = "処方入力時に非表示"
        '
        'insu_custL33
        '
        Me.insu_custL33.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.insu_custL33.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL33.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL33.Location = New System.Drawing.Point(258, 90)
        Me.insu_custL33.Name = "insu_custL33"
        Me.insu_custL33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL33.Size = New System.Drawing.Size(18, 16)
        Me.insu_custL33.TabIndex = 135
        Me.insu_custL33.Text = "才"
        '
        'nenreiL
        '
        Me.nenreiL.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.nenreiL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.nenreiL.Cursor = System.Windows.Forms.Cursors.Default
        Me.nenreiL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.nenreiL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.nenreiL.Location = New System.Drawing.Point(220, 84)
        Me.nenreiL.Name = "nenreiL"
        Me.nenreiL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nenreiL.Size = New System.Drawing.Size(35, 20)
        Me.nenreiL.TabIndex = 134
        Me.nenreiL.Text = "nenreiL"
        Me.nenreiL.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL32
        '
        Me.insu_custL32.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL32.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL32.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL32.Location = New System.Drawing.Point(264, 282)
        Me.insu_custL32.Name = "insu_custL32"
        Me.insu_custL32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL32.Size = New System.Drawing.Size(93, 15)
        Me.insu_custL32.TabIndex = 133
        Me.insu_custL32.Text = "体質・既往症"
        Me.insu_custL32.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL8
        '
        Me.insu_custL8.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.insu_custL8.Location = New System.Drawing.Point(44, 188)
        Me.insu_custL8.Name = "insu_custL8"
        Me.insu_custL8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL8.Size = New System.Drawing.Size(58, 15)
        Me.insu_custL8.TabIndex = 57
        Me.insu_custL8.Text = "種別"
        Me.insu_custL8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'insu_custL17
        '
        Me.insu_custL17.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL17.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL17.Location = New System.Drawing.Point(286, 238)
        Me.insu_custL17.Name = "insu_custL17"
        Me.insu_custL17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL17.Size = New System.Drawing.Size(71, 15)
        Me.insu_custL17.TabIndex = 56
        Me.insu_custL17.Text = "OTC併用薬"
        Me.insu_custL17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(660, 300)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(84, 14)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "酒"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(662, 264)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(84, 14)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "たばこ"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(660, 228)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(84, 14)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "生活環境"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(660, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(84, 14)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "ｺﾝﾌﾟﾗｲｱﾝｽ"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(660, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(84, 14)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "車の運転"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(660, 120)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(84, 14)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "OTC併用薬"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(660, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(84, 14)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "併用薬"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(660, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(84, 14)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "アレルギー歴"
        '
        'Label0
        '
        Me.Label0.BackColor = System.Drawing.Color.Transparent
        Me.Label0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label0.Location = New System.Drawing.Point(660, 12)
        Me.Label0.Name = "Label0"
        Me.Label0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label0.Size = New System.Drawing.Size(84, 14)
        Me.Label0.TabIndex = 34
        Me.Label0.Text = "副作用歴"
        '
        'insu_custL16
        '
        Me.insu_custL16.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL16.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.insu_custL16.Location = New System.Drawing.Point(750, 24)
        Me.insu_custL16.Name = "insu_custL16"
        Me.insu_custL16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL16.Size = New System.Drawing.Size(149, 29)
        Me.insu_custL16.TabIndex = 33
        Me.insu_custL16.Text = "検索用患者コンボ(ここで入力は出来ません)"
        '
        'insu_custL15
        '
        Me.insu_custL15.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL15.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL15.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.insu_custL15.Location = New System.Drawing.Point(6, 66)
        Me.insu_custL15.Name = "insu_custL15"
        Me.insu_custL15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL15.Size = New System.Drawing.Size(96, 17)
        Me.insu_custL15.TabIndex = 22
        Me.insu_custL15.Text = "フリガナ"
        Me.insu_custL15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL14
        '
        Me.insu_custL14.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL14.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL14.Location = New System.Drawing.Point(316, 14)
        Me.insu_custL14.Name = "insu_custL14"
        Me.insu_custL14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL14.Size = New System.Drawing.Size(41, 18)
        Me.insu_custL14.TabIndex = 14
        Me.insu_custL14.Text = "住所"
        Me.insu_custL14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL11
        '
        Me.insu_custL11.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL11.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.insu_custL11.Location = New System.Drawing.Point(6, 88)
        Me.insu_custL11.Name = "insu_custL11"
        Me.insu_custL11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL11.Size = New System.Drawing.Size(96, 14)
        Me.insu_custL11.TabIndex = 12
        Me.insu_custL11.Text = "生年月日"
        Me.insu_custL11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL9
        '
        Me.insu_custL9.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL9.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.insu_custL9.Location = New System.Drawing.Point(6, 40)
        Me.insu_custL9.Name = "insu_custL9"
        Me.insu_custL9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL9.Size = New System.Drawing.Size(96, 14)
        Me.insu_custL9.TabIndex = 11
        Me.insu_custL9.Text = "氏名"
        Me.insu_custL9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL6
        '
        Me.insu_custL6.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL6.Location = New System.Drawing.Point(314, 190)
        Me.insu_custL6.Name = "insu_custL6"
        Me.insu_custL6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL6.Size = New System.Drawing.Size(43, 15)
        Me.insu_custL6.TabIndex = 7
        Me.insu_custL6.Text = "併用薬"
        Me.insu_custL6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL5
        '
        Me.insu_custL5.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL5.Location = New System.Drawing.Point(288, 94)
        Me.insu_custL5.Name = "insu_custL5"
        Me.insu_custL5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL5.Size = New System.Drawing.Size(67, 16)
        Me.insu_custL5.TabIndex = 6
        Me.insu_custL5.Text = "アレルギー歴"
        Me.insu_custL5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL0
        '
        Me.insu_custL0.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.insu_custL0.Location = New System.Drawing.Point(6, 18)
        Me.insu_custL0.Name = "insu_custL0"
        Me.insu_custL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL0.Size = New System.Drawing.Size(96, 17)
        Me.insu_custL0.TabIndex = 5
        Me.insu_custL0.Text = "電話番号ID"
        Me.insu_custL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'reki_printB
        '
        Me.reki_printB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.reki_printB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.reki_printB.Location = New System.Drawing.Point(696, 0)
        Me.reki_printB.Name = "reki_printB"
        Me.reki_printB.Size = New System.Drawing.Size(122, 24)
        Me.reki_printB.TabIndex = 111
        Me.reki_printB.Text = "薬歴簿表紙印刷"
        Me.reki_printB.UseVisualStyleBackColor = True
        '
        'reki_previewB
        '
        Me.reki_previewB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.reki_previewB.Location = New System.Drawing.Point(818, 0)
        Me.reki_previewB.Name = "reki_previewB"
        Me.reki_previewB.Size = New System.Drawing.Size(82, 24)
        Me.reki_previewB.TabIndex = 112
        Me.reki_previewB.Text = "プレビュー"
        Me.reki_previewB.UseVisualStyleBackColor = True
        '
        'CustDataF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(906, 716)
        Me.Controls.Add(Me.reki_previewB)
        Me.Controls.Add(Me.reki_printB)
        Me.Controls.Add(Me.customerPA)
        Me.Controls.Add(Me.closeB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.okB)
        Me.Controls.Add(Me.deleteB)
        Me.Controls.Add(Me.updateB)
        Me.Controls.Add(Me.addB)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CustDataF"
        Me.Text = "CustDataF"
        Me.customerPA.ResumeLayout(False)
        Me.customerPA.PerformLayout()
        Me.custFR8.ResumeLayout(False)
        Me.custFR8.PerformLayout()
        Me.custFR5.ResumeLayout(False)
        Me.custFR5.PerformLayout()
        Me.localFR.ResumeLayout(False)
        Me.localFR.PerformLayout()
        Me.custFR6.ResumeLayout(False)
        Me.custFR6.PerformLayout()
        Me.custFR4.ResumeLayout(False)
        Me.custFR4.PerformLayout()
        Me.custFR3.ResumeLayout(False)
        Me.custFR3.PerformLayout()
        Me.custFR1.ResumeLayout(False)
        Me.custFR1.PerformLayout()
        Me.custFR7.ResumeLayout(False)
        Me.custFR7.PerformLayout()
        Me.custFR2.ResumeLayout(False)
        Me.custFR2.PerformLayout()
        Me.custFR0.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
