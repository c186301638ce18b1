<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DX_touyohyouF
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_touyohyouF))
        Me.clearB = New System.Windows.Forms.Button()
        Me.hensyuT = New System.Windows.Forms.TextBox()
        Me.changeB = New System.Windows.Forms.Button()
        Me.t_youhouT0 = New System.Windows.Forms.TextBox()
        Me.t_suuT0 = New System.Windows.Forms.TextBox()
        Me.t_drugT0 = New System.Windows.Forms.TextBox()
        Me.t_okiT0 = New System.Windows.Forms.TextBox()
        Me.t_asaT0 = New System.Windows.Forms.TextBox()
        Me.t_hiruT0 = New System.Windows.Forms.TextBox()
        Me.t_yuuT0 = New System.Windows.Forms.TextBox()
        Me.t_neruT0 = New System.Windows.Forms.TextBox()
        Me.cancelB = New System.Windows.Forms.Button()
        Me.printB = New System.Windows.Forms.Button()
        Me.yakutaiL0 = New System.Windows.Forms.Label()
        Me.yakutaiL7 = New System.Windows.Forms.Label()
        Me.yakutaiL15 = New System.Windows.Forms.Label()
        Me.yakutaiL14 = New System.Windows.Forms.Label()
        Me.yakutaiL13 = New System.Windows.Forms.Label()
        Me.yakutaiL12 = New System.Windows.Forms.Label()
        Me.yakutaiL11 = New System.Windows.Forms.Label()
        Me.yakutaiL10 = New System.Windows.Forms.Label()
        Me.yakutaiL8 = New System.Windows.Forms.Label()
        Me.touyoDGV = New System.Windows.Forms.DataGridView()
        CType(Me.touyoDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'clearB
        '
        Me.clearB.BackColor = System.Drawing.SystemColors.Control
        Me.clearB.Cursor = System.Windows.Forms.Cursors.Default
        Me.clearB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.clearB.Location = New System.Drawing.Point(388, 0)
        Me.clearB.Name = "clearB"
        Me.clearB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.clearB.Size = New System.Drawing.Size(69, 21)
        Me.clearB.TabIndex = 44
        Me.clearB.Text = "服用クリア"
        Me.clearB.UseVisualStyleBackColor = False
        '
        'hensyuT
        '
        Me.hensyuT.AcceptsReturn = True
        Me.hensyuT.BackColor = System.Drawing.SystemColors.Window
        Me.hensyuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.hensyuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hensyuT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.hensyuT.Location = New System.Drawing.Point(196, 0)
        Me.hensyuT.MaxLength = 0
        Me.hensyuT.Name = "hensyuT"
        Me.hensyuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hensyuT.Size = New System.Drawing.Size(73, 22)
        Me.hensyuT.TabIndex = 42
        Me.hensyuT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'changeB
        '
        Me.changeB.BackColor = System.Drawing.SystemColors.Control
        Me.changeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.changeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.changeB.Location = New System.Drawing.Point(270, 0)
        Me.changeB.Name = "changeB"
        Me.changeB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.changeB.Size = New System.Drawing.Size(119, 21)
        Me.changeB.TabIndex = 41
        Me.changeB.Text = "投与表からの抽出"
        Me.changeB.UseVisualStyleBackColor = False
        '
        't_youhouT0
        '
        Me.t_youhouT0.AcceptsReturn = True
        Me.t_youhouT0.BackColor = System.Drawing.SystemColors.Window
        Me.t_youhouT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t_youhouT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_youhouT0.Location = New System.Drawing.Point(194, 48)
        Me.t_youhouT0.MaxLength = 0
        Me.t_youhouT0.Name = "t_youhouT0"
        Me.t_youhouT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t_youhouT0.Size = New System.Drawing.Size(349, 19)
        Me.t_youhouT0.TabIndex = 39
        Me.t_youhouT0.Text = "Text1"
        '
        't_suuT0
        '
        Me.t_suuT0.AcceptsReturn = True
        Me.t_suuT0.BackColor = System.Drawing.SystemColors.Window
        Me.t_suuT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t_suuT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_suuT0.Location = New System.Drawing.Point(8, 48)
        Me.t_suuT0.MaxLength = 0
        Me.t_suuT0.Name = "t_suuT0"
        Me.t_suuT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t_suuT0.Size = New System.Drawing.Size(39, 19)
        Me.t_suuT0.TabIndex = 31
        Me.t_suuT0.Text = "Text1"
        Me.t_suuT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        't_drugT0
        '
        Me.t_drugT0.AcceptsReturn = True
        Me.t_drugT0.BackColor = System.Drawing.Color.White
        Me.t_drugT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t_drugT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_drugT0.Location = New System.Drawing.Point(48, 48)
        Me.t_drugT0.MaxLength = 0
        Me.t_drugT0.Name = "t_drugT0"
        Me.t_drugT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t_drugT0.Size = New System.Drawing.Size(145, 19)
        Me.t_drugT0.TabIndex = 30
        Me.t_drugT0.Text = "Text1"
        '
        't_okiT0
        '
        Me.t_okiT0.AcceptsReturn = True
        Me.t_okiT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.t_okiT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t_okiT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_okiT0.Location = New System.Drawing.Point(544, 48)
        Me.t_okiT0.MaxLength = 0
        Me.t_okiT0.Name = "t_okiT0"
        Me.t_okiT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t_okiT0.Size = New System.Drawing.Size(23, 19)
        Me.t_okiT0.TabIndex = 29
        Me.t_okiT0.Text = "Text1"
        Me.t_okiT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        't_asaT0
        '
        Me.t_asaT0.AcceptsReturn = True
        Me.t_asaT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.t_asaT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t_asaT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_asaT0.Location = New System.Drawing.Point(568, 48)
        Me.t_asaT0.MaxLength = 0
        Me.t_asaT0.Name = "t_asaT0"
        Me.t_asaT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t_asaT0.Size = New System.Drawing.Size(23, 19)
        Me.t_asaT0.TabIndex = 28
        Me.t_asaT0.Text = "Text1"
        Me.t_asaT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        't_hiruT0
        '
        Me.t_hiruT0.AcceptsReturn = True
        Me.t_hiruT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.t_hiruT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t_hiruT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_hiruT0.Location = New System.Drawing.Point(592, 48)
        Me.t_hiruT0.MaxLength = 0
        Me.t_hiruT0.Name = "t_hiruT0"
        Me.t_hiruT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t_hiruT0.Size = New System.Drawing.Size(23, 19)
        Me.t_hiruT0.TabIndex = 27
        Me.t_hiruT0.Text = "Text1"
        Me.t_hiruT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        't_yuuT0
        '
        Me.t_yuuT0.AcceptsReturn = True
        Me.t_yuuT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.t_yuuT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t_yuuT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_yuuT0.Location = New System.Drawing.Point(616, 48)
        Me.t_yuuT0.MaxLength = 0
        Me.t_yuuT0.Name = "t_yuuT0"
        Me.t_yuuT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t_yuuT0.Size = New System.Drawing.Size(23, 19)
        Me.t_yuuT0.TabIndex = 26
        Me.t_yuuT0.Text = "Text1"
        Me.t_yuuT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        't_neruT0
        '
        Me.t_neruT0.AcceptsReturn = True
        Me.t_neruT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.t_neruT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.t_neruT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.t_neruT0.Location = New System.Drawing.Point(640, 48)
        Me.t_neruT0.MaxLength = 0
        Me.t_neruT0.Name = "t_neruT0"
        Me.t_neruT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.t_neruT0.Size = New System.Drawing.Size(23, 19)
        Me.t_neruT0.TabIndex = 25
        Me.t_neruT0.Text = "Text1"
        Me.t_neruT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cancelB
        '
        Me.cancelB.BackColor = System.Drawing.SystemColors.Control
        Me.cancelB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cancelB.Location = New System.Drawing.Point(562, 0)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cancelB.Size = New System.Drawing.Size(111, 23)
        Me.cancelB.TabIndex = 24
        Me.cancelB.Text = "キャンセル(F4)"
        Me.cancelB.UseVisualStyleBackColor = False
        '
        'printB
        '
        Me.printB.BackColor = System.Drawing.SystemColors.Control
        Me.printB.Cursor = System.Windows.Forms.Cursors.Default
        Me.printB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.printB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.printB.Location = New System.Drawing.Point(458, 0)
        Me.printB.Name = "printB"
        Me.printB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.printB.Size = New System.Drawing.Size(105, 23)
        Me.printB.TabIndex = 23
        Me.printB.Text = "印刷(F3)"
        Me.printB.UseVisualStyleBackColor = False
        '
        'yakutaiL0
        '
        Me.yakutaiL0.BackColor = System.Drawing.Color.Transparent
        Me.yakutaiL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakutaiL0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.yakutaiL0.Location = New System.Drawing.Point(88, 4)
        Me.yakutaiL0.Name = "yakutaiL0"
        Me.yakutaiL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakutaiL0.Size = New System.Drawing.Size(107, 15)
        Me.yakutaiL0.TabIndex = 43
        Me.yakutaiL0.Text = "投与表編集ボックス"
        '
        'yakutaiL7
        '
        Me.yakutaiL7.BackColor = System.Drawing.Color.Transparent
        Me.yakutaiL7.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakutaiL7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.yakutaiL7.Location = New System.Drawing.Point(204, 32)
        Me.yakutaiL7.Name = "yakutaiL7"
        Me.yakutaiL7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakutaiL7.Size = New System.Drawing.Size(37, 15)
        Me.yakutaiL7.TabIndex = 40
        Me.yakutaiL7.Text = "用法"
        '
        'yakutaiL15
        '
        Me.yakutaiL15.BackColor = System.Drawing.Color.Transparent
        Me.yakutaiL15.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakutaiL15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.yakutaiL15.Location = New System.Drawing.Point(642, 32)
        Me.yakutaiL15.Name = "yakutaiL15"
        Me.yakutaiL15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakutaiL15.Size = New System.Drawing.Size(21, 15)
        Me.yakutaiL15.TabIndex = 38
        Me.yakutaiL15.Text = "寝"
        '
        'yakutaiL14
        '
        Me.yakutaiL14.BackColor = System.Drawing.Color.Transparent
        Me.yakutaiL14.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakutaiL14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.yakutaiL14.Location = New System.Drawing.Point(620, 32)
        Me.yakutaiL14.Name = "yakutaiL14"
        Me.yakutaiL14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakutaiL14.Size = New System.Drawing.Size(21, 15)
        Me.yakutaiL14.TabIndex = 37
        Me.yakutaiL14.Text = "夕"
        '
        'yakutaiL13
        '
        Me.yakutaiL13.BackColor = System.Drawing.Color.Transparent
        Me.yakutaiL13.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakutaiL13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.yakutaiL13.Location = New System.Drawing.Point(596, 32)
        Me.yakutaiL13.Name = "yakutaiL13"
        Me.yakutaiL13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakutaiL13.Size = New System.Drawing.Size(23, 15)
        Me.yakutaiL13.TabIndex = 36
        Me.yakutaiL13.Text = "昼"
        '
        'yakutaiL12
        '
        Me.yakutaiL12.BackColor = System.Drawing.Color.Transparent
        Me.yakutaiL12.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakutaiL12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.yakutaiL12.Location = New System.Drawing.Point(572, 32)
        Me.yakutaiL12.Name = "yakutaiL12"
        Me.yakutaiL12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakutaiL12.Size = New System.Drawing.Size(21, 15)
        Me.yakutaiL12.TabIndex = 35
        Me.yakutaiL12.Text = "朝"
        '
        'yakutaiL11
        '
        Me.yakutaiL11.BackColor = System.Drawing.Color.Transparent
        Me.yakutaiL11.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakutaiL11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.yakutaiL11.Location = New System.Drawing.Point(550, 32)
        Me.yakutaiL11.Name = "yakutaiL11"
        Me.yakutaiL11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakutaiL11.Size = New System.Drawing.Size(23, 15)
        Me.yakutaiL11.TabIndex = 34
        Me.yakutaiL11.Text = "起"
        '
        'yakutaiL10
        '
        Me.yakutaiL10.BackColor = System.Drawing.Color.Transparent
        Me.yakutaiL10.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakutaiL10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.yakutaiL10.Location = New System.Drawing.Point(54, 32)
        Me.yakutaiL10.Name = "yakutaiL10"
        Me.yakutaiL10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakutaiL10.Size = New System.Drawing.Size(57, 15)
        Me.yakutaiL10.TabIndex = 33
        Me.yakutaiL10.Text = "医薬品名"
        '
        'yakutaiL8
        '
        Me.yakutaiL8.BackColor = System.Drawing.Color.Transparent
        Me.yakutaiL8.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakutaiL8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.yakutaiL8.Location = New System.Drawing.Point(8, 32)
        Me.yakutaiL8.Name = "yakutaiL8"
        Me.yakutaiL8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakutaiL8.Size = New System.Drawing.Size(42, 14)
        Me.yakutaiL8.TabIndex = 32
        Me.yakutaiL8.Text = "処方数"
        '
        'touyoDGV
        '
        Me.touyoDGV.AllowUserToAddRows = False
        Me.touyoDGV.AllowUserToDeleteRows = False
        Me.touyoDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.ButtonHighlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.touyoDGV.DefaultCellStyle = DataGridViewCellStyle1
        Me.touyoDGV.Location = New System.Drawing.Point(2, 72)
        Me.touyoDGV.Name = "touyoDGV"
        Me.touyoDGV.ReadOnly = True
        Me.touyoDGV.RowTemplate.Height = 21
        Me.touyoDGV.Size = New System.Drawing.Size(668, 558)
        Me.touyoDGV.TabIndex = 45
        '
        'DX_touyohyouF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(672, 632)
        Me.Controls.Add(Me.touyoDGV)
        Me.Controls.Add(Me.clearB)
        Me.Controls.Add(Me.hensyuT)
        Me.Controls.Add(Me.changeB)
        Me.Controls.Add(Me.t_youhouT0)
        Me.Controls.Add(Me.t_suuT0)
        Me.Controls.Add(Me.t_drugT0)
        Me.Controls.Add(Me.t_okiT0)
        Me.Controls.Add(Me.t_asaT0)
        Me.Controls.Add(Me.t_hiruT0)
        Me.Controls.Add(Me.t_yuuT0)
        Me.Controls.Add(Me.t_neruT0)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.printB)
        Me.Controls.Add(Me.yakutaiL0)
        Me.Controls.Add(Me.yakutaiL7)
        Me.Controls.Add(Me.yakutaiL15)
        Me.Controls.Add(Me.yakutaiL14)
        Me.Controls.Add(Me.yakutaiL13)
        Me.Controls.Add(Me.yakutaiL12)
        Me.Controls.Add(Me.yakutaiL11)
        Me.Controls.Add(Me.yakutaiL10)
        Me.Controls.Add(Me.yakutaiL8)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DX_touyohyouF"
        Me.Text = "投与表"
        CType(Me.touyoDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents clearB As System.Windows.Forms.Button
    Public WithEvents hensyuT As System.Windows.Forms.TextBox
    Public WithEvents changeB As System.Windows.Forms.Button
    Public WithEvents t_youhouT0 As System.Windows.Forms.TextBox
    Public WithEvents t_suuT0 As System.Windows.Forms.TextBox
    Public WithEvents t_drugT0 As System.Windows.Forms.TextBox
    Public WithEvents t_okiT0 As System.Windows.Forms.TextBox
    Public WithEvents t_asaT0 As System.Windows.Forms.TextBox
    Public WithEvents t_hiruT0 As System.Windows.Forms.TextBox
    Public WithEvents t_yuuT0 As System.Windows.Forms.TextBox
    Public WithEvents t_neruT0 As System.Windows.Forms.TextBox
    Public WithEvents cancelB As System.Windows.Forms.Button
    Public WithEvents printB As System.Windows.Forms.Button
    Public WithEvents yakutaiL0 As System.Windows.Forms.Label
    Public WithEvents yakutaiL7 As System.Windows.Forms.Label
    Public WithEvents yakutaiL15 As System.Windows.Forms.Label
    Public WithEvents yakutaiL14 As System.Windows.Forms.Label
    Public WithEvents yakutaiL13 As System.Windows.Forms.Label
    Public WithEvents yakutaiL12 As System.Windows.Forms.Label
    Public WithEvents yakutaiL11 As System.Windows.Forms.Label
    Public WithEvents yakutaiL10 As System.Windows.Forms.Label
    Public WithEvents yakutaiL8 As System.Windows.Forms.Label
    Friend WithEvents touyoDGV As System.Windows.Forms.DataGridView
End Class
