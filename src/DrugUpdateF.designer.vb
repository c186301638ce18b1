<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DrugUpdateF
    Inherits System.Windows.Forms.Form

    'Form は dispose をオーバーライドしてコンポーネントのリストをクリーンアップします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DrugUpdateF))
        Me.drug_downB = New System.Windows.Forms.Button
        Me.writeB = New System.Windows.Forms.Button
        Me.dataRT = New System.Windows.Forms.RichTextBox
        Me.I_owariB = New System.Windows.Forms.Button
        Me.kousinB = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.syoriL = New System.Windows.Forms.Label
        Me.commentoL = New System.Windows.Forms.Label
        Me.fileSaveSFD = New System.Windows.Forms.SaveFileDialog
        Me.general_downB = New System.Windows.Forms.Button
        Me.cancelB = New System.Windows.Forms.Button
        Me.Engl_downB = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'drug_downB
        '
        Me.drug_downB.BackColor = System.Drawing.SystemColors.Control
        Me.drug_downB.Cursor = System.Windows.Forms.Cursors.Default
        Me.drug_downB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drug_downB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.drug_downB.Location = New System.Drawing.Point(0, 0)
        Me.drug_downB.Name = "drug_downB"
        Me.drug_downB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drug_downB.Size = New System.Drawing.Size(178, 21)
        Me.drug_downB.TabIndex = 13
        Me.drug_downB.Text = "更新用ファイルのダウンロード"
        Me.drug_downB.UseVisualStyleBackColor = False
        '
        'writeB
        '
        Me.writeB.BackColor = System.Drawing.SystemColors.Control
        Me.writeB.Cursor = System.Windows.Forms.Cursors.Default
        Me.writeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.writeB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.writeB.Location = New System.Drawing.Point(576, 0)
        Me.writeB.Name = "writeB"
        Me.writeB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.writeB.Size = New System.Drawing.Size(107, 21)
        Me.writeB.TabIndex = 12
        Me.writeB.Text = "更新ログの保存"
        Me.writeB.UseVisualStyleBackColor = False
        '
        'dataRT
        '
        Me.dataRT.Location = New System.Drawing.Point(4, 54)
        Me.dataRT.Name = "dataRT"
        Me.dataRT.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.dataRT.Size = New System.Drawing.Size(736, 469)
        Me.dataRT.TabIndex = 10
        Me.dataRT.Text = ""
        '
        'I_owariB
        '
        Me.I_owariB.BackColor = System.Drawing.SystemColors.Control
        Me.I_owariB.Cursor = System.Windows.Forms.Cursors.Default
        Me.I_owariB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.I_owariB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.I_owariB.Location = New System.Drawing.Point(682, 0)
        Me.I_owariB.Name = "I_owariB"
        Me.I_owariB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.I_owariB.Size = New System.Drawing.Size(63, 21)
        Me.I_owariB.TabIndex = 9
        Me.I_owariB.Text = "終了"
        Me.I_owariB.UseVisualStyleBackColor = False
        '
        'kousinB
        '
        Me.kousinB.BackColor = System.Drawing.SystemColors.Control
        Me.kousinB.Cursor = System.Windows.Forms.Cursors.Default
        Me.kousinB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kousinB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kousinB.Location = New System.Drawing.Point(404, 0)
        Me.kousinB.Name = "kousinB"
        Me.kousinB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kousinB.Size = New System.Drawing.Size(82, 21)
        Me.kousinB.TabIndex = 8
        Me.kousinB.Text = "更新開始"
        Me.kousinB.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(4, 548)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(734, 25)
        Me.ProgressBar1.TabIndex = 14
        '
        'syoriL
        '
        Me.syoriL.BackColor = System.Drawing.SystemColors.Control
        Me.syoriL.Cursor = System.Windows.Forms.Cursors.Default
        Me.syoriL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.syoriL.Location = New System.Drawing.Point(8, 532)
        Me.syoriL.Name = "syoriL"
        Me.syoriL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.syoriL.Size = New System.Drawing.Size(223, 15)
        Me.syoriL.TabIndex = 15
        Me.syoriL.Text = "処理"
        '
        'commentoL
        '
        Me.commentoL.BackColor = System.Drawing.Color.Transparent
        Me.commentoL.Cursor = System.Windows.Forms.Cursors.Default
        Me.commentoL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.commentoL.Location = New System.Drawing.Point(8, 32)
        Me.commentoL.Name = "commentoL"
        Me.commentoL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.commentoL.Size = New System.Drawing.Size(730, 17)
        Me.commentoL.TabIndex = 11
        '
        'general_downB
        '
        Me.general_downB.BackColor = System.Drawing.SystemColors.Control
        Me.general_downB.Cursor = System.Windows.Forms.Cursors.Default
        Me.general_downB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.general_downB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.general_downB.Location = New System.Drawing.Point(178, 0)
        Me.general_downB.Name = "general_downB"
        Me.general_downB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.general_downB.Size = New System.Drawing.Size(178, 21)
        Me.general_downB.TabIndex = 16
        Me.general_downB.Text = "一般名ファイルのダウンロード"
        Me.general_downB.UseVisualStyleBackColor = False
        '
        'cancelB
        '
        Me.cancelB.BackColor = System.Drawing.SystemColors.Control
        Me.cancelB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cancelB.Location = New System.Drawing.Point(486, 0)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cancelB.Size = New System.Drawing.Size(80, 21)
        Me.cancelB.TabIndex = 17
        Me.cancelB.Text = "キャンセル"
        Me.cancelB.UseVisualStyleBackColor = False
        '
        'Engl_downB
        '
        Me.Engl_downB.BackColor = System.Drawing.SystemColors.Control
        Me.Engl_downB.Cursor = System.Windows.Forms.Cursors.Default
        Me.Engl_downB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Engl_downB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Engl_downB.Location = New System.Drawing.Point(356, 0)
        Me.Engl_downB.Name = "Engl_downB"
        Me.Engl_downB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Engl_downB.Size = New System.Drawing.Size(48, 21)
        Me.Engl_downB.TabIndex = 18
        Me.Engl_downB.Text = "英語"
        Me.Engl_downB.UseVisualStyleBackColor = False
        '
        'DrugUpdateF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 578)
        Me.Controls.Add(Me.Engl_downB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.general_downB)
        Me.Controls.Add(Me.drug_downB)
        Me.Controls.Add(Me.writeB)
        Me.Controls.Add(Me.dataRT)
        Me.Controls.Add(Me.I_owariB)
        Me.Controls.Add(Me.kousinB)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.syoriL)
        Me.Controls.Add(Me.commentoL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DrugUpdateF"
        Me.Text = "医薬品データベース更新"
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents drug_downB As System.Windows.Forms.Button
    Public WithEvents writeB As System.Windows.Forms.Button
    Public WithEvents dataRT As System.Windows.Forms.RichTextBox
    Public WithEvents I_owariB As System.Windows.Forms.Button
    Public WithEvents kousinB As System.Windows.Forms.Button
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents syoriL As System.Windows.Forms.Label
    Public WithEvents commentoL As System.Windows.Forms.Label
    Friend WithEvents fileSaveSFD As System.Windows.Forms.SaveFileDialog
    Public WithEvents general_downB As System.Windows.Forms.Button
    Public WithEvents cancelB As System.Windows.Forms.Button
    Public WithEvents Engl_downB As System.Windows.Forms.Button
End Class
