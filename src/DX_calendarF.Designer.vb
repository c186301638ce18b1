<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DX_calendarF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_calendarF))
        Me.cancelB = New System.Windows.Forms.Button
        Me.okB = New System.Windows.Forms.Button
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.kaisiOP4 = New System.Windows.Forms.RadioButton
        Me.kaisiOP3 = New System.Windows.Forms.RadioButton
        Me.kaisiOP2 = New System.Windows.Forms.RadioButton
        Me.kaisiOP1 = New System.Windows.Forms.RadioButton
        Me.kaisiOP0 = New System.Windows.Forms.RadioButton
        Me.calendarDTP = New System.Windows.Forms.DateTimePicker
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cancelB
        '
        Me.cancelB.BackColor = System.Drawing.SystemColors.Control
        Me.cancelB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cancelB.Location = New System.Drawing.Point(4, 88)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cancelB.Size = New System.Drawing.Size(89, 23)
        Me.cancelB.TabIndex = 11
        Me.cancelB.Text = "キャンセル"
        Me.cancelB.UseVisualStyleBackColor = False
        '
        'okB
        '
        Me.okB.BackColor = System.Drawing.SystemColors.Control
        Me.okB.Cursor = System.Windows.Forms.Cursors.Default
        Me.okB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.okB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.okB.Location = New System.Drawing.Point(100, 88)
        Me.okB.Name = "okB"
        Me.okB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.okB.Size = New System.Drawing.Size(87, 23)
        Me.okB.TabIndex = 10
        Me.okB.Text = "OK"
        Me.okB.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Frame1.Controls.Add(Me.kaisiOP4)
        Me.Frame1.Controls.Add(Me.kaisiOP3)
        Me.Frame1.Controls.Add(Me.kaisiOP2)
        Me.Frame1.Controls.Add(Me.kaisiOP1)
        Me.Frame1.Controls.Add(Me.kaisiOP0)
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(4, 36)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(184, 47)
        Me.Frame1.TabIndex = 9
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "投与開始時"
        '
        'kaisiOP4
        '
        Me.kaisiOP4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kaisiOP4.Cursor = System.Windows.Forms.Cursors.Default
        Me.kaisiOP4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kaisiOP4.Location = New System.Drawing.Point(148, 18)
        Me.kaisiOP4.Name = "kaisiOP4"
        Me.kaisiOP4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kaisiOP4.Size = New System.Drawing.Size(33, 21)
        Me.kaisiOP4.TabIndex = 6
        Me.kaisiOP4.TabStop = True
        Me.kaisiOP4.Text = "寝"
        Me.kaisiOP4.UseVisualStyleBackColor = False
        '
        'kaisiOP3
        '
        Me.kaisiOP3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kaisiOP3.Cursor = System.Windows.Forms.Cursors.Default
        Me.kaisiOP3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kaisiOP3.Location = New System.Drawing.Point(112, 18)
        Me.kaisiOP3.Name = "kaisiOP3"
        Me.kaisiOP3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kaisiOP3.Size = New System.Drawing.Size(33, 21)
        Me.kaisiOP3.TabIndex = 5
        Me.kaisiOP3.TabStop = True
        Me.kaisiOP3.Text = "夕"
        Me.kaisiOP3.UseVisualStyleBackColor = False
        '
        'kaisiOP2
        '
        Me.kaisiOP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kaisiOP2.Cursor = System.Windows.Forms.Cursors.Default
        Me.kaisiOP2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kaisiOP2.Location = New System.Drawing.Point(76, 18)
        Me.kaisiOP2.Name = "kaisiOP2"
        Me.kaisiOP2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kaisiOP2.Size = New System.Drawing.Size(33, 21)
        Me.kaisiOP2.TabIndex = 4
        Me.kaisiOP2.TabStop = True
        Me.kaisiOP2.Text = "昼"
        Me.kaisiOP2.UseVisualStyleBackColor = False
        '
        'kaisiOP1
        '
        Me.kaisiOP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kaisiOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.kaisiOP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kaisiOP1.Location = New System.Drawing.Point(40, 18)
        Me.kaisiOP1.Name = "kaisiOP1"
        Me.kaisiOP1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kaisiOP1.Size = New System.Drawing.Size(33, 21)
        Me.kaisiOP1.TabIndex = 3
        Me.kaisiOP1.TabStop = True
        Me.kaisiOP1.Text = "朝"
        Me.kaisiOP1.UseVisualStyleBackColor = False
        '
        'kaisiOP0
        '
        Me.kaisiOP0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.kaisiOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.kaisiOP0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kaisiOP0.Location = New System.Drawing.Point(4, 18)
        Me.kaisiOP0.Name = "kaisiOP0"
        Me.kaisiOP0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kaisiOP0.Size = New System.Drawing.Size(33, 21)
        Me.kaisiOP0.TabIndex = 2
        Me.kaisiOP0.TabStop = True
        Me.kaisiOP0.Text = "起"
        Me.kaisiOP0.UseVisualStyleBackColor = False
        '
        'calendarDTP
        '
        Me.calendarDTP.CalendarMonthBackground = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.calendarDTP.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.calendarDTP.Location = New System.Drawing.Point(6, 6)
        Me.calendarDTP.Name = "calendarDTP"
        Me.calendarDTP.Size = New System.Drawing.Size(178, 23)
        Me.calendarDTP.TabIndex = 12
        Me.calendarDTP.Value = New Date(2009, 7, 1, 0, 0, 0, 0)
        '
        'DX_calendarF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(190, 114)
        Me.Controls.Add(Me.calendarDTP)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.okB)
        Me.Controls.Add(Me.Frame1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DX_calendarF"
        Me.Text = "日付選択"
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents cancelB As System.Windows.Forms.Button
    Public WithEvents okB As System.Windows.Forms.Button
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents kaisiOP4 As System.Windows.Forms.RadioButton
    Public WithEvents kaisiOP3 As System.Windows.Forms.RadioButton
    Public WithEvents kaisiOP2 As System.Windows.Forms.RadioButton
    Public WithEvents kaisiOP1 As System.Windows.Forms.RadioButton
    Public WithEvents kaisiOP0 As System.Windows.Forms.RadioButton
    Friend WithEvents calendarDTP As System.Windows.Forms.DateTimePicker
End Class
