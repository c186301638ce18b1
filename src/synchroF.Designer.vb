<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class synchroF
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(synchroF))
		Me.titleL = New System.Windows.Forms.Label
		Me.synchroLI = New System.Windows.Forms.ListBox
		Me.synchroT = New System.Windows.Forms.TextBox
		Me.continueB = New System.Windows.Forms.Button
		Me.commentL = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.zaikoL = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'titleL
		'
		Me.titleL.BackColor = System.Drawing.Color.Transparent
		Me.titleL.Cursor = System.Windows.Forms.Cursors.Default
		Me.titleL.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.titleL.ForeColor = System.Drawing.SystemColors.ControlText
		Me.titleL.Location = New System.Drawing.Point(578, 26)
		Me.titleL.Name = "titleL"
		Me.titleL.Size = New System.Drawing.Size(109, 16)
		Me.titleL.TabIndex = 26
		Me.titleL.Text = "写真ファイル名"
		'
		'synchroLI
		'
		Me.synchroLI.BackColor = System.Drawing.SystemColors.Window
		Me.synchroLI.Cursor = System.Windows.Forms.Cursors.Default
		Me.synchroLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.synchroLI.ForeColor = System.Drawing.SystemColors.WindowText
		Me.synchroLI.Items.AddRange(New Object() {"synchroLI"})
		Me.synchroLI.Location = New System.Drawing.Point(4, 174)
		Me.synchroLI.Name = "synchroLI"
		Me.synchroLI.Size = New System.Drawing.Size(778, 173)
		Me.synchroLI.TabIndex = 21
		'
		'synchroT
		'
		Me.synchroT.AcceptsReturn = True
		Me.synchroT.BackColor = System.Drawing.SystemColors.Window
		Me.synchroT.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.synchroT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.synchroT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.synchroT.Location = New System.Drawing.Point(4, 42)
		Me.synchroT.MaxLength = 0
		Me.synchroT.Name = "synchroT"
		Me.synchroT.Size = New System.Drawing.Size(780, 20)
		Me.synchroT.TabIndex = 19
		Me.synchroT.Text = "synchroT"
		'
		'continueB
		'
		Me.continueB.BackColor = System.Drawing.SystemColors.Control
		Me.continueB.Cursor = System.Windows.Forms.Cursors.Default
		Me.continueB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.continueB.Location = New System.Drawing.Point(0, 0)
		Me.continueB.Name = "continueB"
		Me.continueB.Size = New System.Drawing.Size(203, 26)
		Me.continueB.TabIndex = 18
		Me.continueB.Text = "continueB"
		Me.continueB.UseVisualStyleBackColor = False
		'
		'commentL
		'
		Me.commentL.BackColor = System.Drawing.Color.Transparent
		Me.commentL.Cursor = System.Windows.Forms.Cursors.Default
		Me.commentL.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.commentL.ForeColor = System.Drawing.SystemColors.ControlText
		Me.commentL.Location = New System.Drawing.Point(4, 64)
		Me.commentL.Name = "commentL"
		Me.commentL.Size = New System.Drawing.Size(778, 108)
		Me.commentL.TabIndex = 25
		Me.commentL.Text = "医薬品名"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(464, 26)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(109, 16)
		Me.Label4.TabIndex = 24
		Me.Label4.Text = "薬価基準コード"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(376, 26)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(77, 16)
		Me.Label3.TabIndex = 23
		Me.Label3.Text = "ID"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(298, 26)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(59, 16)
		Me.Label2.TabIndex = 22
		Me.Label2.Text = "薬価"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(10, 26)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(77, 16)
		Me.Label1.TabIndex = 20
		Me.Label1.Text = "医薬品名"
		'
		'zaikoL
		'
		Me.zaikoL.BackColor = System.Drawing.Color.Transparent
		Me.zaikoL.Cursor = System.Windows.Forms.Cursors.Default
		Me.zaikoL.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.zaikoL.ForeColor = System.Drawing.SystemColors.ControlText
		Me.zaikoL.Location = New System.Drawing.Point(690, 26)
		Me.zaikoL.Name = "zaikoL"
		Me.zaikoL.Size = New System.Drawing.Size(92, 14)
		Me.zaikoL.TabIndex = 27
		Me.zaikoL.Text = "在庫"
		Me.zaikoL.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'synchroF
		'
		Me.ClientSize = New System.Drawing.Size(786, 349)
		Me.Controls.Add(Me.zaikoL)
		Me.Controls.Add(Me.titleL)
		Me.Controls.Add(Me.synchroLI)
		Me.Controls.Add(Me.synchroT)
		Me.Controls.Add(Me.continueB)
		Me.Controls.Add(Me.commentL)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "synchroF"
		Me.Text = "シンクロ"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents titleL As System.Windows.Forms.Label
	Public WithEvents synchroLI As System.Windows.Forms.ListBox
	Public WithEvents synchroT As System.Windows.Forms.TextBox
	Public WithEvents continueB As System.Windows.Forms.Button
	Public WithEvents commentL As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents zaikoL As System.Windows.Forms.Label
End Class
