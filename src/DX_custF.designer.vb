<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DX_custF
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_custF))
        Me.openB = New System.Windows.Forms.Button()
        Me.basePA = New System.Windows.Forms.Panel()
        Me.custDGV = New System.Windows.Forms.DataGridView()
        Me.closeB = New System.Windows.Forms.Button()
        Me.zorderB = New System.Windows.Forms.Button()
        Me.re_basePA = New System.Windows.Forms.Panel()
        Me.paperP = New System.Windows.Forms.PictureBox()
        Me.endB = New System.Windows.Forms.Button()
        Me.basePA.SuspendLayout()
        CType(Me.custDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.re_basePA.SuspendLayout()
        CType(Me.paperP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'openB
        '
        Me.openB.Location = New System.Drawing.Point(0, 0)
        Me.openB.Name = "openB"
        Me.openB.Size = New System.Drawing.Size(75, 20)
        Me.openB.TabIndex = 0
        Me.openB.Text = "患者情報"
        Me.openB.UseVisualStyleBackColor = True
        '
        'basePA
        '
        Me.basePA.Controls.Add(Me.custDGV)
        Me.basePA.Controls.Add(Me.closeB)
        Me.basePA.Controls.Add(Me.zorderB)
        Me.basePA.Location = New System.Drawing.Point(116, 8)
        Me.basePA.Name = "basePA"
        Me.basePA.Size = New System.Drawing.Size(414, 488)
        Me.basePA.TabIndex = 1
        '
        'custDGV
        '
        Me.custDGV.AllowUserToAddRows = False
        Me.custDGV.AllowUserToDeleteRows = False
        Me.custDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.custDGV.Location = New System.Drawing.Point(0, 22)
        Me.custDGV.Name = "custDGV"
        Me.custDGV.ReadOnly = True
        Me.custDGV.RowTemplate.Height = 21
        Me.custDGV.Size = New System.Drawing.Size(414, 380)
        Me.custDGV.TabIndex = 3
        '
        'closeB
        '
        Me.closeB.Location = New System.Drawing.Point(320, 0)
        Me.closeB.Name = "closeB"
        Me.closeB.Size = New System.Drawing.Size(94, 22)
        Me.closeB.TabIndex = 1
        Me.closeB.Text = "閉じる"
        Me.closeB.UseVisualStyleBackColor = True
        '
        'zorderB
        '
        Me.zorderB.Location = New System.Drawing.Point(202, 0)
        Me.zorderB.Name = "zorderB"
        Me.zorderB.Size = New System.Drawing.Size(118, 22)
        Me.zorderB.TabIndex = 0
        Me.zorderB.Text = "処方内容"
        Me.zorderB.UseVisualStyleBackColor = True
        '
        're_basePA
        '
        Me.re_basePA.Controls.Add(Me.paperP)
        Me.re_basePA.Location = New System.Drawing.Point(0, 22)
        Me.re_basePA.Name = "re_basePA"
        Me.re_basePA.Size = New System.Drawing.Size(412, 386)
        Me.re_basePA.TabIndex = 3
        '
        'paperP
        '
        Me.paperP.BackColor = System.Drawing.Color.White
        Me.paperP.Location = New System.Drawing.Point(0, 12)
        Me.paperP.Name = "paperP"
        Me.paperP.Size = New System.Drawing.Size(414, 404)
        Me.paperP.TabIndex = 0
        Me.paperP.TabStop = False
        '
        'endB
        '
        Me.endB.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.endB.Image = My.Resources.Resources.Image1
        Me.endB.Location = New System.Drawing.Point(75, 0)
        Me.endB.Margin = New System.Windows.Forms.Padding(0)
        Me.endB.Name = "endB"
        Me.endB.Size = New System.Drawing.Size(19, 20)
        Me.endB.TabIndex = 2
        Me.endB.UseVisualStyleBackColor = True
        '
        'DX_custF
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(416, 407)
        Me.ControlBox = False
        Me.Controls.Add(Me.basePA)
        Me.Controls.Add(Me.openB)
        Me.Controls.Add(Me.endB)
        Me.Controls.Add(Me.re_basePA)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DX_custF"
        Me.basePA.ResumeLayout(False)
        CType(Me.custDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.re_basePA.ResumeLayout(False)
        CType(Me.paperP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents openB As System.Windows.Forms.Button
    Friend WithEvents basePA As System.Windows.Forms.Panel
    Friend WithEvents closeB As System.Windows.Forms.Button
    Friend WithEvents zorderB As System.Windows.Forms.Button
    Friend WithEvents custDGV As System.Windows.Forms.DataGridView
    Friend WithEvents endB As System.Windows.Forms.Button
    Friend WithEvents re_basePA As System.Windows.Forms.Panel
    Friend WithEvents paperP As System.Windows.Forms.PictureBox
End Class
