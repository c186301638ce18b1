<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class public_iniF
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(public_iniF))
        Me.syuryouB = New System.Windows.Forms.Button
        Me.hyouziGB = New System.Windows.Forms.GroupBox
        Me.hyouziRB4 = New System.Windows.Forms.RadioButton
        Me.hyouziRB3 = New System.Windows.Forms.RadioButton
        Me.hyouziRB2 = New System.Windows.Forms.RadioButton
        Me.hyouziRB1 = New System.Windows.Forms.RadioButton
        Me.hyouziRB0 = New System.Windows.Forms.RadioButton
        Me.futanGB = New System.Windows.Forms.GroupBox
        Me.futanRB2 = New System.Windows.Forms.RadioButton
        Me.futanRB1 = New System.Windows.Forms.RadioButton
        Me.futanRB0 = New System.Windows.Forms.RadioButton
        Me.kubunGB = New System.Windows.Forms.GroupBox
        Me.kubunRB2 = New System.Windows.Forms.RadioButton
        Me.kubunRB1 = New System.Windows.Forms.RadioButton
        Me.kubunRB0 = New System.Windows.Forms.RadioButton
        Me.heiyouGB = New System.Windows.Forms.GroupBox
        Me.heiyouRB1 = New System.Windows.Forms.RadioButton
        Me.heiyouRB0 = New System.Windows.Forms.RadioButton
        Me.futanT = New System.Windows.Forms.TextBox
        Me.tensuuT = New System.Windows.Forms.TextBox
        Me.age_upT = New System.Windows.Forms.TextBox
        Me.age_lowT = New System.Windows.Forms.TextBox
        Me.nameT = New System.Windows.Forms.TextBox
        Me.short_nameT = New System.Windows.Forms.TextBox
        Me.areaCO = New System.Windows.Forms.ComboBox
        Me.sisyaGB = New System.Windows.Forms.GroupBox
        Me.sisyaRB1 = New System.Windows.Forms.RadioButton
        Me.sisyaRB0 = New System.Windows.Forms.RadioButton
        Me.seikyuGB = New System.Windows.Forms.GroupBox
        Me.seikyuRB3 = New System.Windows.Forms.RadioButton
        Me.seikyuRB2 = New System.Windows.Forms.RadioButton
        Me.seikyuRB1 = New System.Windows.Forms.RadioButton
        Me.seikyuRB0 = New System.Windows.Forms.RadioButton
        Me.cancelB = New System.Windows.Forms.Button
        Me.okB = New System.Windows.Forms.Button
        Me.deleteB = New System.Windows.Forms.Button
        Me.updateB = New System.Windows.Forms.Button
        Me.addB = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label0 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.pubLI = New System.Windows.Forms.ListBox
        Me.bangouT = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.orderT = New System.Windows.Forms.TextBox
        Me.checkCH = New System.Windows.Forms.CheckBox
        Me.positionGB = New System.Windows.Forms.GroupBox
        Me.positionRB3 = New System.Windows.Forms.RadioButton
        Me.positionRB2 = New System.Windows.Forms.RadioButton
        Me.positionRB1 = New System.Windows.Forms.RadioButton
        Me.positionRB0 = New System.Windows.Forms.RadioButton
        Me.hyouziGB.SuspendLayout()
        Me.futanGB.SuspendLayout()
        Me.kubunGB.SuspendLayout()
        Me.heiyouGB.SuspendLayout()
        Me.sisyaGB.SuspendLayout()
        Me.seikyuGB.SuspendLayout()
        Me.positionGB.SuspendLayout()
        Me.SuspendLayout()
        '
        'syuryouB
        '
        Me.syuryouB.BackColor = System.Drawing.SystemColors.Control
        Me.syuryouB.Cursor = System.Windows.Forms.Cursors.Default
        Me.syuryouB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.syuryouB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.syuryouB.Location = New System.Drawing.Point(514, 148)
        Me.syuryouB.Name = "syuryouB"
        Me.syuryouB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syuryouB.Size = New System.Drawing.Size(107, 26)
        Me.syuryouB.TabIndex = 75
        Me.syuryouB.Text = "終了"
        Me.syuryouB.UseVisualStyleBackColor = False
        '
        'hyouziGB
        '
        Me.hyouziGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.hyouziGB.Controls.Add(Me.hyouziRB4)
        Me.hyouziGB.Controls.Add(Me.hyouziRB3)
        Me.hyouziGB.Controls.Add(Me.hyouziRB2)
        Me.hyouziGB.Controls.Add(Me.hyouziRB1)
        Me.hyouziGB.Controls.Add(Me.hyouziRB0)
        Me.hyouziGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hyouziGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.hyouziGB.Location = New System.Drawing.Point(474, 204)
        Me.hyouziGB.Name = "hyouziGB"
        Me.hyouziGB.Padding = New System.Windows.Forms.Padding(0)
        Me.hyouziGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hyouziGB.Size = New System.Drawing.Size(148, 194)
        Me.hyouziGB.TabIndex = 74
        Me.hyouziGB.TabStop = False
        Me.hyouziGB.Text = "レセプト負担欄表示"
        '
        'hyouziRB4
        '
        Me.hyouziRB4.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.hyouziRB4.Cursor = System.Windows.Forms.Cursors.Default
        Me.hyouziRB4.ForeColor = System.Drawing.Color.Yellow
        Me.hyouziRB4.Location = New System.Drawing.Point(8, 113)
        Me.hyouziRB4.Name = "hyouziRB4"
        Me.hyouziRB4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hyouziRB4.Size = New System.Drawing.Size(138, 56)
        Me.hyouziRB4.TabIndex = 46
        Me.hyouziRB4.TabStop = True
        Me.hyouziRB4.Text = "負担上限があり、負担金額が負担上限より少なければ表示"
        Me.hyouziRB4.UseVisualStyleBackColor = False
        '
        'hyouziRB3
        '
        Me.hyouziRB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.hyouziRB3.Cursor = System.Windows.Forms.Cursors.Default
        Me.hyouziRB3.ForeColor = System.Drawing.Color.Yellow
        Me.hyouziRB3.Location = New System.Drawing.Point(8, 82)
        Me.hyouziRB3.Name = "hyouziRB3"
        Me.hyouziRB3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hyouziRB3.Size = New System.Drawing.Size(138, 31)
        Me.hyouziRB3.TabIndex = 45
        Me.hyouziRB3.TabStop = True
        Me.hyouziRB3.Text = "負担上限があれば表示"
        Me.hyouziRB3.UseVisualStyleBackColor = False
        '
        'hyouziRB2
        '
        Me.hyouziRB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.hyouziRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.hyouziRB2.ForeColor = System.Drawing.Color.Yellow
        Me.hyouziRB2.Location = New System.Drawing.Point(8, 58)
        Me.hyouziRB2.Name = "hyouziRB2"
        Me.hyouziRB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hyouziRB2.Size = New System.Drawing.Size(138, 21)
        Me.hyouziRB2.TabIndex = 44
        Me.hyouziRB2.TabStop = True
        Me.hyouziRB2.Text = "負担があれば表示"
        Me.hyouziRB2.UseVisualStyleBackColor = False
        '
        'hyouziRB1
        '
        Me.hyouziRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.hyouziRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.hyouziRB1.ForeColor = System.Drawing.Color.Yellow
        Me.hyouziRB1.Location = New System.Drawing.Point(8, 37)
        Me.hyouziRB1.Name = "hyouziRB1"
        Me.hyouziRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hyouziRB1.Size = New System.Drawing.Size(138, 21)
        Me.hyouziRB1.TabIndex = 43
        Me.hyouziRB1.TabStop = True
        Me.hyouziRB1.Text = "表示しない"
        Me.hyouziRB1.UseVisualStyleBackColor = False
        '
        'hyouziRB0
        '
        Me.hyouziRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.hyouziRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.hyouziRB0.ForeColor = System.Drawing.Color.Yellow
        Me.hyouziRB0.Location = New System.Drawing.Point(8, 16)
        Me.hyouziRB0.Name = "hyouziRB0"
        Me.hyouziRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hyouziRB0.Size = New System.Drawing.Size(138, 21)
        Me.hyouziRB0.TabIndex = 42
        Me.hyouziRB0.TabStop = True
        Me.hyouziRB0.Text = "表示する"
        Me.hyouziRB0.UseVisualStyleBackColor = False
        '
        'futanGB
        '
        Me.futanGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.futanGB.Controls.Add(Me.futanRB2)
        Me.futanGB.Controls.Add(Me.futanRB1)
        Me.futanGB.Controls.Add(Me.futanRB0)
        Me.futanGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.futanGB.Location = New System.Drawing.Point(164, 306)
        Me.futanGB.Name = "futanGB"
        Me.futanGB.Padding = New System.Windows.Forms.Padding(0)
        Me.futanGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.futanGB.Size = New System.Drawing.Size(120, 91)
        Me.futanGB.TabIndex = 73
        Me.futanGB.TabStop = False
        Me.futanGB.Text = "負担"
        '
        'futanRB2
        '
        Me.futanRB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.futanRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.futanRB2.ForeColor = System.Drawing.Color.Yellow
        Me.futanRB2.Location = New System.Drawing.Point(6, 60)
        Me.futanRB2.Name = "futanRB2"
        Me.futanRB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.futanRB2.Size = New System.Drawing.Size(110, 21)
        Me.futanRB2.TabIndex = 40
        Me.futanRB2.TabStop = True
        Me.futanRB2.Text = "負担あり[固定]"
        Me.futanRB2.UseVisualStyleBackColor = False
        '
        'futanRB1
        '
        Me.futanRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.futanRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.futanRB1.ForeColor = System.Drawing.Color.Yellow
        Me.futanRB1.Location = New System.Drawing.Point(6, 38)
        Me.futanRB1.Name = "futanRB1"
        Me.futanRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.futanRB1.Size = New System.Drawing.Size(87, 21)
        Me.futanRB1.TabIndex = 39
        Me.futanRB1.TabStop = True
        Me.futanRB1.Text = "負担なし"
        Me.futanRB1.UseVisualStyleBackColor = False
        '
        'futanRB0
        '
        Me.futanRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.futanRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.futanRB0.ForeColor = System.Drawing.Color.Yellow
        Me.futanRB0.Location = New System.Drawing.Point(6, 16)
        Me.futanRB0.Name = "futanRB0"
        Me.futanRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.futanRB0.Size = New System.Drawing.Size(87, 21)
        Me.futanRB0.TabIndex = 38
        Me.futanRB0.TabStop = True
        Me.futanRB0.Text = "負担あり"
        Me.futanRB0.UseVisualStyleBackColor = False
        '
        'kubunGB
        '
        Me.kubunGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.kubunGB.Controls.Add(Me.kubunRB2)
        Me.kubunGB.Controls.Add(Me.kubunRB1)
        Me.kubunGB.Controls.Add(Me.kubunRB0)
        Me.kubunGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kubunGB.Location = New System.Drawing.Point(164, 122)
        Me.kubunGB.Name = "kubunGB"
        Me.kubunGB.Padding = New System.Windows.Forms.Padding(0)
        Me.kubunGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kubunGB.Size = New System.Drawing.Size(120, 91)
        Me.kubunGB.TabIndex = 72
        Me.kubunGB.TabStop = False
        Me.kubunGB.Text = "公費区分"
        '
        'kubunRB2
        '
        Me.kubunRB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.kubunRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.kubunRB2.ForeColor = System.Drawing.Color.Yellow
        Me.kubunRB2.Location = New System.Drawing.Point(6, 58)
        Me.kubunRB2.Name = "kubunRB2"
        Me.kubunRB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kubunRB2.Size = New System.Drawing.Size(87, 21)
        Me.kubunRB2.TabIndex = 36
        Me.kubunRB2.TabStop = True
        Me.kubunRB2.Text = "主補公費"
        Me.kubunRB2.UseVisualStyleBackColor = False
        '
        'kubunRB1
        '
        Me.kubunRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.kubunRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.kubunRB1.ForeColor = System.Drawing.Color.Yellow
        Me.kubunRB1.Location = New System.Drawing.Point(6, 37)
        Me.kubunRB1.Name = "kubunRB1"
        Me.kubunRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kubunRB1.Size = New System.Drawing.Size(87, 21)
        Me.kubunRB1.TabIndex = 35
        Me.kubunRB1.TabStop = True
        Me.kubunRB1.Text = "補助公費"
        Me.kubunRB1.UseVisualStyleBackColor = False
        '
        'kubunRB0
        '
        Me.kubunRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.kubunRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.kubunRB0.ForeColor = System.Drawing.Color.Yellow
        Me.kubunRB0.Location = New System.Drawing.Point(6, 16)
        Me.kubunRB0.Name = "kubunRB0"
        Me.kubunRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kubunRB0.Size = New System.Drawing.Size(87, 21)
        Me.kubunRB0.TabIndex = 34
        Me.kubunRB0.TabStop = True
        Me.kubunRB0.Text = "主公費"
        Me.kubunRB0.UseVisualStyleBackColor = False
        '
        'heiyouGB
        '
        Me.heiyouGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.heiyouGB.Controls.Add(Me.heiyouRB1)
        Me.heiyouGB.Controls.Add(Me.heiyouRB0)
        Me.heiyouGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.heiyouGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.heiyouGB.Location = New System.Drawing.Point(164, 224)
        Me.heiyouGB.Name = "heiyouGB"
        Me.heiyouGB.Padding = New System.Windows.Forms.Padding(0)
        Me.heiyouGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.heiyouGB.Size = New System.Drawing.Size(120, 69)
        Me.heiyouGB.TabIndex = 71
        Me.heiyouGB.TabStop = False
        Me.heiyouGB.Text = "併用"
        '
        'heiyouRB1
        '
        Me.heiyouRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.heiyouRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.heiyouRB1.ForeColor = System.Drawing.Color.Yellow
        Me.heiyouRB1.Location = New System.Drawing.Point(6, 37)
        Me.heiyouRB1.Name = "heiyouRB1"
        Me.heiyouRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.heiyouRB1.Size = New System.Drawing.Size(97, 21)
        Me.heiyouRB1.TabIndex = 32
        Me.heiyouRB1.TabStop = True
        Me.heiyouRB1.Text = "併用あり"
        Me.heiyouRB1.UseVisualStyleBackColor = False
        '
        'heiyouRB0
        '
        Me.heiyouRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.heiyouRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.heiyouRB0.ForeColor = System.Drawing.Color.Yellow
        Me.heiyouRB0.Location = New System.Drawing.Point(6, 16)
        Me.heiyouRB0.Name = "heiyouRB0"
        Me.heiyouRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.heiyouRB0.Size = New System.Drawing.Size(97, 21)
        Me.heiyouRB0.TabIndex = 31
        Me.heiyouRB0.TabStop = True
        Me.heiyouRB0.Text = "併用なし"
        Me.heiyouRB0.UseVisualStyleBackColor = False
        '
        'futanT
        '
        Me.futanT.AcceptsReturn = True
        Me.futanT.BackColor = System.Drawing.SystemColors.Window
        Me.futanT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.futanT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.futanT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.futanT.Location = New System.Drawing.Point(378, 152)
        Me.futanT.MaxLength = 0
        Me.futanT.Name = "futanT"
        Me.futanT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.futanT.Size = New System.Drawing.Size(131, 20)
        Me.futanT.TabIndex = 70
        Me.futanT.Text = "futanT"
        Me.futanT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tensuuT
        '
        Me.tensuuT.AcceptsReturn = True
        Me.tensuuT.BackColor = System.Drawing.SystemColors.Window
        Me.tensuuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tensuuT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tensuuT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tensuuT.Location = New System.Drawing.Point(378, 126)
        Me.tensuuT.MaxLength = 0
        Me.tensuuT.Name = "tensuuT"
        Me.tensuuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tensuuT.Size = New System.Drawing.Size(131, 20)
        Me.tensuuT.TabIndex = 69
        Me.tensuuT.Text = "tensuuT"
        Me.tensuuT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'age_upT
        '
        Me.age_upT.AcceptsReturn = True
        Me.age_upT.BackColor = System.Drawing.SystemColors.Window
        Me.age_upT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.age_upT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.age_upT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.age_upT.Location = New System.Drawing.Point(378, 100)
        Me.age_upT.MaxLength = 0
        Me.age_upT.Name = "age_upT"
        Me.age_upT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.age_upT.Size = New System.Drawing.Size(131, 20)
        Me.age_upT.TabIndex = 68
        Me.age_upT.Text = "age_upT"
        Me.age_upT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'age_lowT
        '
        Me.age_lowT.AcceptsReturn = True
        Me.age_lowT.BackColor = System.Drawing.SystemColors.Window
        Me.age_lowT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.age_lowT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.age_lowT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.age_lowT.Location = New System.Drawing.Point(378, 74)
        Me.age_lowT.MaxLength = 0
        Me.age_lowT.Name = "age_lowT"
        Me.age_lowT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.age_lowT.Size = New System.Drawing.Size(131, 20)
        Me.age_lowT.TabIndex = 67
        Me.age_lowT.Text = "age_lowT"
        Me.age_lowT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nameT
        '
        Me.nameT.AcceptsReturn = True
        Me.nameT.BackColor = System.Drawing.SystemColors.Window
        Me.nameT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.nameT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.nameT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nameT.Location = New System.Drawing.Point(286, 48)
        Me.nameT.MaxLength = 0
        Me.nameT.Name = "nameT"
        Me.nameT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nameT.Size = New System.Drawing.Size(223, 20)
        Me.nameT.TabIndex = 66
        Me.nameT.Text = "nameT"
        '
        'short_nameT
        '
        Me.short_nameT.AcceptsReturn = True
        Me.short_nameT.BackColor = System.Drawing.SystemColors.Window
        Me.short_nameT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.short_nameT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.short_nameT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.short_nameT.Location = New System.Drawing.Point(318, 22)
        Me.short_nameT.MaxLength = 0
        Me.short_nameT.Name = "short_nameT"
        Me.short_nameT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.short_nameT.Size = New System.Drawing.Size(191, 20)
        Me.short_nameT.TabIndex = 65
        Me.short_nameT.Text = "short_nameT"
        '
        'areaCO
        '
        Me.areaCO.BackColor = System.Drawing.SystemColors.Window
        Me.areaCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.areaCO.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.areaCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.areaCO.Location = New System.Drawing.Point(48, 14)
        Me.areaCO.Name = "areaCO"
        Me.areaCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.areaCO.Size = New System.Drawing.Size(108, 21)
        Me.areaCO.TabIndex = 63
        Me.areaCO.Text = "areaCO"
        '
        'sisyaGB
        '
        Me.sisyaGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.sisyaGB.Controls.Add(Me.sisyaRB1)
        Me.sisyaGB.Controls.Add(Me.sisyaRB0)
        Me.sisyaGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sisyaGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.sisyaGB.Location = New System.Drawing.Point(292, 330)
        Me.sisyaGB.Name = "sisyaGB"
        Me.sisyaGB.Padding = New System.Windows.Forms.Padding(0)
        Me.sisyaGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.sisyaGB.Size = New System.Drawing.Size(174, 67)
        Me.sisyaGB.TabIndex = 61
        Me.sisyaGB.TabStop = False
        Me.sisyaGB.Text = "レセプト負担金額"
        '
        'sisyaRB1
        '
        Me.sisyaRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.sisyaRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.sisyaRB1.ForeColor = System.Drawing.Color.Yellow
        Me.sisyaRB1.Location = New System.Drawing.Point(8, 37)
        Me.sisyaRB1.Name = "sisyaRB1"
        Me.sisyaRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.sisyaRB1.Size = New System.Drawing.Size(114, 21)
        Me.sisyaRB1.TabIndex = 20
        Me.sisyaRB1.TabStop = True
        Me.sisyaRB1.Text = "四捨五入しない"
        Me.sisyaRB1.UseVisualStyleBackColor = False
        '
        'sisyaRB0
        '
        Me.sisyaRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.sisyaRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.sisyaRB0.ForeColor = System.Drawing.Color.Yellow
        Me.sisyaRB0.Location = New System.Drawing.Point(8, 16)
        Me.sisyaRB0.Name = "sisyaRB0"
        Me.sisyaRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.sisyaRB0.Size = New System.Drawing.Size(116, 21)
        Me.sisyaRB0.TabIndex = 19
        Me.sisyaRB0.TabStop = True
        Me.sisyaRB0.Text = "四捨五入する"
        Me.sisyaRB0.UseVisualStyleBackColor = False
        '
        'seikyuGB
        '
        Me.seikyuGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.seikyuGB.Controls.Add(Me.seikyuRB3)
        Me.seikyuGB.Controls.Add(Me.seikyuRB2)
        Me.seikyuGB.Controls.Add(Me.seikyuRB1)
        Me.seikyuGB.Controls.Add(Me.seikyuRB0)
        Me.seikyuGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.seikyuGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.seikyuGB.Location = New System.Drawing.Point(292, 204)
        Me.seikyuGB.Name = "seikyuGB"
        Me.seikyuGB.Padding = New System.Windows.Forms.Padding(0)
        Me.seikyuGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.seikyuGB.Size = New System.Drawing.Size(174, 113)
        Me.seikyuGB.TabIndex = 60
        Me.seikyuGB.TabStop = False
        Me.seikyuGB.Text = "レセプト請求"
        '
        'seikyuRB3
        '
        Me.seikyuRB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.seikyuRB3.Cursor = System.Windows.Forms.Cursors.Default
        Me.seikyuRB3.ForeColor = System.Drawing.Color.Yellow
        Me.seikyuRB3.Location = New System.Drawing.Point(10, 83)
        Me.seikyuRB3.Name = "seikyuRB3"
        Me.seikyuRB3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.seikyuRB3.Size = New System.Drawing.Size(162, 21)
        Me.seikyuRB3.TabIndex = 17
        Me.seikyuRB3.TabStop = True
        Me.seikyuRB3.Text = "社保・国保共に請求不可"
        Me.seikyuRB3.UseVisualStyleBackColor = False
        '
        'seikyuRB2
        '
        Me.seikyuRB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.seikyuRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.seikyuRB2.ForeColor = System.Drawing.Color.Yellow
        Me.seikyuRB2.Location = New System.Drawing.Point(10, 62)
        Me.seikyuRB2.Name = "seikyuRB2"
        Me.seikyuRB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.seikyuRB2.Size = New System.Drawing.Size(133, 21)
        Me.seikyuRB2.TabIndex = 16
        Me.seikyuRB2.TabStop = True
        Me.seikyuRB2.Text = "国保のみ請求"
        Me.seikyuRB2.UseVisualStyleBackColor = False
        '
        'seikyuRB1
        '
        Me.seikyuRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.seikyuRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.seikyuRB1.ForeColor = System.Drawing.Color.Yellow
        Me.seikyuRB1.Location = New System.Drawing.Point(10, 41)
        Me.seikyuRB1.Name = "seikyuRB1"
        Me.seikyuRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.seikyuRB1.Size = New System.Drawing.Size(133, 21)
        Me.seikyuRB1.TabIndex = 15
        Me.seikyuRB1.TabStop = True
        Me.seikyuRB1.Text = "社保のみ請求"
        Me.seikyuRB1.UseVisualStyleBackColor = False
        '
        'seikyuRB0
        '
        Me.seikyuRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.seikyuRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.seikyuRB0.ForeColor = System.Drawing.Color.Yellow
        Me.seikyuRB0.Location = New System.Drawing.Point(10, 20)
        Me.seikyuRB0.Name = "seikyuRB0"
        Me.seikyuRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.seikyuRB0.Size = New System.Drawing.Size(142, 21)
        Me.seikyuRB0.TabIndex = 14
        Me.seikyuRB0.TabStop = True
        Me.seikyuRB0.Text = "社保・国保共に請求"
        Me.seikyuRB0.UseVisualStyleBackColor = False
        '
        'cancelB
        '
        Me.cancelB.BackColor = System.Drawing.SystemColors.Control
        Me.cancelB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cancelB.Location = New System.Drawing.Point(514, 122)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cancelB.Size = New System.Drawing.Size(107, 26)
        Me.cancelB.TabIndex = 52
        Me.cancelB.Text = "キャンセル"
        Me.cancelB.UseVisualStyleBackColor = False
        '
        'okB
        '
        Me.okB.BackColor = System.Drawing.SystemColors.Control
        Me.okB.Cursor = System.Windows.Forms.Cursors.Default
        Me.okB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.okB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.okB.Location = New System.Drawing.Point(514, 96)
        Me.okB.Name = "okB"
        Me.okB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.okB.Size = New System.Drawing.Size(107, 26)
        Me.okB.TabIndex = 51
        Me.okB.Text = "ＯＫ"
        Me.okB.UseVisualStyleBackColor = False
        '
        'deleteB
        '
        Me.deleteB.BackColor = System.Drawing.SystemColors.Control
        Me.deleteB.Cursor = System.Windows.Forms.Cursors.Default
        Me.deleteB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deleteB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.deleteB.Location = New System.Drawing.Point(514, 62)
        Me.deleteB.Name = "deleteB"
        Me.deleteB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.deleteB.Size = New System.Drawing.Size(107, 26)
        Me.deleteB.TabIndex = 50
        Me.deleteB.Text = "削除"
        Me.deleteB.UseVisualStyleBackColor = False
        '
        'updateB
        '
        Me.updateB.BackColor = System.Drawing.SystemColors.Control
        Me.updateB.Cursor = System.Windows.Forms.Cursors.Default
        Me.updateB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.updateB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.updateB.Location = New System.Drawing.Point(514, 36)
        Me.updateB.Name = "updateB"
        Me.updateB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.updateB.Size = New System.Drawing.Size(107, 26)
        Me.updateB.TabIndex = 49
        Me.updateB.Text = "修正"
        Me.updateB.UseVisualStyleBackColor = False
        '
        'addB
        '
        Me.addB.BackColor = System.Drawing.SystemColors.Control
        Me.addB.Cursor = System.Windows.Forms.Cursors.Default
        Me.addB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.addB.Location = New System.Drawing.Point(514, 10)
        Me.addB.Name = "addB"
        Me.addB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.addB.Size = New System.Drawing.Size(107, 26)
        Me.addB.TabIndex = 48
        Me.addB.Text = "追加"
        Me.addB.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(288, 154)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(85, 16)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "負担割合"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(288, 128)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(85, 16)
        Me.Label6.TabIndex = 59
        Me.Label6.Text = "点数単価"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(288, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(85, 16)
        Me.Label4.TabIndex = 58
        Me.Label4.Text = "年齢上限"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label0
        '
        Me.Label0.BackColor = System.Drawing.Color.Transparent
        Me.Label0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label0.Location = New System.Drawing.Point(6, 16)
        Me.Label0.Name = "Label0"
        Me.Label0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label0.Size = New System.Drawing.Size(46, 18)
        Me.Label0.TabIndex = 57
        Me.Label0.Text = "地域"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(230, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(53, 16)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "公費名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(228, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(87, 16)
        Me.Label2.TabIndex = 55
        Me.Label2.Text = "短縮公費名"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(0, 202)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(78, 30)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "  法別番号(対象番号)"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(288, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(85, 16)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "年齢下限"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pubLI
        '
        Me.pubLI.FormattingEnabled = True
        Me.pubLI.ItemHeight = 12
        Me.pubLI.Location = New System.Drawing.Point(8, 36)
        Me.pubLI.Name = "pubLI"
        Me.pubLI.Size = New System.Drawing.Size(148, 160)
        Me.pubLI.TabIndex = 76
        '
        'bangouT
        '
        Me.bangouT.AcceptsReturn = True
        Me.bangouT.BackColor = System.Drawing.SystemColors.Window
        Me.bangouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.bangouT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bangouT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.bangouT.Location = New System.Drawing.Point(76, 206)
        Me.bangouT.MaxLength = 0
        Me.bangouT.Name = "bangouT"
        Me.bangouT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.bangouT.Size = New System.Drawing.Size(80, 20)
        Me.bangouT.TabIndex = 77
        Me.bangouT.Text = "bangouT"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(0, 232)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(78, 30)
        Me.Label8.TabIndex = 78
        Me.Label8.Text = "優先順位No　　(昇順)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'orderT
        '
        Me.orderT.AcceptsReturn = True
        Me.orderT.BackColor = System.Drawing.SystemColors.Window
        Me.orderT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.orderT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.orderT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.orderT.Location = New System.Drawing.Point(76, 236)
        Me.orderT.MaxLength = 0
        Me.orderT.Name = "orderT"
        Me.orderT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.orderT.Size = New System.Drawing.Size(80, 20)
        Me.orderT.TabIndex = 79
        Me.orderT.Text = "orderT"
        Me.orderT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'checkCH
        '
        Me.checkCH.AutoSize = True
        Me.checkCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkCH.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.checkCH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.checkCH.Location = New System.Drawing.Point(42, 264)
        Me.checkCH.Name = "checkCH"
        Me.checkCH.Size = New System.Drawing.Size(113, 17)
        Me.checkCH.TabIndex = 80
        Me.checkCH.Text = "検証番号チェック"
        Me.checkCH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.checkCH.UseVisualStyleBackColor = True
        '
        'positionGB
        '
        Me.positionGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.positionGB.Controls.Add(Me.positionRB3)
        Me.positionGB.Controls.Add(Me.positionRB2)
        Me.positionGB.Controls.Add(Me.positionRB1)
        Me.positionGB.Controls.Add(Me.positionRB0)
        Me.positionGB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.positionGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.positionGB.Location = New System.Drawing.Point(8, 288)
        Me.positionGB.Name = "positionGB"
        Me.positionGB.Padding = New System.Windows.Forms.Padding(0)
        Me.positionGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.positionGB.Size = New System.Drawing.Size(148, 110)
        Me.positionGB.TabIndex = 81
        Me.positionGB.TabStop = False
        Me.positionGB.Text = "法別番号一致位置"
        '
        'positionRB3
        '
        Me.positionRB3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.positionRB3.Cursor = System.Windows.Forms.Cursors.Default
        Me.positionRB3.ForeColor = System.Drawing.Color.Yellow
        Me.positionRB3.Location = New System.Drawing.Point(4, 79)
        Me.positionRB3.Name = "positionRB3"
        Me.positionRB3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.positionRB3.Size = New System.Drawing.Size(130, 21)
        Me.positionRB3.TabIndex = 37
        Me.positionRB3.TabStop = True
        Me.positionRB3.Text = "任意の位置で一致"
        Me.positionRB3.UseVisualStyleBackColor = False
        '
        'positionRB2
        '
        Me.positionRB2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.positionRB2.Cursor = System.Windows.Forms.Cursors.Default
        Me.positionRB2.ForeColor = System.Drawing.Color.Yellow
        Me.positionRB2.Location = New System.Drawing.Point(4, 58)
        Me.positionRB2.Name = "positionRB2"
        Me.positionRB2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.positionRB2.Size = New System.Drawing.Size(140, 21)
        Me.positionRB2.TabIndex = 36
        Me.positionRB2.TabStop = True
        Me.positionRB2.Text = "すべての数字が一致"
        Me.positionRB2.UseVisualStyleBackColor = False
        '
        'positionRB1
        '
        Me.positionRB1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.positionRB1.Cursor = System.Windows.Forms.Cursors.Default
        Me.positionRB1.ForeColor = System.Drawing.Color.Yellow
        Me.positionRB1.Location = New System.Drawing.Point(4, 37)
        Me.positionRB1.Name = "positionRB1"
        Me.positionRB1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.positionRB1.Size = New System.Drawing.Size(122, 21)
        Me.positionRB1.TabIndex = 35
        Me.positionRB1.TabStop = True
        Me.positionRB1.Text = "右端から一致"
        Me.positionRB1.UseVisualStyleBackColor = False
        '
        'positionRB0
        '
        Me.positionRB0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.positionRB0.Cursor = System.Windows.Forms.Cursors.Default
        Me.positionRB0.ForeColor = System.Drawing.Color.Yellow
        Me.positionRB0.Location = New System.Drawing.Point(4, 16)
        Me.positionRB0.Name = "positionRB0"
        Me.positionRB0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.positionRB0.Size = New System.Drawing.Size(116, 21)
        Me.positionRB0.TabIndex = 34
        Me.positionRB0.TabStop = True
        Me.positionRB0.Text = "左端から一致"
        Me.positionRB0.UseVisualStyleBackColor = False
        '
        'public_iniF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(629, 407)
        Me.Controls.Add(Me.positionGB)
        Me.Controls.Add(Me.checkCH)
        Me.Controls.Add(Me.orderT)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.bangouT)
        Me.Controls.Add(Me.pubLI)
        Me.Controls.Add(Me.syuryouB)
        Me.Controls.Add(Me.hyouziGB)
        Me.Controls.Add(Me.futanGB)
        Me.Controls.Add(Me.kubunGB)
        Me.Controls.Add(Me.heiyouGB)
        Me.Controls.Add(Me.futanT)
        Me.Controls.Add(Me.tensuuT)
        Me.Controls.Add(Me.age_upT)
        Me.Controls.Add(Me.age_lowT)
        Me.Controls.Add(Me.nameT)
        Me.Controls.Add(Me.short_nameT)
        Me.Controls.Add(Me.areaCO)
        Me.Controls.Add(Me.sisyaGB)
        Me.Controls.Add(Me.seikyuGB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.okB)
        Me.Controls.Add(Me.deleteB)
        Me.Controls.Add(Me.updateB)
        Me.Controls.Add(Me.addB)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label0)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "public_iniF"
        Me.Text = "公費マスタ編集"
        Me.hyouziGB.ResumeLayout(False)
        Me.futanGB.ResumeLayout(False)
        Me.kubunGB.ResumeLayout(False)
        Me.heiyouGB.ResumeLayout(False)
        Me.sisyaGB.ResumeLayout(False)
        Me.seikyuGB.ResumeLayout(False)
        Me.positionGB.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents syuryouB As System.Windows.Forms.Button
    Public WithEvents hyouziGB As System.Windows.Forms.GroupBox
    Public WithEvents hyouziRB4 As System.Windows.Forms.RadioButton
    Public WithEvents hyouziRB3 As System.Windows.Forms.RadioButton
    Public WithEvents hyouziRB2 As System.Windows.Forms.RadioButton
    Public WithEvents hyouziRB1 As System.Windows.Forms.RadioButton
    Public WithEvents hyouziRB0 As System.Windows.Forms.RadioButton
    Public WithEvents futanGB As System.Windows.Forms.GroupBox
    Public WithEvents futanRB2 As System.Windows.Forms.RadioButton
    Public WithEvents futanRB1 As System.Windows.Forms.RadioButton
    Public WithEvents futanRB0 As System.Windows.Forms.RadioButton
    Public WithEvents kubunGB As System.Windows.Forms.GroupBox
    Public WithEvents kubunRB2 As System.Windows.Forms.RadioButton
    Public WithEvents kubunRB1 As System.Windows.Forms.RadioButton
    Public WithEvents kubunRB0 As System.Windows.Forms.RadioButton
    Public WithEvents heiyouGB As System.Windows.Forms.GroupBox
    Public WithEvents heiyouRB1 As System.Windows.Forms.RadioButton
    Public WithEvents heiyouRB0 As System.Windows.Forms.RadioButton
    Public WithEvents futanT As System.Windows.Forms.TextBox
    Public WithEvents tensuuT As System.Windows.Forms.TextBox
    Public WithEvents age_upT As System.Windows.Forms.TextBox
    Public WithEvents age_lowT As System.Windows.Forms.TextBox
    Public WithEvents nameT As System.Windows.Forms.TextBox
    Public WithEvents short_nameT As System.Windows.Forms.TextBox
    Public WithEvents areaCO As System.Windows.Forms.ComboBox
    Public WithEvents sisyaGB As System.Windows.Forms.GroupBox
    Public WithEvents sisyaRB1 As System.Windows.Forms.RadioButton
    Public WithEvents sisyaRB0 As System.Windows.Forms.RadioButton
    Public WithEvents seikyuGB As System.Windows.Forms.GroupBox
    Public WithEvents seikyuRB3 As System.Windows.Forms.RadioButton
    Public WithEvents seikyuRB2 As System.Windows.Forms.RadioButton
    Public WithEvents seikyuRB1 As System.Windows.Forms.RadioButton
    Public WithEvents seikyuRB0 As System.Windows.Forms.RadioButton
    Public WithEvents cancelB As System.Windows.Forms.Button
    Public WithEvents okB As System.Windows.Forms.Button
    Public WithEvents deleteB As System.Windows.Forms.Button
    Public WithEvents updateB As System.Windows.Forms.Button
    Public WithEvents addB As System.Windows.Forms.Button
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label0 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pubLI As System.Windows.Forms.ListBox
    Public WithEvents bangouT As System.Windows.Forms.TextBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents orderT As System.Windows.Forms.TextBox
    Friend WithEvents checkCH As System.Windows.Forms.CheckBox
    Public WithEvents positionGB As System.Windows.Forms.GroupBox
    Public WithEvents positionRB2 As System.Windows.Forms.RadioButton
    Public WithEvents positionRB1 As System.Windows.Forms.RadioButton
    Public WithEvents positionRB0 As System.Windows.Forms.RadioButton
    Public WithEvents positionRB3 As System.Windows.Forms.RadioButton
End Class
