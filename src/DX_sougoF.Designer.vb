<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DX_sougoF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_sougoF))
        Me.kinkiLI = New System.Windows.Forms.ListBox()
        Me.endC = New System.Windows.Forms.Button()
        Me.hitT0 = New System.Windows.Forms.TextBox()
        Me.sayouT0 = New System.Windows.Forms.TextBox()
        Me.syouzyouT0 = New System.Windows.Forms.TextBox()
        Me.sougoL4 = New System.Windows.Forms.Label()
        Me.sougoL1 = New System.Windows.Forms.Label()
        Me.sougoL0 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'kinkiLI
        '
        Me.kinkiLI.BackColor = System.Drawing.SystemColors.Window
        Me.kinkiLI.ColumnWidth = 245
        Me.kinkiLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.kinkiLI.ForeColor = System.Drawing.Color.Red
        Me.kinkiLI.ItemHeight = 12
        Me.kinkiLI.Location = New System.Drawing.Point(6, 74)
        Me.kinkiLI.MultiColumn = True
        Me.kinkiLI.Name = "kinkiLI"
        Me.kinkiLI.Size = New System.Drawing.Size(735, 172)
        Me.kinkiLI.Sorted = True
        Me.kinkiLI.TabIndex = 23
        '
        'endC
        '
        Me.endC.BackColor = System.Drawing.SystemColors.Control
        Me.endC.Cursor = System.Windows.Forms.Cursors.Default
        Me.endC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.endC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.endC.Location = New System.Drawing.Point(658, 0)
        Me.endC.Name = "endC"
        Me.endC.Size = New System.Drawing.Size(81, 25)
        Me.endC.TabIndex = 22
        Me.endC.Text = "閉じる"
        Me.endC.UseVisualStyleBackColor = False
        '
        'hitT0
        '
        Me.hitT0.AcceptsReturn = True
        Me.hitT0.BackColor = System.Drawing.SystemColors.Window
        Me.hitT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.hitT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.hitT0.Location = New System.Drawing.Point(4, 34)
        Me.hitT0.MaxLength = 0
        Me.hitT0.Multiline = True
        Me.hitT0.Name = "hitT0"
        Me.hitT0.Size = New System.Drawing.Size(233, 31)
        Me.hitT0.TabIndex = 20
        '
        'sayouT0
        '
        Me.sayouT0.AcceptsReturn = True
        Me.sayouT0.BackColor = System.Drawing.SystemColors.Window
        Me.sayouT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.sayouT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.sayouT0.Location = New System.Drawing.Point(492, 34)
        Me.sayouT0.MaxLength = 0
        Me.sayouT0.Multiline = True
        Me.sayouT0.Name = "sayouT0"
        Me.sayouT0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.sayouT0.Size = New System.Drawing.Size(247, 31)
        Me.sayouT0.TabIndex = 19
        '
        'syouzyouT0
        '
        Me.syouzyouT0.AcceptsReturn = True
        Me.syouzyouT0.BackColor = System.Drawing.SystemColors.Window
        Me.syouzyouT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.syouzyouT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.syouzyouT0.Location = New System.Drawing.Point(240, 34)
        Me.syouzyouT0.MaxLength = 0
        Me.syouzyouT0.Multiline = True
        Me.syouzyouT0.Name = "syouzyouT0"
        Me.syouzyouT0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.syouzyouT0.Size = New System.Drawing.Size(249, 31)
        Me.syouzyouT0.TabIndex = 18
        '
        'sougoL4
        '
        Me.sougoL4.BackColor = System.Drawing.Color.Transparent
        Me.sougoL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.sougoL4.ForeColor = System.Drawing.Color.Red
        Me.sougoL4.Location = New System.Drawing.Point(6, 20)
        Me.sougoL4.Name = "sougoL4"
        Me.sougoL4.Size = New System.Drawing.Size(95, 15)
        Me.sougoL4.TabIndex = 21
        Me.sougoL4.Text = "併用禁忌医薬品"
        '
        'sougoL1
        '
        Me.sougoL1.BackColor = System.Drawing.Color.Transparent
        Me.sougoL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.sougoL1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sougoL1.Location = New System.Drawing.Point(494, 20)
        Me.sougoL1.Name = "sougoL1"
        Me.sougoL1.Size = New System.Drawing.Size(55, 15)
        Me.sougoL1.TabIndex = 17
        Me.sougoL1.Text = "作用機序"
        '
        'sougoL0
        '
        Me.sougoL0.BackColor = System.Drawing.Color.Transparent
        Me.sougoL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.sougoL0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sougoL0.Location = New System.Drawing.Point(242, 20)
        Me.sougoL0.Name = "sougoL0"
        Me.sougoL0.Size = New System.Drawing.Size(57, 15)
        Me.sougoL0.TabIndex = 16
        Me.sougoL0.Text = "症状・措置"
        '
        'DX_sougoF
        '
        Me.BackColor = System.Drawing.Color.Yellow
        Me.ClientSize = New System.Drawing.Size(746, 250)
        Me.Controls.Add(Me.kinkiLI)
        Me.Controls.Add(Me.endC)
        Me.Controls.Add(Me.hitT0)
        Me.Controls.Add(Me.sayouT0)
        Me.Controls.Add(Me.syouzyouT0)
        Me.Controls.Add(Me.sougoL4)
        Me.Controls.Add(Me.sougoL1)
        Me.Controls.Add(Me.sougoL0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DX_sougoF"
        Me.Text = "禁忌医薬品"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents kinkiLI As System.Windows.Forms.ListBox
    Public WithEvents endC As System.Windows.Forms.Button
    Public WithEvents hitT0 As System.Windows.Forms.TextBox
    Public WithEvents sayouT0 As System.Windows.Forms.TextBox
    Public WithEvents syouzyouT0 As System.Windows.Forms.TextBox
    Public WithEvents sougoL4 As System.Windows.Forms.Label
    Public WithEvents sougoL1 As System.Windows.Forms.Label
    Public WithEvents sougoL0 As System.Windows.Forms.Label
End Class
