Partial Class PrescriptionF
    Inherits System.Windows.Forms.Form

    Public WithEvents doctPA As System.Windows.Forms.Panel
    Public WithEvents doctAllB As System.Windows.Forms.Button
    Public WithEvents hospAllB As System.Windows.Forms.Button
    Public WithEvents hospSeekB As System.Windows.Forms.Button
    Public WithEvents depaKamokuCO As System.Windows.Forms.ComboBox
    Public WithEvents doctSeekB As System.Windows.Forms.Button
    Public WithEvents hospClearB As System.Windows.Forms.Button
    Public WithEvents doctFuriT As System.Windows.Forms.TextBox
    Public WithEvents hospFuriT As System.Windows.Forms.TextBox
    Public WithEvents doctNameCO As System.Windows.Forms.ComboBox
    Public WithEvents hospNameCO As System.Windows.Forms.ComboBox
    Public WithEvents hospAddressT As System.Windows.Forms.TextBox
    Public WithEvents hospTelT As System.Windows.Forms.TextBox
    Public WithEvents itemL21 As System.Windows.Forms.Label
    Public WithEvents itemL20 As System.Windows.Forms.Label
    Public WithEvents itemL10 As System.Windows.Forms.Label
    Public WithEvents itemL11 As System.Windows.Forms.Label
    Public WithEvents itemL12 As System.Windows.Forms.Label
    Public WithEvents itemL13 As System.Windows.Forms.Label
    Public WithEvents custPA As System.Windows.Forms.Panel
    Public WithEvents custAllB As System.Windows.Forms.Button
    Public WithEvents custSeekB As System.Windows.Forms.Button
    Public WithEvents custClearB As System.Windows.Forms.Button
    Public WithEvents custNameCO As System.Windows.Forms.ComboBox
    Public WithEvents custBirthT As System.Windows.Forms.TextBox
    Public WithEvents distinctPA As System.Windows.Forms.Panel
    Public WithEvents custDistiT As System.Windows.Forms.TextBox
    Public WithEvents custDistiRB0 As System.Windows.Forms.RadioButton
    Public WithEvents custDistiRB1 As System.Windows.Forms.RadioButton
    Public WithEvents kubunPA As System.Windows.Forms.Panel
    Public WithEvents custKubunT As System.Windows.Forms.TextBox
    Public WithEvents custKubunRB1 As System.Windows.Forms.RadioButton
    Public WithEvents custKubunRB0 As System.Windows.Forms.RadioButton
    Public WithEvents itemL17 As System.Windows.Forms.Label
    Public WithEvents custKindCO As System.Windows.Forms.ComboBox
    Public WithEvents custFtanT As System.Windows.Forms.TextBox
    Public WithEvents custFuriT As System.Windows.Forms.TextBox
    Public WithEvents itemL19 As System.Windows.Forms.Label
    Public WithEvents itemL5 As System.Windows.Forms.Label
    Public WithEvents itemL6 As System.Windows.Forms.Label
    Public WithEvents itemL7 As System.Windows.Forms.Label
    Public WithEvents itemL8 As System.Windows.Forms.Label
    Public WithEvents itemL18 As System.Windows.Forms.Label
End Class
