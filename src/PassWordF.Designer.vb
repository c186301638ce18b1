<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PassWordF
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
        Me.nameL = New System.Windows.Forms.Label
        Me.nameCO = New System.Windows.Forms.ComboBox
        Me.passL = New System.Windows.Forms.Label
        Me.passT = New System.Windows.Forms.TextBox
        Me.okB = New System.Windows.Forms.Button
        Me.cancelB = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'nameL
        '
        Me.nameL.Location = New System.Drawing.Point(8, 12)
        Me.nameL.Name = "nameL"
        Me.nameL.Size = New System.Drawing.Size(80, 19)
        Me.nameL.TabIndex = 0
        Me.nameL.Text = "薬剤師名"
        '
        'nameCO
        '
        Me.nameCO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.nameCO.Location = New System.Drawing.Point(92, 8)
        Me.nameCO.Name = "nameCO"
        Me.nameCO.Size = New System.Drawing.Size(160, 20)
        Me.nameCO.TabIndex = 1
        '
        'passL
        '
        Me.passL.Location = New System.Drawing.Point(8, 40)
        Me.passL.Name = "passL"
        Me.passL.Size = New System.Drawing.Size(80, 19)
        Me.passL.TabIndex = 2
        Me.passL.Text = "パスワード"
        '
        'passT
        '
        Me.passT.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.passT.Location = New System.Drawing.Point(92, 36)
        Me.passT.Name = "passT"
        Me.passT.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.passT.Size = New System.Drawing.Size(160, 19)
        Me.passT.TabIndex = 3
        '
        'okB
        '
        Me.okB.Location = New System.Drawing.Point(92, 66)
        Me.okB.Name = "okB"
        Me.okB.Size = New System.Drawing.Size(77, 23)
        Me.okB.TabIndex = 4
        Me.okB.Text = "OK"
        Me.okB.UseVisualStyleBackColor = True
        '
        'cancelB
        '
        Me.cancelB.Location = New System.Drawing.Point(175, 66)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.Size = New System.Drawing.Size(77, 23)
        Me.cancelB.TabIndex = 5
        Me.cancelB.Text = "キャンセル"
        Me.cancelB.UseVisualStyleBackColor = True
        '
        'PassWordF
        '
        Me.AcceptButton = Me.okB
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cancelB
        Me.ClientSize = New System.Drawing.Size(262, 96)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.okB)
        Me.Controls.Add(Me.passT)
        Me.Controls.Add(Me.passL)
        Me.Controls.Add(Me.nameCO)
        Me.Controls.Add(Me.nameL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PassWordF"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "薬剤師ログイン"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nameL As System.Windows.Forms.Label
    Friend WithEvents nameCO As System.Windows.Forms.ComboBox
    Friend WithEvents passL As System.Windows.Forms.Label
    Friend WithEvents passT As System.Windows.Forms.TextBox
    Friend WithEvents okB As System.Windows.Forms.Button
    Friend WithEvents cancelB As System.Windows.Forms.Button
End Class
