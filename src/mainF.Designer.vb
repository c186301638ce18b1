Partial Class mainF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.dr_add_decisionB = New System.Windows.Forms.Button
        Me.dr_addLI = New System.Windows.Forms.ListBox
        Me.dr_add_readB = New System.Windows.Forms.Button
        Me.no_commentT = New System.Windows.Forms.TextBox
        Me.no_positionL0 = New System.Windows.Forms.Label
        Me.bas_addLI = New System.Windows.Forms.ListBox
        Me.co_addLI = New System.Windows.Forms.ListBox
        Me.commentT = New System.Windows.Forms.TextBox
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.insuM = New System.Windows.Forms.ToolStripMenuItem
        Me.insu_expectM = New System.Windows.Forms.ToolStripMenuItem
        Me.dummy2M = New System.Windows.Forms.ToolStripSeparator
        Me.queryM = New System.Windows.Forms.ToolStripMenuItem
        Me.receM = New System.Windows.Forms.ToolStripMenuItem
        Me.rece_mainteM = New System.Windows.Forms.ToolStripMenuItem
        Me.rece_meisaiM = New System.Windows.Forms.ToolStripMenuItem
        Me.rece_seikyuM = New System.Windows.Forms.ToolStripMenuItem
        Me.dataM = New System.Windows.Forms.ToolStripMenuItem
        Me.data_custM = New System.Windows.Forms.ToolStripMenuItem
        Me.data_doctM = New System.Windows.Forms.ToolStripMenuItem
        Me.dummy1M = New System.Windows.Forms.ToolStripSeparator
        Me.data_drugM = New System.Windows.Forms.ToolStripMenuItem
        Me.setM = New System.Windows.Forms.ToolStripMenuItem
        Me.set_initialM = New System.Windows.Forms.ToolStripMenuItem
        Me.set_youM = New System.Windows.Forms.ToolStripMenuItem
        Me.set_dxM = New System.Windows.Forms.ToolStripMenuItem
        Me.set_taiM = New System.Windows.Forms.ToolStripMenuItem
        Me.set_netM = New System.Windows.Forms.ToolStripMenuItem
        Me.set_vdM = New System.Windows.Forms.ToolStripMenuItem
        Me.set_engM = New System.Windows.Forms.ToolStripMenuItem
        Me.mainteM = New System.Windows.Forms.ToolStripMenuItem
        Me.mainte_drugM = New System.Windows.Forms.ToolStripMenuItem
        Me.mainte_drug_newM = New System.Windows.Forms.ToolStripMenuItem
        Me.mainte_drug_updateM = New System.Windows.Forms.ToolStripMenuItem
        Me.mainte_importM = New System.Windows.Forms.ToolStripMenuItem
        Me.mainte_iniM = New System.Windows.Forms.ToolStripMenuItem
        Me.mainte_ini_M = New System.Windows.Forms.ToolStripMenuItem
        Me.mainte_ini_dxM = New System.Windows.Forms.ToolStripMenuItem
        Me.mainte_ini_taiM = New System.Windows.Forms.ToolStripMenuItem
        Me.mainte_backM = New System.Windows.Forms.ToolStripMenuItem
        Me.mainte_rollbackM = New System.Windows.Forms.ToolStripMenuItem
        Me.mainte_publicM = New System.Windows.Forms.ToolStripMenuItem
        Me.QRcodeM = New System.Windows.Forms.ToolStripMenuItem
        Me.fileOFD = New System.Windows.Forms.OpenFileDialog
        Me.preparePA = New System.Windows.Forms.Panel
        Me.santei_yakuCH = New System.Windows.Forms.CheckBox
        Me.generalB = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.enoughT = New System.Windows.Forms.TextBox
        Me.standardCB = New System.Windows.Forms.CheckBox
        Me.pre_jyouB = New System.Windows.Forms.Button
        Me.pre_noteB = New System.Windows.Forms.Button
        Me.pre_accoB = New System.Windows.Forms.Button
        Me.pre_drugB = New System.Windows.Forms.Button
        Me.pre_custB = New System.Windows.Forms.Button
        Me.dateT = New System.Windows.Forms.TextBox
        Me.basis_addT = New System.Windows.Forms.TextBox
        Me.kouhiT16 = New System.Windows.Forms.TextBox
        Me.kouhiT17 = New System.Windows.Forms.TextBox
        Me.kouhiT18 = New System.Windows.Forms.TextBox
        Me.kouhiT19 = New System.Windows.Forms.TextBox
        Me.kouhiT12 = New System.Windows.Forms.TextBox
        Me.kouhiT13 = New System.Windows.Forms.TextBox
        Me.kouhiT14 = New System.Windows.Forms.TextBox
        Me.kouhiT15 = New System.Windows.Forms.TextBox
        Me.kouhiT8 = New System.Windows.Forms.TextBox
        Me.kouhiT9 = New System.Windows.Forms.TextBox
        Me.kouhiT10 = New System.Windows.Forms.TextBox
        Me.kouhiT11 = New System.Windows.Forms.TextBox
        Me.kouhiT4 = New System.Windows.Forms.TextBox
        Me.kouhiT5 = New System.Windows.Forms.TextBox
        Me.kouhiT6 = New System.Windows.Forms.TextBox
        Me.kouhiT7 = New System.Windows.Forms.TextBox
        Me.cons_depaCO = New System.Windows.Forms.ComboBox
        Me.santei_consCH = New System.Windows.Forms.CheckBox
        Me.santei_baseCH = New System.Windows.Forms.CheckBox
        Me.cons_hospCO = New System.Windows.Forms.ComboBox
        Me.custT0 = New System.Windows.Forms.TextBox
        Me.kubunCO = New System.Windows.Forms.ComboBox
        Me.yakuzaisiCO = New System.Windows.Forms.ComboBox
        Me.m_receT = New System.Windows.Forms.TextBox
        Me.kouhiT3 = New System.Windows.Forms.TextBox
        Me.kouhiT2 = New System.Windows.Forms.TextBox
        Me.kouhiT1 = New System.Windows.Forms.TextBox
        Me.kouhiT0 = New System.Windows.Forms.TextBox
        Me.considerationT8 = New System.Windows.Forms.TextBox
        Me.considerationT7 = New System.Windows.Forms.TextBox
        Me.considerationT6 = New System.Windows.Forms.TextBox
        Me.considerationT5 = New System.Windows.Forms.TextBox
        Me.cons_sidouT = New System.Windows.Forms.TextBox
        Me.considerationT4 = New System.Windows.Forms.TextBox
        Me.considerationT3 = New System.Windows.Forms.TextBox
        Me.considerationT2 = New System.Windows.Forms.TextBox
        Me.considerationT1 = New System.Windows.Forms.TextBox
        Me.considerationT0 = New System.Windows.Forms.TextBox
        Me.cons_co_dateT = New System.Windows.Forms.TextBox
        Me.cons_pr_dateT = New System.Windows.Forms.TextBox
        Me.cons_hospT0 = New System.Windows.Forms.TextBox
        Me.cons_doctT = New System.Windows.Forms.TextBox
        Me.cons_idT = New System.Windows.Forms.TextBox
        Me.considerationL17 = New System.Windows.Forms.Label
        Me.kouhiL6 = New System.Windows.Forms.Label
        Me.kouhiL5 = New System.Windows.Forms.Label
        Me.kouhiL4 = New System.Windows.Forms.Label
        Me.kouhiL3 = New System.Windows.Forms.Label
        Me.considerationL14 = New System.Windows.Forms.Label
        Me.considerationL1 = New System.Windows.Forms.Label
        Me.custL0 = New System.Windows.Forms.Label
        Me.considerationL19 = New System.Windows.Forms.Label
        Me.m_receL = New System.Windows.Forms.Label
        Me.kouhiL2 = New System.Windows.Forms.Label
        Me.kouhiL1 = New System.Windows.Forms.Label
        Me.kouhiL0 = New System.Windows.Forms.Label
        Me.considerationL16 = New System.Windows.Forms.Label
        Me.considerationL15 = New System.Windows.Forms.Label
        Me.considerationL13 = New System.Windows.Forms.Label
        Me.considerationL12 = New System.Windows.Forms.Label
        Me.considerationL11 = New System.Windows.Forms.Label
        Me.considerationL10 = New System.Windows.Forms.Label
        Me.considerationL7 = New System.Windows.Forms.Label
        Me.considerationL6 = New System.Windows.Forms.Label
        Me.considerationL2 = New System.Windows.Forms.Label
        Me.considerationL9 = New System.Windows.Forms.Label
        Me.considerationL8 = New System.Windows.Forms.Label
        Me.considerationL5 = New System.Windows.Forms.Label
        Me.considerationL4 = New System.Windows.Forms.Label
        Me.considerationL3 = New System.Windows.Forms.Label
        Me.considerationL0 = New System.Windows.Forms.Label
        Me.prepareDGV = New System.Windows.Forms.DataGridView
        Me.prep_custPA = New System.Windows.Forms.Panel
        Me.OtherMedicalGB = New System.Windows.Forms.GroupBox
        Me.otherMediRB3 = New System.Windows.Forms.RadioButton
        Me.otherMediRB2 = New System.Windows.Forms.RadioButton
        Me.otherMediRB1 = New System.Windows.Forms.RadioButton
        Me.otherMediRB0 = New System.Windows.Forms.RadioButton
        Me.do2B = New System.Windows.Forms.Button
        Me.doB = New System.Windows.Forms.Button
        Me.cust_newB = New System.Windows.Forms.Button
        Me.doct_newB = New System.Windows.Forms.Button
        Me.heiyouT = New System.Windows.Forms.TextBox
        Me.allergyT = New System.Windows.Forms.TextBox
        Me.cust_zyouL0 = New System.Windows.Forms.Label
        Me.cu_zyouL0 = New System.Windows.Forms.Label
        Me.heiL = New System.Windows.Forms.Label
        Me.alL = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cu_zyouL1 = New System.Windows.Forms.Label
        Me.cust_zyouL1 = New System.Windows.Forms.Label
        Me.cu_zyouL2 = New System.Windows.Forms.Label
        Me.cust_zyouL2 = New System.Windows.Forms.Label
        Me.cu_zyouL3 = New System.Windows.Forms.Label
        Me.cust_zyouL3 = New System.Windows.Forms.Label
        Me.cu_zyouL4 = New System.Windows.Forms.Label
        Me.cust_zyouL4 = New System.Windows.Forms.Label
        Me.cu_zyouL5 = New System.Windows.Forms.Label
        Me.cust_zyouL5 = New System.Windows.Forms.Label
        Me.cu_zyouL6 = New System.Windows.Forms.Label
        Me.cust_zyouL6 = New System.Windows.Forms.Label
        Me.cu_zyouL7 = New System.Windows.Forms.Label
        Me.cust_zyouL7 = New System.Windows.Forms.Label
        Me.cu_zyouL8 = New System.Windows.Forms.Label
        Me.cust_zyouL8 = New System.Windows.Forms.Label
        Me.hospFR = New System.Windows.Forms.GroupBox
        Me.cons_hospT3 = New System.Windows.Forms.TextBox
        Me.hospL2 = New System.Windows.Forms.Label
        Me.cons_hospT2 = New System.Windows.Forms.TextBox
        Me.cons_hospT1 = New System.Windows.Forms.TextBox
        Me.hospL1 = New System.Windows.Forms.Label
        Me.hospL0 = New System.Windows.Forms.Label
        Me.custFR = New System.Windows.Forms.GroupBox
        Me.custT6b = New System.Windows.Forms.TextBox
        Me.custT21 = New System.Windows.Forms.TextBox
        Me.cust_kindCO = New System.Windows.Forms.ComboBox
        Me.custL7 = New System.Windows.Forms.Label
        Me.custT18 = New System.Windows.Forms.TextBox
        Me.custT19 = New System.Windows.Forms.TextBox
        Me.custT17 = New System.Windows.Forms.TextBox
        Me.custT15 = New System.Windows.Forms.TextBox
        Me.custT16 = New System.Windows.Forms.TextBox
        Me.custT14 = New System.Windows.Forms.TextBox
        Me.custT22 = New System.Windows.Forms.TextBox
        Me.kubunOP0 = New System.Windows.Forms.RadioButton
        Me.kubunOP1 = New System.Windows.Forms.RadioButton
        Me.custT1 = New System.Windows.Forms.TextBox
        Me.custT2 = New System.Windows.Forms.TextBox
        Me.custT3 = New System.Windows.Forms.TextBox
        Me.custT4 = New System.Windows.Forms.TextBox
        Me.custT5 = New System.Windows.Forms.TextBox
        Me.custT7 = New System.Windows.Forms.TextBox
        Me.custT6k = New System.Windows.Forms.TextBox
        Me.custT8 = New System.Windows.Forms.TextBox
        Me.custT10 = New System.Windows.Forms.TextBox
        Me.custT9 = New System.Windows.Forms.TextBox
        Me.custT11 = New System.Windows.Forms.TextBox
        Me.custT13 = New System.Windows.Forms.TextBox
        Me.custT12 = New System.Windows.Forms.TextBox
        Me.custT20 = New System.Windows.Forms.TextBox
        Me.custL5 = New System.Windows.Forms.Label
        Me.custL3 = New System.Windows.Forms.Label
        Me.custL1 = New System.Windows.Forms.Label
        Me.custL2 = New System.Windows.Forms.Label
        Me.custL4 = New System.Windows.Forms.Label
        Me.custL6 = New System.Windows.Forms.Label
        Me.custL8 = New System.Windows.Forms.Label
        Me.custL10 = New System.Windows.Forms.Label
        Me.custL12 = New System.Windows.Forms.Label
        Me.midasiL6 = New System.Windows.Forms.Label
        Me.midasiL5 = New System.Windows.Forms.Label
        Me.cons_doctCO0 = New System.Windows.Forms.ComboBox
        Me.cons_custCO0 = New System.Windows.Forms.ComboBox
        Me.cons_doctCO1 = New System.Windows.Forms.ComboBox
        Me.cons_custCO1 = New System.Windows.Forms.ComboBox
        Me.prep_drugPA = New System.Windows.Forms.Panel
        Me.DispensingGB = New System.Windows.Forms.GroupBox
        Me.dispeB = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.dispeT1 = New System.Windows.Forms.TextBox
        Me.dispeCO1 = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.dispeCO0 = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.dispeT2 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.dispeT3 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.dispeT0 = New System.Windows.Forms.TextBox
        Me.DispensRB3 = New System.Windows.Forms.RadioButton
        Me.DispensRB2 = New System.Windows.Forms.RadioButton
        Me.DispensRB1 = New System.Windows.Forms.RadioButton
        Me.DispensRB0 = New System.Windows.Forms.RadioButton
        Me.cons_drugCO0 = New System.Windows.Forms.ComboBox
        Me.cons_drugCO1 = New System.Windows.Forms.ComboBox
        Me.cons_drugCO2 = New System.Windows.Forms.ComboBox
        Me.cons_drugCO3 = New System.Windows.Forms.ComboBox
        Me.dr_generalB = New System.Windows.Forms.Button
        Me.futan_drB = New System.Windows.Forms.Button
        Me.kakuzituB = New System.Windows.Forms.Button
        Me.zengenB = New System.Windows.Forms.Button
        Me.betuzaiB = New System.Windows.Forms.Button
        Me.zai_addB = New System.Windows.Forms.Button
        Me.yakusokuB = New System.Windows.Forms.Button
        Me.you_updateB = New System.Windows.Forms.Button
        Me.zai_delB = New System.Windows.Forms.Button
        Me.dr_dataB = New System.Windows.Forms.Button
        Me.sougoB = New System.Windows.Forms.Button
        Me.dr_seibunB = New System.Windows.Forms.Button
        Me.dr_sameB = New System.Windows.Forms.Button
        Me.dr_saiyouB = New System.Windows.Forms.Button
        Me.midasiL1 = New System.Windows.Forms.Label
        Me.dr_add_editT = New System.Windows.Forms.TextBox
        Me.drugFR = New System.Windows.Forms.GroupBox
        Me.drugseekOP0 = New System.Windows.Forms.RadioButton
        Me.drugseekOP1 = New System.Windows.Forms.RadioButton
        Me.futanFR = New System.Windows.Forms.GroupBox
        Me.futanCH4 = New System.Windows.Forms.CheckBox
        Me.futanCH3 = New System.Windows.Forms.CheckBox
        Me.futanCH2 = New System.Windows.Forms.CheckBox
        Me.futanCH1 = New System.Windows.Forms.CheckBox
        Me.futanCH0 = New System.Windows.Forms.CheckBox
        Me.youhouFR = New System.Windows.Forms.GroupBox
        Me.youhouOP5 = New System.Windows.Forms.RadioButton
        Me.youhouOP4 = New System.Windows.Forms.RadioButton
        Me.youhouOP3 = New System.Windows.Forms.RadioButton
        Me.youhouOP2 = New System.Windows.Forms.RadioButton
        Me.youhouOP1 = New System.Windows.Forms.RadioButton
        Me.youhouOP0 = New System.Windows.Forms.RadioButton
        Me.cons_dr_zaiCO = New System.Windows.Forms.ComboBox
        Me.cons_dr_suuT = New System.Windows.Forms.TextBox
        Me.cons_dr_youhouT = New System.Windows.Forms.TextBox
        Me.cons_dr_bunT = New System.Windows.Forms.TextBox
        Me.cons_dr_ryouT = New System.Windows.Forms.TextBox
        Me.rikikaT = New System.Windows.Forms.TextBox
        Me.cons_drL0 = New System.Windows.Forms.Label
        Me.cons_drL1 = New System.Windows.Forms.Label
        Me.cons_drL2 = New System.Windows.Forms.Label
        Me.cons_drL3 = New System.Windows.Forms.Label
        Me.drug_kosuuL = New System.Windows.Forms.Label
        Me.unitL = New System.Windows.Forms.Label
        Me.rikikaL = New System.Windows.Forms.Label
        Me.cons_nomikataLI0 = New System.Windows.Forms.ListBox
        Me.cons_nomikataLI5 = New System.Windows.Forms.ListBox
        Me.cons_nomikataLI4 = New System.Windows.Forms.ListBox
        Me.cons_nomikataLI3 = New System.Windows.Forms.ListBox
        Me.cons_nomikataLI2 = New System.Windows.Forms.ListBox
        Me.cons_nomikataLI1 = New System.Windows.Forms.ListBox
        Me.prep_accoPA = New System.Windows.Forms.Panel
        Me.Label14 = New System.Windows.Forms.Label
        Me.tekiyouCO = New System.Windows.Forms.ComboBox
        Me.kouhatuGB = New System.Windows.Forms.GroupBox
        Me.kouhatuPrintB = New System.Windows.Forms.Button
        Me.kouhatuRB2 = New System.Windows.Forms.RadioButton
        Me.kouhatuRB1 = New System.Windows.Forms.RadioButton
        Me.kouhatuRB0 = New System.Windows.Forms.RadioButton
        Me.basCO = New System.Windows.Forms.ComboBox
        Me.receGB = New System.Windows.Forms.GroupBox
        Me.receRB1 = New System.Windows.Forms.RadioButton
        Me.receRB0 = New System.Windows.Forms.RadioButton
        Me.memoT = New System.Windows.Forms.TextBox
        Me.commentB = New System.Windows.Forms.Button
        Me.dr_addGB = New System.Windows.Forms.GroupBox
        Me.dr_addT0 = New System.Windows.Forms.TextBox
        Me.dr_addL0 = New System.Windows.Forms.Label
        Me.bas_addGB = New System.Windows.Forms.GroupBox
        Me.bas_addT0 = New System.Windows.Forms.TextBox
        Me.bas_addL0 = New System.Windows.Forms.Label
        Me.pointGB = New System.Windows.Forms.GroupBox
        Me.kouhi5T5 = New System.Windows.Forms.TextBox
        Me.kouhi5T4 = New System.Windows.Forms.TextBox
        Me.kouhi5T3 = New System.Windows.Forms.TextBox
        Me.kouhi5T2 = New System.Windows.Forms.TextBox
        Me.kouhi5T1 = New System.Windows.Forms.TextBox
        Me.kouhi4T5 = New System.Windows.Forms.TextBox
        Me.kouhi4T4 = New System.Windows.Forms.TextBox
        Me.kouhi4T3 = New System.Windows.Forms.TextBox
        Me.kouhi4T2 = New System.Windows.Forms.TextBox
        Me.kouhi4T1 = New System.Windows.Forms.TextBox
        Me.kouhi3T5 = New System.Windows.Forms.TextBox
        Me.kouhi3T4 = New System.Windows.Forms.TextBox
        Me.kouhi3T3 = New System.Windows.Forms.TextBox
        Me.kouhi3T2 = New System.Windows.Forms.TextBox
        Me.kouhi3T1 = New System.Windows.Forms.TextBox
        Me.kouhi5T0 = New System.Windows.Forms.TextBox
        Me.kouhi4T0 = New System.Windows.Forms.TextBox
        Me.kouhi3T0 = New System.Windows.Forms.TextBox
        Me.kouhi1T5 = New System.Windows.Forms.TextBox
        Me.kouhi1T4 = New System.Windows.Forms.TextBox
        Me.kouhi1T3 = New System.Windows.Forms.TextBox
        Me.kouhi1T2 = New System.Windows.Forms.TextBox
        Me.kouhi1T1 = New System.Windows.Forms.TextBox
        Me.kouhi1T0 = New System.Windows.Forms.TextBox
        Me.kouhi2T5 = New System.Windows.Forms.TextBox
        Me.pointT0 = New System.Windows.Forms.TextBox
        Me.pointT1 = New System.Windows.Forms.TextBox
        Me.pointT2 = New System.Windows.Forms.TextBox
        Me.pointT3 = New System.Windows.Forms.TextBox
        Me.pointT4 = New System.Windows.Forms.TextBox
        Me.pointT5 = New System.Windows.Forms.TextBox
        Me.kouhi2T0 = New System.Windows.Forms.TextBox
        Me.kouhi2T1 = New System.Windows.Forms.TextBox
        Me.kouhi2T2 = New System.Windows.Forms.TextBox
        Me.kouhi2T3 = New System.Windows.Forms.TextBox
        Me.kouhi2T4 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.considerationL20 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.co_addGB = New System.Windows.Forms.GroupBox
        Me.co_addT0 = New System.Windows.Forms.TextBox
        Me.co_addL0 = New System.Windows.Forms.Label
        Me.midasiL2 = New System.Windows.Forms.Label
        Me.midasiL3 = New System.Windows.Forms.Label
        Me.raikyokuL = New System.Windows.Forms.Label
        Me.prep_notePA = New System.Windows.Forms.Panel
        Me.no_FontSizeCO = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.no_styleGB = New System.Windows.Forms.GroupBox
        Me.no_stCommentGB = New System.Windows.Forms.GroupBox
        Me.no_stCoRandRB = New System.Windows.Forms.RadioButton
        Me.no_stCoDangerRB = New System.Windows.Forms.RadioButton
        Me.no_stCoInputRB = New System.Windows.Forms.RadioButton
        Me.no_stCoSayouCH = New System.Windows.Forms.CheckBox
        Me.no_stCoTyuuiCH = New System.Windows.Forms.CheckBox
        Me.no_stCoNumCO = New System.Windows.Forms.ComboBox
        Me.no_stCoNumL = New System.Windows.Forms.Label
        Me.no_stInterCH = New System.Windows.Forms.CheckBox
        Me.no_stPicturCH = New System.Windows.Forms.CheckBox
        Me.no_stEffectCH = New System.Windows.Forms.CheckBox
        Me.no_stGeneCH = New System.Windows.Forms.CheckBox
        Me.no_stPreserveB = New System.Windows.Forms.Button
        Me.lengthL = New System.Windows.Forms.Label
        Me.no_clearB = New System.Windows.Forms.Button
        Me.no_assistantB = New System.Windows.Forms.Button
        Me.no_L3 = New System.Windows.Forms.Label
        Me.no_previewB = New System.Windows.Forms.Button
        Me.no_baiCO = New System.Windows.Forms.ComboBox
        Me.no_L1 = New System.Windows.Forms.Label
        Me.no_L0 = New System.Windows.Forms.Label
        Me.no_basePA = New System.Windows.Forms.Panel
        Me.no_paperP = New System.Windows.Forms.PictureBox
        Me.no_L2 = New System.Windows.Forms.Label
        Me.prep_jyouPA = New System.Windows.Forms.Panel
        Me.j_basePA = New System.Windows.Forms.Panel
        Me.jyouhouSB = New System.Windows.Forms.VScrollBar
        Me.j_hyouziPA = New System.Windows.Forms.Panel
        Me.j_kouhatuCO0 = New System.Windows.Forms.ComboBox
        Me.j_sayouT0 = New System.Windows.Forms.TextBox
        Me.j_cicleT0 = New System.Windows.Forms.TextBox
        Me.j_touyobiT0 = New System.Windows.Forms.TextBox
        Me.j_kaisibiT0 = New System.Windows.Forms.TextBox
        Me.j_suuT0 = New System.Windows.Forms.TextBox
        Me.j_sikibetuT0 = New System.Windows.Forms.TextBox
        Me.j_tyuuiT0 = New System.Windows.Forms.TextBox
        Me.j_seibunT0 = New System.Windows.Forms.TextBox
        Me.j_youhouT0 = New System.Windows.Forms.TextBox
        Me.j_drugT0 = New System.Windows.Forms.TextBox
        Me.j_okiT0 = New System.Windows.Forms.TextBox
        Me.j_asaT0 = New System.Windows.Forms.TextBox
        Me.j_hiruT0 = New System.Windows.Forms.TextBox
        Me.j_yuuT0 = New System.Windows.Forms.TextBox
        Me.j_neruT0 = New System.Windows.Forms.TextBox
        Me.j_kikimeT0 = New System.Windows.Forms.TextBox
        Me.j_youL0 = New System.Windows.Forms.Label
        Me.j_pictureP0 = New System.Windows.Forms.PictureBox
        Me.j_noL0 = New System.Windows.Forms.Label
        Me.j_titleP = New System.Windows.Forms.Panel
        Me.j_EnglishCB = New System.Windows.Forms.CheckBox
        Me.j_kouJyouPriCB = New System.Windows.Forms.CheckBox
        Me.j_kouhatuPriCB = New System.Windows.Forms.CheckBox
        Me.j_previewB = New System.Windows.Forms.Button
        Me.j_outB = New System.Windows.Forms.Button
        Me.j_updateB = New System.Windows.Forms.Button
        Me.calendarB = New System.Windows.Forms.Button
        Me.jyouL0 = New System.Windows.Forms.Label
        Me.jyouL1 = New System.Windows.Forms.Label
        Me.jyouL3 = New System.Windows.Forms.Label
        Me.jyouL4 = New System.Windows.Forms.Label
        Me.jyouL5 = New System.Windows.Forms.Label
        Me.jyouL6 = New System.Windows.Forms.Label
        Me.jyouL7 = New System.Windows.Forms.Label
        Me.jyouL2 = New System.Windows.Forms.Label
        Me.jyouL8 = New System.Windows.Forms.Label
        Me.jyouL9 = New System.Windows.Forms.Label
        Me.jyouL10 = New System.Windows.Forms.Label
        Me.jyouL11 = New System.Windows.Forms.Label
        Me.cust_selectL2 = New System.Windows.Forms.Label
        Me.cust_selectL1 = New System.Windows.Forms.Label
        Me.cust_selectL0 = New System.Windows.Forms.Label
        Me.cons_dr_syuB = New System.Windows.Forms.Button
        Me.teiseiB = New System.Windows.Forms.Button
        Me.cons_deleteB = New System.Windows.Forms.Button
        Me.cons_nyuB = New System.Windows.Forms.Button
        Me.cons_syuB = New System.Windows.Forms.Button
        Me.cancelB = New System.Windows.Forms.Button
        Me.printB = New System.Windows.Forms.Button
        Me.medi_receiveB = New System.Windows.Forms.Button
        Me.yakurekiB = New System.Windows.Forms.Button
        Me.yakutaiB = New System.Windows.Forms.Button
        Me.historyPA = New System.Windows.Forms.Panel
        Me.history_returnB = New System.Windows.Forms.Button
        Me.historyDGV = New System.Windows.Forms.DataGridView
        Me.pointPA = New System.Windows.Forms.Panel
        Me.pointB2 = New System.Windows.Forms.Button
        Me.pointB1 = New System.Windows.Forms.Button
        Me.pointB0 = New System.Windows.Forms.Button
        Me.folderFBD = New System.Windows.Forms.FolderBrowserDialog
        Me.TaToPA = New System.Windows.Forms.Panel
        Me.TaToTimerB = New System.Windows.Forms.Button
        Me.TaToReadB = New System.Windows.Forms.Button
        Me.tato_custCO0 = New System.Windows.Forms.ComboBox
        Me.midasiL7 = New System.Windows.Forms.Label
        Me.tato_custCO1 = New System.Windows.Forms.ComboBox
        Me.no_memoT = New System.Windows.Forms.TextBox
        Me.MainMenu1.SuspendLayout()
        Me.preparePA.SuspendLayout()
        CType(Me.prepareDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.prep_custPA.SuspendLayout()
        Me.OtherMedicalGB.SuspendLayout()
        Me.hospFR.SuspendLayout()
        Me.custFR.SuspendLayout()
        Me.prep_drugPA.SuspendLayout()
        Me.DispensingGB.SuspendLayout()
        Me.drugFR.SuspendLayout()
        Me.futanFR.SuspendLayout()
        Me.youhouFR.SuspendLayout()
        Me.prep_accoPA.SuspendLayout()
        Me.kouhatuGB.SuspendLayout()
        Me.receGB.SuspendLayout()
        Me.dr_addGB.SuspendLayout()
        Me.bas_addGB.SuspendLayout()
        Me.pointGB.SuspendLayout()
        Me.co_addGB.SuspendLayout()
        Me.prep_notePA.SuspendLayout()
        Me.no_styleGB.SuspendLayout()
        Me.no_stCommentGB.SuspendLayout()
        Me.no_basePA.SuspendLayout()
        CType(Me.no_paperP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.prep_jyouPA.SuspendLayout()
        Me.j_basePA.SuspendLayout()
        Me.j_hyouziPA.SuspendLayout()
        CType(Me.j_pictureP0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.j_titleP.SuspendLayout()
        Me.historyPA.SuspendLayout()
        CType(Me.historyDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pointPA.SuspendLayout()
        Me.TaToPA.SuspendLayout()
        Me.SuspendLayout()
        '
        'dr_add_decisionB
        '
        Me.dr_add_decisionB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dr_add_decisionB.Cursor = System.Windows.Forms.Cursors.Default
        Me.dr_add_decisionB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dr_add_decisionB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dr_add_decisionB.Location = New System.Drawing.Point(388, 620)
        Me.dr_add_decisionB.Name = "dr_add_decisionB"
        Me.dr_add_decisionB.Size = New System.Drawing.Size(75, 22)
        Me.dr_add_decisionB.TabIndex = 235
        Me.dr_add_decisionB.Text = "決定"
        Me.ToolTip1.SetToolTip(Me.dr_add_decisionB, "読み込んだ加算を処方に反映させます。")
        Me.dr_add_decisionB.UseVisualStyleBackColor = False
        '
        'dr_addLI
        '
        Me.dr_addLI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dr_addLI.Cursor = System.Windows.Forms.Cursors.Help
        Me.dr_addLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dr_addLI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.dr_addLI.IntegralHeight = False
        Me.dr_addLI.ItemHeight = 12
        Me.dr_addLI.Location = New System.Drawing.Point(4, 542)
        Me.dr_addLI.Name = "dr_addLI"
        Me.dr_addLI.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.dr_addLI.Size = New System.Drawing.Size(458, 78)
        Me.dr_addLI.TabIndex = 232
        Me.ToolTip1.SetToolTip(Me.dr_addLI, "加算項目を選択します。")
        '
        'dr_add_readB
        '
        Me.dr_add_readB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dr_add_readB.Cursor = System.Windows.Forms.Cursors.Default
        Me.dr_add_readB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dr_add_readB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dr_add_readB.Location = New System.Drawing.Point(314, 620)
        Me.dr_add_readB.Name = "dr_add_readB"
        Me.dr_add_readB.Size = New System.Drawing.Size(75, 22)
        Me.dr_add_readB.TabIndex = 236
        Me.dr_add_readB.Text = "加算読込"
        Me.ToolTip1.SetToolTip(Me.dr_add_readB, "加算リストで選択した加算を加算記号として読み込みます。")
        Me.dr_add_readB.UseVisualStyleBackColor = False
        '
        'no_commentT
        '
        Me.no_commentT.AcceptsReturn = True
        Me.no_commentT.BackColor = System.Drawing.SystemColors.Window
        Me.no_commentT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.no_commentT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.no_commentT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.no_commentT.Location = New System.Drawing.Point(216, 364)
        Me.no_commentT.MaxLength = 0
        Me.no_commentT.Multiline = True
        Me.no_commentT.Name = "no_commentT"
        Me.no_commentT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.no_commentT.Size = New System.Drawing.Size(464, 250)
        Me.no_commentT.TabIndex = 195
        Me.ToolTip1.SetToolTip(Me.no_commentT, "タック紙に印刷する内容を書き込みます。")
        '
        'no_positionL0
        '
        Me.no_positionL0.BackColor = System.Drawing.Color.White
        Me.no_positionL0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.no_positionL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.no_positionL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.no_positionL0.ForeColor = System.Drawing.Color.Blue
        Me.no_positionL0.Location = New System.Drawing.Point(6, 366)
        Me.no_positionL0.Name = "no_positionL0"
        Me.no_positionL0.Size = New System.Drawing.Size(64, 34)
        Me.no_positionL0.TabIndex = 188
        Me.no_positionL0.Text = "1"
        Me.no_positionL0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.no_positionL0, "タック紙の印刷するパートを選択します。")
        '
        'bas_addLI
        '
        Me.bas_addLI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.bas_addLI.Cursor = System.Windows.Forms.Cursors.Help
        Me.bas_addLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bas_addLI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.bas_addLI.IntegralHeight = False
        Me.bas_addLI.ItemHeight = 12
        Me.bas_addLI.Items.AddRange(New Object() {"bas_addLI"})
        Me.bas_addLI.Location = New System.Drawing.Point(4, 432)
        Me.bas_addLI.Name = "bas_addLI"
        Me.bas_addLI.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.bas_addLI.Size = New System.Drawing.Size(462, 64)
        Me.bas_addLI.TabIndex = 257
        Me.ToolTip1.SetToolTip(Me.bas_addLI, "加算項目を選択します。")
        '
        'co_addLI
        '
        Me.co_addLI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.co_addLI.Cursor = System.Windows.Forms.Cursors.Help
        Me.co_addLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.co_addLI.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.co_addLI.IntegralHeight = False
        Me.co_addLI.ItemHeight = 12
        Me.co_addLI.Location = New System.Drawing.Point(4, 512)
        Me.co_addLI.Name = "co_addLI"
        Me.co_addLI.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.co_addLI.Size = New System.Drawing.Size(462, 88)
        Me.co_addLI.TabIndex = 255
        Me.ToolTip1.SetToolTip(Me.co_addLI, "加算項目を選択します。")
        '
        'commentT
        '
        Me.commentT.AcceptsReturn = True
        Me.commentT.BackColor = System.Drawing.SystemColors.Window
        Me.commentT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.commentT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.commentT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.commentT.Location = New System.Drawing.Point(274, 176)
        Me.commentT.MaxLength = 48
        Me.commentT.Multiline = True
        Me.commentT.Name = "commentT"
        Me.commentT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.commentT.Size = New System.Drawing.Size(402, 48)
        Me.commentT.TabIndex = 218
        Me.ToolTip1.SetToolTip(Me.commentT, "変更後Enterキーで保存")
        '
        'MainMenu1
        '
        Me.MainMenu1.AutoSize = False
        Me.MainMenu1.BackColor = System.Drawing.Color.LightGray
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.insuM, Me.queryM, Me.receM, Me.dataM, Me.setM, Me.mainteM, Me.QRcodeM})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Margin = New System.Windows.Forms.Padding(1)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Padding = New System.Windows.Forms.Padding(6, 1, 0, 1)
        Me.MainMenu1.Size = New System.Drawing.Size(1340, 20)
        Me.MainMenu1.TabIndex = 1
        '
        'insuM
        '
        Me.insuM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.insu_expectM, Me.dummy2M})
        Me.insuM.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insuM.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.insuM.Name = "insuM"
        Me.insuM.Size = New System.Drawing.Size(82, 18)
        Me.insuM.Text = "窓口処理(&M)"
        '
        'insu_expectM
        '
        Me.insu_expectM.Name = "insu_expectM"
        Me.insu_expectM.Size = New System.Drawing.Size(105, 22)
        Me.insu_expectM.Text = "Expect"
        '
        'dummy2M
        '
        Me.dummy2M.Name = "dummy2M"
        Me.dummy2M.Size = New System.Drawing.Size(102, 6)
        '
        'queryM
        '
        Me.queryM.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.queryM.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.queryM.Name = "queryM"
        Me.queryM.Size = New System.Drawing.Size(80, 18)
        Me.queryM.Text = "集計処理(&S)"
        '
        'receM
        '
        Me.receM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.rece_mainteM, Me.rece_meisaiM, Me.rece_seikyuM})
        Me.receM.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.receM.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.receM.Name = "receM"
        Me.receM.Size = New System.Drawing.Size(81, 18)
        Me.receM.Text = "請求処理(&R)"
        '
        'rece_mainteM
        '
        Me.rece_mainteM.Name = "rece_mainteM"
        Me.rece_mainteM.Size = New System.Drawing.Size(175, 22)
        Me.rece_mainteM.Text = "レセプトメンテナンス"
        '
        'rece_meisaiM
        '
        Me.rece_meisaiM.Name = "rece_meisaiM"
        Me.rece_meisaiM.Size = New System.Drawing.Size(175, 22)
        Me.rece_meisaiM.Text = "まとめとレセプト発行"
        '
        'rece_seikyuM
        '
        Me.rece_seikyuM.Name = "rece_seikyuM"
        Me.rece_seikyuM.Size = New System.Drawing.Size(175, 22)
        Me.rece_seikyuM.Text = "請求書"
        '
        'dataM
        '
        Me.dataM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.data_custM, Me.data_doctM, Me.dummy1M, Me.data_drugM})
        Me.dataM.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dataM.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.dataM.Name = "dataM"
        Me.dataM.Size = New System.Drawing.Size(90, 18)
        Me.dataM.Text = "データ処理(&D)"
        '
        'data_custM
        '
        Me.data_custM.Name = "data_custM"
        Me.data_custM.Size = New System.Drawing.Size(148, 22)
        Me.data_custM.Text = "患者"
        '
        'data_doctM
        '
        Me.data_doctM.Name = "data_doctM"
        Me.data_doctM.Size = New System.Drawing.Size(148, 22)
        Me.data_doctM.Text = "医師・医療機関"
        '
        'dummy1M
        '
        Me.dummy1M.Name = "dummy1M"
        Me.dummy1M.Size = New System.Drawing.Size(145, 6)
        '
        'data_drugM
        '
        Me.data_drugM.Name = "data_drugM"
        Me.data_drugM.Size = New System.Drawing.Size(148, 22)
        Me.data_drugM.Text = "医薬品"
        '
        'setM
        '
        Me.setM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.set_initialM, Me.set_youM, Me.set_dxM, Me.set_taiM, Me.set_netM, Me.set_vdM, Me.set_engM})
        Me.setM.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.setM.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.setM.Name = "setM"
        Me.setM.Size = New System.Drawing.Size(56, 18)
        Me.setM.Text = "設定(&E)"
        '
        'set_initialM
        '
        Me.set_initialM.Name = "set_initialM"
        Me.set_initialM.Size = New System.Drawing.Size(118, 22)
        Me.set_initialM.Text = "初期設定"
        '
        'set_youM
        '
        Me.set_youM.Name = "set_youM"
        Me.set_youM.Size = New System.Drawing.Size(118, 22)
        Me.set_youM.Text = "用法設定"
        '
        'set_dxM
        '
        Me.set_dxM.Name = "set_dxM"
        Me.set_dxM.Size = New System.Drawing.Size(118, 22)
        Me.set_dxM.Text = "ＤＸ設定"
        '
        'set_taiM
        '
        Me.set_taiM.Name = "set_taiM"
        Me.set_taiM.Size = New System.Drawing.Size(118, 22)
        Me.set_taiM.Text = "薬袋設定"
        '
        'set_netM
        '
        Me.set_netM.Name = "set_netM"
        Me.set_netM.Size = New System.Drawing.Size(118, 22)
        Me.set_netM.Text = "NET設定"
        '
        'set_vdM
        '
        Me.set_vdM.Name = "set_vdM"
        Me.set_vdM.Size = New System.Drawing.Size(118, 22)
        Me.set_vdM.Text = "VD設定"
        '
        'set_engM
        '
        Me.set_engM.Name = "set_engM"
        Me.set_engM.Size = New System.Drawing.Size(118, 22)
        Me.set_engM.Text = "英文設定"
        '
        'mainteM
        '
        Me.mainteM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mainte_drugM, Me.mainte_importM, Me.mainte_iniM, Me.mainte_backM, Me.mainte_rollbackM, Me.mainte_publicM})
        Me.mainteM.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mainteM.MergeAction = System.Windows.Forms.MergeAction.Remove
        Me.mainteM.Name = "mainteM"
        Me.mainteM.Size = New System.Drawing.Size(94, 18)
        Me.mainteM.Text = "メンテナンス(&F)"
        '
        'mainte_drugM
        '
        Me.mainte_drugM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mainte_drug_newM, Me.mainte_drug_updateM})
        Me.mainte_drugM.Name = "mainte_drugM"
        Me.mainte_drugM.Size = New System.Drawing.Size(238, 22)
        Me.mainte_drugM.Text = "医薬品"
        '
        'mainte_drug_newM
        '
        Me.mainte_drug_newM.Name = "mainte_drug_newM"
        Me.mainte_drug_newM.Size = New System.Drawing.Size(169, 22)
        Me.mainte_drug_newM.Text = "新薬価品インポート"
        '
        'mainte_drug_updateM
        '
        Me.mainte_drug_updateM.Name = "mainte_drug_updateM"
        Me.mainte_drug_updateM.Size = New System.Drawing.Size(169, 22)
        Me.mainte_drug_updateM.Text = "データ更新"
        '
        'mainte_importM
        '
        Me.mainte_importM.Name = "mainte_importM"
        Me.mainte_importM.Size = New System.Drawing.Size(238, 22)
        Me.mainte_importM.Text = "「調剤支援」へのデータインポート"
        '
        'mainte_iniM
        '
        Me.mainte_iniM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mainte_ini_M, Me.mainte_ini_dxM, Me.mainte_ini_taiM})
        Me.mainte_iniM.Name = "mainte_iniM"
        Me.mainte_iniM.Size = New System.Drawing.Size(238, 22)
        Me.mainte_iniM.Text = "設定の初期化"
        '
        'mainte_ini_M
        '
        Me.mainte_ini_M.Name = "mainte_ini_M"
        Me.mainte_ini_M.Size = New System.Drawing.Size(166, 22)
        Me.mainte_ini_M.Text = "初期設定の初期化"
        '
        'mainte_ini_dxM
        '
        Me.mainte_ini_dxM.Name = "mainte_ini_dxM"
        Me.mainte_ini_dxM.Size = New System.Drawing.Size(166, 22)
        Me.mainte_ini_dxM.Text = "DX設定の初期化"
        '
        'mainte_ini_taiM
        '
        Me.mainte_ini_taiM.Name = "mainte_ini_taiM"
        Me.mainte_ini_taiM.Size = New System.Drawing.Size(166, 22)
        Me.mainte_ini_taiM.Text = "薬袋設定の初期化"
        '
        'mainte_backM
        '
        Me.mainte_backM.Name = "mainte_backM"
        Me.mainte_backM.Size = New System.Drawing.Size(238, 22)
        Me.mainte_backM.Text = "データバックアップ"
        '
        'mainte_rollbackM
        '
        Me.mainte_rollbackM.Name = "mainte_rollbackM"
        Me.mainte_rollbackM.Size = New System.Drawing.Size(238, 22)
        Me.mainte_rollbackM.Text = "バックアップデータの復帰"
        '
        'mainte_publicM
        '
        Me.mainte_publicM.Name = "mainte_publicM"
        Me.mainte_publicM.Size = New System.Drawing.Size(238, 22)
        Me.mainte_publicM.Text = "公費マスタの編集"
        '
        'QRcodeM
        '
        Me.QRcodeM.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.QRcodeM.Name = "QRcodeM"
        Me.QRcodeM.Size = New System.Drawing.Size(85, 18)
        Me.QRcodeM.Text = "QRコード(F12)"
        '
        'preparePA
        '
        Me.preparePA.Controls.Add(Me.santei_yakuCH)
        Me.preparePA.Controls.Add(Me.generalB)
        Me.preparePA.Controls.Add(Me.Label13)
        Me.preparePA.Controls.Add(Me.enoughT)
        Me.preparePA.Controls.Add(Me.standardCB)
        Me.preparePA.Controls.Add(Me.pre_jyouB)
        Me.preparePA.Controls.Add(Me.pre_noteB)
        Me.preparePA.Controls.Add(Me.pre_accoB)
        Me.preparePA.Controls.Add(Me.pre_drugB)
        Me.preparePA.Controls.Add(Me.pre_custB)
        Me.preparePA.Controls.Add(Me.dateT)
        Me.preparePA.Controls.Add(Me.basis_addT)
        Me.preparePA.Controls.Add(Me.kouhiT16)
        Me.preparePA.Controls.Add(Me.kouhiT17)
        Me.preparePA.Controls.Add(Me.kouhiT18)
        Me.preparePA.Controls.Add(Me.kouhiT19)
        Me.preparePA.Controls.Add(Me.kouhiT12)
        Me.preparePA.Controls.Add(Me.kouhiT13)
        Me.preparePA.Controls.Add(Me.kouhiT14)
        Me.preparePA.Controls.Add(Me.kouhiT15)
        Me.preparePA.Controls.Add(Me.kouhiT8)
        Me.preparePA.Controls.Add(Me.kouhiT9)
        Me.preparePA.Controls.Add(Me.kouhiT10)
        Me.preparePA.Controls.Add(Me.kouhiT11)
        Me.preparePA.Controls.Add(Me.kouhiT4)
        Me.preparePA.Controls.Add(Me.kouhiT5)
        Me.preparePA.Controls.Add(Me.kouhiT6)
        Me.preparePA.Controls.Add(Me.kouhiT7)
        Me.preparePA.Controls.Add(Me.cons_depaCO)
        Me.preparePA.Controls.Add(Me.santei_consCH)
        Me.preparePA.Controls.Add(Me.santei_baseCH)
        Me.preparePA.Controls.Add(Me.cons_hospCO)
        Me.preparePA.Controls.Add(Me.custT0)
        Me.preparePA.Controls.Add(Me.kubunCO)
        Me.preparePA.Controls.Add(Me.yakuzaisiCO)
        Me.preparePA.Controls.Add(Me.m_receT)
        Me.preparePA.Controls.Add(Me.kouhiT3)
        Me.preparePA.Controls.Add(Me.kouhiT2)
        Me.preparePA.Controls.Add(Me.kouhiT1)
        Me.preparePA.Controls.Add(Me.kouhiT0)
        Me.preparePA.Controls.Add(Me.considerationT8)
        Me.preparePA.Controls.Add(Me.considerationT7)
        Me.preparePA.Controls.Add(Me.considerationT6)
        Me.preparePA.Controls.Add(Me.considerationT5)
        Me.preparePA.Controls.Add(Me.cons_sidouT)
        Me.preparePA.Controls.Add(Me.considerationT4)
        Me.preparePA.Controls.Add(Me.considerationT3)
        Me.preparePA.Controls.Add(Me.considerationT2)
        Me.preparePA.Controls.Add(Me.considerationT1)
        Me.preparePA.Controls.Add(Me.considerationT0)
        Me.preparePA.Controls.Add(Me.cons_co_dateT)
        Me.preparePA.Controls.Add(Me.cons_pr_dateT)
        Me.preparePA.Controls.Add(Me.cons_hospT0)
        Me.preparePA.Controls.Add(Me.cons_doctT)
        Me.preparePA.Controls.Add(Me.cons_idT)
        Me.preparePA.Controls.Add(Me.considerationL17)
        Me.preparePA.Controls.Add(Me.kouhiL6)
        Me.preparePA.Controls.Add(Me.kouhiL5)
        Me.preparePA.Controls.Add(Me.kouhiL4)
        Me.preparePA.Controls.Add(Me.kouhiL3)
        Me.preparePA.Controls.Add(Me.considerationL14)
        Me.preparePA.Controls.Add(Me.considerationL1)
        Me.preparePA.Controls.Add(Me.custL0)
        Me.preparePA.Controls.Add(Me.considerationL19)
        Me.preparePA.Controls.Add(Me.m_receL)
        Me.preparePA.Controls.Add(Me.kouhiL2)
        Me.preparePA.Controls.Add(Me.kouhiL1)
        Me.preparePA.Controls.Add(Me.kouhiL0)
        Me.preparePA.Controls.Add(Me.considerationL16)
        Me.preparePA.Controls.Add(Me.considerationL15)
        Me.preparePA.Controls.Add(Me.considerationL13)
        Me.preparePA.Controls.Add(Me.considerationL12)
        Me.preparePA.Controls.Add(Me.considerationL11)
        Me.preparePA.Controls.Add(Me.considerationL10)
        Me.preparePA.Controls.Add(Me.considerationL7)
        Me.preparePA.Controls.Add(Me.considerationL6)
        Me.preparePA.Controls.Add(Me.considerationL2)
        Me.preparePA.Controls.Add(Me.considerationL9)
        Me.preparePA.Controls.Add(Me.considerationL8)
        Me.preparePA.Controls.Add(Me.considerationL5)
        Me.preparePA.Controls.Add(Me.considerationL4)
        Me.preparePA.Controls.Add(Me.considerationL3)
        Me.preparePA.Controls.Add(Me.considerationL0)
        Me.preparePA.Controls.Add(Me.prepareDGV)
        Me.preparePA.Controls.Add(Me.prep_custPA)
        Me.preparePA.Controls.Add(Me.prep_drugPA)
        Me.preparePA.Controls.Add(Me.prep_accoPA)
        Me.preparePA.Controls.Add(Me.prep_notePA)
        Me.preparePA.Controls.Add(Me.prep_jyouPA)
        Me.preparePA.Location = New System.Drawing.Point(0, 40)
        Me.preparePA.Name = "preparePA"
        Me.preparePA.Size = New System.Drawing.Size(1340, 696)
        Me.preparePA.TabIndex = 2
        '
        'santei_yakuCH
        '
        Me.santei_yakuCH.BackColor = System.Drawing.SystemColors.Control
        Me.santei_yakuCH.Checked = True
        Me.santei_yakuCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.santei_yakuCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.santei_yakuCH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.santei_yakuCH.Location = New System.Drawing.Point(289, 98)
        Me.santei_yakuCH.Name = "santei_yakuCH"
        Me.santei_yakuCH.Size = New System.Drawing.Size(13, 15)
        Me.santei_yakuCH.TabIndex = 330
        Me.santei_yakuCH.Text = "Check1"
        Me.santei_yakuCH.UseVisualStyleBackColor = False
        '
        'generalB
        '
        Me.generalB.Location = New System.Drawing.Point(482, 246)
        Me.generalB.Name = "generalB"
        Me.generalB.Size = New System.Drawing.Size(57, 20)
        Me.generalB.TabIndex = 329
        Me.generalB.Text = "一般"
        Me.generalB.UseVisualStyleBackColor = True
        Me.generalB.Visible = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(272, 198)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 17)
        Me.Label13.TabIndex = 328
        Me.Label13.Text = "過不足金額"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'enoughT
        '
        Me.enoughT.AcceptsReturn = True
        Me.enoughT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.enoughT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.enoughT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.enoughT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.enoughT.Location = New System.Drawing.Point(350, 196)
        Me.enoughT.MaxLength = 0
        Me.enoughT.Name = "enoughT"
        Me.enoughT.Size = New System.Drawing.Size(126, 20)
        Me.enoughT.TabIndex = 327
        Me.enoughT.Text = "enoughT"
        Me.enoughT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'standardCB
        '
        Me.standardCB.AutoSize = True
        Me.standardCB.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.standardCB.Checked = True
        Me.standardCB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.standardCB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.standardCB.Location = New System.Drawing.Point(543, 248)
        Me.standardCB.Name = "standardCB"
        Me.standardCB.Size = New System.Drawing.Size(84, 16)
        Me.standardCB.TabIndex = 326
        Me.standardCB.Text = "同規格検索"
        Me.standardCB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.standardCB.UseVisualStyleBackColor = True
        '
        'pre_jyouB
        '
        Me.pre_jyouB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
    End Sub
End Class
