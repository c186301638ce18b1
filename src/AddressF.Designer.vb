<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddressF
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        'この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()
        Form_Initialize()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents addressL5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents addressL4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents addressL3 As System.Windows.Forms.Label
    Public WithEvents addressL2 As System.Windows.Forms.Label
    Public WithEvents addressL1 As System.Windows.Forms.Label
    Public WithEvents Label0 As System.Windows.Forms.Label
    Public WithEvents addressL0 As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddressF))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label5 = New System.Windows.Forms.Label
        Me.addressL5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.addressL4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.addressL3 = New System.Windows.Forms.Label
        Me.addressL2 = New System.Windows.Forms.Label
        Me.addressL1 = New System.Windows.Forms.Label
        Me.Label0 = New System.Windows.Forms.Label
        Me.addressL0 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(214, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(63, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "生年月日"
        '
        'addressL5
        '
        Me.addressL5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.addressL5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.addressL5.Cursor = System.Windows.Forms.Cursors.Default
        Me.addressL5.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addressL5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.addressL5.Location = New System.Drawing.Point(198, 27)
        Me.addressL5.Name = "addressL5"
        Me.addressL5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.addressL5.Size = New System.Drawing.Size(147, 19)
        Me.addressL5.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(348, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(42, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "年齢"
        '
        'addressL4
        '
        Me.addressL4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.addressL4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.addressL4.Cursor = System.Windows.Forms.Cursors.Default
        Me.addressL4.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addressL4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.addressL4.Location = New System.Drawing.Point(348, 27)
        Me.addressL4.Name = "addressL4"
        Me.addressL4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.addressL4.Size = New System.Drawing.Size(33, 19)
        Me.addressL4.TabIndex = 8
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(0, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(37, 17)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "住所"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(4, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(33, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "TEL"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(168, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "性別"
        '
        'addressL3
        '
        Me.addressL3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.addressL3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.addressL3.Cursor = System.Windows.Forms.Cursors.Default
        Me.addressL3.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addressL3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.addressL3.Location = New System.Drawing.Point(36, 48)
        Me.addressL3.Name = "addressL3"
        Me.addressL3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.addressL3.Size = New System.Drawing.Size(345, 19)
        Me.addressL3.TabIndex = 4
        '
        'addressL2
        '
        Me.addressL2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.addressL2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.addressL2.Cursor = System.Windows.Forms.Cursors.Default
        Me.addressL2.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addressL2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.addressL2.Location = New System.Drawing.Point(36, 27)
        Me.addressL2.Name = "addressL2"
        Me.addressL2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.addressL2.Size = New System.Drawing.Size(127, 19)
        Me.addressL2.TabIndex = 3
        '
        'addressL1
        '
        Me.addressL1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.addressL1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.addressL1.Cursor = System.Windows.Forms.Cursors.Default
        Me.addressL1.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addressL1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.addressL1.Location = New System.Drawing.Point(168, 27)
        Me.addressL1.Name = "addressL1"
        Me.addressL1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.addressL1.Size = New System.Drawing.Size(27, 19)
        Me.addressL1.TabIndex = 2
        '
        'Label0
        '
        Me.Label0.BackColor = System.Drawing.Color.Transparent
        Me.Label0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label0.ForeColor = System.Drawing.Color.Black
        Me.Label0.Location = New System.Drawing.Point(0, 8)
        Me.Label0.Name = "Label0"
        Me.Label0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label0.Size = New System.Drawing.Size(37, 17)
        Me.Label0.TabIndex = 1
        Me.Label0.Text = "氏名"
        '
        'addressL0
        '
        Me.addressL0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.addressL0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.addressL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.addressL0.Font = New System.Drawing.Font("ＭＳ 明朝", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addressL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.addressL0.Location = New System.Drawing.Point(36, 6)
        Me.addressL0.Name = "addressL0"
        Me.addressL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.addressL0.Size = New System.Drawing.Size(127, 19)
        Me.addressL0.TabIndex = 0
        '
        'AddressF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(385, 71)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.addressL5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.addressL4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.addressL3)
        Me.Controls.Add(Me.addressL2)
        Me.Controls.Add(Me.addressL1)
        Me.Controls.Add(Me.Label0)
        Me.Controls.Add(Me.addressL0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(372, 122)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddressF"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "患者データ"
        Me.ResumeLayout(False)

    End Sub
End Class
