<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MGreseF
    Inherits System.Windows.Forms.Form

    'フォームは mg フォームのクラス定義からオーバーライドされて、
    'コンポーネントの一覧を clean up するために dispose を使用します。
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

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MGreseF))
        Me.mgT = New System.Windows.Forms.TextBox
        Me.MgSaveSFD = New System.Windows.Forms.SaveFileDialog
        Me.file_writeB = New System.Windows.Forms.Button
        Me.closeB = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'mgT
        '
        Me.mgT.AcceptsReturn = True
        Me.mgT.BackColor = System.Drawing.SystemColors.Window
        Me.mgT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.mgT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.mgT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mgT.Location = New System.Drawing.Point(0, 20)
        Me.mgT.MaxLength = 0
        Me.mgT.Multiline = True
        Me.mgT.Name = "mgT"
        Me.mgT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.mgT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.mgT.Size = New System.Drawing.Size(803, 550)
        Me.mgT.TabIndex = 1
        '
        'file_writeB
        '
        Me.file_writeB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.file_writeB.Location = New System.Drawing.Point(598, 0)
        Me.file_writeB.Name = "file_writeB"
        Me.file_writeB.Size = New System.Drawing.Size(126, 22)
        Me.file_writeB.TabIndex = 2
        Me.file_writeB.Text = "エラー内容の保存"
        Me.file_writeB.UseVisualStyleBackColor = True
        '
        'closeB
        '
        Me.closeB.ForeColor = System.Drawing.Color.Red
        Me.closeB.Location = New System.Drawing.Point(724, 0)
        Me.closeB.Name = "closeB"
        Me.closeB.Size = New System.Drawing.Size(80, 22)
        Me.closeB.TabIndex = 3
        Me.closeB.Text = "閉じる"
        Me.closeB.UseVisualStyleBackColor = True
        '
        'MGreseF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 569)
        Me.ControlBox = False
        Me.Controls.Add(Me.closeB)
        Me.Controls.Add(Me.file_writeB)
        Me.Controls.Add(Me.mgT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MGreseF"
        Me.Text = "磁気レセプトウィンドウ"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents mgT As System.Windows.Forms.TextBox
    Friend WithEvents MgSaveSFD As System.Windows.Forms.SaveFileDialog
    Friend WithEvents file_writeB As System.Windows.Forms.Button
    Friend WithEvents closeB As System.Windows.Forms.Button

End Class
