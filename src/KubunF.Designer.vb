<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KubunF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KubunF))
        Me.okB = New System.Windows.Forms.Button()
        Me.cancelB = New System.Windows.Forms.Button()
        Me.kubunT2 = New System.Windows.Forms.TextBox()
        Me.kubunT1 = New System.Windows.Forms.TextBox()
        Me.kubunT0 = New System.Windows.Forms.TextBox()
        Me.kubunCO1 = New System.Windows.Forms.ComboBox()
        Me.kubunCO0 = New System.Windows.Forms.ComboBox()
        Me.kubunL5 = New System.Windows.Forms.Label()
        Me.kubunL4 = New System.Windows.Forms.Label()
        Me.kubunL3 = New System.Windows.Forms.Label()
        Me.kubunL2 = New System.Windows.Forms.Label()
        Me.kubunL1 = New System.Windows.Forms.Label()
        Me.kubunL0 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'okB
        '
        Me.okB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.okB.ForeColor = System.Drawing.Color.Blue
        Me.okB.Location = New System.Drawing.Point(310, 374)
        Me.okB.Name = "okB"
        Me.okB.Size = New System.Drawing.Size(88, 24)
        Me.okB.TabIndex = 24
        Me.okB.Text = "OK"
        Me.okB.UseVisualStyleBackColor = True
        '
        'cancelB
        '
        Me.cancelB.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelB.ForeColor = System.Drawing.Color.Teal
        Me.cancelB.Location = New System.Drawing.Point(224, 374)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.Size = New System.Drawing.Size(88, 24)
        Me.cancelB.TabIndex = 25
        Me.cancelB.Text = "キャンセル"
        Me.cancelB.UseVisualStyleBackColor = True
        '
        'kubunT2
        '
        Me.kubunT2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunT2.Location = New System.Drawing.Point(2, 284)
        Me.kubunT2.Multiline = True
        Me.kubunT2.Name = "kubunT2"
        Me.kubunT2.Size = New System.Drawing.Size(396, 84)
        Me.kubunT2.TabIndex = 23
        Me.kubunT2.Tag = "2"
        '
        'kubunT1
        '
        Me.kubunT1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunT1.Location = New System.Drawing.Point(2, 240)
        Me.kubunT1.Name = "kubunT1"
        Me.kubunT1.Size = New System.Drawing.Size(396, 20)
        Me.kubunT1.TabIndex = 22
        Me.kubunT1.Tag = "1"
        '
        'kubunT0
        '
        Me.kubunT0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunT0.Location = New System.Drawing.Point(2, 196)
        Me.kubunT0.Name = "kubunT0"
        Me.kubunT0.Size = New System.Drawing.Size(396, 20)
        Me.kubunT0.TabIndex = 21
        Me.kubunT0.Tag = "0"
        '
        'kubunCO1
        '
        Me.kubunCO1.DropDownHeight = 120
        Me.kubunCO1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunCO1.IntegralHeight = False
        Me.kubunCO1.Location = New System.Drawing.Point(2, 154)
        Me.kubunCO1.Margin = New System.Windows.Forms.Padding(2)
        Me.kubunCO1.MaxDropDownItems = 10
        Me.kubunCO1.Name = "kubunCO1"
        Me.kubunCO1.Size = New System.Drawing.Size(396, 21)
        Me.kubunCO1.TabIndex = 20
        Me.kubunCO1.Tag = "1"
        '
        'kubunCO0
        '
        Me.kubunCO0.DropDownHeight = 120
        Me.kubunCO0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunCO0.IntegralHeight = False
        Me.kubunCO0.Location = New System.Drawing.Point(2, 112)
        Me.kubunCO0.Margin = New System.Windows.Forms.Padding(2)
        Me.kubunCO0.MaxDropDownItems = 10
        Me.kubunCO0.Name = "kubunCO0"
        Me.kubunCO0.Size = New System.Drawing.Size(396, 21)
        Me.kubunCO0.TabIndex = 19
        Me.kubunCO0.Tag = "0"
        '
        'kubunL5
        '
        Me.kubunL5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunL5.ForeColor = System.Drawing.Color.Blue
        Me.kubunL5.Location = New System.Drawing.Point(2, 265)
        Me.kubunL5.Name = "kubunL5"
        Me.kubunL5.Size = New System.Drawing.Size(396, 16)
        Me.kubunL5.TabIndex = 18
        Me.kubunL5.Text = "算定先No"
        '
        'kubunL4
        '
        Me.kubunL4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunL4.ForeColor = System.Drawing.Color.Blue
        Me.kubunL4.Location = New System.Drawing.Point(2, 222)
        Me.kubunL4.Name = "kubunL4"
        Me.kubunL4.Size = New System.Drawing.Size(396, 16)
        Me.kubunL4.TabIndex = 17
        Me.kubunL4.Text = "算定先No"
        '
        'kubunL3
        '
        Me.kubunL3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunL3.ForeColor = System.Drawing.Color.Blue
        Me.kubunL3.Location = New System.Drawing.Point(2, 179)
        Me.kubunL3.Name = "kubunL3"
        Me.kubunL3.Size = New System.Drawing.Size(396, 16)
        Me.kubunL3.TabIndex = 16
        Me.kubunL3.Text = "算定先No"
        '
        'kubunL2
        '
        Me.kubunL2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunL2.ForeColor = System.Drawing.Color.Blue
        Me.kubunL2.Location = New System.Drawing.Point(2, 136)
        Me.kubunL2.Name = "kubunL2"
        Me.kubunL2.Size = New System.Drawing.Size(396, 16)
        Me.kubunL2.TabIndex = 15
        Me.kubunL2.Text = "算定区分"
        '
        'kubunL1
        '
        Me.kubunL1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunL1.ForeColor = System.Drawing.Color.Blue
        Me.kubunL1.Location = New System.Drawing.Point(2, 94)
        Me.kubunL1.Name = "kubunL1"
        Me.kubunL1.Size = New System.Drawing.Size(396, 15)
        Me.kubunL1.TabIndex = 14
        Me.kubunL1.Text = "負担区分"
        '
        'kubunL0
        '
        Me.kubunL0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kubunL0.ForeColor = System.Drawing.Color.Blue
        Me.kubunL0.Location = New System.Drawing.Point(2, 2)
        Me.kubunL0.Name = "kubunL0"
        Me.kubunL0.Size = New System.Drawing.Size(396, 84)
        Me.kubunL0.TabIndex = 13
        Me.kubunL0.Text = "負担区分処理"
        '
        'KubunF
        '
        Me.ClientSize = New System.Drawing.Size(399, 399)
        Me.ControlBox = False
        Me.Controls.Add(Me.okB)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.kubunT2)
        Me.Controls.Add(Me.kubunT1)
        Me.Controls.Add(Me.kubunT0)
        Me.Controls.Add(Me.kubunCO1)
        Me.Controls.Add(Me.kubunCO0)
        Me.Controls.Add(Me.kubunL5)
        Me.Controls.Add(Me.kubunL4)
        Me.Controls.Add(Me.kubunL3)
        Me.Controls.Add(Me.kubunL2)
        Me.Controls.Add(Me.kubunL1)
        Me.Controls.Add(Me.kubunL0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "KubunF"
        Me.Text = "区分処理"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents okB As System.Windows.Forms.Button
    Friend WithEvents cancelB As System.Windows.Forms.Button
    Friend WithEvents kubunT2 As System.Windows.Forms.TextBox
    Friend WithEvents kubunT1 As System.Windows.Forms.TextBox
    Friend WithEvents kubunT0 As System.Windows.Forms.TextBox
    Friend WithEvents kubunCO1 As System.Windows.Forms.ComboBox
    Friend WithEvents kubunCO0 As System.Windows.Forms.ComboBox
    Friend WithEvents kubunL5 As System.Windows.Forms.Label
    Friend WithEvents kubunL4 As System.Windows.Forms.Label
    Friend WithEvents kubunL3 As System.Windows.Forms.Label
    Friend WithEvents kubunL2 As System.Windows.Forms.Label
    Friend WithEvents kubunL1 As System.Windows.Forms.Label
    Friend WithEvents kubunL0 As System.Windows.Forms.Label
End Class
