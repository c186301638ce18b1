<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DX_zyouhouF
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'このフォームは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
	Public WithEvents changeC As System.Windows.Forms.Button
	Public WithEvents sayouRT As System.Windows.Forms.RichTextBox
	Public WithEvents tyuuiRT As System.Windows.Forms.RichTextBox
	Public WithEvents sougoRT As System.Windows.Forms.RichTextBox
	Public WithEvents zyouhouL0 As System.Windows.Forms.Label
	Public WithEvents zyouhouL1 As System.Windows.Forms.Label
	Public WithEvents zyouhouL2 As System.Windows.Forms.Label
	Public WithEvents yakuzyouPA As System.Windows.Forms.Panel
	Public WithEvents endC As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents editLI As System.Windows.Forms.ListBox
	'メモ: 以下のプロシージャは、Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_zyouhouF))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.changeC = New System.Windows.Forms.Button
		Me.yakuzyouPA = New System.Windows.Forms.Panel
		Me.sayouRT = New System.Windows.Forms.RichTextBox
		Me.tyuuiRT = New System.Windows.Forms.RichTextBox
		Me.sougoRT = New System.Windows.Forms.RichTextBox
		Me.zyouhouL0 = New System.Windows.Forms.Label
		Me.zyouhouL1 = New System.Windows.Forms.Label
		Me.zyouhouL2 = New System.Windows.Forms.Label
		Me.endC = New System.Windows.Forms.Button
		Me.documentPA = New System.Windows.Forms.Panel
		Me.editLI8 = New System.Windows.Forms.ListBox
		Me.editLI7 = New System.Windows.Forms.ListBox
		Me.editLI6 = New System.Windows.Forms.ListBox
		Me.editLI5 = New System.Windows.Forms.ListBox
		Me.editLI4 = New System.Windows.Forms.ListBox
		Me.editLI3 = New System.Windows.Forms.ListBox
		Me.editLI2 = New System.Windows.Forms.ListBox
		Me.editLI1 = New System.Windows.Forms.ListBox
		Me.editLI0 = New System.Windows.Forms.ListBox
		Me.yakuzyouPA.SuspendLayout()
		Me.documentPA.SuspendLayout()
		Me.SuspendLayout()
		'
		'changeC
		'
		Me.changeC.BackColor = System.Drawing.SystemColors.Control
		Me.changeC.Cursor = System.Windows.Forms.Cursors.Default
		Me.changeC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.changeC.Location = New System.Drawing.Point(0, 0)
		Me.changeC.Name = "changeC"
		Me.changeC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.changeC.Size = New System.Drawing.Size(267, 22)
		Me.changeC.TabIndex = 9
		Me.changeC.Text = "薬剤情報"
		Me.changeC.UseVisualStyleBackColor = False
		'
		'yakuzyouPA
		'
		Me.yakuzyouPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.yakuzyouPA.Controls.Add(Me.sayouRT)
		Me.yakuzyouPA.Controls.Add(Me.tyuuiRT)
		Me.yakuzyouPA.Controls.Add(Me.sougoRT)
		Me.yakuzyouPA.Controls.Add(Me.zyouhouL0)
		Me.yakuzyouPA.Controls.Add(Me.zyouhouL1)
		Me.yakuzyouPA.Controls.Add(Me.zyouhouL2)
		Me.yakuzyouPA.Cursor = System.Windows.Forms.Cursors.Default
		Me.yakuzyouPA.ForeColor = System.Drawing.SystemColors.WindowText
		Me.yakuzyouPA.Location = New System.Drawing.Point(0, 22)
		Me.yakuzyouPA.Name = "yakuzyouPA"
		Me.yakuzyouPA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.yakuzyouPA.Size = New System.Drawing.Size(381, 713)
		Me.yakuzyouPA.TabIndex = 1
		Me.yakuzyouPA.TabStop = True
		'
		'sayouRT
		'
		Me.sayouRT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.sayouRT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.sayouRT.Location = New System.Drawing.Point(0, 16)
		Me.sayouRT.Name = "sayouRT"
		Me.sayouRT.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
		Me.sayouRT.Size = New System.Drawing.Size(377, 257)
		Me.sayouRT.TabIndex = 3
		Me.sayouRT.Text = ""
		'
		'tyuuiRT
		'
		Me.tyuuiRT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tyuuiRT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.tyuuiRT.Location = New System.Drawing.Point(0, 290)
		Me.tyuuiRT.Name = "tyuuiRT"
		Me.tyuuiRT.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
		Me.tyuuiRT.Size = New System.Drawing.Size(377, 257)
		Me.tyuuiRT.TabIndex = 4
		Me.tyuuiRT.Text = ""
		'
		'sougoRT
		'
		Me.sougoRT.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.sougoRT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.sougoRT.Location = New System.Drawing.Point(0, 564)
		Me.sougoRT.Name = "sougoRT"
		Me.sougoRT.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
		Me.sougoRT.Size = New System.Drawing.Size(377, 147)
		Me.sougoRT.TabIndex = 5
		Me.sougoRT.Text = ""
		'
		'zyouhouL0
		'
		Me.zyouhouL0.BackColor = System.Drawing.Color.Transparent
		Me.zyouhouL0.Cursor = System.Windows.Forms.Cursors.Default
		Me.zyouhouL0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.zyouhouL0.Location = New System.Drawing.Point(4, 2)
		Me.zyouhouL0.Name = "zyouhouL0"
		Me.zyouhouL0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.zyouhouL0.Size = New System.Drawing.Size(51, 15)
		Me.zyouhouL0.TabIndex = 8
		Me.zyouhouL0.Text = "作用"
		'
		'zyouhouL1
		'
		Me.zyouhouL1.BackColor = System.Drawing.Color.Transparent
		Me.zyouhouL1.Cursor = System.Windows.Forms.Cursors.Default
		Me.zyouhouL1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.zyouhouL1.Location = New System.Drawing.Point(4, 276)
		Me.zyouhouL1.Name = "zyouhouL1"
		Me.zyouhouL1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.zyouhouL1.Size = New System.Drawing.Size(51, 15)
		Me.zyouhouL1.TabIndex = 7
		Me.zyouhouL1.Text = "注意"
		'
		'zyouhouL2
		'
		Me.zyouhouL2.BackColor = System.Drawing.Color.Transparent
		Me.zyouhouL2.Cursor = System.Windows.Forms.Cursors.Default
		Me.zyouhouL2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.zyouhouL2.Location = New System.Drawing.Point(4, 550)
		Me.zyouhouL2.Name = "zyouhouL2"
		Me.zyouhouL2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.zyouhouL2.Size = New System.Drawing.Size(51, 15)
		Me.zyouhouL2.TabIndex = 6
		Me.zyouhouL2.Text = "相互作用"
		'
		'endC
		'
		Me.endC.BackColor = System.Drawing.SystemColors.Control
		Me.endC.Cursor = System.Windows.Forms.Cursors.Default
		Me.endC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.endC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.endC.Location = New System.Drawing.Point(266, 0)
		Me.endC.Name = "endC"
		Me.endC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.endC.Size = New System.Drawing.Size(111, 22)
		Me.endC.TabIndex = 0
		Me.endC.Text = "閉じる"
		Me.endC.UseVisualStyleBackColor = False
		'
		'documentPA
		'
		Me.documentPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.documentPA.Controls.Add(Me.editLI8)
		Me.documentPA.Controls.Add(Me.editLI7)
		Me.documentPA.Controls.Add(Me.editLI6)
		Me.documentPA.Controls.Add(Me.editLI5)
		Me.documentPA.Controls.Add(Me.editLI4)
		Me.documentPA.Controls.Add(Me.editLI3)
		Me.documentPA.Controls.Add(Me.editLI2)
		Me.documentPA.Controls.Add(Me.editLI1)
		Me.documentPA.Controls.Add(Me.editLI0)
		Me.documentPA.Cursor = System.Windows.Forms.Cursors.Default
		Me.documentPA.ForeColor = System.Drawing.SystemColors.WindowText
		Me.documentPA.Location = New System.Drawing.Point(0, 22)
		Me.documentPA.Name = "documentPA"
		Me.documentPA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.documentPA.Size = New System.Drawing.Size(381, 713)
		Me.documentPA.TabIndex = 10
		Me.documentPA.TabStop = True
		'
		'editLI8
		'
		Me.editLI8.BackColor = System.Drawing.SystemColors.Window
		Me.editLI8.ColumnWidth = 125
		Me.editLI8.Cursor = System.Windows.Forms.Cursors.Default
		Me.editLI8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.editLI8.ItemHeight = 12
		Me.editLI8.Items.AddRange(New Object() {"editLI 8"})
		Me.editLI8.Location = New System.Drawing.Point(2, 598)
		Me.editLI8.MultiColumn = True
		Me.editLI8.Name = "editLI8"
		Me.editLI8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.editLI8.Size = New System.Drawing.Size(373, 112)
		Me.editLI8.TabIndex = 18
		'
		'editLI7
		'
		Me.editLI7.BackColor = System.Drawing.SystemColors.Window
		Me.editLI7.ColumnWidth = 125
		Me.editLI7.Cursor = System.Windows.Forms.Cursors.Default
		Me.editLI7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.editLI7.ItemHeight = 12
		Me.editLI7.Items.AddRange(New Object() {"editLI 7"})
		Me.editLI7.Location = New System.Drawing.Point(2, 484)
		Me.editLI7.MultiColumn = True
		Me.editLI7.Name = "editLI7"
		Me.editLI7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.editLI7.Size = New System.Drawing.Size(373, 112)
		Me.editLI7.TabIndex = 17
		'
		'editLI6
		'
		Me.editLI6.BackColor = System.Drawing.SystemColors.Window
		Me.editLI6.ColumnWidth = 125
		Me.editLI6.Cursor = System.Windows.Forms.Cursors.Default
		Me.editLI6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.editLI6.ItemHeight = 12
		Me.editLI6.Items.AddRange(New Object() {"editLI 6"})
		Me.editLI6.Location = New System.Drawing.Point(2, 370)
		Me.editLI6.MultiColumn = True
		Me.editLI6.Name = "editLI6"
		Me.editLI6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.editLI6.Size = New System.Drawing.Size(373, 112)
		Me.editLI6.TabIndex = 16
		'
		'editLI5
		'
		Me.editLI5.BackColor = System.Drawing.SystemColors.Window
		Me.editLI5.ColumnWidth = 94
		Me.editLI5.Cursor = System.Windows.Forms.Cursors.Default
		Me.editLI5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.editLI5.ItemHeight = 12
		Me.editLI5.Items.AddRange(New Object() {"editLI 5"})
		Me.editLI5.Location = New System.Drawing.Point(2, 292)
		Me.editLI5.MultiColumn = True
		Me.editLI5.Name = "editLI5"
		Me.editLI5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.editLI5.Size = New System.Drawing.Size(373, 76)
		Me.editLI5.TabIndex = 15
		'
		'editLI4
		'
		Me.editLI4.BackColor = System.Drawing.SystemColors.Window
		Me.editLI4.Cursor = System.Windows.Forms.Cursors.Default
		Me.editLI4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.editLI4.ItemHeight = 12
		Me.editLI4.Items.AddRange(New Object() {"editLI 4"})
		Me.editLI4.Location = New System.Drawing.Point(278, 128)
		Me.editLI4.Name = "editLI4"
		Me.editLI4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.editLI4.Size = New System.Drawing.Size(97, 160)
		Me.editLI4.TabIndex = 14
		'
		'editLI3
		'
		Me.editLI3.BackColor = System.Drawing.SystemColors.Window
		Me.editLI3.Cursor = System.Windows.Forms.Cursors.Default
		Me.editLI3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.editLI3.ItemHeight = 12
		Me.editLI3.Items.AddRange(New Object() {"editLI 3"})
		Me.editLI3.Location = New System.Drawing.Point(176, 128)
		Me.editLI3.Name = "editLI3"
		Me.editLI3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.editLI3.Size = New System.Drawing.Size(101, 160)
		Me.editLI3.TabIndex = 13
		'
		'editLI2
		'
		Me.editLI2.BackColor = System.Drawing.SystemColors.Window
		Me.editLI2.Cursor = System.Windows.Forms.Cursors.Default
		Me.editLI2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.editLI2.ItemHeight = 12
		Me.editLI2.Items.AddRange(New Object() {"editLI 2"})
		Me.editLI2.Location = New System.Drawing.Point(82, 128)
		Me.editLI2.Name = "editLI2"
		Me.editLI2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.editLI2.Size = New System.Drawing.Size(93, 160)
		Me.editLI2.TabIndex = 12
		'
		'editLI1
		'
		Me.editLI1.BackColor = System.Drawing.SystemColors.Window
		Me.editLI1.Cursor = System.Windows.Forms.Cursors.Default
		Me.editLI1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.editLI1.ItemHeight = 12
		Me.editLI1.Items.AddRange(New Object() {"editLI 1"})
		Me.editLI1.Location = New System.Drawing.Point(2, 2)
		Me.editLI1.Name = "editLI1"
		Me.editLI1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.editLI1.Size = New System.Drawing.Size(77, 280)
		Me.editLI1.TabIndex = 11
		'
		'editLI0
		'
		Me.editLI0.BackColor = System.Drawing.SystemColors.Window
		Me.editLI0.Cursor = System.Windows.Forms.Cursors.Default
		Me.editLI0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.editLI0.ItemHeight = 12
		Me.editLI0.Items.AddRange(New Object() {"editLI 0"})
		Me.editLI0.Location = New System.Drawing.Point(82, 2)
		Me.editLI0.Name = "editLI0"
		Me.editLI0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.editLI0.Size = New System.Drawing.Size(293, 124)
		Me.editLI0.TabIndex = 10
		'
		'DX_zyouhouF
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(376, 736)
		Me.Controls.Add(Me.changeC)
		Me.Controls.Add(Me.endC)
		Me.Controls.Add(Me.documentPA)
		Me.Controls.Add(Me.yakuzyouPA)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(230, 114)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "DX_zyouhouF"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "入力補助"
		Me.yakuzyouPA.ResumeLayout(False)
		Me.documentPA.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents documentPA As System.Windows.Forms.Panel
	Public WithEvents editLI8 As System.Windows.Forms.ListBox
	Public WithEvents editLI7 As System.Windows.Forms.ListBox
	Public WithEvents editLI6 As System.Windows.Forms.ListBox
	Public WithEvents editLI5 As System.Windows.Forms.ListBox
	Public WithEvents editLI4 As System.Windows.Forms.ListBox
	Public WithEvents editLI3 As System.Windows.Forms.ListBox
	Public WithEvents editLI2 As System.Windows.Forms.ListBox
	Public WithEvents editLI1 As System.Windows.Forms.ListBox
	Public WithEvents editLI0 As System.Windows.Forms.ListBox
#End Region
End Class
