<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Indicate7
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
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
	Public WithEvents syoriPB As System.Windows.Forms.ProgressBar
	Public WithEvents syoriL As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Indicate7))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.syoriPB = New System.Windows.Forms.ProgressBar
		Me.syoriL = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'syoriPB
		'
		Me.syoriPB.Location = New System.Drawing.Point(10, 90)
		Me.syoriPB.Name = "syoriPB"
		Me.syoriPB.Size = New System.Drawing.Size(507, 25)
		Me.syoriPB.TabIndex = 0
		'
		'syoriL
		'
		Me.syoriL.BackColor = System.Drawing.Color.Transparent
		Me.syoriL.Cursor = System.Windows.Forms.Cursors.Default
		Me.syoriL.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.syoriL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.syoriL.Location = New System.Drawing.Point(16, 18)
		Me.syoriL.Name = "syoriL"
		Me.syoriL.Size = New System.Drawing.Size(495, 63)
		Me.syoriL.TabIndex = 1
		'
		'Indicate7
		'
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(526, 126)
		Me.Controls.Add(Me.syoriPB)
		Me.Controls.Add(Me.syoriL)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(63, 297)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "Indicate7"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "処理中"
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
