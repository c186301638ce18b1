<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DX_expectF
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_expectF))
        Me.consPA = New System.Windows.Forms.Panel
        Me.consDGV = New System.Windows.Forms.DataGridView
        Me.dateCO = New System.Windows.Forms.ComboBox
        Me.todayDrugB = New System.Windows.Forms.Button
        Me.planCustCO = New System.Windows.Forms.ComboBox
        Me.monthT = New System.Windows.Forms.TextBox
        Me.indicateB = New System.Windows.Forms.Button
        Me.cons_monthCO = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.planPA = New System.Windows.Forms.Panel
        Me.planDGV = New System.Windows.Forms.DataGridView
        Me.titleL = New System.Windows.Forms.Label
        Me.changeViewB = New System.Windows.Forms.Button
        Me.CloseB = New System.Windows.Forms.Button
        Me.consPA.SuspendLayout()
        CType(Me.consDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.planPA.SuspendLayout()
        CType(Me.planDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'consPA
        '
        Me.consPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.consPA.Controls.Add(Me.consDGV)
        Me.consPA.Controls.Add(Me.dateCO)
        Me.consPA.Controls.Add(Me.todayDrugB)
        Me.consPA.Controls.Add(Me.planCustCO)
        Me.consPA.Controls.Add(Me.monthT)
        Me.consPA.Controls.Add(Me.indicateB)
        Me.consPA.Controls.Add(Me.cons_monthCO)
        Me.consPA.Controls.Add(Me.Label3)
        Me.consPA.Controls.Add(Me.Label1)
        Me.consPA.Controls.Add(Me.Label4)
        Me.consPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.consPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.consPA.Location = New System.Drawing.Point(0, 28)
        Me.consPA.Name = "consPA"
        Me.consPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.consPA.Size = New System.Drawing.Size(1013, 679)
        Me.consPA.TabIndex = 3
        Me.consPA.TabStop = True
        '
        'consDGV
        '
        Me.consDGV.AllowUserToAddRows = False
        Me.consDGV.AllowUserToDeleteRows = False
        Me.consDGV.BackgroundColor = System.Drawing.Color.White
        Me.consDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.consDGV.Location = New System.Drawing.Point(4, 32)
        Me.consDGV.Name = "consDGV"
        Me.consDGV.ReadOnly = True
        Me.consDGV.RowTemplate.Height = 21
        Me.consDGV.Size = New System.Drawing.Size(1004, 640)
        Me.consDGV.TabIndex = 16
        '
        'dateCO
        '
        Me.dateCO.BackColor = System.Drawing.SystemColors.Window
        Me.dateCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.dateCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dateCO.Location = New System.Drawing.Point(784, 6)
        Me.dateCO.Name = "dateCO"
        Me.dateCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dateCO.Size = New System.Drawing.Size(101, 20)
        Me.dateCO.TabIndex = 15
        '
        'todayDrugB
        '
        Me.todayDrugB.BackColor = System.Drawing.SystemColors.Control
        Me.todayDrugB.Cursor = System.Windows.Forms.Cursors.Default
        Me.todayDrugB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.todayDrugB.Location = New System.Drawing.Point(886, 6)
        Me.todayDrugB.Name = "todayDrugB"
        Me.todayDrugB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.todayDrugB.Size = New System.Drawing.Size(121, 21)
        Me.todayDrugB.TabIndex = 14
        Me.todayDrugB.Text = "使用予定医薬品"
        Me.todayDrugB.UseVisualStyleBackColor = False
        '
        'planCustCO
        '
        Me.planCustCO.BackColor = System.Drawing.SystemColors.Window
        Me.planCustCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.planCustCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.planCustCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.planCustCO.Location = New System.Drawing.Point(274, 8)
        Me.planCustCO.Name = "planCustCO"
        Me.planCustCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.planCustCO.Size = New System.Drawing.Size(149, 21)
        Me.planCustCO.TabIndex = 10
        '
        'monthT
        '
        Me.monthT.AcceptsReturn = True
        Me.monthT.BackColor = System.Drawing.SystemColors.Window
        Me.monthT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.monthT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.monthT.Location = New System.Drawing.Point(434, 8)
        Me.monthT.MaxLength = 0
        Me.monthT.Name = "monthT"
        Me.monthT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.monthT.Size = New System.Drawing.Size(29, 19)
        Me.monthT.TabIndex = 9
        Me.monthT.Text = "12"
        Me.monthT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'indicateB
        '
        Me.indicateB.BackColor = System.Drawing.SystemColors.Control
        Me.indicateB.Cursor = System.Windows.Forms.Cursors.Default
        Me.indicateB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.indicateB.Location = New System.Drawing.Point(654, 8)
        Me.indicateB.Name = "indicateB"
        Me.indicateB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.indicateB.Size = New System.Drawing.Size(83, 21)
        Me.indicateB.TabIndex = 8
        Me.indicateB.Text = "全患者表示"
        Me.indicateB.UseVisualStyleBackColor = False
        '
        'cons_monthCO
        '
        Me.cons_monthCO.BackColor = System.Drawing.SystemColors.Window
        Me.cons_monthCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.cons_monthCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cons_monthCO.Location = New System.Drawing.Point(6, 8)
        Me.cons_monthCO.Name = "cons_monthCO"
        Me.cons_monthCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cons_monthCO.Size = New System.Drawing.Size(47, 20)
        Me.cons_monthCO.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(206, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "患者選択"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(466, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(181, 17)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "ヶ月前までに処方した患者を表示"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(60, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(143, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "ヶ月前までの処方を表示"
        '
        'planPA
        '
        Me.planPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.planPA.Controls.Add(Me.planDGV)
        Me.planPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.planPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.planPA.Location = New System.Drawing.Point(0, 28)
        Me.planPA.Name = "planPA"
        Me.planPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.planPA.Size = New System.Drawing.Size(1013, 677)
        Me.planPA.TabIndex = 4
        Me.planPA.TabStop = True
        '
        'planDGV
        '
        Me.planDGV.AllowUserToAddRows = False
        Me.planDGV.AllowUserToDeleteRows = False
        Me.planDGV.BackgroundColor = System.Drawing.Color.White
        Me.planDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.planDGV.Location = New System.Drawing.Point(6, 4)
        Me.planDGV.Name = "planDGV"
        Me.planDGV.ReadOnly = True
        Me.planDGV.RowTemplate.Height = 21
        Me.planDGV.Size = New System.Drawing.Size(998, 664)
        Me.planDGV.TabIndex = 0
        '
        'titleL
        '
        Me.titleL.BackColor = System.Drawing.Color.Transparent
        Me.titleL.Cursor = System.Windows.Forms.Cursors.Default
        Me.titleL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.titleL.ForeColor = System.Drawing.Color.Blue
        Me.titleL.Location = New System.Drawing.Point(2, 4)
        Me.titleL.Name = "titleL"
        Me.titleL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.titleL.Size = New System.Drawing.Size(87, 21)
        Me.titleL.TabIndex = 5
        Me.titleL.Text = "来局予定表"
        '
        'changeViewB
        '
        Me.changeViewB.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.changeViewB.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.changeViewB.Location = New System.Drawing.Point(782, 0)
        Me.changeViewB.Name = "changeViewB"
        Me.changeViewB.Size = New System.Drawing.Size(134, 26)
        Me.changeViewB.TabIndex = 6
        Me.changeViewB.Text = "在庫確認表"
        Me.changeViewB.UseVisualStyleBackColor = True
        '
        'CloseB
        '
        Me.CloseB.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CloseB.ForeColor = System.Drawing.Color.Red
        Me.CloseB.Location = New System.Drawing.Point(916, 0)
        Me.CloseB.Name = "CloseB"
        Me.CloseB.Size = New System.Drawing.Size(96, 26)
        Me.CloseB.TabIndex = 7
        Me.CloseB.Text = "終了"
        Me.CloseB.UseVisualStyleBackColor = True
        '
        'DX_expectF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1012, 703)
        Me.Controls.Add(Me.CloseB)
        Me.Controls.Add(Me.changeViewB)
        Me.Controls.Add(Me.titleL)
        Me.Controls.Add(Me.consPA)
        Me.Controls.Add(Me.planPA)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DX_expectF"
        Me.Text = "Expect"
        Me.consPA.ResumeLayout(False)
        Me.consPA.PerformLayout()
        CType(Me.consDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.planPA.ResumeLayout(False)
        CType(Me.planDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents consPA As System.Windows.Forms.Panel
    Public WithEvents dateCO As System.Windows.Forms.ComboBox
    Public WithEvents todayDrugB As System.Windows.Forms.Button
    Public WithEvents planCustCO As System.Windows.Forms.ComboBox
    Public WithEvents monthT As System.Windows.Forms.TextBox
    Public WithEvents indicateB As System.Windows.Forms.Button
    Public WithEvents cons_monthCO As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents planPA As System.Windows.Forms.Panel
    Public WithEvents titleL As System.Windows.Forms.Label
    Friend WithEvents planDGV As System.Windows.Forms.DataGridView
    Friend WithEvents consDGV As System.Windows.Forms.DataGridView
    Friend WithEvents changeViewB As System.Windows.Forms.Button
    Friend WithEvents CloseB As System.Windows.Forms.Button
End Class
