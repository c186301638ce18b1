<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DX_iniF
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form は dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents print_baiT4 As System.Windows.Forms.TextBox
	Public WithEvents print_baiT3 As System.Windows.Forms.TextBox
	Public WithEvents print_baiT2 As System.Windows.Forms.TextBox
	Public WithEvents print_baiT1 As System.Windows.Forms.TextBox
	Public WithEvents print_baiT0 As System.Windows.Forms.TextBox
	Public WithEvents stock_fileT As System.Windows.Forms.TextBox
	Public WithEvents printerT4 As System.Windows.Forms.TextBox
	Public WithEvents cu_buttonOP3 As System.Windows.Forms.RadioButton
    Public WithEvents cu_buttonOP2 As System.Windows.Forms.RadioButton
    Public WithEvents cu_buttonOP1 As System.Windows.Forms.RadioButton
    Public WithEvents cu_buttonOP0 As System.Windows.Forms.RadioButton
    Public WithEvents Frame3 As System.Windows.Forms.GroupBox
    Public WithEvents printerT3 As System.Windows.Forms.TextBox
    Public WithEvents printerT2 As System.Windows.Forms.TextBox
    Public WithEvents custT As System.Windows.Forms.TextBox
    Public WithEvents printerT1 As System.Windows.Forms.TextBox
    Public WithEvents printerT0 As System.Windows.Forms.TextBox
    Public WithEvents printer_drLI As System.Windows.Forms.ListBox
    Public WithEvents yakuzaisiT5 As System.Windows.Forms.TextBox
    Public WithEvents yakuzaisiT4 As System.Windows.Forms.TextBox
    Public WithEvents yakuzaisiT3 As System.Windows.Forms.TextBox
    Public WithEvents yakuzaisiT2 As System.Windows.Forms.TextBox
    Public WithEvents yakuzaisiT1 As System.Windows.Forms.TextBox
    Public WithEvents yakuzaisiT0 As System.Windows.Forms.TextBox
    Public WithEvents rekiCH As System.Windows.Forms.CheckBox
    Public WithEvents set_closeC As System.Windows.Forms.Button
    Public WithEvents reki_hyouCH As System.Windows.Forms.CheckBox
    Public d_dirCDOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents syokiL20 As System.Windows.Forms.Label
    Public WithEvents syokiL25 As System.Windows.Forms.Label
    Public WithEvents syokiL19 As System.Windows.Forms.Label
    Public WithEvents syokiL17 As System.Windows.Forms.Label
    Public WithEvents syokiL24 As System.Windows.Forms.Label
    Public WithEvents syokiL23 As System.Windows.Forms.Label
    Public WithEvents syokiL22 As System.Windows.Forms.Label
    Public WithEvents syokiL18 As System.Windows.Forms.Label
    Public WithEvents syokiL16 As System.Windows.Forms.Label
    Public WithEvents activ_prL As System.Windows.Forms.Label
    Public WithEvents baseL21 As System.Windows.Forms.Label
    Public WithEvents baseL22 As System.Windows.Forms.Label
    Public WithEvents syokiL6 As System.Windows.Forms.Label
    Public WithEvents syokiL5 As System.Windows.Forms.Label
    Public WithEvents syokiL4 As System.Windows.Forms.Label
    Public WithEvents syokiL3 As System.Windows.Forms.Label
    Public WithEvents syokiL2 As System.Windows.Forms.Label
    Public WithEvents syokiL1 As System.Windows.Forms.Label
    Public WithEvents syokiL0 As System.Windows.Forms.Label
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_iniF))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.print_baiT4 = New System.Windows.Forms.TextBox
        Me.print_baiT3 = New System.Windows.Forms.TextBox
        Me.print_baiT2 = New System.Windows.Forms.TextBox
        Me.print_baiT1 = New System.Windows.Forms.TextBox
        Me.print_baiT0 = New System.Windows.Forms.TextBox
        Me.stock_fileT = New System.Windows.Forms.TextBox
        Me.printerT4 = New System.Windows.Forms.TextBox
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.cu_buttonOP3 = New System.Windows.Forms.RadioButton
        Me.cu_buttonOP2 = New System.Windows.Forms.RadioButton
        Me.cu_buttonOP1 = New System.Windows.Forms.RadioButton
        Me.cu_buttonOP0 = New System.Windows.Forms.RadioButton
        Me.printerT3 = New System.Windows.Forms.TextBox
        Me.printerT2 = New System.Windows.Forms.TextBox
        Me.custT = New System.Windows.Forms.TextBox
        Me.printerT1 = New System.Windows.Forms.TextBox
        Me.printerT0 = New System.Windows.Forms.TextBox
        Me.printer_drLI = New System.Windows.Forms.ListBox
        Me.yakuzaisiT5 = New System.Windows.Forms.TextBox
        Me.yakuzaisiT4 = New System.Windows.Forms.TextBox
        Me.yakuzaisiT3 = New System.Windows.Forms.TextBox
        Me.yakuzaisiT2 = New System.Windows.Forms.TextBox
        Me.yakuzaisiT1 = New System.Windows.Forms.TextBox
        Me.yakuzaisiT0 = New System.Windows.Forms.TextBox
        Me.rekiCH = New System.Windows.Forms.CheckBox
        Me.set_closeC = New System.Windows.Forms.Button
        Me.reki_hyouCH = New System.Windows.Forms.CheckBox
        Me.d_dirCDOpen = New System.Windows.Forms.OpenFileDialog
        Me.syokiL20 = New System.Windows.Forms.Label
        Me.syokiL25 = New System.Windows.Forms.Label
        Me.syokiL19 = New System.Windows.Forms.Label
        Me.syokiL17 = New System.Windows.Forms.Label
        Me.syokiL24 = New System.Windows.Forms.Label
        Me.syokiL23 = New System.Windows.Forms.Label
        Me.syokiL22 = New System.Windows.Forms.Label
        Me.syokiL18 = New System.Windows.Forms.Label
        Me.syokiL16 = New System.Windows.Forms.Label
        Me.activ_prL = New System.Windows.Forms.Label
        Me.baseL21 = New System.Windows.Forms.Label
        Me.baseL22 = New System.Windows.Forms.Label
        Me.syokiL6 = New System.Windows.Forms.Label
        Me.syokiL5 = New System.Windows.Forms.Label
        Me.syokiL4 = New System.Windows.Forms.Label
        Me.syokiL3 = New System.Windows.Forms.Label
        Me.syokiL2 = New System.Windows.Forms.Label
        Me.syokiL1 = New System.Windows.Forms.Label
        Me.syokiL0 = New System.Windows.Forms.Label
        Me.Frame3.SuspendLayout()
        Me.SuspendLayout()
        '
        'print_baiT4
        '
        Me.print_baiT4.AcceptsReturn = True
        Me.print_baiT4.BackColor = System.Drawing.SystemColors.Window
        Me.print_baiT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.print_baiT4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.print_baiT4.Location = New System.Drawing.Point(672, 126)
        Me.print_baiT4.MaxLength = 0
        Me.print_baiT4.Name = "print_baiT4"
        Me.print_baiT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.print_baiT4.Size = New System.Drawing.Size(35, 19)
        Me.print_baiT4.TabIndex = 89
        Me.print_baiT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'print_baiT3
        '
        Me.print_baiT3.AcceptsReturn = True
        Me.print_baiT3.BackColor = System.Drawing.SystemColors.Window
        Me.print_baiT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.print_baiT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.print_baiT3.Location = New System.Drawing.Point(672, 107)
        Me.print_baiT3.MaxLength = 0
        Me.print_baiT3.Name = "print_baiT3"
        Me.print_baiT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.print_baiT3.Size = New System.Drawing.Size(35, 19)
        Me.print_baiT3.TabIndex = 88
        Me.print_baiT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'print_baiT2
        '
        Me.print_baiT2.AcceptsReturn = True
        Me.print_baiT2.BackColor = System.Drawing.SystemColors.Window
        Me.print_baiT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.print_baiT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.print_baiT2.Location = New System.Drawing.Point(672, 88)
        Me.print_baiT2.MaxLength = 0
        Me.print_baiT2.Name = "print_baiT2"
        Me.print_baiT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.print_baiT2.Size = New System.Drawing.Size(35, 19)
        Me.print_baiT2.TabIndex = 87
        Me.print_baiT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'print_baiT1
        '
        Me.print_baiT1.AcceptsReturn = True
        Me.print_baiT1.BackColor = System.Drawing.SystemColors.Window
        Me.print_baiT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.print_baiT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.print_baiT1.Location = New System.Drawing.Point(672, 69)
        Me.print_baiT1.MaxLength = 0
        Me.print_baiT1.Name = "print_baiT1"
        Me.print_baiT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.print_baiT1.Size = New System.Drawing.Size(35, 19)
        Me.print_baiT1.TabIndex = 86
        Me.print_baiT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.print_baiT1.Visible = False
        '
        'print_baiT0
        '
        Me.print_baiT0.AcceptsReturn = True
        Me.print_baiT0.BackColor = System.Drawing.SystemColors.Window
        Me.print_baiT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.print_baiT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.print_baiT0.Location = New System.Drawing.Point(672, 50)
        Me.print_baiT0.MaxLength = 0
        Me.print_baiT0.Name = "print_baiT0"
        Me.print_baiT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.print_baiT0.Size = New System.Drawing.Size(35, 19)
        Me.print_baiT0.TabIndex = 85
        Me.print_baiT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'stock_fileT
        '
        Me.stock_fileT.AcceptsReturn = True
        Me.stock_fileT.BackColor = System.Drawing.SystemColors.Window
        Me.stock_fileT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.stock_fileT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.stock_fileT.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.stock_fileT.Location = New System.Drawing.Point(302, 150)
        Me.stock_fileT.MaxLength = 0
        Me.stock_fileT.Name = "stock_fileT"
        Me.stock_fileT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.stock_fileT.Size = New System.Drawing.Size(406, 19)
        Me.stock_fileT.TabIndex = 82
        '
        'printerT4
        '
        Me.printerT4.AcceptsReturn = True
        Me.printerT4.BackColor = System.Drawing.SystemColors.Window
        Me.printerT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.printerT4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printerT4.Location = New System.Drawing.Point(434, 126)
        Me.printerT4.MaxLength = 0
        Me.printerT4.Name = "printerT4"
        Me.printerT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printerT4.Size = New System.Drawing.Size(235, 19)
        Me.printerT4.TabIndex = 80
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me.cu_buttonOP3)
        Me.Frame3.Controls.Add(Me.cu_buttonOP2)
        Me.Frame3.Controls.Add(Me.cu_buttonOP1)
        Me.Frame3.Controls.Add(Me.cu_buttonOP0)
        Me.Frame3.ForeColor = System.Drawing.Color.Yellow
        Me.Frame3.Location = New System.Drawing.Point(4, 152)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(157, 77)
        Me.Frame3.TabIndex = 75
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "患者情報ボタン表示位置"
        '
        'cu_buttonOP3
        '
        Me.cu_buttonOP3.BackColor = System.Drawing.Color.Transparent
        Me.cu_buttonOP3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_buttonOP3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cu_buttonOP3.Location = New System.Drawing.Point(76, 48)
        Me.cu_buttonOP3.Name = "cu_buttonOP3"
        Me.cu_buttonOP3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cu_buttonOP3.Size = New System.Drawing.Size(71, 19)
        Me.cu_buttonOP3.TabIndex = 79
        Me.cu_buttonOP3.TabStop = True
        Me.cu_buttonOP3.Text = "非表示"
        Me.cu_buttonOP3.UseVisualStyleBackColor = False
        '
        'cu_buttonOP2
        '
        Me.cu_buttonOP2.BackColor = System.Drawing.Color.Transparent
        Me.cu_buttonOP2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_buttonOP2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cu_buttonOP2.Location = New System.Drawing.Point(76, 22)
        Me.cu_buttonOP2.Name = "cu_buttonOP2"
        Me.cu_buttonOP2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cu_buttonOP2.Size = New System.Drawing.Size(47, 19)
        Me.cu_buttonOP2.TabIndex = 78
        Me.cu_buttonOP2.TabStop = True
        Me.cu_buttonOP2.Text = "左上"
        Me.cu_buttonOP2.UseVisualStyleBackColor = False
        '
        'cu_buttonOP1
        '
        Me.cu_buttonOP1.BackColor = System.Drawing.Color.Transparent
        Me.cu_buttonOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_buttonOP1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cu_buttonOP1.Location = New System.Drawing.Point(14, 48)
        Me.cu_buttonOP1.Name = "cu_buttonOP1"
        Me.cu_buttonOP1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cu_buttonOP1.Size = New System.Drawing.Size(63, 19)
        Me.cu_buttonOP1.TabIndex = 77
        Me.cu_buttonOP1.TabStop = True
        Me.cu_buttonOP1.Text = "中央上"
        Me.cu_buttonOP1.UseVisualStyleBackColor = False
        '
        'cu_buttonOP0
        '
        Me.cu_buttonOP0.BackColor = System.Drawing.Color.Transparent
        Me.cu_buttonOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cu_buttonOP0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cu_buttonOP0.Location = New System.Drawing.Point(14, 22)
        Me.cu_buttonOP0.Name = "cu_buttonOP0"
        Me.cu_buttonOP0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cu_buttonOP0.Size = New System.Drawing.Size(47, 19)
        Me.cu_buttonOP0.TabIndex = 76
        Me.cu_buttonOP0.TabStop = True
        Me.cu_buttonOP0.Text = "右上"
        Me.cu_buttonOP0.UseVisualStyleBackColor = False
        '
        'printerT3
        '
        Me.printerT3.AcceptsReturn = True
        Me.printerT3.BackColor = System.Drawing.SystemColors.Window
        Me.printerT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.printerT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printerT3.Location = New System.Drawing.Point(434, 107)
        Me.printerT3.MaxLength = 0
        Me.printerT3.Name = "printerT3"
        Me.printerT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printerT3.Size = New System.Drawing.Size(235, 19)
        Me.printerT3.TabIndex = 74
        '
        'printerT2
        '
        Me.printerT2.AcceptsReturn = True
        Me.printerT2.BackColor = System.Drawing.SystemColors.Window
        Me.printerT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.printerT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printerT2.Location = New System.Drawing.Point(434, 88)
        Me.printerT2.MaxLength = 0
        Me.printerT2.Name = "printerT2"
        Me.printerT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printerT2.Size = New System.Drawing.Size(235, 19)
        Me.printerT2.TabIndex = 72
        '
        'custT
        '
        Me.custT.AcceptsReturn = True
        Me.custT.BackColor = System.Drawing.SystemColors.Window
        Me.custT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.custT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.custT.Location = New System.Drawing.Point(482, 178)
        Me.custT.MaxLength = 0
        Me.custT.Name = "custT"
        Me.custT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.custT.Size = New System.Drawing.Size(31, 19)
        Me.custT.TabIndex = 53
        '
        'printerT1
        '
        Me.printerT1.AcceptsReturn = True
        Me.printerT1.BackColor = System.Drawing.SystemColors.Window
        Me.printerT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.printerT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printerT1.Location = New System.Drawing.Point(434, 69)
        Me.printerT1.MaxLength = 0
        Me.printerT1.Name = "printerT1"
        Me.printerT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printerT1.Size = New System.Drawing.Size(235, 19)
        Me.printerT1.TabIndex = 24
        '
        'printerT0
        '
        Me.printerT0.AcceptsReturn = True
        Me.printerT0.BackColor = System.Drawing.SystemColors.Window
        Me.printerT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.printerT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printerT0.Location = New System.Drawing.Point(434, 50)
        Me.printerT0.MaxLength = 0
        Me.printerT0.Name = "printerT0"
        Me.printerT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printerT0.Size = New System.Drawing.Size(235, 19)
        Me.printerT0.TabIndex = 23
        '
        'printer_drLI
        '
        Me.printer_drLI.BackColor = System.Drawing.SystemColors.Window
        Me.printer_drLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.printer_drLI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.printer_drLI.ItemHeight = 12
        Me.printer_drLI.Location = New System.Drawing.Point(96, 50)
        Me.printer_drLI.Name = "printer_drLI"
        Me.printer_drLI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printer_drLI.Size = New System.Drawing.Size(265, 76)
        Me.printer_drLI.TabIndex = 19
        '
        'yakuzaisiT5
        '
        Me.yakuzaisiT5.AcceptsReturn = True
        Me.yakuzaisiT5.BackColor = System.Drawing.SystemColors.Window
        Me.yakuzaisiT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuzaisiT5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuzaisiT5.Location = New System.Drawing.Point(624, 10)
        Me.yakuzaisiT5.MaxLength = 0
        Me.yakuzaisiT5.Name = "yakuzaisiT5"
        Me.yakuzaisiT5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuzaisiT5.Size = New System.Drawing.Size(89, 19)
        Me.yakuzaisiT5.TabIndex = 16
        '
        'yakuzaisiT4
        '
        Me.yakuzaisiT4.AcceptsReturn = True
        Me.yakuzaisiT4.BackColor = System.Drawing.SystemColors.Window
        Me.yakuzaisiT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuzaisiT4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuzaisiT4.Location = New System.Drawing.Point(518, 10)
        Me.yakuzaisiT4.MaxLength = 0
        Me.yakuzaisiT4.Name = "yakuzaisiT4"
        Me.yakuzaisiT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuzaisiT4.Size = New System.Drawing.Size(89, 19)
        Me.yakuzaisiT4.TabIndex = 14
        '
        'yakuzaisiT3
        '
        Me.yakuzaisiT3.AcceptsReturn = True
        Me.yakuzaisiT3.BackColor = System.Drawing.SystemColors.Window
        Me.yakuzaisiT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuzaisiT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuzaisiT3.Location = New System.Drawing.Point(410, 10)
        Me.yakuzaisiT3.MaxLength = 0
        Me.yakuzaisiT3.Name = "yakuzaisiT3"
        Me.yakuzaisiT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuzaisiT3.Size = New System.Drawing.Size(89, 19)
        Me.yakuzaisiT3.TabIndex = 12
        '
        'yakuzaisiT2
        '
        Me.yakuzaisiT2.AcceptsReturn = True
        Me.yakuzaisiT2.BackColor = System.Drawing.SystemColors.Window
        Me.yakuzaisiT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuzaisiT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuzaisiT2.Location = New System.Drawing.Point(302, 10)
        Me.yakuzaisiT2.MaxLength = 0
        Me.yakuzaisiT2.Name = "yakuzaisiT2"
        Me.yakuzaisiT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuzaisiT2.Size = New System.Drawing.Size(89, 19)
        Me.yakuzaisiT2.TabIndex = 10
        '
        'yakuzaisiT1
        '
        Me.yakuzaisiT1.AcceptsReturn = True
        Me.yakuzaisiT1.BackColor = System.Drawing.SystemColors.Window
        Me.yakuzaisiT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuzaisiT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuzaisiT1.Location = New System.Drawing.Point(194, 10)
        Me.yakuzaisiT1.MaxLength = 0
        Me.yakuzaisiT1.Name = "yakuzaisiT1"
        Me.yakuzaisiT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuzaisiT1.Size = New System.Drawing.Size(89, 19)
        Me.yakuzaisiT1.TabIndex = 8
        '
        'yakuzaisiT0
        '
        Me.yakuzaisiT0.AcceptsReturn = True
        Me.yakuzaisiT0.BackColor = System.Drawing.SystemColors.Window
        Me.yakuzaisiT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuzaisiT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.yakuzaisiT0.Location = New System.Drawing.Point(84, 10)
        Me.yakuzaisiT0.MaxLength = 0
        Me.yakuzaisiT0.Name = "yakuzaisiT0"
        Me.yakuzaisiT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuzaisiT0.Size = New System.Drawing.Size(89, 19)
        Me.yakuzaisiT0.TabIndex = 6
        Me.yakuzaisiT0.Text = "yakuzaisiT"
        '
        'rekiCH
        '
        Me.rekiCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.rekiCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rekiCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.rekiCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rekiCH.Location = New System.Drawing.Point(208, 208)
        Me.rekiCH.Name = "rekiCH"
        Me.rekiCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rekiCH.Size = New System.Drawing.Size(107, 18)
        Me.rekiCH.TabIndex = 5
        Me.rekiCH.Text = "薬歴カラー印刷"
        Me.rekiCH.UseVisualStyleBackColor = False
        '
        'set_closeC
        '
        Me.set_closeC.BackColor = System.Drawing.SystemColors.Control
        Me.set_closeC.Cursor = System.Windows.Forms.Cursors.Default
        Me.set_closeC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.set_closeC.Location = New System.Drawing.Point(606, 194)
        Me.set_closeC.Name = "set_closeC"
        Me.set_closeC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.set_closeC.Size = New System.Drawing.Size(103, 28)
        Me.set_closeC.TabIndex = 4
        Me.set_closeC.Text = "設定終了"
        Me.set_closeC.UseVisualStyleBackColor = False
        '
        'reki_hyouCH
        '
        Me.reki_hyouCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.reki_hyouCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.reki_hyouCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.reki_hyouCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.reki_hyouCH.Location = New System.Drawing.Point(184, 180)
        Me.reki_hyouCH.Name = "reki_hyouCH"
        Me.reki_hyouCH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.reki_hyouCH.Size = New System.Drawing.Size(131, 18)
        Me.reki_hyouCH.TabIndex = 3
        Me.reki_hyouCH.Text = "薬歴表紙カラー印刷"
        Me.reki_hyouCH.UseVisualStyleBackColor = False
        '
        'syokiL20
        '
        Me.syokiL20.BackColor = System.Drawing.Color.Transparent
        Me.syokiL20.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL20.ForeColor = System.Drawing.Color.Yellow
        Me.syokiL20.Location = New System.Drawing.Point(672, 34)
        Me.syokiL20.Name = "syokiL20"
        Me.syokiL20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL20.Size = New System.Drawing.Size(33, 15)
        Me.syokiL20.TabIndex = 84
        Me.syokiL20.Text = "倍率"
        '
        'syokiL25
        '
        Me.syokiL25.BackColor = System.Drawing.Color.Transparent
        Me.syokiL25.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL25.ForeColor = System.Drawing.Color.Yellow
        Me.syokiL25.Location = New System.Drawing.Point(170, 152)
        Me.syokiL25.Name = "syokiL25"
        Me.syokiL25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL25.Size = New System.Drawing.Size(129, 14)
        Me.syokiL25.TabIndex = 83
        Me.syokiL25.Text = "在庫データベースファイル"
        Me.syokiL25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL19
        '
        Me.syokiL19.BackColor = System.Drawing.Color.Transparent
        Me.syokiL19.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL19.Location = New System.Drawing.Point(370, 126)
        Me.syokiL19.Name = "syokiL19"
        Me.syokiL19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL19.Size = New System.Drawing.Size(57, 15)
        Me.syokiL19.TabIndex = 81
        Me.syokiL19.Text = "薬歴簿"
        Me.syokiL19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL17
        '
        Me.syokiL17.BackColor = System.Drawing.Color.Transparent
        Me.syokiL17.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL17.Location = New System.Drawing.Point(370, 107)
        Me.syokiL17.Name = "syokiL17"
        Me.syokiL17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL17.Size = New System.Drawing.Size(57, 15)
        Me.syokiL17.TabIndex = 73
        Me.syokiL17.Text = "領収書"
        Me.syokiL17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL24
        '
        Me.syokiL24.BackColor = System.Drawing.Color.Transparent
        Me.syokiL24.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL24.Location = New System.Drawing.Point(370, 88)
        Me.syokiL24.Name = "syokiL24"
        Me.syokiL24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL24.Size = New System.Drawing.Size(57, 15)
        Me.syokiL24.TabIndex = 71
        Me.syokiL24.Text = "調剤録"
        Me.syokiL24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL23
        '
        Me.syokiL23.BackColor = System.Drawing.Color.Transparent
        Me.syokiL23.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL23.Location = New System.Drawing.Point(370, 69)
        Me.syokiL23.Name = "syokiL23"
        Me.syokiL23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL23.Size = New System.Drawing.Size(57, 15)
        Me.syokiL23.TabIndex = 70
        Me.syokiL23.Text = "手帳用"
        Me.syokiL23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL22
        '
        Me.syokiL22.BackColor = System.Drawing.Color.Transparent
        Me.syokiL22.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL22.Location = New System.Drawing.Point(370, 50)
        Me.syokiL22.Name = "syokiL22"
        Me.syokiL22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL22.Size = New System.Drawing.Size(57, 15)
        Me.syokiL22.TabIndex = 69
        Me.syokiL22.Text = "薬剤情報"
        Me.syokiL22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL18
        '
        Me.syokiL18.BackColor = System.Drawing.Color.Transparent
        Me.syokiL18.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL18.Location = New System.Drawing.Point(332, 180)
        Me.syokiL18.Name = "syokiL18"
        Me.syokiL18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL18.Size = New System.Drawing.Size(145, 15)
        Me.syokiL18.TabIndex = 52
        Me.syokiL18.Text = "患者情報の処方表示数"
        Me.syokiL18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL16
        '
        Me.syokiL16.BackColor = System.Drawing.Color.Transparent
        Me.syokiL16.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL16.ForeColor = System.Drawing.Color.Yellow
        Me.syokiL16.Location = New System.Drawing.Point(508, 34)
        Me.syokiL16.Name = "syokiL16"
        Me.syokiL16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL16.Size = New System.Drawing.Size(69, 15)
        Me.syokiL16.TabIndex = 25
        Me.syokiL16.Text = "印刷プリンタ"
        '
        'activ_prL
        '
        Me.activ_prL.BackColor = System.Drawing.Color.Transparent
        Me.activ_prL.Cursor = System.Windows.Forms.Cursors.Default
        Me.activ_prL.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.activ_prL.ForeColor = System.Drawing.Color.Red
        Me.activ_prL.Location = New System.Drawing.Point(96, 128)
        Me.activ_prL.Name = "activ_prL"
        Me.activ_prL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.activ_prL.Size = New System.Drawing.Size(265, 15)
        Me.activ_prL.TabIndex = 22
        Me.activ_prL.Text = "activ_prL"
        '
        'baseL21
        '
        Me.baseL21.BackColor = System.Drawing.Color.Transparent
        Me.baseL21.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseL21.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.baseL21.ForeColor = System.Drawing.Color.Yellow
        Me.baseL21.Location = New System.Drawing.Point(4, 128)
        Me.baseL21.Name = "baseL21"
        Me.baseL21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.baseL21.Size = New System.Drawing.Size(85, 15)
        Me.baseL21.TabIndex = 21
        Me.baseL21.Text = "通常使うプリンタ"
        Me.baseL21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'baseL22
        '
        Me.baseL22.BackColor = System.Drawing.Color.Transparent
        Me.baseL22.Cursor = System.Windows.Forms.Cursors.Default
        Me.baseL22.ForeColor = System.Drawing.Color.Yellow
        Me.baseL22.Location = New System.Drawing.Point(2, 52)
        Me.baseL22.Name = "baseL22"
        Me.baseL22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.baseL22.Size = New System.Drawing.Size(89, 15)
        Me.baseL22.TabIndex = 20
        Me.baseL22.Text = "すべてのプリンタ"
        Me.baseL22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'syokiL6
        '
        Me.syokiL6.BackColor = System.Drawing.Color.Transparent
        Me.syokiL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL6.Location = New System.Drawing.Point(614, 10)
        Me.syokiL6.Name = "syokiL6"
        Me.syokiL6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL6.Size = New System.Drawing.Size(9, 15)
        Me.syokiL6.TabIndex = 17
        Me.syokiL6.Text = "6."
        '
        'syokiL5
        '
        Me.syokiL5.BackColor = System.Drawing.Color.Transparent
        Me.syokiL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL5.Location = New System.Drawing.Point(508, 10)
        Me.syokiL5.Name = "syokiL5"
        Me.syokiL5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL5.Size = New System.Drawing.Size(9, 15)
        Me.syokiL5.TabIndex = 15
        Me.syokiL5.Text = "5."
        '
        'syokiL4
        '
        Me.syokiL4.BackColor = System.Drawing.Color.Transparent
        Me.syokiL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL4.Location = New System.Drawing.Point(400, 10)
        Me.syokiL4.Name = "syokiL4"
        Me.syokiL4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL4.Size = New System.Drawing.Size(9, 15)
        Me.syokiL4.TabIndex = 13
        Me.syokiL4.Text = "4."
        '
        'syokiL3
        '
        Me.syokiL3.BackColor = System.Drawing.Color.Transparent
        Me.syokiL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL3.Location = New System.Drawing.Point(292, 10)
        Me.syokiL3.Name = "syokiL3"
        Me.syokiL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL3.Size = New System.Drawing.Size(9, 15)
        Me.syokiL3.TabIndex = 11
        Me.syokiL3.Text = "3."
        '
        'syokiL2
        '
        Me.syokiL2.BackColor = System.Drawing.Color.Transparent
        Me.syokiL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL2.Location = New System.Drawing.Point(184, 10)
        Me.syokiL2.Name = "syokiL2"
        Me.syokiL2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL2.Size = New System.Drawing.Size(9, 15)
        Me.syokiL2.TabIndex = 9
        Me.syokiL2.Text = "2."
        '
        'syokiL1
        '
        Me.syokiL1.BackColor = System.Drawing.Color.Transparent
        Me.syokiL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.syokiL1.Location = New System.Drawing.Point(74, 10)
        Me.syokiL1.Name = "syokiL1"
        Me.syokiL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL1.Size = New System.Drawing.Size(9, 15)
        Me.syokiL1.TabIndex = 7
        Me.syokiL1.Text = "1."
        '
        'syokiL0
        '
        Me.syokiL0.BackColor = System.Drawing.Color.Transparent
        Me.syokiL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.syokiL0.ForeColor = System.Drawing.Color.Yellow
        Me.syokiL0.Location = New System.Drawing.Point(14, 10)
        Me.syokiL0.Name = "syokiL0"
        Me.syokiL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syokiL0.Size = New System.Drawing.Size(55, 15)
        Me.syokiL0.TabIndex = 0
        Me.syokiL0.Text = "薬剤師名"
        '
        'DX_iniF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(720, 234)
        Me.Controls.Add(Me.print_baiT4)
        Me.Controls.Add(Me.print_baiT3)
        Me.Controls.Add(Me.print_baiT2)
        Me.Controls.Add(Me.print_baiT1)
        Me.Controls.Add(Me.print_baiT0)
        Me.Controls.Add(Me.stock_fileT)
        Me.Controls.Add(Me.printerT4)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.printerT3)
        Me.Controls.Add(Me.printerT2)
        Me.Controls.Add(Me.custT)
        Me.Controls.Add(Me.printerT1)
        Me.Controls.Add(Me.printerT0)
        Me.Controls.Add(Me.printer_drLI)
        Me.Controls.Add(Me.yakuzaisiT5)
        Me.Controls.Add(Me.yakuzaisiT4)
        Me.Controls.Add(Me.yakuzaisiT3)
        Me.Controls.Add(Me.yakuzaisiT2)
        Me.Controls.Add(Me.yakuzaisiT1)
        Me.Controls.Add(Me.yakuzaisiT0)
        Me.Controls.Add(Me.rekiCH)
        Me.Controls.Add(Me.set_closeC)
        Me.Controls.Add(Me.reki_hyouCH)
        Me.Controls.Add(Me.syokiL20)
        Me.Controls.Add(Me.syokiL25)
        Me.Controls.Add(Me.syokiL19)
        Me.Controls.Add(Me.syokiL17)
        Me.Controls.Add(Me.syokiL24)
        Me.Controls.Add(Me.syokiL23)
        Me.Controls.Add(Me.syokiL22)
        Me.Controls.Add(Me.syokiL18)
        Me.Controls.Add(Me.syokiL16)
        Me.Controls.Add(Me.activ_prL)
        Me.Controls.Add(Me.baseL21)
        Me.Controls.Add(Me.baseL22)
        Me.Controls.Add(Me.syokiL6)
        Me.Controls.Add(Me.syokiL5)
        Me.Controls.Add(Me.syokiL4)
        Me.Controls.Add(Me.syokiL3)
        Me.Controls.Add(Me.syokiL2)
        Me.Controls.Add(Me.syokiL1)
        Me.Controls.Add(Me.syokiL0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(67, 141)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DX_iniF"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DX用初期設定"
        Me.Frame3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
