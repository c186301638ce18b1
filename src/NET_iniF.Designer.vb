<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NET_iniF
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
#Region "Windows フォーム デザイナ サポート メソッド - コード エディタを使って変更しないでください。 "
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip

	Public WithEvents mainCH As System.Windows.Forms.CheckBox
    Public WithEvents set_closeC As System.Windows.Forms.Button
    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。
    ' コード エディタを使って変更しないでください。
    Public WithEvents fileT4 As System.Windows.Forms.TextBox
    Public WithEvents fileT3 As System.Windows.Forms.TextBox
    Public WithEvents fileT2 As System.Windows.Forms.TextBox
    Public WithEvents fileT1 As System.Windows.Forms.TextBox
    Public WithEvents fileT0 As System.Windows.Forms.TextBox
    Public fileCDOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents memoL As System.Windows.Forms.Label
    Public WithEvents fileL4 As System.Windows.Forms.Label
    Public WithEvents fileL3 As System.Windows.Forms.Label
    Public WithEvents fileL2 As System.Windows.Forms.Label
    Public WithEvents fileL1 As System.Windows.Forms.Label
    Public WithEvents fileL0 As System.Windows.Forms.Label
    '(注意)この呼び出しは、Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NET_iniF))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.mainCH = New System.Windows.Forms.CheckBox
        Me.set_closeC = New System.Windows.Forms.Button
        Me.fileT4 = New System.Windows.Forms.TextBox
        Me.fileT3 = New System.Windows.Forms.TextBox
        Me.fileT2 = New System.Windows.Forms.TextBox
        Me.fileT1 = New System.Windows.Forms.TextBox
        Me.fileT0 = New System.Windows.Forms.TextBox
        Me.fileCDOpen = New System.Windows.Forms.OpenFileDialog
        Me.memoL = New System.Windows.Forms.Label
        Me.fileL4 = New System.Windows.Forms.Label
        Me.fileL3 = New System.Windows.Forms.Label
        Me.fileL2 = New System.Windows.Forms.Label
        Me.fileL1 = New System.Windows.Forms.Label
        Me.fileL0 = New System.Windows.Forms.Label
        Me.always_openCH = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'mainCH
        '
        Me.mainCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.mainCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.mainCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.mainCH.ForeColor = System.Drawing.Color.Yellow
        Me.mainCH.Location = New System.Drawing.Point(304, 28)
        Me.mainCH.Name = "mainCH"
        Me.mainCH.Size = New System.Drawing.Size(117, 15)
        Me.mainCH.TabIndex = 19
        Me.mainCH.Text = "メインコンピュータ"
        Me.mainCH.UseVisualStyleBackColor = False
        '
        'set_closeC
        '
        Me.set_closeC.BackColor = System.Drawing.SystemColors.Control
        Me.set_closeC.Cursor = System.Windows.Forms.Cursors.Default
        Me.set_closeC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.set_closeC.Location = New System.Drawing.Point(530, 2)
        Me.set_closeC.Name = "set_closeC"
        Me.set_closeC.Size = New System.Drawing.Size(83, 21)
        Me.set_closeC.TabIndex = 17
        Me.set_closeC.Text = "設定終了"
        Me.set_closeC.UseVisualStyleBackColor = False
        '
        'fileT4
        '
        Me.fileT4.AcceptsReturn = True
        Me.fileT4.BackColor = System.Drawing.SystemColors.Window
        Me.fileT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fileT4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fileT4.Location = New System.Drawing.Point(210, 134)
        Me.fileT4.MaxLength = 0
        Me.fileT4.Name = "fileT4"
        Me.fileT4.Size = New System.Drawing.Size(391, 19)
        Me.fileT4.TabIndex = 9
        Me.fileT4.Tag = "4"
        '
        'fileT3
        '
        Me.fileT3.AcceptsReturn = True
        Me.fileT3.BackColor = System.Drawing.SystemColors.Window
        Me.fileT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fileT3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fileT3.Location = New System.Drawing.Point(210, 112)
        Me.fileT3.MaxLength = 0
        Me.fileT3.Name = "fileT3"
        Me.fileT3.Size = New System.Drawing.Size(391, 19)
        Me.fileT3.TabIndex = 7
        Me.fileT3.Tag = "3"
        '
        'fileT2
        '
        Me.fileT2.AcceptsReturn = True
        Me.fileT2.BackColor = System.Drawing.SystemColors.Window
        Me.fileT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fileT2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fileT2.Location = New System.Drawing.Point(210, 90)
        Me.fileT2.MaxLength = 0
        Me.fileT2.Name = "fileT2"
        Me.fileT2.Size = New System.Drawing.Size(391, 19)
        Me.fileT2.TabIndex = 5
        Me.fileT2.Tag = "2"
        '
        'fileT1
        '
        Me.fileT1.AcceptsReturn = True
        Me.fileT1.BackColor = System.Drawing.SystemColors.Window
        Me.fileT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fileT1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fileT1.Location = New System.Drawing.Point(210, 68)
        Me.fileT1.MaxLength = 0
        Me.fileT1.Name = "fileT1"
        Me.fileT1.Size = New System.Drawing.Size(391, 19)
        Me.fileT1.TabIndex = 3
        Me.fileT1.Tag = "1"
        '
        'fileT0
        '
        Me.fileT0.AcceptsReturn = True
        Me.fileT0.BackColor = System.Drawing.SystemColors.Window
        Me.fileT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.fileT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fileT0.Location = New System.Drawing.Point(210, 46)
        Me.fileT0.MaxLength = 0
        Me.fileT0.Name = "fileT0"
        Me.fileT0.Size = New System.Drawing.Size(391, 19)
        Me.fileT0.TabIndex = 1
        Me.fileT0.Tag = "0"
        '
        'memoL
        '
        Me.memoL.BackColor = System.Drawing.Color.Transparent
        Me.memoL.Cursor = System.Windows.Forms.Cursors.Default
        Me.memoL.ForeColor = System.Drawing.Color.Yellow
        Me.memoL.Location = New System.Drawing.Point(6, 4)
        Me.memoL.Name = "memoL"
        Me.memoL.Size = New System.Drawing.Size(519, 17)
        Me.memoL.TabIndex = 18
        '
        'fileL4
        '
        Me.fileL4.BackColor = System.Drawing.Color.Transparent
        Me.fileL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.fileL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fileL4.Location = New System.Drawing.Point(24, 136)
        Me.fileL4.Name = "fileL4"
        Me.fileL4.Size = New System.Drawing.Size(181, 15)
        Me.fileL4.TabIndex = 8
        Me.fileL4.Text = "用法データベース　(Youhou)"
        Me.fileL4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fileL3
        '
        Me.fileL3.BackColor = System.Drawing.Color.Transparent
        Me.fileL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.fileL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fileL3.Location = New System.Drawing.Point(24, 114)
        Me.fileL3.Name = "fileL3"
        Me.fileL3.Size = New System.Drawing.Size(181, 15)
        Me.fileL3.TabIndex = 6
        Me.fileL3.Text = "約束処方データベース　(Yakusoku)"
        Me.fileL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fileL2
        '
        Me.fileL2.BackColor = System.Drawing.Color.Transparent
        Me.fileL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.fileL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fileL2.Location = New System.Drawing.Point(24, 92)
        Me.fileL2.Name = "fileL2"
        Me.fileL2.Size = New System.Drawing.Size(181, 15)
        Me.fileL2.TabIndex = 4
        Me.fileL2.Text = "薬歴データベース　(yakuDB)"
        Me.fileL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fileL1
        '
        Me.fileL1.BackColor = System.Drawing.Color.Transparent
        Me.fileL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.fileL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fileL1.Location = New System.Drawing.Point(24, 70)
        Me.fileL1.Name = "fileL1"
        Me.fileL1.Size = New System.Drawing.Size(181, 15)
        Me.fileL1.TabIndex = 2
        Me.fileL1.Text = "医薬品データベース　(DrugDB)"
        Me.fileL1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fileL0
        '
        Me.fileL0.BackColor = System.Drawing.Color.Transparent
        Me.fileL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.fileL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fileL0.Location = New System.Drawing.Point(24, 50)
        Me.fileL0.Name = "fileL0"
        Me.fileL0.Size = New System.Drawing.Size(181, 15)
        Me.fileL0.TabIndex = 0
        Me.fileL0.Text = "処方データベース　(Prepare)"
        Me.fileL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'always_openCH
        '
        Me.always_openCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.always_openCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.always_openCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.always_openCH.ForeColor = System.Drawing.Color.Yellow
        Me.always_openCH.Location = New System.Drawing.Point(434, 28)
        Me.always_openCH.Name = "always_openCH"
        Me.always_openCH.Size = New System.Drawing.Size(167, 16)
        Me.always_openCH.TabIndex = 20
        Me.always_openCH.Text = "起動時にデータベースオープン"
        Me.always_openCH.UseVisualStyleBackColor = False
        '
        'NET_iniF
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(614, 164)
        Me.Controls.Add(Me.always_openCH)
        Me.Controls.Add(Me.mainCH)
        Me.Controls.Add(Me.set_closeC)
        Me.Controls.Add(Me.fileT4)
        Me.Controls.Add(Me.fileT3)
        Me.Controls.Add(Me.fileT2)
        Me.Controls.Add(Me.fileT1)
        Me.Controls.Add(Me.fileT0)
        Me.Controls.Add(Me.memoL)
        Me.Controls.Add(Me.fileL4)
        Me.Controls.Add(Me.fileL3)
        Me.Controls.Add(Me.fileL2)
        Me.Controls.Add(Me.fileL1)
        Me.Controls.Add(Me.fileL0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(19, 477)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NET_iniF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "NET設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents always_openCH As System.Windows.Forms.CheckBox
#End Region
#End Region
End Class
