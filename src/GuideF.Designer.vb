<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GuideF
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
    'フォームがコンポーネントをクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public WithEvents openB As System.Windows.Forms.Button
    Public WithEvents basePA As System.Windows.Forms.Panel
    Public WithEvents closeB As System.Windows.Forms.Button
    Public WithEvents guideT As System.Windows.Forms.TextBox
    Public WithEvents zorderCH As System.Windows.Forms.CheckBox
    Public WithEvents linkLI As System.Windows.Forms.ListBox
    Public WithEvents backB As System.Windows.Forms.Button
    Public WithEvents previousB As System.Windows.Forms.Button
    Public WithEvents historyB As System.Windows.Forms.Button
    Public WithEvents history_clearB As System.Windows.Forms.Button
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    '変更するにはデザイナを使用してください。
    '他の方法で変更しなうでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GuideF))
        Me.openB = New System.Windows.Forms.Button
        Me.basePA = New System.Windows.Forms.Panel
        Me.titleL = New System.Windows.Forms.Label
        Me.fontsizeB = New System.Windows.Forms.Button
        Me.linkB = New System.Windows.Forms.Button
        Me.seekB = New System.Windows.Forms.Button
        Me.seekT = New System.Windows.Forms.TextBox
        Me.closeB = New System.Windows.Forms.Button
        Me.guideT = New System.Windows.Forms.TextBox
        Me.zorderCH = New System.Windows.Forms.CheckBox
        Me.linkLI = New System.Windows.Forms.ListBox
        Me.backB = New System.Windows.Forms.Button
        Me.previousB = New System.Windows.Forms.Button
        Me.historyB = New System.Windows.Forms.Button
        Me.history_clearB = New System.Windows.Forms.Button
        Me.basePA.SuspendLayout()
        Me.SuspendLayout()
        '
        'openB
        '
        Me.openB.BackColor = System.Drawing.SystemColors.Control
        Me.openB.Cursor = System.Windows.Forms.Cursors.Default
        Me.openB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.openB.Location = New System.Drawing.Point(-2, 0)
        Me.openB.Name = "openB"
        Me.openB.Size = New System.Drawing.Size(56, 22)
        Me.openB.TabIndex = 11
        Me.openB.Text = "ガイド"
        Me.openB.UseVisualStyleBackColor = False
        '
        'basePA
        '
        Me.basePA.BackColor = System.Drawing.SystemColors.Control
        Me.basePA.Controls.Add(Me.titleL)
        Me.basePA.Controls.Add(Me.fontsizeB)
        Me.basePA.Controls.Add(Me.linkB)
        Me.basePA.Controls.Add(Me.seekB)
        Me.basePA.Controls.Add(Me.seekT)
        Me.basePA.Controls.Add(Me.closeB)
        Me.basePA.Controls.Add(Me.guideT)
        Me.basePA.Controls.Add(Me.zorderCH)
        Me.basePA.Controls.Add(Me.linkLI)
        Me.basePA.Controls.Add(Me.backB)
        Me.basePA.Controls.Add(Me.previousB)
        Me.basePA.Controls.Add(Me.historyB)
        Me.basePA.Controls.Add(Me.history_clearB)
        Me.basePA.Cursor = System.Windows.Forms.Cursors.Default
        Me.basePA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.basePA.Location = New System.Drawing.Point(0, 1)
        Me.basePA.Name = "basePA"
        Me.basePA.Size = New System.Drawing.Size(557, 194)
        Me.basePA.TabIndex = 12
        Me.basePA.TabStop = True
        '
        'titleL
        '
        Me.titleL.AutoSize = True
        Me.titleL.BackColor = System.Drawing.Color.Transparent
        Me.titleL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.titleL.ForeColor = System.Drawing.Color.Red
        Me.titleL.Location = New System.Drawing.Point(206, 20)
        Me.titleL.Name = "titleL"
        Me.titleL.Size = New System.Drawing.Size(38, 12)
        Me.titleL.TabIndex = 25
        Me.titleL.Text = "Label1"
        '
        'fontsizeB
        '
        Me.fontsizeB.BackColor = System.Drawing.SystemColors.Control
        Me.fontsizeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.fontsizeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fontsizeB.Location = New System.Drawing.Point(409, -1)
        Me.fontsizeB.Name = "fontsizeB"
        Me.fontsizeB.Size = New System.Drawing.Size(52, 20)
        Me.fontsizeB.TabIndex = 24
        Me.fontsizeB.Text = "文字大"
        Me.fontsizeB.UseVisualStyleBackColor = False
        '
        'linkB
        '
        Me.linkB.BackColor = System.Drawing.SystemColors.Control
        Me.linkB.Cursor = System.Windows.Forms.Cursors.Default
        Me.linkB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.linkB.Location = New System.Drawing.Point(464, -1)
        Me.linkB.Name = "linkB"
        Me.linkB.Size = New System.Drawing.Size(45, 20)
        Me.linkB.TabIndex = 23
        Me.linkB.Text = "リンク"
        Me.linkB.UseVisualStyleBackColor = False
        '
        'seekB
        '
        Me.seekB.BackColor = System.Drawing.SystemColors.Control
        Me.seekB.Cursor = System.Windows.Forms.Cursors.Default
        Me.seekB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.seekB.Location = New System.Drawing.Point(360, -1)
        Me.seekB.Name = "seekB"
        Me.seekB.Size = New System.Drawing.Size(45, 20)
        Me.seekB.TabIndex = 22
        Me.seekB.Text = "検索"
        Me.seekB.UseVisualStyleBackColor = False
        '
        'seekT
        '
        Me.seekT.AcceptsReturn = True
        Me.seekT.BackColor = System.Drawing.SystemColors.Window
        Me.seekT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.seekT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.seekT.Location = New System.Drawing.Point(249, -1)
        Me.seekT.MaxLength = 0
        Me.seekT.Name = "seekT"
        Me.seekT.Size = New System.Drawing.Size(111, 19)
        Me.seekT.TabIndex = 21
        Me.seekT.Text = "seekT"
        '
        'closeB
        '
        Me.closeB.BackColor = System.Drawing.SystemColors.Control
        Me.closeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.closeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.closeB.Location = New System.Drawing.Point(509, -1)
        Me.closeB.Name = "closeB"
        Me.closeB.Size = New System.Drawing.Size(49, 20)
        Me.closeB.TabIndex = 20
        Me.closeB.Text = "閉じる"
        Me.closeB.UseVisualStyleBackColor = False
        '
        'guideT
        '
        Me.guideT.AcceptsReturn = True
        Me.guideT.BackColor = System.Drawing.SystemColors.Window
        Me.guideT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.guideT.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.guideT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.guideT.Location = New System.Drawing.Point(203, 32)
        Me.guideT.MaxLength = 0
        Me.guideT.Multiline = True
        Me.guideT.Name = "guideT"
        Me.guideT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.guideT.Size = New System.Drawing.Size(357, 160)
        Me.guideT.TabIndex = 19
        '
        'zorderCH
        '
        Me.zorderCH.BackColor = System.Drawing.SystemColors.Control
        Me.zorderCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.zorderCH.Checked = True
        Me.zorderCH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.zorderCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.zorderCH.ForeColor = System.Drawing.Color.Blue
        Me.zorderCH.Location = New System.Drawing.Point(0, 0)
        Me.zorderCH.Name = "zorderCH"
        Me.zorderCH.Size = New System.Drawing.Size(87, 18)
        Me.zorderCH.TabIndex = 18
        Me.zorderCH.Text = "手前に表示"
        Me.zorderCH.UseVisualStyleBackColor = False
        '
        'linkLI
        '
        Me.linkLI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.linkLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.linkLI.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.linkLI.ForeColor = System.Drawing.Color.Blue
        Me.linkLI.ItemHeight = 12
        Me.linkLI.Location = New System.Drawing.Point(-1, 19)
        Me.linkLI.Name = "linkLI"
        Me.linkLI.Size = New System.Drawing.Size(205, 172)
        Me.linkLI.TabIndex = 17
        '
        'backB
        '
        Me.backB.BackColor = System.Drawing.SystemColors.Control
        Me.backB.Cursor = System.Windows.Forms.Cursors.Default
        Me.backB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.backB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.backB.Location = New System.Drawing.Point(135, -1)
        Me.backB.Name = "backB"
        Me.backB.Size = New System.Drawing.Size(23, 20)
        Me.backB.TabIndex = 16
        Me.backB.Text = "<"
        Me.backB.UseVisualStyleBackColor = False
        '
        'previousB
        '
        Me.previousB.BackColor = System.Drawing.SystemColors.Control
        Me.previousB.Cursor = System.Windows.Forms.Cursors.Default
        Me.previousB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.previousB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.previousB.Location = New System.Drawing.Point(156, -1)
        Me.previousB.Name = "previousB"
        Me.previousB.Size = New System.Drawing.Size(23, 20)
        Me.previousB.TabIndex = 15
        Me.previousB.Text = ">"
        Me.previousB.UseVisualStyleBackColor = False
        '
        'historyB
        '
        Me.historyB.BackColor = System.Drawing.SystemColors.Control
        Me.historyB.Cursor = System.Windows.Forms.Cursors.Default
        Me.historyB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.historyB.Location = New System.Drawing.Point(89, -1)
        Me.historyB.Name = "historyB"
        Me.historyB.Size = New System.Drawing.Size(45, 20)
        Me.historyB.TabIndex = 14
        Me.historyB.Text = "履歴"
        Me.historyB.UseVisualStyleBackColor = False
        '
        'history_clearB
        '
        Me.history_clearB.BackColor = System.Drawing.SystemColors.Control
        Me.history_clearB.Cursor = System.Windows.Forms.Cursors.Default
        Me.history_clearB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.history_clearB.Location = New System.Drawing.Point(180, -1)
        Me.history_clearB.Name = "history_clearB"
        Me.history_clearB.Size = New System.Drawing.Size(65, 20)
        Me.history_clearB.TabIndex = 13
        Me.history_clearB.Text = "履歴クリア"
        Me.history_clearB.UseVisualStyleBackColor = False
        '
        'GuideF
        '
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(557, 193)
        Me.Controls.Add(Me.basePA)
        Me.Controls.Add(Me.openB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GuideF"
        Me.ShowInTaskbar = False
        Me.Text = "ガイド"
        Me.basePA.ResumeLayout(False)
        Me.basePA.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents linkB As System.Windows.Forms.Button
    Public WithEvents seekB As System.Windows.Forms.Button
    Public WithEvents seekT As System.Windows.Forms.TextBox
    Public WithEvents fontsizeB As System.Windows.Forms.Button
    Friend WithEvents titleL As System.Windows.Forms.Label
#End Region 
End Class
