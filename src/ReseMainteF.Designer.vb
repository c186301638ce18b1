<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReseMainteF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReseMainteF))
        Me.kasanPA = New System.Windows.Forms.Panel
        Me.kasanRB1 = New System.Windows.Forms.RadioButton
        Me.kasanRB0 = New System.Windows.Forms.RadioButton
        Me.kasanCO = New System.Windows.Forms.ComboBox
        Me.bottomPA0 = New System.Windows.Forms.Panel
        Me.modeRB1 = New System.Windows.Forms.RadioButton
        Me.modeRB0 = New System.Windows.Forms.RadioButton
        Me.monthCO = New System.Windows.Forms.ComboBox
        Me.yearCO = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.bottomPA1 = New System.Windows.Forms.Panel
        Me.showRB1 = New System.Windows.Forms.RadioButton
        Me.showRB0 = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.practiceB = New System.Windows.Forms.Button
        Me.closeB = New System.Windows.Forms.Button
        Me.mainteDGV = New System.Windows.Forms.DataGridView
        Me.hokenPA = New System.Windows.Forms.Panel
        Me.noCO2 = New System.Windows.Forms.ComboBox
        Me.noCO1 = New System.Windows.Forms.ComboBox
        Me.noCO0 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label0 = New System.Windows.Forms.Label
        Me.kasanPA.SuspendLayout()
        Me.bottomPA0.SuspendLayout()
        Me.bottomPA1.SuspendLayout()
        CType(Me.mainteDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.hokenPA.SuspendLayout()
        Me.SuspendLayout()
        '
        'kasanPA
        '
        Me.kasanPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kasanPA.Controls.Add(Me.kasanRB1)
        Me.kasanPA.Controls.Add(Me.kasanRB0)
        Me.kasanPA.Controls.Add(Me.kasanCO)
        Me.kasanPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.kasanPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.kasanPA.Location = New System.Drawing.Point(128, 0)
        Me.kasanPA.Name = "kasanPA"
        Me.kasanPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kasanPA.Size = New System.Drawing.Size(557, 24)
        Me.kasanPA.TabIndex = 24
        Me.kasanPA.TabStop = True
        '
        'kasanRB1
        '
        Me.kasanRB1.BackColor = System.Drawing.SystemColors.Control
        Me.kasanRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.kasanRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kasanRB1.Location = New System.Drawing.Point(78, 0)
        Me.kasanRB1.Name = "kasanRB1"
        Me.kasanRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kasanRB1.Size = New System.Drawing.Size(47, 23)
        Me.kasanRB1.TabIndex = 24
        Me.kasanRB1.TabStop = True
        Me.kasanRB1.Text = "加算"
        Me.kasanRB1.UseVisualStyleBackColor = False
        '
        'kasanRB0
        '
        Me.kasanRB0.BackColor = System.Drawing.SystemColors.Control
        Me.kasanRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.kasanRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.kasanRB0.Location = New System.Drawing.Point(4, 0)
        Me.kasanRB0.Name = "kasanRB0"
        Me.kasanRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kasanRB0.Size = New System.Drawing.Size(71, 23)
        Me.kasanRB0.TabIndex = 23
        Me.kasanRB0.TabStop = True
        Me.kasanRB0.Text = "薬学管理"
        Me.kasanRB0.UseVisualStyleBackColor = False
        '
        'kasanCO
        '
        Me.kasanCO.BackColor = System.Drawing.SystemColors.Window
        Me.kasanCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.kasanCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kasanCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.kasanCO.Location = New System.Drawing.Point(130, 2)
        Me.kasanCO.Name = "kasanCO"
        Me.kasanCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kasanCO.Size = New System.Drawing.Size(422, 21)
        Me.kasanCO.TabIndex = 18
        '
        'bottomPA0
        '
        Me.bottomPA0.BackColor = System.Drawing.SystemColors.Control
        Me.bottomPA0.Controls.Add(Me.modeRB1)
        Me.bottomPA0.Controls.Add(Me.modeRB0)
        Me.bottomPA0.Cursor = System.Windows.Forms.Cursors.Default
        Me.bottomPA0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.bottomPA0.Location = New System.Drawing.Point(688, 2)
        Me.bottomPA0.Name = "bottomPA0"
        Me.bottomPA0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.bottomPA0.Size = New System.Drawing.Size(116, 21)
        Me.bottomPA0.TabIndex = 22
        Me.bottomPA0.TabStop = True
        '
        'modeRB1
        '
        Me.modeRB1.BackColor = System.Drawing.SystemColors.Control
        Me.modeRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.modeRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.modeRB1.Location = New System.Drawing.Point(56, 0)
        Me.modeRB1.Name = "modeRB1"
        Me.modeRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.modeRB1.Size = New System.Drawing.Size(54, 20)
        Me.modeRB1.TabIndex = 21
        Me.modeRB1.TabStop = True
        Me.modeRB1.Text = "加算"
        Me.modeRB1.UseVisualStyleBackColor = False
        '
        'modeRB0
        '
        Me.modeRB0.BackColor = System.Drawing.SystemColors.Control
        Me.modeRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.modeRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.modeRB0.Location = New System.Drawing.Point(0, 0)
        Me.modeRB0.Name = "modeRB0"
        Me.modeRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.modeRB0.Size = New System.Drawing.Size(55, 20)
        Me.modeRB0.TabIndex = 19
        Me.modeRB0.TabStop = True
        Me.modeRB0.Text = "保・公"
        Me.modeRB0.UseVisualStyleBackColor = False
        '
        'monthCO
        '
        Me.monthCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.monthCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.monthCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.monthCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.monthCO.Location = New System.Drawing.Point(68, 2)
        Me.monthCO.Name = "monthCO"
        Me.monthCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.monthCO.Size = New System.Drawing.Size(39, 21)
        Me.monthCO.TabIndex = 19
        '
        'yearCO
        '
        Me.yearCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.yearCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.yearCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yearCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.yearCO.Location = New System.Drawing.Point(0, 2)
        Me.yearCO.Name = "yearCO"
        Me.yearCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yearCO.Size = New System.Drawing.Size(55, 21)
        Me.yearCO.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(54, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(14, 15)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "年"
        '
        'bottomPA1
        '
        Me.bottomPA1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.bottomPA1.Controls.Add(Me.showRB1)
        Me.bottomPA1.Controls.Add(Me.showRB0)
        Me.bottomPA1.Cursor = System.Windows.Forms.Cursors.Default
        Me.bottomPA1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.bottomPA1.Location = New System.Drawing.Point(806, 2)
        Me.bottomPA1.Name = "bottomPA1"
        Me.bottomPA1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.bottomPA1.Size = New System.Drawing.Size(112, 21)
        Me.bottomPA1.TabIndex = 23
        Me.bottomPA1.TabStop = True
        '
        'showRB1
        '
        Me.showRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.showRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.showRB1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.showRB1.Location = New System.Drawing.Point(52, 0)
        Me.showRB1.Name = "showRB1"
        Me.showRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.showRB1.Size = New System.Drawing.Size(52, 19)
        Me.showRB1.TabIndex = 22
        Me.showRB1.TabStop = True
        Me.showRB1.Text = "摘要"
        Me.showRB1.UseVisualStyleBackColor = False
        '
        'showRB0
        '
        Me.showRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.showRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.showRB0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.showRB0.Location = New System.Drawing.Point(0, 0)
        Me.showRB0.Name = "showRB0"
        Me.showRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.showRB0.Size = New System.Drawing.Size(58, 19)
        Me.showRB0.TabIndex = 20
        Me.showRB0.TabStop = True
        Me.showRB0.Text = "保・公"
        Me.showRB0.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(106, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(22, 16)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "月"
        '
        'practiceB
        '
        Me.practiceB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.practiceB.ForeColor = System.Drawing.Color.Blue
        Me.practiceB.Location = New System.Drawing.Point(920, 0)
        Me.practiceB.Name = "practiceB"
        Me.practiceB.Size = New System.Drawing.Size(60, 24)
        Me.practiceB.TabIndex = 25
        Me.practiceB.Text = "表示"
        Me.practiceB.UseVisualStyleBackColor = True
        '
        'closeB
        '
        Me.closeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.closeB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.closeB.Location = New System.Drawing.Point(980, 0)
        Me.closeB.Name = "closeB"
        Me.closeB.Size = New System.Drawing.Size(62, 24)
        Me.closeB.TabIndex = 26
        Me.closeB.Text = "閉じる"
        Me.closeB.UseVisualStyleBackColor = True
        '
        'mainteDGV
        '
        Me.mainteDGV.AllowUserToAddRows = False
        Me.mainteDGV.AllowUserToDeleteRows = False
        Me.mainteDGV.BackgroundColor = System.Drawing.Color.White
        Me.mainteDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.mainteDGV.Location = New System.Drawing.Point(0, 24)
        Me.mainteDGV.Name = "mainteDGV"
        Me.mainteDGV.RowTemplate.Height = 21
        Me.mainteDGV.Size = New System.Drawing.Size(1042, 680)
        Me.mainteDGV.TabIndex = 27
        '
        'hokenPA
        '
        Me.hokenPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.hokenPA.Controls.Add(Me.noCO2)
        Me.hokenPA.Controls.Add(Me.noCO1)
        Me.hokenPA.Controls.Add(Me.noCO0)
        Me.hokenPA.Controls.Add(Me.Label2)
        Me.hokenPA.Controls.Add(Me.Label1)
        Me.hokenPA.Controls.Add(Me.Label0)
        Me.hokenPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.hokenPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.hokenPA.Location = New System.Drawing.Point(128, 0)
        Me.hokenPA.Name = "hokenPA"
        Me.hokenPA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hokenPA.Size = New System.Drawing.Size(557, 24)
        Me.hokenPA.TabIndex = 28
        Me.hokenPA.TabStop = True
        '
        'noCO2
        '
        Me.noCO2.BackColor = System.Drawing.SystemColors.Window
        Me.noCO2.Cursor = System.Windows.Forms.Cursors.Default
        Me.noCO2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.noCO2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.noCO2.Location = New System.Drawing.Point(502, 2)
        Me.noCO2.Name = "noCO2"
        Me.noCO2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.noCO2.Size = New System.Drawing.Size(51, 21)
        Me.noCO2.TabIndex = 13
        '
        'noCO1
        '
        Me.noCO1.BackColor = System.Drawing.SystemColors.Window
        Me.noCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.noCO1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.noCO1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.noCO1.Location = New System.Drawing.Point(344, 2)
        Me.noCO1.Name = "noCO1"
        Me.noCO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.noCO1.Size = New System.Drawing.Size(51, 21)
        Me.noCO1.TabIndex = 12
        '
        'noCO0
        '
        Me.noCO0.BackColor = System.Drawing.SystemColors.Window
        Me.noCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.noCO0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.noCO0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.noCO0.Location = New System.Drawing.Point(130, 2)
        Me.noCO0.Name = "noCO0"
        Me.noCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.noCO0.Size = New System.Drawing.Size(111, 21)
        Me.noCO0.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(396, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(103, 17)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "公費②・法別番号"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(240, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(103, 17)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "公費①・法別番号"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label0
        '
        Me.Label0.BackColor = System.Drawing.Color.Transparent
        Me.Label0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label0.Font = New System.Drawing.Font("ＭＳ Ｐ明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label0.Location = New System.Drawing.Point(0, 4)
        Me.Label0.Name = "Label0"
        Me.Label0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label0.Size = New System.Drawing.Size(127, 17)
        Me.Label0.TabIndex = 14
        Me.Label0.Text = "保険・番号or法別番号"
        Me.Label0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ReseMainteF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1041, 704)
        Me.Controls.Add(Me.hokenPA)
        Me.Controls.Add(Me.mainteDGV)
        Me.Controls.Add(Me.closeB)
        Me.Controls.Add(Me.practiceB)
        Me.Controls.Add(Me.kasanPA)
        Me.Controls.Add(Me.bottomPA0)
        Me.Controls.Add(Me.monthCO)
        Me.Controls.Add(Me.yearCO)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.bottomPA1)
        Me.Controls.Add(Me.Label4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ReseMainteF"
        Me.Text = "レセプトメンテナンス"
        Me.kasanPA.ResumeLayout(False)
        Me.bottomPA0.ResumeLayout(False)
        Me.bottomPA1.ResumeLayout(False)
        CType(Me.mainteDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hokenPA.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents kasanPA As System.Windows.Forms.Panel
    Public WithEvents kasanRB1 As System.Windows.Forms.RadioButton
    Public WithEvents kasanRB0 As System.Windows.Forms.RadioButton
    Public WithEvents kasanCO As System.Windows.Forms.ComboBox
    Public WithEvents bottomPA0 As System.Windows.Forms.Panel
    Public WithEvents modeRB1 As System.Windows.Forms.RadioButton
    Public WithEvents modeRB0 As System.Windows.Forms.RadioButton
    Public WithEvents monthCO As System.Windows.Forms.ComboBox
    Public WithEvents yearCO As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents bottomPA1 As System.Windows.Forms.Panel
    Public WithEvents showRB1 As System.Windows.Forms.RadioButton
    Public WithEvents showRB0 As System.Windows.Forms.RadioButton
    Public WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents practiceB As System.Windows.Forms.Button
    Friend WithEvents closeB As System.Windows.Forms.Button
    Friend WithEvents mainteDGV As System.Windows.Forms.DataGridView
    Public WithEvents hokenPA As System.Windows.Forms.Panel
    Public WithEvents noCO2 As System.Windows.Forms.ComboBox
    Public WithEvents noCO1 As System.Windows.Forms.ComboBox
    Public WithEvents noCO0 As System.Windows.Forms.ComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label0 As System.Windows.Forms.Label
End Class
