<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class labelF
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
        Me.labelRT = New System.Windows.Forms.RichTextBox
        Me.printB = New System.Windows.Forms.Button
        Me.endB = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'labelRT
        '
        Me.labelRT.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.labelRT.Location = New System.Drawing.Point(4, 4)
        Me.labelRT.Name = "labelRT"
        Me.labelRT.Size = New System.Drawing.Size(320, 150)
        Me.labelRT.TabIndex = 0
        Me.labelRT.Text = "#" & Global.Microsoft.VisualBasic.ChrW(10) & "*" & Global.Microsoft.VisualBasic.ChrW(10) & "$" & Global.Microsoft.VisualBasic.ChrW(10) & "!" & Global.Microsoft.VisualBasic.ChrW(10) & "%"
        '
        'printB
        '
        Me.printB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.printB.Location = New System.Drawing.Point(4, 160)
        Me.printB.Name = "printB"
        Me.printB.Size = New System.Drawing.Size(89, 23)
        Me.printB.TabIndex = 1
        Me.printB.Text = "印刷"
        Me.printB.UseVisualStyleBackColor = True
        '
        'endB
        '
        Me.endB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.endB.Location = New System.Drawing.Point(235, 160)
        Me.endB.Name = "endB"
        Me.endB.Size = New System.Drawing.Size(89, 23)
        Me.endB.TabIndex = 2
        Me.endB.Text = "終了"
        Me.endB.UseVisualStyleBackColor = True
        '
        'labelF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(328, 188)
        Me.Controls.Add(Me.endB)
        Me.Controls.Add(Me.printB)
        Me.Controls.Add(Me.labelRT)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "labelF"
        Me.Text = "ラベル印刷"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents labelRT As System.Windows.Forms.RichTextBox
    Friend WithEvents printB As System.Windows.Forms.Button
    Friend WithEvents endB As System.Windows.Forms.Button
End Class
