<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DrugImportF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DrugImportF))
        Me.read_textB = New System.Windows.Forms.Button
        Me.writeB = New System.Windows.Forms.Button
        Me.hensyuB = New System.Windows.Forms.Button
        Me.dataRT = New System.Windows.Forms.RichTextBox
        Me.I_owariB = New System.Windows.Forms.Button
        Me.auto_hensyuB = New System.Windows.Forms.Button
        Me.commentoL = New System.Windows.Forms.Label
        Me.fileOpenOFD = New System.Windows.Forms.OpenFileDialog
        Me.fileSaveSFD = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'read_textB
        '
        Me.read_textB.BackColor = System.Drawing.SystemColors.Control
        Me.read_textB.Cursor = System.Windows.Forms.Cursors.Default
        Me.read_textB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.read_textB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.read_textB.Location = New System.Drawing.Point(182, 0)
        Me.read_textB.Name = "read_textB"
        Me.read_textB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.read_textB.Size = New System.Drawing.Size(101, 25)
        Me.read_textB.TabIndex = 13
        Me.read_textB.Text = "ファイルの読込"
        Me.read_textB.UseVisualStyleBackColor = False
        '
        'writeB
        '
        Me.writeB.BackColor = System.Drawing.SystemColors.Control
        Me.writeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.writeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.writeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.writeB.Location = New System.Drawing.Point(488, 0)
        Me.writeB.Name = "writeB"
        Me.writeB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.writeB.Size = New System.Drawing.Size(108, 25)
        Me.writeB.TabIndex = 12
        Me.writeB.Text = "更新内容の保存"
        Me.writeB.UseVisualStyleBackColor = False
        '
        'hensyuB
        '
        Me.hensyuB.BackColor = System.Drawing.SystemColors.Control
        Me.hensyuB.Cursor = System.Windows.Forms.Cursors.Default
        Me.hensyuB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.hensyuB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hensyuB.Location = New System.Drawing.Point(282, 0)
        Me.hensyuB.Name = "hensyuB"
        Me.hensyuB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.hensyuB.Size = New System.Drawing.Size(95, 25)
        Me.hensyuB.TabIndex = 11
        Me.hensyuB.Text = "手動編集開始"
        Me.hensyuB.UseVisualStyleBackColor = False
        '
        'dataRT
        '
        Me.dataRT.Location = New System.Drawing.Point(2, 28)
        Me.dataRT.Name = "dataRT"
        Me.dataRT.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.dataRT.Size = New System.Drawing.Size(659, 495)
        Me.dataRT.TabIndex = 9
        Me.dataRT.Text = ""
        '
        'I_owariB
        '
        Me.I_owariB.BackColor = System.Drawing.SystemColors.Control
        Me.I_owariB.Cursor = System.Windows.Forms.Cursors.Default
        Me.I_owariB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.I_owariB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.I_owariB.Location = New System.Drawing.Point(596, 0)
        Me.I_owariB.Name = "I_owariB"
        Me.I_owariB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.I_owariB.Size = New System.Drawing.Size(72, 25)
        Me.I_owariB.TabIndex = 8
        Me.I_owariB.Text = "終了"
        Me.I_owariB.UseVisualStyleBackColor = False
        '
        'auto_hensyuB
        '
        Me.auto_hensyuB.BackColor = System.Drawing.SystemColors.Control
        Me.auto_hensyuB.Cursor = System.Windows.Forms.Cursors.Default
        Me.auto_hensyuB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.auto_hensyuB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.auto_hensyuB.Location = New System.Drawing.Point(392, 0)
        Me.auto_hensyuB.Name = "auto_hensyuB"
        Me.auto_hensyuB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.auto_hensyuB.Size = New System.Drawing.Size(97, 25)
        Me.auto_hensyuB.TabIndex = 7
        Me.auto_hensyuB.Text = "自動編集開始"
        Me.auto_hensyuB.UseVisualStyleBackColor = False
        '
        'commentoL
        '
        Me.commentoL.BackColor = System.Drawing.Color.Transparent
        Me.commentoL.Cursor = System.Windows.Forms.Cursors.Default
        Me.commentoL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.commentoL.Location = New System.Drawing.Point(4, 6)
        Me.commentoL.Name = "commentoL"
        Me.commentoL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.commentoL.Size = New System.Drawing.Size(167, 17)
        Me.commentoL.TabIndex = 10
        '
        'fileOpenOFD
        '
        Me.fileOpenOFD.FileName = "OpenFileDialog1"
        '
        'DrugImportF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(666, 540)
        Me.Controls.Add(Me.read_textB)
        Me.Controls.Add(Me.writeB)
        Me.Controls.Add(Me.hensyuB)
        Me.Controls.Add(Me.dataRT)
        Me.Controls.Add(Me.I_owariB)
        Me.Controls.Add(Me.auto_hensyuB)
        Me.Controls.Add(Me.commentoL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DrugImportF"
        Me.Text = "新薬価品インポート"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents read_textB As System.Windows.Forms.Button
    Public WithEvents writeB As System.Windows.Forms.Button
    Public WithEvents hensyuB As System.Windows.Forms.Button
    Public WithEvents dataRT As System.Windows.Forms.RichTextBox
    Public WithEvents I_owariB As System.Windows.Forms.Button
    Public WithEvents auto_hensyuB As System.Windows.Forms.Button
    Public WithEvents commentoL As System.Windows.Forms.Label
    Friend WithEvents fileOpenOFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fileSaveSFD As System.Windows.Forms.SaveFileDialog
End Class
