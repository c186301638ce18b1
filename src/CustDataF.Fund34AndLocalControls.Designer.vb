Partial Class CustDataF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unlike the Friend buttons above, the fields from here on are Public. Code in other classes,
    ''' and even other assemblies, can read or replace them, so renaming or narrowing one can break
    ''' callers outside this form.
    ''' </summary>
    Public WithEvents customerPA As System.Windows.Forms.Panel
    Public WithEvents custFR8 As System.Windows.Forms.GroupBox
    Public WithEvents pubClearB3 As System.Windows.Forms.Button
    Public WithEvents pub4_niniCH As System.Windows.Forms.CheckBox
    Public WithEvents pub4_futanT As System.Windows.Forms.TextBox
    Public WithEvents pub4_zyukyuT As System.Windows.Forms.TextBox
    Public WithEvents pub4_NoCO As System.Windows.Forms.ComboBox
    Public WithEvents pub4_zyouT As System.Windows.Forms.TextBox
    Public WithEvents insu_custL43 As System.Windows.Forms.Label
    Public WithEvents insu_custL42 As System.Windows.Forms.Label
    Public WithEvents insu_custL41 As System.Windows.Forms.Label
    Public WithEvents insu_custL40 As System.Windows.Forms.Label
    Public WithEvents custFR5 As System.Windows.Forms.GroupBox
    Public WithEvents pubClearB2 As System.Windows.Forms.Button
    Public WithEvents pub3_niniCH As System.Windows.Forms.CheckBox
    Public WithEvents pub3_futanT As System.Windows.Forms.TextBox
    Public WithEvents pub3_zyukyuT As System.Windows.Forms.TextBox
    Public WithEvents pub3_NoCO As System.Windows.Forms.ComboBox
    Public WithEvents pub3_zyouT As System.Windows.Forms.TextBox
    Public WithEvents insu_custL39 As System.Windows.Forms.Label
    Public WithEvents insu_custL38 As System.Windows.Forms.Label
    Public WithEvents insu_custL37 As System.Windows.Forms.Label
    Public WithEvents insu_custL36 As System.Windows.Forms.Label
    Public WithEvents data_custT7 As System.Windows.Forms.TextBox
    Public WithEvents data_custT6 As System.Windows.Forms.TextBox
    Public WithEvents data_custT1 As System.Windows.Forms.TextBox
    Public WithEvents cust_hyouziB As System.Windows.Forms.Button
    Public WithEvents data_custT5 As System.Windows.Forms.TextBox
    Public WithEvents localFR As System.Windows.Forms.GroupBox
    Public WithEvents pubClearB4 As System.Windows.Forms.Button
    Public WithEvents lo_moziT As System.Windows.Forms.TextBox
    Public WithEvents lo_zyukyuT As System.Windows.Forms.TextBox
    Public WithEvents lo_futanT As System.Windows.Forms.TextBox
    Public WithEvents lo_zyougenT As System.Windows.Forms.TextBox
    Public WithEvents lo_kigouCO As System.Windows.Forms.ComboBox
End Class
