Partial Class CustDataF
    Inherits System.Windows.Forms.Form

    Public WithEvents lo_NoCO As System.Windows.Forms.ComboBox
    Public WithEvents insu_custL28 As System.Windows.Forms.Label
    Public WithEvents insu_custL18 As System.Windows.Forms.Label
    Public WithEvents insu_custL19 As System.Windows.Forms.Label
    Public WithEvents insu_custL20 As System.Windows.Forms.Label
    Public WithEvents insu_custL21 As System.Windows.Forms.Label
    Public WithEvents insu_custL22 As System.Windows.Forms.Label
    Public WithEvents genmenB As System.Windows.Forms.Button
    Public WithEvents custFR6 As System.Windows.Forms.GroupBox
    Public WithEvents gen_kinT As System.Windows.Forms.TextBox
    Public WithEvents gen_wariT As System.Windows.Forms.TextBox
    Public WithEvents gen_NoT As System.Windows.Forms.TextBox
    Public WithEvents gen_kubunCO As System.Windows.Forms.ComboBox
    Public WithEvents genmenL3 As System.Windows.Forms.Label
    Public WithEvents genmenL2 As System.Windows.Forms.Label
    Public WithEvents genmenL1 As System.Windows.Forms.Label
    Public WithEvents genmenL0 As System.Windows.Forms.Label
    Public WithEvents custFR4 As System.Windows.Forms.GroupBox
    Public WithEvents pubClearB1 As System.Windows.Forms.Button
    Public WithEvents pub2_zyouT As System.Windows.Forms.TextBox
    Public WithEvents pub2_NoCO As System.Windows.Forms.ComboBox
    Public WithEvents pub2_zyukyuT As System.Windows.Forms.TextBox
    Public WithEvents pub2_futanT As System.Windows.Forms.TextBox
    Public WithEvents pub2_niniCH As System.Windows.Forms.CheckBox
    Public WithEvents insu_custL25 As System.Windows.Forms.Label
    Public WithEvents insu_custL12 As System.Windows.Forms.Label
    Public WithEvents insu_custL10 As System.Windows.Forms.Label
    Public WithEvents insu_custL29 As System.Windows.Forms.Label
    Public WithEvents custFR3 As System.Windows.Forms.GroupBox
    Public WithEvents pubClearB0 As System.Windows.Forms.Button
    Public WithEvents pub1_zyouT As System.Windows.Forms.TextBox
    Public WithEvents pub1_NoCO As System.Windows.Forms.ComboBox
    Public WithEvents pub1_zyukyuT As System.Windows.Forms.TextBox
    Public WithEvents pub1_futanT As System.Windows.Forms.TextBox
    Public WithEvents pub1_niniCH As System.Windows.Forms.CheckBox
    Public WithEvents insu_custL13 As System.Windows.Forms.Label
    Public WithEvents insu_custL4 As System.Windows.Forms.Label
    Public WithEvents insu_custL3 As System.Windows.Forms.Label
    Public WithEvents insu_custL26 As System.Windows.Forms.Label
    Public WithEvents custFR1 As System.Windows.Forms.GroupBox
    Public WithEvents insu_koufuT As System.Windows.Forms.TextBox
    Public WithEvents insu_bangouT As System.Windows.Forms.TextBox
    Public WithEvents insu_kigouCO As System.Windows.Forms.ComboBox
    Public WithEvents insu_noCO As System.Windows.Forms.ComboBox
End Class
