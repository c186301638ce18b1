Partial Class mainF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()

        '
        'kouhi1T5
        '
        Me.kouhi1T5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi1T5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi1T5.Location = New System.Drawing.Point(170, 124)
        Me.kouhi1T5.MaxLength = 0
        Me.kouhi1T5.Name = "kouhi1T5"
        Me.kouhi1T5.Size = New System.Drawing.Size(84, 20)
        Me.kouhi1T5.TabIndex = 126
        Me.kouhi1T5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi1T4
        '
        Me.kouhi1T4.AcceptsReturn = True
        Me.kouhi1T4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi1T4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi1T4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi1T4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi1T4.Location = New System.Drawing.Point(170, 104)
        Me.kouhi1T4.MaxLength = 0
        Me.kouhi1T4.Name = "kouhi1T4"
        Me.kouhi1T4.Size = New System.Drawing.Size(84, 20)
        Me.kouhi1T4.TabIndex = 125
        Me.kouhi1T4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi1T3
        '
        Me.kouhi1T3.AcceptsReturn = True
        Me.kouhi1T3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi1T3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi1T3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi1T3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi1T3.Location = New System.Drawing.Point(170, 84)
        Me.kouhi1T3.MaxLength = 0
        Me.kouhi1T3.Name = "kouhi1T3"
        Me.kouhi1T3.Size = New System.Drawing.Size(84, 20)
        Me.kouhi1T3.TabIndex = 124
        Me.kouhi1T3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi1T2
        '
        Me.kouhi1T2.AcceptsReturn = True
        Me.kouhi1T2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi1T2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi1T2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi1T2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi1T2.Location = New System.Drawing.Point(170, 64)
        Me.kouhi1T2.MaxLength = 0
        Me.kouhi1T2.Name = "kouhi1T2"
        Me.kouhi1T2.Size = New System.Drawing.Size(84, 20)
        Me.kouhi1T2.TabIndex = 123
        Me.kouhi1T2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi1T1
        '
        Me.kouhi1T1.AcceptsReturn = True
        Me.kouhi1T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi1T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi1T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi1T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi1T1.Location = New System.Drawing.Point(170, 44)
        Me.kouhi1T1.MaxLength = 0
        Me.kouhi1T1.Name = "kouhi1T1"
        Me.kouhi1T1.Size = New System.Drawing.Size(84, 20)
        Me.kouhi1T1.TabIndex = 122
        Me.kouhi1T1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi1T0
        '
        Me.kouhi1T0.AcceptsReturn = True
        Me.kouhi1T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi1T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi1T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi1T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi1T0.Location = New System.Drawing.Point(170, 24)
        Me.kouhi1T0.MaxLength = 0
        Me.kouhi1T0.Name = "kouhi1T0"
        Me.kouhi1T0.Size = New System.Drawing.Size(84, 20)
        Me.kouhi1T0.TabIndex = 121
        Me.kouhi1T0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T5
        '
        Me.kouhi2T5.AcceptsReturn = True
        Me.kouhi2T5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T5.Location = New System.Drawing.Point(264, 124)
        Me.kouhi2T5.MaxLength = 0
        Me.kouhi2T5.Name = "kouhi2T5"
        Me.kouhi2T5.Size = New System.Drawing.Size(83, 20)
        Me.kouhi2T5.TabIndex = 117
        Me.kouhi2T5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pointT0
        '
        Me.pointT0.AcceptsReturn = True
        Me.pointT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pointT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pointT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pointT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pointT0.Location = New System.Drawing.Point(76, 24)
        Me.pointT0.MaxLength = 0
        Me.pointT0.Name = "pointT0"
        Me.pointT0.Size = New System.Drawing.Size(84, 20)
        Me.pointT0.TabIndex = 110
        Me.pointT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pointT1
        '
        Me.pointT1.AcceptsReturn = True
        Me.pointT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pointT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pointT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pointT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pointT1.Location = New System.Drawing.Point(76, 44)
        Me.pointT1.MaxLength = 0
        Me.pointT1.Name = "pointT1"
        Me.pointT1.Size = New System.Drawing.Size(84, 20)
        Me.pointT1.TabIndex = 109
        Me.pointT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pointT2
        '
        Me.pointT2.AcceptsReturn = True
        Me.pointT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pointT2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pointT2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pointT2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pointT2.Location = New System.Drawing.Point(76, 64)
        Me.pointT2.MaxLength = 0
        Me.pointT2.Name = "pointT2"
        Me.pointT2.Size = New System.Drawing.Size(84, 20)
        Me.pointT2.TabIndex = 108
        Me.pointT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pointT3
        '
        Me.pointT3.AcceptsReturn = True
        Me.pointT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pointT3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pointT3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pointT3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pointT3.Location = New System.Drawing.Point(76, 84)
        Me.pointT3.MaxLength = 0
        Me.pointT3.Name = "pointT3"
        Me.pointT3.Size = New System.Drawing.Size(84, 20)
        Me.pointT3.TabIndex = 107
        Me.pointT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pointT4
        '
        Me.pointT4.AcceptsReturn = True
        Me.pointT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pointT4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pointT4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pointT4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pointT4.Location = New System.Drawing.Point(76, 104)
        Me.pointT4.MaxLength = 0
        Me.pointT4.Name = "pointT4"
        Me.pointT4.Size = New System.Drawing.Size(84, 20)
        Me.pointT4.TabIndex = 106
        Me.pointT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pointT5
        '
        Me.pointT5.AcceptsReturn = True
        Me.pointT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pointT5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.pointT5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pointT5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pointT5.Location = New System.Drawing.Point(76, 124)
        Me.pointT5.MaxLength = 0
        Me.pointT5.Name = "pointT5"
        Me.pointT5.Size = New System.Drawing.Size(84, 20)
        Me.pointT5.TabIndex = 105
        Me.pointT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T0
        '
        Me.kouhi2T0.AcceptsReturn = True
        Me.kouhi2T0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T0.Location = New System.Drawing.Point(264, 24)
        Me.kouhi2T0.MaxLength = 0
        Me.kouhi2T0.Name = "kouhi2T0"
        Me.kouhi2T0.Size = New System.Drawing.Size(83, 20)
        Me.kouhi2T0.TabIndex = 103
        Me.kouhi2T0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T1
        '
        Me.kouhi2T1.AcceptsReturn = True
        Me.kouhi2T1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T1.Location = New System.Drawing.Point(264, 44)
        Me.kouhi2T1.MaxLength = 0
        Me.kouhi2T1.Name = "kouhi2T1"
        Me.kouhi2T1.Size = New System.Drawing.Size(83, 20)
        Me.kouhi2T1.TabIndex = 102
        Me.kouhi2T1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T2
        '
        Me.kouhi2T2.AcceptsReturn = True
        Me.kouhi2T2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T2.Location = New System.Drawing.Point(264, 64)
        Me.kouhi2T2.MaxLength = 0
        Me.kouhi2T2.Name = "kouhi2T2"
        Me.kouhi2T2.Size = New System.Drawing.Size(83, 20)
        Me.kouhi2T2.TabIndex = 101
        Me.kouhi2T2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T3
        '
        Me.kouhi2T3.AcceptsReturn = True
        Me.kouhi2T3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T3.Location = New System.Drawing.Point(264, 84)
        Me.kouhi2T3.MaxLength = 0
        Me.kouhi2T3.Name = "kouhi2T3"
        Me.kouhi2T3.Size = New System.Drawing.Size(83, 20)
        Me.kouhi2T3.TabIndex = 100
        Me.kouhi2T3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'kouhi2T4
        '
        Me.kouhi2T4.AcceptsReturn = True
        Me.kouhi2T4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kouhi2T4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kouhi2T4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kouhi2T4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.kouhi2T4.Location = New System.Drawing.Point(264, 104)
        Me.kouhi2T4.MaxLength = 0
        Me.kouhi2T4.Name = "kouhi2T4"
        Me.kouhi2T4.Size = New System.Drawing.Size(83, 20)
        Me.kouhi2T4.TabIndex = 99
        Me.kouhi2T4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(451, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 171
        Me.Label1.Text = "公費④"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(357, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 170
        Me.Label2.Text = "公費③"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(264, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 169
        Me.Label4.Text = "公費②"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(170, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 13)
        Me.Label5.TabIndex = 168
        Me.Label5.Text = "公費①"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(78, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 13)
        Me.Label6.TabIndex = 149
        Me.Label6.Text = "総点数"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(0, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 18)
        Me.Label7.TabIndex = 116
        Me.Label7.Text = "調剤基本料"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(0, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 16)
        Me.Label8.TabIndex = 115
        Me.Label8.Text = "薬学管理料"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(-4, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 16)
        Me.Label9.TabIndex = 114
        Me.Label9.Text = "調剤加算料"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(22, 84)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 17)
        Me.Label10.TabIndex = 113
        Me.Label10.Text = "薬剤料"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'considerationL20
        '
        Me.considerationL20.BackColor = System.Drawing.Color.Transparent
        Me.considerationL20.Cursor = System.Windows.Forms.Cursors.Default
        Me.considerationL20.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.considerationL20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.considerationL20.Location = New System.Drawing.Point(26, 104)
        Me.considerationL20.Name = "considerationL20"
        Me.considerationL20.Size = New System.Drawing.Size(49, 17)
        Me.considerationL20.TabIndex = 112
        Me.considerationL20.Text = "調剤料"
        Me.considerationL20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(21, 124)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 17)
        Me.Label11.TabIndex = 111
        Me.Label11.Text = "総点数"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(544, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 13)
        Me.Label12.TabIndex = 104
        Me.Label12.Text = "保険"
        '
        'co_addGB
        '
        Me.co_addGB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.co_addGB.Controls.Add(Me.co_addT0)
        Me.co_addGB.Controls.Add(Me.co_addL0)
        Me.co_addGB.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.co_addGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.co_addGB.Location = New System.Drawing.Point(6, 92)
        Me.co_addGB.Name = "co_addGB"
        Me.co_addGB.Padding = New System.Windows.Forms.Padding(0)
        Me.co_addGB.Size = New System.Drawing.Size(334, 126)
        Me.co_addGB.TabIndex = 260
        Me.co_addGB.TabStop = False
        Me.co_addGB.Text = "薬学管理料"
        '
        'co_addT0
        '
        Me.co_addT0.AcceptsReturn = True
        Me.co_addT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.co_addT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.co_addT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.co_addT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.co_addT0.Location = New System.Drawing.Point(264, 14)
        Me.co_addT0.MaxLength = 0
        Me.co_addT0.Name = "co_addT0"
        Me.co_addT0.Size = New System.Drawing.Size(62, 19)
        Me.co_addT0.TabIndex = 66
        Me.co_addT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'co_addL0
        '
        Me.co_addL0.BackColor = System.Drawing.Color.Transparent
        Me.co_addL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.co_addL0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.co_addL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.co_addL0.Location = New System.Drawing.Point(4, 16)
        Me.co_addL0.Name = "co_addL0"
        Me.co_addL0.Size = New System.Drawing.Size(258, 18)
        Me.co_addL0.TabIndex = 67
        Me.co_addL0.Text = "薬学管理料"
        Me.co_addL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'midasiL2
        '
        Me.midasiL2.BackColor = System.Drawing.Color.Transparent
        Me.midasiL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.midasiL2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.midasiL2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.midasiL2.Location = New System.Drawing.Point(6, 394)
        Me.midasiL2.Name = "midasiL2"
        Me.midasiL2.Size = New System.Drawing.Size(129, 15)
        Me.midasiL2.TabIndex = 258
        Me.midasiL2.Text = "調剤基本料"
        '
        'midasiL3
        '
        Me.midasiL3.BackColor = System.Drawing.Color.Transparent
        Me.midasiL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.midasiL3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.midasiL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.midasiL3.Location = New System.Drawing.Point(6, 498)
        Me.midasiL3.Name = "midasiL3"
        Me.midasiL3.Size = New System.Drawing.Size(111, 15)
        Me.midasiL3.TabIndex = 256
        Me.midasiL3.Text = "薬学管理料リスト"
        '
        'raikyokuL
        '
        Me.raikyokuL.BackColor = System.Drawing.Color.Transparent
        Me.raikyokuL.Cursor = System.Windows.Forms.Cursors.Default
        Me.raikyokuL.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.raikyokuL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.raikyokuL.Location = New System.Drawing.Point(230, 496)
        Me.raikyokuL.Name = "raikyokuL"
        Me.raikyokuL.Size = New System.Drawing.Size(234, 16)
        Me.raikyokuL.TabIndex = 285
        Me.raikyokuL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'prep_notePA
        '
        Me.prep_notePA.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.prep_notePA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.prep_notePA.Controls.Add(Me.no_memoT)
        Me.prep_notePA.Controls.Add(Me.no_FontSizeCO)
        Me.prep_notePA.Controls.Add(Me.Label15)
        Me.prep_notePA.Controls.Add(Me.no_styleGB)
        Me.prep_notePA.Controls.Add(Me.lengthL)
        Me.prep_notePA.Controls.Add(Me.no_clearB)
        Me.prep_notePA.Controls.Add(Me.no_assistantB)
        Me.prep_notePA.Controls.Add(Me.no_commentT)
        Me.prep_notePA.Controls.Add(Me.no_L3)
        Me.prep_notePA.Controls.Add(Me.no_previewB)
        Me.prep_notePA.Controls.Add(Me.no_baiCO)
        Me.prep_notePA.Controls.Add(Me.no_L1)
        Me.prep_notePA.Controls.Add(Me.no_L0)
        Me.prep_notePA.Controls.Add(Me.no_basePA)
        Me.prep_notePA.Controls.Add(Me.no_L2)
        Me.prep_notePA.Controls.Add(Me.no_positionL0)
        Me.prep_notePA.Location = New System.Drawing.Point(639, 22)
        Me.prep_notePA.Name = "prep_notePA"
        Me.prep_notePA.Size = New System.Drawing.Size(690, 662)
        Me.prep_notePA.TabIndex = 319
        '
        'no_FontSizeCO
        '
        Me.no_FontSizeCO.BackColor = System.Drawing.SystemColors.Window
        Me.no_FontSizeCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.no_FontSizeCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.no_FontSizeCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.no_FontSizeCO.Location = New System.Drawing.Point(370, 6)
        Me.no_FontSizeCO.Name = "no_FontSizeCO"
        Me.no_FontSizeCO.Size = New System.Drawing.Size(58, 20)
        Me.no_FontSizeCO.TabIndex = 201
        Me.no_FontSizeCO.Text = "100"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(296, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 16)
        Me.Label15.TabIndex = 202
        Me.Label15.Text = "文字サイズ"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'no_styleGB
        '
        Me.no_styleGB.Controls.Add(Me.no_stCommentGB)
        Me.no_styleGB.Controls.Add(Me.no_stInterCH)
        Me.no_styleGB.Controls.Add(Me.no_stPicturCH)
        Me.no_styleGB.Controls.Add(Me.no_stEffectCH)
        Me.no_styleGB.Controls.Add(Me.no_stGeneCH)
        Me.no_styleGB.Controls.Add(Me.no_stPreserveB)
        Me.no_styleGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.no_styleGB.Location = New System.Drawing.Point(486, 34)
        Me.no_styleGB.Name = "no_styleGB"
        Me.no_styleGB.Size = New System.Drawing.Size(190, 302)
        Me.no_styleGB.TabIndex = 200
        Me.no_styleGB.TabStop = False
        Me.no_styleGB.Text = "印刷設定"
        '
        'no_stCommentGB
        '
        Me.no_stCommentGB.BackColor = System.Drawing.Color.Transparent
        Me.no_stCommentGB.Controls.Add(Me.no_stCoRandRB)
        Me.no_stCommentGB.Controls.Add(Me.no_stCoDangerRB)
        Me.no_stCommentGB.Controls.Add(Me.no_stCoInputRB)
        Me.no_stCommentGB.Controls.Add(Me.no_stCoSayouCH)
        Me.no_stCommentGB.Controls.Add(Me.no_stCoTyuuiCH)
        Me.no_stCommentGB.Controls.Add(Me.no_stCoNumCO)
        Me.no_stCommentGB.Controls.Add(Me.no_stCoNumL)
        Me.no_stCommentGB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.no_stCommentGB.Location = New System.Drawing.Point(6, 110)
        Me.no_stCommentGB.Name = "no_stCommentGB"
        Me.no_stCommentGB.Size = New System.Drawing.Size(170, 166)
        Me.no_stCommentGB.TabIndex = 335
        Me.no_stCommentGB.TabStop = False
        Me.no_stCommentGB.Text = "コメント内容"
        '
        'no_stCoRandRB
        '
        Me.no_stCoRandRB.AutoSize = True
        Me.no_stCoRandRB.Location = New System.Drawing.Point(10, 140)
        Me.no_stCoRandRB.Name = "no_stCoRandRB"
        Me.no_stCoRandRB.Size = New System.Drawing.Size(66, 16)
        Me.no_stCoRandRB.TabIndex = 337
        Me.no_stCoRandRB.Text = "ランダム"
        Me.no_stCoRandRB.UseVisualStyleBackColor = True
        '
        'no_stCoDangerRB
        '
        Me.no_stCoDangerRB.AutoSize = True
        Me.no_stCoDangerRB.Checked = True
        Me.no_stCoDangerRB.Location = New System.Drawing.Point(10, 118)
        Me.no_stCoDangerRB.Name = "no_stCoDangerRB"
        Me.no_stCoDangerRB.Size = New System.Drawing.Size(71, 16)
        Me.no_stCoDangerRB.TabIndex = 336
        Me.no_stCoDangerRB.TabStop = True
        Me.no_stCoDangerRB.Text = "危険度順"
        Me.no_stCoDangerRB.UseVisualStyleBackColor = True
        '
        'no_stCoInputRB
        '
        Me.no_stCoInputRB.AutoSize = True
        Me.no_stCoInputRB.Location = New System.Drawing.Point(10, 96)
        Me.no_stCoInputRB.Name = "no_stCoInputRB"
        Me.no_stCoInputRB.Size = New System.Drawing.Size(59, 16)
        Me.no_stCoInputRB.TabIndex = 335
        Me.no_stCoInputRB.Text = "入力順"
        Me.no_stCoInputRB.UseVisualStyleBackColor = True
        '
        'no_stCoSayouCH
        '
        Me.no_stCoSayouCH.AutoSize = True
        Me.no_stCoSayouCH.Location = New System.Drawing.Point(10, 50)
        Me.no_stCoSayouCH.Name = "no_stCoSayouCH"
        Me.no_stCoSayouCH.Size = New System.Drawing.Size(48, 16)
        Me.no_stCoSayouCH.TabIndex = 334
        Me.no_stCoSayouCH.Text = "作用"
        Me.no_stCoSayouCH.UseVisualStyleBackColor = True
        '
        'no_stCoTyuuiCH
        '
        Me.no_stCoTyuuiCH.AutoSize = True
        Me.no_stCoTyuuiCH.Checked = True
        Me.no_stCoTyuuiCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.no_stCoTyuuiCH.Location = New System.Drawing.Point(10, 70)
        Me.no_stCoTyuuiCH.Name = "no_stCoTyuuiCH"
        Me.no_stCoTyuuiCH.Size = New System.Drawing.Size(48, 16)
        Me.no_stCoTyuuiCH.TabIndex = 333
        Me.no_stCoTyuuiCH.Text = "注意"
        Me.no_stCoTyuuiCH.UseVisualStyleBackColor = True
        '
        'no_stCoNumCO
        '
        Me.no_stCoNumCO.FormattingEnabled = True
        Me.no_stCoNumCO.Location = New System.Drawing.Point(70, 22)
        Me.no_stCoNumCO.Name = "no_stCoNumCO"
        Me.no_stCoNumCO.Size = New System.Drawing.Size(42, 20)
        Me.no_stCoNumCO.TabIndex = 1
        Me.no_stCoNumCO.Text = "1"
        '
        'no_stCoNumL
        '
        Me.no_stCoNumL.AutoSize = True
        Me.no_stCoNumL.Location = New System.Drawing.Point(6, 28)
        Me.no_stCoNumL.Name = "no_stCoNumL"
        Me.no_stCoNumL.Size = New System.Drawing.Size(65, 12)
        Me.no_stCoNumL.TabIndex = 0
        Me.no_stCoNumL.Text = "最大表示数"
        '
        'no_stInterCH
        '
        Me.no_stInterCH.AutoSize = True
        Me.no_stInterCH.Location = New System.Drawing.Point(6, 86)
        Me.no_stInterCH.Name = "no_stInterCH"
        Me.no_stInterCH.Size = New System.Drawing.Size(120, 16)
        Me.no_stInterCH.TabIndex = 334
        Me.no_stInterCH.Text = "相互作用確認印刷"
        Me.no_stInterCH.UseVisualStyleBackColor = True
        '
        'no_stPicturCH
        '
        Me.no_stPicturCH.AutoSize = True
        Me.no_stPicturCH.Location = New System.Drawing.Point(6, 66)
        Me.no_stPicturCH.Name = "no_stPicturCH"
        Me.no_stPicturCH.Size = New System.Drawing.Size(108, 16)
        Me.no_stPicturCH.TabIndex = 333
        Me.no_stPicturCH.Text = "医薬品写真印刷"
        Me.no_stPicturCH.UseVisualStyleBackColor = True
        '
        'no_stEffectCH
        '
        Me.no_stEffectCH.AutoSize = True
        Me.no_stEffectCH.Location = New System.Drawing.Point(6, 46)
        Me.no_stEffectCH.Name = "no_stEffectCH"
        Me.no_stEffectCH.Size = New System.Drawing.Size(72, 16)
        Me.no_stEffectCH.TabIndex = 332
        Me.no_stEffectCH.Text = "薬効印刷"
        Me.no_stEffectCH.UseVisualStyleBackColor = True
        '
        'no_stGeneCH
        '
        Me.no_stGeneCH.AutoSize = True
        Me.no_stGeneCH.Location = New System.Drawing.Point(6, 24)
        Me.no_stGeneCH.Name = "no_stGeneCH"
        Me.no_stGeneCH.Size = New System.Drawing.Size(108, 16)
        Me.no_stGeneCH.TabIndex = 331
        Me.no_stGeneCH.Text = "選択一般名印刷"
        Me.no_stGeneCH.UseVisualStyleBackColor = True
        '
        'no_stPreserveB
        '
        Me.no_stPreserveB.Location = New System.Drawing.Point(130, 278)
        Me.no_stPreserveB.Name = "no_stPreserveB"
        Me.no_stPreserveB.Size = New System.Drawing.Size(44, 20)
        Me.no_stPreserveB.TabIndex = 330
        Me.no_stPreserveB.Text = "保存"
        Me.no_stPreserveB.UseVisualStyleBackColor = True
        '
        'lengthL
        '
        Me.lengthL.BackColor = System.Drawing.Color.Transparent
        Me.lengthL.Cursor = System.Windows.Forms.Cursors.Default
        Me.lengthL.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lengthL.ForeColor = System.Drawing.Color.Blue
        Me.lengthL.Location = New System.Drawing.Point(74, 8)
        Me.lengthL.Name = "lengthL"
        Me.lengthL.Size = New System.Drawing.Size(138, 20)
        Me.lengthL.TabIndex = 199
        '
        'no_clearB
        '
        Me.no_clearB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.no_clearB.Cursor = System.Windows.Forms.Cursors.Default
        Me.no_clearB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.no_clearB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.no_clearB.Location = New System.Drawing.Point(588, 340)
        Me.no_clearB.Name = "no_clearB"
        Me.no_clearB.Size = New System.Drawing.Size(90, 23)
        Me.no_clearB.TabIndex = 198
        Me.no_clearB.Text = "クリア"
        Me.no_clearB.UseVisualStyleBackColor = False
        '
        'no_assistantB
        '
        Me.no_assistantB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.no_assistantB.Cursor = System.Windows.Forms.Cursors.Default
        Me.no_assistantB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.no_assistantB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.no_assistantB.Location = New System.Drawing.Point(498, 340)
        Me.no_assistantB.Name = "no_assistantB"
        Me.no_assistantB.Size = New System.Drawing.Size(90, 23)
        Me.no_assistantB.TabIndex = 197
        Me.no_assistantB.Text = "入力補助"
        Me.no_assistantB.UseVisualStyleBackColor = False
        '
        'no_L3
        '
        Me.no_L3.BackColor = System.Drawing.Color.Transparent
        Me.no_L3.Cursor = System.Windows.Forms.Cursors.Default
        Me.no_L3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.no_L3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.no_L3.Location = New System.Drawing.Point(218, 348)
        Me.no_L3.Name = "no_L3"
        Me.no_L3.Size = New System.Drawing.Size(74, 16)
        Me.no_L3.TabIndex = 196
        Me.no_L3.Text = "コメント"
        '
        'no_previewB
        '
        Me.no_previewB.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.no_previewB.Cursor = System.Windows.Forms.Cursors.Default
        Me.no_previewB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.no_previewB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.no_previewB.Location = New System.Drawing.Point(570, 6)
        Me.no_previewB.Name = "no_previewB"
        Me.no_previewB.Size = New System.Drawing.Size(110, 22)
        Me.no_previewB.TabIndex = 194
        Me.no_previewB.Text = "プレビュー"
        Me.no_previewB.UseVisualStyleBackColor = False
        '
        'no_baiCO
        '
        Me.no_baiCO.BackColor = System.Drawing.SystemColors.Window
        Me.no_baiCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.no_baiCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.no_baiCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.no_baiCO.Location = New System.Drawing.Point(504, 6)
        Me.no_baiCO.Name = "no_baiCO"
        Me.no_baiCO.Size = New System.Drawing.Size(58, 20)
        Me.no_baiCO.TabIndex = 192
        Me.no_baiCO.Text = "100"
        '
        'no_L1
        '
        Me.no_L1.BackColor = System.Drawing.Color.Transparent
        Me.no_L1.Cursor = System.Windows.Forms.Cursors.Default
        Me.no_L1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.no_L1.Location = New System.Drawing.Point(444, 10)
        Me.no_L1.Name = "no_L1"
        Me.no_L1.Size = New System.Drawing.Size(57, 16)
        Me.no_L1.TabIndex = 193
        Me.no_L1.Text = "倍率(%)"
        Me.no_L1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'no_L0
        '
        Me.no_L0.BackColor = System.Drawing.Color.Transparent
        Me.no_L0.Cursor = System.Windows.Forms.Cursors.Default
        Me.no_L0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.no_L0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.no_L0.Location = New System.Drawing.Point(2, 10)
        Me.no_L0.Name = "no_L0"
        Me.no_L0.Size = New System.Drawing.Size(72, 18)
        Me.no_L0.TabIndex = 191
        Me.no_L0.Text = "印刷内容"
        '
        'no_basePA
        '
        Me.no_basePA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.no_basePA.Controls.Add(Me.no_paperP)
        Me.no_basePA.Location = New System.Drawing.Point(6, 32)
        Me.no_basePA.Name = "no_basePA"
        Me.no_basePA.Size = New System.Drawing.Size(470, 308)
        Me.no_basePA.TabIndex = 190
        '
        'no_paperP
        '
        Me.no_paperP.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.no_paperP.BackColor = System.Drawing.Color.White
        Me.no_paperP.Cursor = System.Windows.Forms.Cursors.Default
        Me.no_paperP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.no_paperP.Location = New System.Drawing.Point(113, 68)
        Me.no_paperP.Margin = New System.Windows.Forms.Padding(0)
        Me.no_paperP.Name = "no_paperP"
        Me.no_paperP.Size = New System.Drawing.Size(454, 752)
        Me.no_paperP.TabIndex = 9
        Me.no_paperP.TabStop = False
        '
        'no_L2
        '
        Me.no_L2.BackColor = System.Drawing.Color.Transparent
        Me.no_L2.Cursor = System.Windows.Forms.Cursors.Default
        Me.no_L2.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.no_L2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.no_L2.Location = New System.Drawing.Point(6, 348)
        Me.no_L2.Name = "no_L2"
        Me.no_L2.Size = New System.Drawing.Size(106, 15)
        Me.no_L2.TabIndex = 189
        Me.no_L2.Text = "印刷位置"
        '
        'prep_jyouPA
        '
        Me.prep_jyouPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.prep_jyouPA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.prep_jyouPA.Controls.Add(Me.j_basePA)
        Me.prep_jyouPA.Controls.Add(Me.j_titleP)
        Me.prep_jyouPA.Location = New System.Drawing.Point(639, 22)
        Me.prep_jyouPA.Name = "prep_jyouPA"
        Me.prep_jyouPA.Size = New System.Drawing.Size(688, 662)
        Me.prep_jyouPA.TabIndex = 318
        '
        'j_basePA
        '
        Me.j_basePA.Controls.Add(Me.jyouhouSB)
        Me.j_basePA.Controls.Add(Me.j_hyouziPA)
        Me.j_basePA.Location = New System.Drawing.Point(2, 88)
        Me.j_basePA.Name = "j_basePA"
        Me.j_basePA.Size = New System.Drawing.Size(682, 568)
        Me.j_basePA.TabIndex = 138
        '
        'jyouhouSB
        '
        Me.jyouhouSB.Cursor = System.Windows.Forms.Cursors.Default
        Me.jyouhouSB.LargeChange = 1
        Me.jyouhouSB.Location = New System.Drawing.Point(658, 4)
        Me.jyouhouSB.Maximum = 32767
        Me.jyouhouSB.Name = "jyouhouSB"
        Me.jyouhouSB.Size = New System.Drawing.Size(21, 558)
        Me.jyouhouSB.TabIndex = 136
        Me.jyouhouSB.TabStop = True
        '
        'j_hyouziPA
        '
        Me.j_hyouziPA.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_hyouziPA.Controls.Add(Me.j_kouhatuCO0)
        Me.j_hyouziPA.Controls.Add(Me.j_sayouT0)
        Me.j_hyouziPA.Controls.Add(Me.j_cicleT0)
        Me.j_hyouziPA.Controls.Add(Me.j_touyobiT0)
        Me.j_hyouziPA.Controls.Add(Me.j_kaisibiT0)
        Me.j_hyouziPA.Controls.Add(Me.j_suuT0)
        Me.j_hyouziPA.Controls.Add(Me.j_sikibetuT0)
        Me.j_hyouziPA.Controls.Add(Me.j_tyuuiT0)
        Me.j_hyouziPA.Controls.Add(Me.j_seibunT0)
        Me.j_hyouziPA.Controls.Add(Me.j_youhouT0)
        Me.j_hyouziPA.Controls.Add(Me.j_drugT0)
        Me.j_hyouziPA.Controls.Add(Me.j_okiT0)
        Me.j_hyouziPA.Controls.Add(Me.j_asaT0)
        Me.j_hyouziPA.Controls.Add(Me.j_hiruT0)
        Me.j_hyouziPA.Controls.Add(Me.j_yuuT0)
        Me.j_hyouziPA.Controls.Add(Me.j_neruT0)
        Me.j_hyouziPA.Controls.Add(Me.j_kikimeT0)
        Me.j_hyouziPA.Controls.Add(Me.j_youL0)
        Me.j_hyouziPA.Controls.Add(Me.j_pictureP0)
        Me.j_hyouziPA.Controls.Add(Me.j_noL0)
        Me.j_hyouziPA.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_hyouziPA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_hyouziPA.Location = New System.Drawing.Point(2, 4)
        Me.j_hyouziPA.Name = "j_hyouziPA"
        Me.j_hyouziPA.Size = New System.Drawing.Size(656, 188)
        Me.j_hyouziPA.TabIndex = 135
        Me.j_hyouziPA.TabStop = True
        '
        'j_kouhatuCO0
        '
        Me.j_kouhatuCO0.BackColor = System.Drawing.Color.White
        Me.j_kouhatuCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.j_kouhatuCO0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_kouhatuCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.j_kouhatuCO0.Location = New System.Drawing.Point(416, 60)
        Me.j_kouhatuCO0.Name = "j_kouhatuCO0"
        Me.j_kouhatuCO0.Size = New System.Drawing.Size(238, 20)
        Me.j_kouhatuCO0.TabIndex = 283
        Me.j_kouhatuCO0.TabStop = False
        '
        'j_sayouT0
        '
        Me.j_sayouT0.AcceptsReturn = True
        Me.j_sayouT0.BackColor = System.Drawing.SystemColors.Window
        Me.j_sayouT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_sayouT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_sayouT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_sayouT0.Location = New System.Drawing.Point(0, 100)
        Me.j_sayouT0.MaxLength = 0
        Me.j_sayouT0.Multiline = True
        Me.j_sayouT0.Name = "j_sayouT0"
        Me.j_sayouT0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.j_sayouT0.Size = New System.Drawing.Size(322, 56)
        Me.j_sayouT0.TabIndex = 36
        Me.j_sayouT0.Text = "Text1"
        '
        'j_cicleT0
        '
        Me.j_cicleT0.AcceptsReturn = True
        Me.j_cicleT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_cicleT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_cicleT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_cicleT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_cicleT0.Location = New System.Drawing.Point(372, 80)
        Me.j_cicleT0.MaxLength = 0
        Me.j_cicleT0.Name = "j_cicleT0"
        Me.j_cicleT0.Size = New System.Drawing.Size(43, 20)
        Me.j_cicleT0.TabIndex = 34
        Me.j_cicleT0.Text = "Text1"
        Me.j_cicleT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'j_touyobiT0
        '
        Me.j_touyobiT0.AcceptsReturn = True
        Me.j_touyobiT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_touyobiT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_touyobiT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_touyobiT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_touyobiT0.Location = New System.Drawing.Point(334, 80)
        Me.j_touyobiT0.MaxLength = 0
        Me.j_touyobiT0.Name = "j_touyobiT0"
        Me.j_touyobiT0.Size = New System.Drawing.Size(37, 20)
        Me.j_touyobiT0.TabIndex = 33
        Me.j_touyobiT0.Text = "Text1"
        Me.j_touyobiT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'j_kaisibiT0
        '
        Me.j_kaisibiT0.AcceptsReturn = True
        Me.j_kaisibiT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_kaisibiT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_kaisibiT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_kaisibiT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_kaisibiT0.Location = New System.Drawing.Point(254, 80)
        Me.j_kaisibiT0.MaxLength = 0
        Me.j_kaisibiT0.Name = "j_kaisibiT0"
        Me.j_kaisibiT0.Size = New System.Drawing.Size(78, 20)
        Me.j_kaisibiT0.TabIndex = 31
        Me.j_kaisibiT0.Text = "Text1"
        Me.j_kaisibiT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'j_suuT0
        '
        Me.j_suuT0.AcceptsReturn = True
        Me.j_suuT0.BackColor = System.Drawing.Color.White
        Me.j_suuT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_suuT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_suuT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_suuT0.Location = New System.Drawing.Point(416, 80)
        Me.j_suuT0.MaxLength = 0
        Me.j_suuT0.Name = "j_suuT0"
        Me.j_suuT0.Size = New System.Drawing.Size(238, 20)
        Me.j_suuT0.TabIndex = 30
        Me.j_suuT0.Text = "Text1"
        Me.j_suuT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'j_sikibetuT0
        '
        Me.j_sikibetuT0.AcceptsReturn = True
        Me.j_sikibetuT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_sikibetuT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_sikibetuT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_sikibetuT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_sikibetuT0.Location = New System.Drawing.Point(128, 66)
        Me.j_sikibetuT0.MaxLength = 0
        Me.j_sikibetuT0.Multiline = True
        Me.j_sikibetuT0.Name = "j_sikibetuT0"
        Me.j_sikibetuT0.Size = New System.Drawing.Size(126, 34)
        Me.j_sikibetuT0.TabIndex = 28
        Me.j_sikibetuT0.Text = "Text1"
        '
        'j_tyuuiT0
        '
        Me.j_tyuuiT0.AcceptsReturn = True
        Me.j_tyuuiT0.BackColor = System.Drawing.SystemColors.Window
        Me.j_tyuuiT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_tyuuiT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_tyuuiT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_tyuuiT0.Location = New System.Drawing.Point(324, 100)
        Me.j_tyuuiT0.MaxLength = 0
        Me.j_tyuuiT0.Multiline = True
        Me.j_tyuuiT0.Name = "j_tyuuiT0"
        Me.j_tyuuiT0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.j_tyuuiT0.Size = New System.Drawing.Size(328, 56)
        Me.j_tyuuiT0.TabIndex = 27
        Me.j_tyuuiT0.Text = "Text1"
        '
        'j_seibunT0
        '
        Me.j_seibunT0.AcceptsReturn = True
        Me.j_seibunT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.j_seibunT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.j_seibunT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.j_seibunT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.j_seibunT0.Location = New System.Drawing.Point(130, 22)
        Me.j_seibunT0.MaxLength = 0
        Me.j_seibunT0.Name = "j_seibunT0"
    End Sub

End Class
