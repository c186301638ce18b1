<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DX_yakusokuF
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_yakusokuF))
        Me.addB = New System.Windows.Forms.Button
        Me.updateB = New System.Windows.Forms.Button
        Me.deleteB = New System.Windows.Forms.Button
        Me.okB = New System.Windows.Forms.Button
        Me.cancelB = New System.Windows.Forms.Button
        Me.outB = New System.Windows.Forms.Button
        Me.unloadB = New System.Windows.Forms.Button
        Me.yakuT0 = New System.Windows.Forms.TextBox
        Me.yakuT1 = New System.Windows.Forms.TextBox
        Me.zaigataCO = New System.Windows.Forms.ComboBox
        Me.yakunameCO = New System.Windows.Forms.ComboBox
        Me.drugL6 = New System.Windows.Forms.Label
        Me.drugL3 = New System.Windows.Forms.Label
        Me.drugL1 = New System.Windows.Forms.Label
        Me.drugL0 = New System.Windows.Forms.Label
        Me.yakusokuDGV = New System.Windows.Forms.DataGridView
        CType(Me.yakusokuDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'addB
        '
        Me.addB.ForeColor = System.Drawing.Color.Blue
        Me.addB.Location = New System.Drawing.Point(-2, 0)
        Me.addB.Name = "addB"
        Me.addB.Size = New System.Drawing.Size(60, 22)
        Me.addB.TabIndex = 0
        Me.addB.Text = "追加(F1)"
        Me.addB.UseVisualStyleBackColor = True
        '
        'updateB
        '
        Me.updateB.ForeColor = System.Drawing.Color.Blue
        Me.updateB.Location = New System.Drawing.Point(58, 0)
        Me.updateB.Name = "updateB"
        Me.updateB.Size = New System.Drawing.Size(60, 22)
        Me.updateB.TabIndex = 1
        Me.updateB.Text = "修正(F2)"
        Me.updateB.UseVisualStyleBackColor = True
        '
        'deleteB
        '
        Me.deleteB.ForeColor = System.Drawing.Color.Red
        Me.deleteB.Location = New System.Drawing.Point(118, 0)
        Me.deleteB.Name = "deleteB"
        Me.deleteB.Size = New System.Drawing.Size(60, 22)
        Me.deleteB.TabIndex = 2
        Me.deleteB.Text = "削除(F3)"
        Me.deleteB.UseVisualStyleBackColor = True
        '
        'okB
        '
        Me.okB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.okB.Location = New System.Drawing.Point(178, 0)
        Me.okB.Name = "okB"
        Me.okB.Size = New System.Drawing.Size(60, 22)
        Me.okB.TabIndex = 3
        Me.okB.Text = "OK(F4)"
        Me.okB.UseVisualStyleBackColor = True
        '
        'cancelB
        '
        Me.cancelB.ForeColor = System.Drawing.Color.Olive
        Me.cancelB.Location = New System.Drawing.Point(238, 0)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.Size = New System.Drawing.Size(60, 22)
        Me.cancelB.TabIndex = 4
        Me.cancelB.Text = "取消(F5)"
        Me.cancelB.UseVisualStyleBackColor = True
        '
        'outB
        '
        Me.outB.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.outB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.outB.Location = New System.Drawing.Point(472, 0)
        Me.outB.Name = "outB"
        Me.outB.Size = New System.Drawing.Size(104, 26)
        Me.outB.TabIndex = 5
        Me.outB.Text = "出力(F6)"
        Me.outB.UseVisualStyleBackColor = True
        '
        'unloadB
        '
        Me.unloadB.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.unloadB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.unloadB.Location = New System.Drawing.Point(576, 0)
        Me.unloadB.Name = "unloadB"
        Me.unloadB.Size = New System.Drawing.Size(104, 26)
        Me.unloadB.TabIndex = 6
        Me.unloadB.Text = "閉じる(F7)"
        Me.unloadB.UseVisualStyleBackColor = True
        '
        'yakuT0
        '
        Me.yakuT0.AcceptsReturn = True
        Me.yakuT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.yakuT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuT0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yakuT0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.yakuT0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.yakuT0.Location = New System.Drawing.Point(286, 52)
        Me.yakuT0.MaxLength = 0
        Me.yakuT0.Name = "yakuT0"
        Me.yakuT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuT0.Size = New System.Drawing.Size(386, 19)
        Me.yakuT0.TabIndex = 21
        '
        'yakuT1
        '
        Me.yakuT1.AcceptsReturn = True
        Me.yakuT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.yakuT1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.yakuT1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yakuT1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.yakuT1.Location = New System.Drawing.Point(286, 74)
        Me.yakuT1.MaxLength = 0
        Me.yakuT1.Name = "yakuT1"
        Me.yakuT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakuT1.Size = New System.Drawing.Size(90, 19)
        Me.yakuT1.TabIndex = 20
        '
        'zaigataCO
        '
        Me.zaigataCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.zaigataCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.zaigataCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.zaigataCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.zaigataCO.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.zaigataCO.Location = New System.Drawing.Point(286, 30)
        Me.zaigataCO.Name = "zaigataCO"
        Me.zaigataCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.zaigataCO.Size = New System.Drawing.Size(88, 20)
        Me.zaigataCO.TabIndex = 19
        '
        'yakunameCO
        '
        Me.yakunameCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.yakunameCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.yakunameCO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.yakunameCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yakunameCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.yakunameCO.IntegralHeight = False
        Me.yakunameCO.Location = New System.Drawing.Point(6, 42)
        Me.yakunameCO.Name = "yakunameCO"
        Me.yakunameCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yakunameCO.Size = New System.Drawing.Size(197, 402)
        Me.yakunameCO.Sorted = True
        Me.yakunameCO.TabIndex = 18
        '
        'drugL6
        '
        Me.drugL6.BackColor = System.Drawing.Color.Transparent
        Me.drugL6.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL6.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.drugL6.Location = New System.Drawing.Point(212, 78)
        Me.drugL6.Name = "drugL6"
        Me.drugL6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL6.Size = New System.Drawing.Size(70, 17)
        Me.drugL6.TabIndex = 17
        Me.drugL6.Text = "１日の回数"
        Me.drugL6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL3
        '
        Me.drugL3.BackColor = System.Drawing.Color.Transparent
        Me.drugL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.drugL3.Location = New System.Drawing.Point(210, 34)
        Me.drugL3.Name = "drugL3"
        Me.drugL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL3.Size = New System.Drawing.Size(72, 17)
        Me.drugL3.TabIndex = 16
        Me.drugL3.Text = "剤型"
        Me.drugL3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'drugL1
        '
        Me.drugL1.BackColor = System.Drawing.Color.Transparent
        Me.drugL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.drugL1.Location = New System.Drawing.Point(6, 26)
        Me.drugL1.Name = "drugL1"
        Me.drugL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL1.Size = New System.Drawing.Size(66, 17)
        Me.drugL1.TabIndex = 15
        Me.drugL1.Text = "約束処方名"
        '
        'drugL0
        '
        Me.drugL0.BackColor = System.Drawing.Color.Transparent
        Me.drugL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.drugL0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drugL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.drugL0.Location = New System.Drawing.Point(210, 56)
        Me.drugL0.Name = "drugL0"
        Me.drugL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drugL0.Size = New System.Drawing.Size(72, 15)
        Me.drugL0.TabIndex = 14
        Me.drugL0.Text = "用法"
        Me.drugL0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'yakusokuDGV
        '
        Me.yakusokuDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.yakusokuDGV.Location = New System.Drawing.Point(208, 98)
        Me.yakusokuDGV.Name = "yakusokuDGV"
        Me.yakusokuDGV.RowTemplate.Height = 21
        Me.yakusokuDGV.Size = New System.Drawing.Size(466, 346)
        Me.yakusokuDGV.TabIndex = 22
        '
        'DX_yakusokuF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(681, 449)
        Me.Controls.Add(Me.yakusokuDGV)
        Me.Controls.Add(Me.yakuT0)
        Me.Controls.Add(Me.yakuT1)
        Me.Controls.Add(Me.zaigataCO)
        Me.Controls.Add(Me.yakunameCO)
        Me.Controls.Add(Me.drugL6)
        Me.Controls.Add(Me.drugL3)
        Me.Controls.Add(Me.drugL1)
        Me.Controls.Add(Me.drugL0)
        Me.Controls.Add(Me.unloadB)
        Me.Controls.Add(Me.outB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.okB)
        Me.Controls.Add(Me.deleteB)
        Me.Controls.Add(Me.updateB)
        Me.Controls.Add(Me.addB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DX_yakusokuF"
        Me.Text = "約束処方"
        CType(Me.yakusokuDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents addB As System.Windows.Forms.Button
    Friend WithEvents updateB As System.Windows.Forms.Button
    Friend WithEvents deleteB As System.Windows.Forms.Button
    Friend WithEvents okB As System.Windows.Forms.Button
    Friend WithEvents cancelB As System.Windows.Forms.Button
    Friend WithEvents outB As System.Windows.Forms.Button
    Friend WithEvents unloadB As System.Windows.Forms.Button
    Public WithEvents yakuT0 As System.Windows.Forms.TextBox
    Public WithEvents yakuT1 As System.Windows.Forms.TextBox
    Public WithEvents zaigataCO As System.Windows.Forms.ComboBox
    Public WithEvents yakunameCO As System.Windows.Forms.ComboBox
    Public WithEvents drugL6 As System.Windows.Forms.Label
    Public WithEvents drugL3 As System.Windows.Forms.Label
    Public WithEvents drugL1 As System.Windows.Forms.Label
    Public WithEvents drugL0 As System.Windows.Forms.Label
    Friend WithEvents yakusokuDGV As System.Windows.Forms.DataGridView
End Class
