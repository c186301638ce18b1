Partial Class mainF
    Inherits System.Windows.Forms.Form

    Friend WithEvents you_updateB As System.Windows.Forms.Button
    Friend WithEvents zai_delB As System.Windows.Forms.Button
    Friend WithEvents dr_dataB As System.Windows.Forms.Button
    Friend WithEvents sougoB As System.Windows.Forms.Button
    Friend WithEvents dr_seibunB As System.Windows.Forms.Button
    Friend WithEvents dr_sameB As System.Windows.Forms.Button
    Friend WithEvents dr_saiyouB As System.Windows.Forms.Button
    Public WithEvents dr_add_decisionB As System.Windows.Forms.Button
    Public WithEvents dr_addLI As System.Windows.Forms.ListBox
    Public WithEvents dr_add_readB As System.Windows.Forms.Button
    Public WithEvents midasiL1 As System.Windows.Forms.Label
    Public WithEvents dr_add_editT As System.Windows.Forms.TextBox
    Public WithEvents cons_drugCO0 As System.Windows.Forms.ComboBox
    Public WithEvents drugFR As System.Windows.Forms.GroupBox
    Public WithEvents drugseekOP0 As System.Windows.Forms.RadioButton
    Public WithEvents drugseekOP1 As System.Windows.Forms.RadioButton
    Public WithEvents cons_drugCO1 As System.Windows.Forms.ComboBox
    Public WithEvents cons_drugCO2 As System.Windows.Forms.ComboBox
    Public WithEvents futanFR As System.Windows.Forms.GroupBox
    Public WithEvents futanCH4 As System.Windows.Forms.CheckBox
    Public WithEvents futanCH3 As System.Windows.Forms.CheckBox
    Public WithEvents futanCH2 As System.Windows.Forms.CheckBox
    Public WithEvents futanCH1 As System.Windows.Forms.CheckBox
    Public WithEvents futanCH0 As System.Windows.Forms.CheckBox
    Public WithEvents youhouFR As System.Windows.Forms.GroupBox
    Public WithEvents youhouOP5 As System.Windows.Forms.RadioButton
    Public WithEvents youhouOP4 As System.Windows.Forms.RadioButton
    Public WithEvents youhouOP3 As System.Windows.Forms.RadioButton
    Public WithEvents youhouOP2 As System.Windows.Forms.RadioButton
    Public WithEvents youhouOP1 As System.Windows.Forms.RadioButton
    Public WithEvents youhouOP0 As System.Windows.Forms.RadioButton
    Public WithEvents cons_dr_zaiCO As System.Windows.Forms.ComboBox
    Public WithEvents cons_dr_suuT As System.Windows.Forms.TextBox
    Public WithEvents cons_dr_youhouT As System.Windows.Forms.TextBox
    Public WithEvents cons_dr_bunT As System.Windows.Forms.TextBox
    Public WithEvents cons_dr_ryouT As System.Windows.Forms.TextBox
    Public WithEvents rikikaT As System.Windows.Forms.TextBox
    Public WithEvents cons_drL0 As System.Windows.Forms.Label
    Public WithEvents cons_drL1 As System.Windows.Forms.Label
    Public WithEvents cons_drL2 As System.Windows.Forms.Label
    Public WithEvents cons_drL3 As System.Windows.Forms.Label
    Public WithEvents drug_kosuuL As System.Windows.Forms.Label
End Class
