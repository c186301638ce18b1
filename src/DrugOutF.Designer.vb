<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DrugOutF
#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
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
    Public WithEvents unloadC As System.Windows.Forms.Button
    Public WithEvents drug_outCO0 As System.Windows.Forms.ComboBox
    Public WithEvents drug_outCO1 As System.Windows.Forms.ComboBox
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DrugOutF))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.unloadC = New System.Windows.Forms.Button
        Me.drug_outCO0 = New System.Windows.Forms.ComboBox
        Me.drug_outCO1 = New System.Windows.Forms.ComboBox
        Me.explanationL = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'unloadC
        '
        Me.unloadC.BackColor = System.Drawing.SystemColors.Control
        Me.unloadC.Cursor = System.Windows.Forms.Cursors.Default
        Me.unloadC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.unloadC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.unloadC.Location = New System.Drawing.Point(234, 0)
        Me.unloadC.Name = "unloadC"
        Me.unloadC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.unloadC.Size = New System.Drawing.Size(105, 25)
        Me.unloadC.TabIndex = 1
        Me.unloadC.Text = "閉じる"
        Me.unloadC.UseVisualStyleBackColor = False
        '
        'drug_outCO0
        '
        Me.drug_outCO0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.drug_outCO0.Cursor = System.Windows.Forms.Cursors.Default
        Me.drug_outCO0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.drug_outCO0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drug_outCO0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.drug_outCO0.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.drug_outCO0.IntegralHeight = False
        Me.drug_outCO0.Location = New System.Drawing.Point(0, 60)
        Me.drug_outCO0.Name = "drug_outCO0"
        Me.drug_outCO0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drug_outCO0.Size = New System.Drawing.Size(337, 588)
        Me.drug_outCO0.Sorted = True
        Me.drug_outCO0.TabIndex = 0
        Me.drug_outCO0.Text = "drug_outCO"
        '
        'drug_outCO1
        '
        Me.drug_outCO1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.drug_outCO1.Cursor = System.Windows.Forms.Cursors.Default
        Me.drug_outCO1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.drug_outCO1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.drug_outCO1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.drug_outCO1.ImeMode = System.Windows.Forms.ImeMode.Katakana
        Me.drug_outCO1.IntegralHeight = False
        Me.drug_outCO1.Location = New System.Drawing.Point(0, 60)
        Me.drug_outCO1.Name = "drug_outCO1"
        Me.drug_outCO1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.drug_outCO1.Size = New System.Drawing.Size(337, 588)
        Me.drug_outCO1.Sorted = True
        Me.drug_outCO1.TabIndex = 2
        Me.drug_outCO1.Text = "drug_outCO"
        '
        'explanationL
        '
        Me.explanationL.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.explanationL.ForeColor = System.Drawing.Color.Blue
        Me.explanationL.Location = New System.Drawing.Point(2, 24)
        Me.explanationL.Name = "explanationL"
        Me.explanationL.Size = New System.Drawing.Size(334, 34)
        Me.explanationL.TabIndex = 3
        '
        'DrugOutF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(338, 649)
        Me.Controls.Add(Me.explanationL)
        Me.Controls.Add(Me.unloadC)
        Me.Controls.Add(Me.drug_outCO0)
        Me.Controls.Add(Me.drug_outCO1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(630, 85)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DrugOutF"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "医薬品"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents explanationL As System.Windows.Forms.Label
#End Region 
End Class
