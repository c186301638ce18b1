<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnglishIniF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EnglishIniF))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.PharmacistEnT4 = New System.Windows.Forms.TextBox
        Me.PharmacistEnT3 = New System.Windows.Forms.TextBox
        Me.PharmacistEnT2 = New System.Windows.Forms.TextBox
        Me.PharmacistEnT1 = New System.Windows.Forms.TextBox
        Me.PharmacistT4 = New System.Windows.Forms.TextBox
        Me.PharmacistT3 = New System.Windows.Forms.TextBox
        Me.PharmacistT2 = New System.Windows.Forms.TextBox
        Me.PharmacistT1 = New System.Windows.Forms.TextBox
        Me.addrT = New System.Windows.Forms.TextBox
        Me.telT = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.nameT = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.JcommentT = New System.Windows.Forms.TextBox
        Me.closeB = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.PharmacistEnT4)
        Me.GroupBox1.Controls.Add(Me.PharmacistEnT3)
        Me.GroupBox1.Controls.Add(Me.PharmacistEnT2)
        Me.GroupBox1.Controls.Add(Me.PharmacistEnT1)
        Me.GroupBox1.Controls.Add(Me.PharmacistT4)
        Me.GroupBox1.Controls.Add(Me.PharmacistT3)
        Me.GroupBox1.Controls.Add(Me.PharmacistT2)
        Me.GroupBox1.Controls.Add(Me.PharmacistT1)
        Me.GroupBox1.Controls.Add(Me.addrT)
        Me.GroupBox1.Controls.Add(Me.telT)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.nameT)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Yellow
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(564, 196)
        Me.GroupBox1.TabIndex = 174
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "基本情報"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(214, 86)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 16)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "英名"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(94, 86)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 16)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "和名"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PharmacistEnT4
        '
        Me.PharmacistEnT4.Location = New System.Drawing.Point(192, 170)
        Me.PharmacistEnT4.Name = "PharmacistEnT4"
        Me.PharmacistEnT4.Size = New System.Drawing.Size(108, 19)
        Me.PharmacistEnT4.TabIndex = 19
        '
        'PharmacistEnT3
        '
        Me.PharmacistEnT3.Location = New System.Drawing.Point(192, 148)
        Me.PharmacistEnT3.Name = "PharmacistEnT3"
        Me.PharmacistEnT3.Size = New System.Drawing.Size(108, 19)
        Me.PharmacistEnT3.TabIndex = 18
        '
        'PharmacistEnT2
        '
        Me.PharmacistEnT2.Location = New System.Drawing.Point(192, 126)
        Me.PharmacistEnT2.Name = "PharmacistEnT2"
        Me.PharmacistEnT2.Size = New System.Drawing.Size(108, 19)
        Me.PharmacistEnT2.TabIndex = 17
        '
        'PharmacistEnT1
        '
        Me.PharmacistEnT1.Location = New System.Drawing.Point(192, 104)
        Me.PharmacistEnT1.Name = "PharmacistEnT1"
        Me.PharmacistEnT1.Size = New System.Drawing.Size(108, 19)
        Me.PharmacistEnT1.TabIndex = 16
        '
        'PharmacistT4
        '
        Me.PharmacistT4.Location = New System.Drawing.Point(74, 170)
        Me.PharmacistT4.Name = "PharmacistT4"
        Me.PharmacistT4.Size = New System.Drawing.Size(108, 19)
        Me.PharmacistT4.TabIndex = 15
        '
        'PharmacistT3
        '
        Me.PharmacistT3.Location = New System.Drawing.Point(74, 148)
        Me.PharmacistT3.Name = "PharmacistT3"
        Me.PharmacistT3.Size = New System.Drawing.Size(108, 19)
        Me.PharmacistT3.TabIndex = 14
        '
        'PharmacistT2
        '
        Me.PharmacistT2.Location = New System.Drawing.Point(74, 126)
        Me.PharmacistT2.Name = "PharmacistT2"
        Me.PharmacistT2.Size = New System.Drawing.Size(108, 19)
        Me.PharmacistT2.TabIndex = 13
        '
        'PharmacistT1
        '
        Me.PharmacistT1.Location = New System.Drawing.Point(74, 104)
        Me.PharmacistT1.Name = "PharmacistT1"
        Me.PharmacistT1.Size = New System.Drawing.Size(108, 19)
        Me.PharmacistT1.TabIndex = 12
        '
        'addrT
        '
        Me.addrT.Location = New System.Drawing.Point(74, 60)
        Me.addrT.Name = "addrT"
        Me.addrT.Size = New System.Drawing.Size(474, 19)
        Me.addrT.TabIndex = 10
        '
        'telT
        '
        Me.telT.Location = New System.Drawing.Point(74, 38)
        Me.telT.Name = "telT"
        Me.telT.Size = New System.Drawing.Size(164, 19)
        Me.telT.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(18, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 16)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "薬剤師名"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'nameT
        '
        Me.nameT.Location = New System.Drawing.Point(74, 16)
        Me.nameT.Name = "nameT"
        Me.nameT.Size = New System.Drawing.Size(232, 19)
        Me.nameT.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(12, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "住所"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(46, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tel"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(12, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 16)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "薬局名"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 222)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 16)
        Me.Label1.TabIndex = 175
        Me.Label1.Text = "薬情コメント"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'JcommentT
        '
        Me.JcommentT.Location = New System.Drawing.Point(82, 222)
        Me.JcommentT.Multiline = True
        Me.JcommentT.Name = "JcommentT"
        Me.JcommentT.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.JcommentT.Size = New System.Drawing.Size(586, 58)
        Me.JcommentT.TabIndex = 176
        '
        'closeB
        '
        Me.closeB.BackColor = System.Drawing.SystemColors.Control
        Me.closeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.closeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.closeB.Location = New System.Drawing.Point(584, 16)
        Me.closeB.Name = "closeB"
        Me.closeB.Size = New System.Drawing.Size(83, 26)
        Me.closeB.TabIndex = 180
        Me.closeB.Text = "設定終了"
        Me.closeB.UseVisualStyleBackColor = False
        '
        'EnglishIniF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(676, 289)
        Me.Controls.Add(Me.closeB)
        Me.Controls.Add(Me.JcommentT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "EnglishIniF"
        Me.Text = "薬情英文設定"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PharmacistEnT4 As System.Windows.Forms.TextBox
    Friend WithEvents PharmacistEnT3 As System.Windows.Forms.TextBox
    Friend WithEvents PharmacistEnT2 As System.Windows.Forms.TextBox
    Friend WithEvents PharmacistEnT1 As System.Windows.Forms.TextBox
    Friend WithEvents PharmacistT4 As System.Windows.Forms.TextBox
    Friend WithEvents PharmacistT3 As System.Windows.Forms.TextBox
    Friend WithEvents PharmacistT2 As System.Windows.Forms.TextBox
    Friend WithEvents PharmacistT1 As System.Windows.Forms.TextBox
    Friend WithEvents addrT As System.Windows.Forms.TextBox
    Friend WithEvents telT As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nameT As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents JcommentT As System.Windows.Forms.TextBox
    Public WithEvents closeB As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
