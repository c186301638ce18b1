<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class previewF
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
    Public WithEvents endC As System.Windows.Forms.Button
    Public WithEvents paperP0 As System.Windows.Forms.PictureBox
    Public WithEvents Picture1 As System.Windows.Forms.Panel
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(previewF))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.endC = New System.Windows.Forms.Button
        Me.Picture1 = New System.Windows.Forms.Panel
        Me.paperP0 = New System.Windows.Forms.PictureBox
        Me.Picture1.SuspendLayout()
        CType(Me.paperP0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'endC
        '
        Me.endC.BackColor = System.Drawing.SystemColors.Control
        Me.endC.Cursor = System.Windows.Forms.Cursors.Default
        Me.endC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.endC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.endC.Location = New System.Drawing.Point(650, 0)
        Me.endC.Name = "endC"
        Me.endC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.endC.Size = New System.Drawing.Size(113, 21)
        Me.endC.TabIndex = 2
        Me.endC.Text = "閉じる(Esc)"
        Me.endC.UseVisualStyleBackColor = False
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Controls.Add(Me.paperP0)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(0, 20)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(765, 713)
        Me.Picture1.TabIndex = 0
        Me.Picture1.TabStop = True
        '
        'paperP0
        '
        Me.paperP0.BackColor = System.Drawing.SystemColors.Window
        Me.paperP0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.paperP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.paperP0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.paperP0.Location = New System.Drawing.Point(-142, 82)
        Me.paperP0.Name = "paperP0"
        Me.paperP0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.paperP0.Size = New System.Drawing.Size(775, 772)
        Me.paperP0.TabIndex = 1
        Me.paperP0.TabStop = False
        '
        'previewF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(763, 621)
        Me.Controls.Add(Me.endC)
        Me.Controls.Add(Me.Picture1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(160, 105)
        Me.Name = "previewF"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "プレビュー"
        Me.Picture1.ResumeLayout(False)
        CType(Me.paperP0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
