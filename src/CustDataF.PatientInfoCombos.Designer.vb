Partial Class CustDataF
    Inherits System.Windows.Forms.Form

    Friend WithEvents insu_syokuCO As System.Windows.Forms.ComboBox
    Friend WithEvents insu_custL27 As System.Windows.Forms.Label
    Friend WithEvents insu_custL2 As System.Windows.Forms.Label
    Friend WithEvents insu_custL1 As System.Windows.Forms.Label
    Friend WithEvents insu_custL24 As System.Windows.Forms.Label
    Friend WithEvents insu_custL23 As System.Windows.Forms.Label
    Friend WithEvents insu_custL7 As System.Windows.Forms.Label
    Friend WithEvents insu_custL31 As System.Windows.Forms.Label
    Friend WithEvents custFR7 As System.Windows.Forms.GroupBox
    Friend WithEvents custFR2 As System.Windows.Forms.GroupBox
    Friend WithEvents reki_printCH As System.Windows.Forms.CheckBox
    Friend WithEvents INdata3CO1 As System.Windows.Forms.ComboBox
    Friend WithEvents INdata2CO1 As System.Windows.Forms.ComboBox
    Friend WithEvents INdata1CO4 As System.Windows.Forms.ComboBox
    Friend WithEvents INdata1CO3 As System.Windows.Forms.ComboBox
    Friend WithEvents INdata1CO2 As System.Windows.Forms.ComboBox
    Friend WithEvents INdata1CO1 As System.Windows.Forms.ComboBox
    Friend WithEvents INdata3CO0 As System.Windows.Forms.ComboBox
    Friend WithEvents INdata2CO0 As System.Windows.Forms.ComboBox
    Friend WithEvents INdata1CO0 As System.Windows.Forms.ComboBox
    Friend WithEvents data_custT2 As System.Windows.Forms.TextBox
End Class
