Partial Class DX_yakutaiF
    Inherits System.Windows.Forms.Form

    Public WithEvents kihonT2 As System.Windows.Forms.TextBox
    Public WithEvents yakutaiL20 As System.Windows.Forms.Label
    Public WithEvents yakutaiL19 As System.Windows.Forms.Label
    Public WithEvents yakutaiL18 As System.Windows.Forms.Label
    Public WithEvents yakutaiL17 As System.Windows.Forms.Label
    Public WithEvents yakutaiL16 As System.Windows.Forms.Label
    Public WithEvents yakutaiL0 As System.Windows.Forms.Label
    Public WithEvents yakutaiL1 As System.Windows.Forms.Label
    Public WithEvents yakutaiL2 As System.Windows.Forms.Label
    Public WithEvents yakutaiL3 As System.Windows.Forms.Label
    Public WithEvents yakutaiL4 As System.Windows.Forms.Label
    Public WithEvents yakutaiL5 As System.Windows.Forms.Label
    Public WithEvents yakutaiL6 As System.Windows.Forms.Label
    Public WithEvents yakutaiL7 As System.Windows.Forms.Label
    Public WithEvents yakutaiL8 As System.Windows.Forms.Label
    Public WithEvents yakutaiL9 As System.Windows.Forms.Label
    Public WithEvents yakutaiL10 As System.Windows.Forms.Label
    Public WithEvents yakutaiL11 As System.Windows.Forms.Label
    Public WithEvents yakutaiL12 As System.Windows.Forms.Label
    Public WithEvents yakutaiL14 As System.Windows.Forms.Label
    Public WithEvents yakutaiL15 As System.Windows.Forms.Label
    Public WithEvents y_noL0 As System.Windows.Forms.Label

End Class
