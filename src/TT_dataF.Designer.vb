<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TT_dataF
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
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
	Public WithEvents closeB As System.Windows.Forms.Button
	Public WithEvents okB As System.Windows.Forms.Button
	Public WithEvents deleteB As System.Windows.Forms.Button
	Public WithEvents updateB As System.Windows.Forms.Button
	Public WithEvents addB As System.Windows.Forms.Button
	Public WithEvents cancelB As System.Windows.Forms.Button
	Public WithEvents insu_custT3 As System.Windows.Forms.TextBox
	Public WithEvents cust_nameCO As System.Windows.Forms.ComboBox
	Public WithEvents insu_custT2 As System.Windows.Forms.TextBox
	Public WithEvents insu_custT1 As System.Windows.Forms.TextBox
	Public WithEvents insu_custT4 As System.Windows.Forms.TextBox
	Public WithEvents insu_custT0 As System.Windows.Forms.TextBox
	Public WithEvents insu_custL3 As System.Windows.Forms.Label
	Public WithEvents insu_custL2 As System.Windows.Forms.Label
	Public WithEvents insu_custL4 As System.Windows.Forms.Label
	Public WithEvents insu_custL1 As System.Windows.Forms.Label
	Public WithEvents insu_custL0 As System.Windows.Forms.Label
	Public WithEvents customerP As System.Windows.Forms.Panel
	'メモ : 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TT_dataF))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.closeB = New System.Windows.Forms.Button()
        Me.okB = New System.Windows.Forms.Button()
        Me.deleteB = New System.Windows.Forms.Button()
        Me.updateB = New System.Windows.Forms.Button()
        Me.addB = New System.Windows.Forms.Button()
        Me.cancelB = New System.Windows.Forms.Button()
        Me.customerP = New System.Windows.Forms.Panel()
        Me.insu_custT3 = New System.Windows.Forms.TextBox()
        Me.cust_nameCO = New System.Windows.Forms.ComboBox()
        Me.insu_custT2 = New System.Windows.Forms.TextBox()
        Me.insu_custT1 = New System.Windows.Forms.TextBox()
        Me.insu_custT4 = New System.Windows.Forms.TextBox()
        Me.insu_custT0 = New System.Windows.Forms.TextBox()
        Me.insu_custL3 = New System.Windows.Forms.Label()
        Me.insu_custL2 = New System.Windows.Forms.Label()
        Me.insu_custL4 = New System.Windows.Forms.Label()
        Me.insu_custL1 = New System.Windows.Forms.Label()
        Me.insu_custL0 = New System.Windows.Forms.Label()
        Me.customerP.SuspendLayout()
        Me.SuspendLayout()
        '
        'closeB
        '
        Me.closeB.BackColor = System.Drawing.SystemColors.Control
        Me.closeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.closeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.closeB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.closeB.Location = New System.Drawing.Point(398, 0)
        Me.closeB.Name = "closeB"
        Me.closeB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.closeB.Size = New System.Drawing.Size(81, 21)
        Me.closeB.TabIndex = 15
        Me.closeB.Text = "閉じる(F8)"
        Me.closeB.UseVisualStyleBackColor = False
        '
        'okB
        '
        Me.okB.BackColor = System.Drawing.SystemColors.Control
        Me.okB.Cursor = System.Windows.Forms.Cursors.Default
        Me.okB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.okB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.okB.Location = New System.Drawing.Point(216, 0)
        Me.okB.Name = "okB"
        Me.okB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.okB.Size = New System.Drawing.Size(67, 21)
        Me.okB.TabIndex = 14
        Me.okB.Text = "ＯＫ(F4)"
        Me.okB.UseVisualStyleBackColor = False
        '
        'deleteB
        '
        Me.deleteB.BackColor = System.Drawing.SystemColors.Control
        Me.deleteB.Cursor = System.Windows.Forms.Cursors.Default
        Me.deleteB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deleteB.ForeColor = System.Drawing.Color.Red
        Me.deleteB.Location = New System.Drawing.Point(136, 0)
        Me.deleteB.Name = "deleteB"
        Me.deleteB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.deleteB.Size = New System.Drawing.Size(72, 21)
        Me.deleteB.TabIndex = 13
        Me.deleteB.Text = "削除(F3)"
        Me.deleteB.UseVisualStyleBackColor = False
        '
        'updateB
        '
        Me.updateB.BackColor = System.Drawing.SystemColors.Control
        Me.updateB.Cursor = System.Windows.Forms.Cursors.Default
        Me.updateB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.updateB.ForeColor = System.Drawing.Color.Blue
        Me.updateB.Location = New System.Drawing.Point(68, 0)
        Me.updateB.Name = "updateB"
        Me.updateB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.updateB.Size = New System.Drawing.Size(72, 21)
        Me.updateB.TabIndex = 12
        Me.updateB.Text = "修正(F2)"
        Me.updateB.UseVisualStyleBackColor = False
        '
        'addB
        '
        Me.addB.BackColor = System.Drawing.SystemColors.Control
        Me.addB.Cursor = System.Windows.Forms.Cursors.Default
        Me.addB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addB.ForeColor = System.Drawing.Color.Blue
        Me.addB.Location = New System.Drawing.Point(0, 0)
        Me.addB.Name = "addB"
        Me.addB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.addB.Size = New System.Drawing.Size(76, 21)
        Me.addB.TabIndex = 11
        Me.addB.Text = "追加(F1)"
        Me.addB.UseVisualStyleBackColor = False
        '
        'cancelB
        '
        Me.cancelB.BackColor = System.Drawing.SystemColors.Control
        Me.cancelB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cancelB.Location = New System.Drawing.Point(280, 0)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cancelB.Size = New System.Drawing.Size(109, 21)
        Me.cancelB.TabIndex = 10
        Me.cancelB.Text = "キャンセル(F5)"
        Me.cancelB.UseVisualStyleBackColor = False
        '
        'customerP
        '
        Me.customerP.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.customerP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.customerP.Controls.Add(Me.insu_custT3)
        Me.customerP.Controls.Add(Me.cust_nameCO)
        Me.customerP.Controls.Add(Me.insu_custT2)
        Me.customerP.Controls.Add(Me.insu_custT1)
        Me.customerP.Controls.Add(Me.insu_custT4)
        Me.customerP.Controls.Add(Me.insu_custT0)
        Me.customerP.Controls.Add(Me.insu_custL3)
        Me.customerP.Controls.Add(Me.insu_custL2)
        Me.customerP.Controls.Add(Me.insu_custL4)
        Me.customerP.Controls.Add(Me.insu_custL1)
        Me.customerP.Controls.Add(Me.insu_custL0)
        Me.customerP.Cursor = System.Windows.Forms.Cursors.Default
        Me.customerP.ForeColor = System.Drawing.Color.Black
        Me.customerP.Location = New System.Drawing.Point(0, 20)
        Me.customerP.Name = "customerP"
        Me.customerP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.customerP.Size = New System.Drawing.Size(487, 253)
        Me.customerP.TabIndex = 0
        Me.customerP.TabStop = True
        '
        'insu_custT3
        '
        Me.insu_custT3.AcceptsReturn = True
        Me.insu_custT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_custT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insu_custT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.insu_custT3.Location = New System.Drawing.Point(135, 76)
        Me.insu_custT3.MaxLength = 5
        Me.insu_custT3.Multiline = True
        Me.insu_custT3.Name = "insu_custT3"
        Me.insu_custT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custT3.Size = New System.Drawing.Size(73, 21)
        Me.insu_custT3.TabIndex = 16
        '
        'cust_nameCO
        '
        Me.cust_nameCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cust_nameCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.cust_nameCO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cust_nameCO.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cust_nameCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cust_nameCO.Location = New System.Drawing.Point(292, 6)
        Me.cust_nameCO.Name = "cust_nameCO"
        Me.cust_nameCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cust_nameCO.Size = New System.Drawing.Size(175, 233)
        Me.cust_nameCO.TabIndex = 9
        '
        'insu_custT2
        '
        Me.insu_custT2.AcceptsReturn = True
        Me.insu_custT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_custT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insu_custT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.insu_custT2.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.insu_custT2.Location = New System.Drawing.Point(135, 54)
        Me.insu_custT2.MaxLength = 15
        Me.insu_custT2.Multiline = True
        Me.insu_custT2.Name = "insu_custT2"
        Me.insu_custT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custT2.Size = New System.Drawing.Size(148, 19)
        Me.insu_custT2.TabIndex = 7
        '
        'insu_custT1
        '
        Me.insu_custT1.AcceptsReturn = True
        Me.insu_custT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_custT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insu_custT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.insu_custT1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.insu_custT1.Location = New System.Drawing.Point(135, 30)
        Me.insu_custT1.MaxLength = 15
        Me.insu_custT1.Multiline = True
        Me.insu_custT1.Name = "insu_custT1"
        Me.insu_custT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custT1.Size = New System.Drawing.Size(148, 22)
        Me.insu_custT1.TabIndex = 6
        '
        'insu_custT4
        '
        Me.insu_custT4.AcceptsReturn = True
        Me.insu_custT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_custT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insu_custT4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custT4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.insu_custT4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.insu_custT4.Location = New System.Drawing.Point(135, 100)
        Me.insu_custT4.MaxLength = 15
        Me.insu_custT4.Multiline = True
        Me.insu_custT4.Name = "insu_custT4"
        Me.insu_custT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custT4.Size = New System.Drawing.Size(148, 22)
        Me.insu_custT4.TabIndex = 2
        '
        'insu_custT0
        '
        Me.insu_custT0.AcceptsReturn = True
        Me.insu_custT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.insu_custT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insu_custT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.insu_custT0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.insu_custT0.Location = New System.Drawing.Point(135, 6)
        Me.insu_custT0.MaxLength = 15
        Me.insu_custT0.Multiline = True
        Me.insu_custT0.Name = "insu_custT0"
        Me.insu_custT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custT0.Size = New System.Drawing.Size(148, 22)
        Me.insu_custT0.TabIndex = 1
        '
        'insu_custL3
        '
        Me.insu_custL3.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL3.Location = New System.Drawing.Point(0, 80)
        Me.insu_custL3.Name = "insu_custL3"
        Me.insu_custL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL3.Size = New System.Drawing.Size(134, 14)
        Me.insu_custL3.TabIndex = 17
        Me.insu_custL3.Text = "性別 (1-男  2-女)"
        '
        'insu_custL2
        '
        Me.insu_custL2.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL2.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL2.Location = New System.Drawing.Point(72, 58)
        Me.insu_custL2.Name = "insu_custL2"
        Me.insu_custL2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL2.Size = New System.Drawing.Size(62, 17)
        Me.insu_custL2.TabIndex = 8
        Me.insu_custL2.Text = "フリガナ"
        Me.insu_custL2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'insu_custL4
        '
        Me.insu_custL4.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL4.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL4.Location = New System.Drawing.Point(62, 102)
        Me.insu_custL4.Name = "insu_custL4"
        Me.insu_custL4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL4.Size = New System.Drawing.Size(72, 14)
        Me.insu_custL4.TabIndex = 5
        Me.insu_custL4.Text = "生年月日"
        '
        'insu_custL1
        '
        Me.insu_custL1.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL1.Location = New System.Drawing.Point(22, 34)
        Me.insu_custL1.Name = "insu_custL1"
        Me.insu_custL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL1.Size = New System.Drawing.Size(112, 14)
        Me.insu_custL1.TabIndex = 4
        Me.insu_custL1.Text = "患者名・処方名"
        Me.insu_custL1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'insu_custL0
        '
        Me.insu_custL0.BackColor = System.Drawing.Color.Transparent
        Me.insu_custL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.insu_custL0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.insu_custL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.insu_custL0.Location = New System.Drawing.Point(16, 10)
        Me.insu_custL0.Name = "insu_custL0"
        Me.insu_custL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insu_custL0.Size = New System.Drawing.Size(118, 17)
        Me.insu_custL0.TabIndex = 3
        Me.insu_custL0.Text = "ID(電話番号ID)"
        Me.insu_custL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TT_dataF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(479, 273)
        Me.Controls.Add(Me.closeB)
        Me.Controls.Add(Me.okB)
        Me.Controls.Add(Me.deleteB)
        Me.Controls.Add(Me.updateB)
        Me.Controls.Add(Me.addB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.customerP)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(56, 433)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TT_dataF"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "患者・処方データ"
        Me.customerP.ResumeLayout(False)
        Me.customerP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
