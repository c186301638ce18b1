<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DX_seikyuF
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナーで生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()
    End Sub
    'フォームは Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DX_seikyuF))
        Me.bairituCO = New System.Windows.Forms.ComboBox()
        Me.yearCO = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label0 = New System.Windows.Forms.Label()
        Me.monthCO = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.seikyuDGV = New System.Windows.Forms.DataGridView()
        Me.makeB = New System.Windows.Forms.Button()
        Me.printB = New System.Windows.Forms.Button()
        Me.closeB = New System.Windows.Forms.Button()
        CType(Me.seikyuDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bairituCO
        '
        Me.bairituCO.BackColor = System.Drawing.SystemColors.Window
        Me.bairituCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.bairituCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bairituCO.ForeColor = System.Drawing.SystemColors.WindowText
        Me.bairituCO.Location = New System.Drawing.Point(740, 0)
        Me.bairituCO.Name = "bairituCO"
        Me.bairituCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.bairituCO.Size = New System.Drawing.Size(59, 20)
        Me.bairituCO.TabIndex = 19
        Me.bairituCO.Text = "Combo1"
        '
        'yearCO
        '
        Me.yearCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.yearCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.yearCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.yearCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.yearCO.Location = New System.Drawing.Point(-2, 0)
        Me.yearCO.Name = "yearCO"
        Me.yearCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.yearCO.Size = New System.Drawing.Size(55, 21)
        Me.yearCO.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(104, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(86, 15)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "月"
        '
        'Label0
        '
        Me.Label0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label0.Location = New System.Drawing.Point(700, 4)
        Me.Label0.Name = "Label0"
        Me.Label0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label0.Size = New System.Drawing.Size(39, 15)
        Me.Label0.TabIndex = 20
        Me.Label0.Text = "倍率(%)"
        Me.Label0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'monthCO
        '
        Me.monthCO.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.monthCO.Cursor = System.Windows.Forms.Cursors.Default
        Me.monthCO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.monthCO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.monthCO.Location = New System.Drawing.Point(66, 0)
        Me.monthCO.Name = "monthCO"
        Me.monthCO.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.monthCO.Size = New System.Drawing.Size(39, 21)
        Me.monthCO.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(52, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(14, 15)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "年"
        '
        'seikyuDGV
        '
        Me.seikyuDGV.BackgroundColor = System.Drawing.Color.White
        Me.seikyuDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.seikyuDGV.Location = New System.Drawing.Point(-2, 20)
        Me.seikyuDGV.Name = "seikyuDGV"
        Me.seikyuDGV.RowTemplate.Height = 21
        Me.seikyuDGV.Size = New System.Drawing.Size(1044, 686)
        Me.seikyuDGV.TabIndex = 21
        '
        'makeB
        '
        Me.makeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.makeB.ForeColor = System.Drawing.Color.Blue
        Me.makeB.Location = New System.Drawing.Point(800, 0)
        Me.makeB.Name = "makeB"
        Me.makeB.Size = New System.Drawing.Size(82, 22)
        Me.makeB.TabIndex = 22
        Me.makeB.Text = "作成"
        Me.makeB.UseVisualStyleBackColor = True
        '
        'printB
        '
        Me.printB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.printB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.printB.Location = New System.Drawing.Point(880, 0)
        Me.printB.Name = "printB"
        Me.printB.Size = New System.Drawing.Size(82, 22)
        Me.printB.TabIndex = 23
        Me.printB.Text = "印刷"
        Me.printB.UseVisualStyleBackColor = True
        '
        'closeB
        '
        Me.closeB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.closeB.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.closeB.Location = New System.Drawing.Point(960, 0)
        Me.closeB.Name = "closeB"
        Me.closeB.Size = New System.Drawing.Size(82, 22)
        Me.closeB.TabIndex = 24
        Me.closeB.Text = "終了"
        Me.closeB.UseVisualStyleBackColor = True
        '
        'DX_seikyuF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1043, 706)
        Me.Controls.Add(Me.closeB)
        Me.Controls.Add(Me.printB)
        Me.Controls.Add(Me.makeB)
        Me.Controls.Add(Me.seikyuDGV)
        Me.Controls.Add(Me.bairituCO)
        Me.Controls.Add(Me.yearCO)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label0)
        Me.Controls.Add(Me.monthCO)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "DX_seikyuF"
        Me.Text = "調剤報酬請求書"
        CType(Me.seikyuDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents bairituCO As System.Windows.Forms.ComboBox
    Public WithEvents yearCO As System.Windows.Forms.ComboBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label0 As System.Windows.Forms.Label
    Public WithEvents monthCO As System.Windows.Forms.ComboBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents seikyuDGV As System.Windows.Forms.DataGridView
    Friend WithEvents makeB As System.Windows.Forms.Button
    Friend WithEvents printB As System.Windows.Forms.Button
    Friend WithEvents closeB As System.Windows.Forms.Button
#End Region

End Class
