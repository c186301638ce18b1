<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MessageF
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
        Me.messageRT = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'messageRT
        '
        Me.messageRT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.messageRT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.messageRT.Location = New System.Drawing.Point(0, 0)
        Me.messageRT.Name = "messageRT"
        Me.messageRT.ReadOnly = True
        Me.messageRT.Size = New System.Drawing.Size(420, 260)
        Me.messageRT.TabIndex = 0
        Me.messageRT.Text = ""
        '
        'MessageF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 260)
        Me.Controls.Add(Me.messageRT)
        Me.Name = "MessageF"
        Me.Text = "MessageF"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents messageRT As System.Windows.Forms.RichTextBox
End Class
