Partial Class CustImportF
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustImportF))
        Me.originalB = New System.Windows.Forms.Button
        Me.impAllB = New System.Windows.Forms.Button
        Me.kindT = New System.Windows.Forms.TextBox
        Me.distiniT = New System.Windows.Forms.TextBox
        Me.cancelB = New System.Windows.Forms.Button
        Me.setB = New System.Windows.Forms.Button
        Me.copyPB = New System.Windows.Forms.ProgressBar
        Me.nextDataB = New System.Windows.Forms.Button
        Me.dataT = New System.Windows.Forms.TextBox
        Me.bytePA = New System.Windows.Forms.Panel
        Me.byteReadB = New System.Windows.Forms.Button
        Me.byteWriteB = New System.Windows.Forms.Button
        Me.byte0L0 = New System.Windows.Forms.Label
        Me.byte2T0 = New System.Windows.Forms.TextBox
        Me.byte1T0 = New System.Windows.Forms.TextBox
        Me.byte2L0 = New System.Windows.Forms.Label
        Me.byte1L0 = New System.Windows.Forms.Label
        Me.importB = New System.Windows.Forms.Button
        Me.impDataGB = New System.Windows.Forms.GroupBox
        Me.kindGB = New System.Windows.Forms.GroupBox
        Me.kindOP0 = New System.Windows.Forms.RadioButton
        Me.kindOP2 = New System.Windows.Forms.RadioButton
        Me.kindOP1 = New System.Windows.Forms.RadioButton
        Me.separateGB = New System.Windows.Forms.GroupBox
        Me.divideOP1 = New System.Windows.Forms.RadioButton
        Me.divideOP2 = New System.Windows.Forms.RadioButton
        Me.divideOP0 = New System.Windows.Forms.RadioButton
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.noL = New System.Windows.Forms.Label
        Me.rec_suuL = New System.Windows.Forms.Label
        Me.titleL0 = New System.Windows.Forms.Label
        Me.tyou_dbL = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label0 = New System.Windows.Forms.Label
        Me.imp_dbL = New System.Windows.Forms.Label
        Me.dividePA = New System.Windows.Forms.Panel
        Me.divideReadB = New System.Windows.Forms.Button
        Me.divideWriteB = New System.Windows.Forms.Button
        Me.divideT0 = New System.Windows.Forms.TextBox
        Me.divideL0 = New System.Windows.Forms.Label
        Me.fileOFD = New System.Windows.Forms.OpenFileDialog
        Me.returnB = New System.Windows.Forms.Button
        Me.insuT = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.impDataT = New System.Windows.Forms.TextBox
        Me.previousDataB = New System.Windows.Forms.Button
        Me.dataShowB = New System.Windows.Forms.Button
        Me.bytePA.SuspendLayout()
        Me.impDataGB.SuspendLayout()
        Me.kindGB.SuspendLayout()
        Me.separateGB.SuspendLayout()
        Me.dividePA.SuspendLayout()
        Me.SuspendLayout()
        '
        'originalB
        '
        Me.originalB.BackColor = System.Drawing.SystemColors.Control
        Me.originalB.Cursor = System.Windows.Forms.Cursors.Default
        Me.originalB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.originalB.Location = New System.Drawing.Point(156, 118)
        Me.originalB.Name = "originalB"
        Me.originalB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.originalB.Size = New System.Drawing.Size(153, 17)
        Me.originalB.TabIndex = 71
        Me.originalB.Text = "特殊なもののインポート"
        Me.originalB.UseVisualStyleBackColor = False
        Me.originalB.Visible = False
        '
        'impAllB
        '
        Me.impAllB.BackColor = System.Drawing.SystemColors.Control
        Me.impAllB.Cursor = System.Windows.Forms.Cursors.Default
        Me.impAllB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.impAllB.Location = New System.Drawing.Point(720, 2)
        Me.impAllB.Name = "impAllB"
        Me.impAllB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.impAllB.Size = New System.Drawing.Size(145, 22)
        Me.impAllB.TabIndex = 70
        Me.impAllB.Text = "すべてのデータをインポート"
        Me.impAllB.UseVisualStyleBackColor = False
        '
        'kindT
        '
        Me.kindT.AcceptsReturn = True
        Me.kindT.BackColor = System.Drawing.SystemColors.Window
        Me.kindT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.kindT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.kindT.Location = New System.Drawing.Point(404, 542)
        Me.kindT.MaxLength = 0
        Me.kindT.Name = "kindT"
        Me.kindT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kindT.Size = New System.Drawing.Size(41, 19)
        Me.kindT.TabIndex = 65
        Me.kindT.Text = "0"
        '
        'distiniT
        '
        Me.distiniT.AcceptsReturn = True
        Me.distiniT.BackColor = System.Drawing.SystemColors.Window
        Me.distiniT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.distiniT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.distiniT.Location = New System.Drawing.Point(404, 520)
        Me.distiniT.MaxLength = 0
        Me.distiniT.Name = "distiniT"
        Me.distiniT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.distiniT.Size = New System.Drawing.Size(41, 19)
        Me.distiniT.TabIndex = 62
        Me.distiniT.Text = "0"
        '
        'cancelB
        '
        Me.cancelB.BackColor = System.Drawing.SystemColors.Control
        Me.cancelB.Cursor = System.Windows.Forms.Cursors.Default
        Me.cancelB.Enabled = False
        Me.cancelB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cancelB.Location = New System.Drawing.Point(244, 56)
        Me.cancelB.Name = "cancelB"
        Me.cancelB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cancelB.Size = New System.Drawing.Size(86, 24)
        Me.cancelB.TabIndex = 61
        Me.cancelB.Text = "すべて取り消し"
        Me.cancelB.UseVisualStyleBackColor = False
        '
        'setB
        '
        Me.setB.BackColor = System.Drawing.SystemColors.Control
        Me.setB.Cursor = System.Windows.Forms.Cursors.Default
        Me.setB.Enabled = False
        Me.setB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.setB.Location = New System.Drawing.Point(244, 32)
        Me.setB.Name = "setB"
        Me.setB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.setB.Size = New System.Drawing.Size(86, 24)
        Me.setB.TabIndex = 58
        Me.setB.Text = "設定終了"
        Me.setB.UseVisualStyleBackColor = False
        '
        'copyPB
        '
        Me.copyPB.Location = New System.Drawing.Point(334, 506)
        Me.copyPB.Name = "copyPB"
        Me.copyPB.Size = New System.Drawing.Size(530, 12)
        Me.copyPB.TabIndex = 57
        '
        'nextDataB
        '
        Me.nextDataB.BackColor = System.Drawing.SystemColors.Control
        Me.nextDataB.Cursor = System.Windows.Forms.Cursors.Default
        Me.nextDataB.Enabled = False
        Me.nextDataB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nextDataB.Location = New System.Drawing.Point(558, 2)
        Me.nextDataB.Name = "nextDataB"
        Me.nextDataB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.nextDataB.Size = New System.Drawing.Size(73, 22)
        Me.nextDataB.TabIndex = 56
        Me.nextDataB.Text = "次のデータ"
        Me.nextDataB.UseVisualStyleBackColor = False
        '
        'dataT
        '
        Me.dataT.AcceptsReturn = True
        Me.dataT.BackColor = System.Drawing.SystemColors.Window
        Me.dataT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.dataT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dataT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dataT.Location = New System.Drawing.Point(334, 26)
        Me.dataT.MaxLength = 0
        Me.dataT.Multiline = True
        Me.dataT.Name = "dataT"
        Me.dataT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dataT.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dataT.Size = New System.Drawing.Size(530, 480)
        Me.dataT.TabIndex = 54
        '
        'bytePA
        '
        Me.bytePA.BackColor = System.Drawing.SystemColors.Control
        Me.bytePA.Controls.Add(Me.byteReadB)
        Me.bytePA.Controls.Add(Me.byteWriteB)
        Me.bytePA.Controls.Add(Me.byte0L0)
        Me.bytePA.Controls.Add(Me.byte2T0)
        Me.bytePA.Controls.Add(Me.byte1T0)
        Me.bytePA.Controls.Add(Me.byte2L0)
        Me.bytePA.Controls.Add(Me.byte1L0)
        Me.bytePA.Cursor = System.Windows.Forms.Cursors.Default
        Me.bytePA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.bytePA.Location = New System.Drawing.Point(112, 224)
        Me.bytePA.Name = "bytePA"
        Me.bytePA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.bytePA.Size = New System.Drawing.Size(210, 362)
        Me.bytePA.TabIndex = 51
        Me.bytePA.TabStop = True
        '
        'byteReadB
        '
        Me.byteReadB.BackColor = System.Drawing.SystemColors.Control
        Me.byteReadB.Cursor = System.Windows.Forms.Cursors.Default
        Me.byteReadB.Enabled = False
        Me.byteReadB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.byteReadB.Location = New System.Drawing.Point(102, 340)
        Me.byteReadB.Name = "byteReadB"
        Me.byteReadB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.byteReadB.Size = New System.Drawing.Size(98, 22)
        Me.byteReadB.TabIndex = 60
        Me.byteReadB.Text = "設定内容読込"
        Me.byteReadB.UseVisualStyleBackColor = False
        '
        'byteWriteB
        '
        Me.byteWriteB.BackColor = System.Drawing.SystemColors.Control
        Me.byteWriteB.Cursor = System.Windows.Forms.Cursors.Default
        Me.byteWriteB.Enabled = False
        Me.byteWriteB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.byteWriteB.Location = New System.Drawing.Point(2, 340)
        Me.byteWriteB.Name = "byteWriteB"
        Me.byteWriteB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.byteWriteB.Size = New System.Drawing.Size(98, 22)
        Me.byteWriteB.TabIndex = 59
        Me.byteWriteB.Text = "設定内容保存"
        Me.byteWriteB.UseVisualStyleBackColor = False
        '
        'byte0L0
        '
        Me.byte0L0.BackColor = System.Drawing.Color.Transparent
        Me.byte0L0.Cursor = System.Windows.Forms.Cursors.Default
        Me.byte0L0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.byte0L0.Location = New System.Drawing.Point(0, 0)
        Me.byte0L0.Name = "byte0L0"
        Me.byte0L0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.byte0L0.Size = New System.Drawing.Size(50, 19)
        Me.byte0L0.TabIndex = 21
        Me.byte0L0.Text = "先頭から"
        Me.byte0L0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'byte2T0
        '
        Me.byte2T0.AcceptsReturn = True
        Me.byte2T0.BackColor = System.Drawing.SystemColors.Window
        Me.byte2T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.byte2T0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.byte2T0.Location = New System.Drawing.Point(130, 0)
        Me.byte2T0.MaxLength = 0
        Me.byte2T0.Name = "byte2T0"
        Me.byte2T0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.byte2T0.Size = New System.Drawing.Size(33, 19)
        Me.byte2T0.TabIndex = 19
        '
        'byte1T0
        '
        Me.byte1T0.AcceptsReturn = True
        Me.byte1T0.BackColor = System.Drawing.SystemColors.Window
        Me.byte1T0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.byte1T0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.byte1T0.Location = New System.Drawing.Point(48, 0)
        Me.byte1T0.MaxLength = 0
        Me.byte1T0.Name = "byte1T0"
        Me.byte1T0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.byte1T0.Size = New System.Drawing.Size(35, 19)
        Me.byte1T0.TabIndex = 17
        '
        'byte2L0
        '
        Me.byte2L0.BackColor = System.Drawing.Color.Transparent
        Me.byte2L0.Cursor = System.Windows.Forms.Cursors.Default
        Me.byte2L0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.byte2L0.Location = New System.Drawing.Point(162, 0)
        Me.byte2L0.Name = "byte2L0"
        Me.byte2L0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.byte2L0.Size = New System.Drawing.Size(48, 19)
        Me.byte2L0.TabIndex = 20
        Me.byte2L0.Text = "バイト分"
        Me.byte2L0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'byte1L0
        '
        Me.byte1L0.BackColor = System.Drawing.Color.Transparent
        Me.byte1L0.Cursor = System.Windows.Forms.Cursors.Default
        Me.byte1L0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.byte1L0.Location = New System.Drawing.Point(82, 0)
        Me.byte1L0.Name = "byte1L0"
        Me.byte1L0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.byte1L0.Size = New System.Drawing.Size(46, 19)
        Me.byte1L0.TabIndex = 18
        Me.byte1L0.Text = "バイト～"
        Me.byte1L0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'importB
        '
        Me.importB.BackColor = System.Drawing.SystemColors.Control
        Me.importB.Cursor = System.Windows.Forms.Cursors.Default
        Me.importB.Enabled = False
        Me.importB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.importB.Location = New System.Drawing.Point(638, 2)
        Me.importB.Name = "importB"
        Me.importB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.importB.Size = New System.Drawing.Size(65, 22)
        Me.importB.TabIndex = 46
        Me.importB.Text = "インポート"
        Me.importB.UseVisualStyleBackColor = False
        '
        'impDataGB
        '
        Me.impDataGB.BackColor = System.Drawing.SystemColors.Control
        Me.impDataGB.Controls.Add(Me.kindGB)
        Me.impDataGB.Controls.Add(Me.separateGB)
        Me.impDataGB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.impDataGB.Location = New System.Drawing.Point(8, 6)
        Me.impDataGB.Name = "impDataGB"
        Me.impDataGB.Padding = New System.Windows.Forms.Padding(0)
        Me.impDataGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.impDataGB.Size = New System.Drawing.Size(232, 108)
        Me.impDataGB.TabIndex = 44
        Me.impDataGB.TabStop = False
        Me.impDataGB.Text = "インポートデータ"
        '
        'kindGB
        '
        Me.kindGB.BackColor = System.Drawing.SystemColors.Control
        Me.kindGB.Controls.Add(Me.kindOP0)
        Me.kindGB.Controls.Add(Me.kindOP2)
        Me.kindGB.Controls.Add(Me.kindOP1)
        Me.kindGB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kindGB.Location = New System.Drawing.Point(4, 18)
        Me.kindGB.Name = "kindGB"
        Me.kindGB.Padding = New System.Windows.Forms.Padding(0)
        Me.kindGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kindGB.Size = New System.Drawing.Size(104, 82)
        Me.kindGB.TabIndex = 54
        Me.kindGB.TabStop = False
        Me.kindGB.Text = "種類"
        '
        'kindOP0
        '
        Me.kindOP0.BackColor = System.Drawing.SystemColors.Control
        Me.kindOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.kindOP0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kindOP0.Location = New System.Drawing.Point(6, 20)
        Me.kindOP0.Name = "kindOP0"
        Me.kindOP0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kindOP0.Size = New System.Drawing.Size(94, 15)
        Me.kindOP0.TabIndex = 24
        Me.kindOP0.Text = "レセプトファイル"
        Me.kindOP0.UseVisualStyleBackColor = False
        '
        'kindOP2
        '
        Me.kindOP2.BackColor = System.Drawing.SystemColors.Control
        Me.kindOP2.Cursor = System.Windows.Forms.Cursors.Default
        Me.kindOP2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kindOP2.Location = New System.Drawing.Point(6, 60)
        Me.kindOP2.Name = "kindOP2"
        Me.kindOP2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kindOP2.Size = New System.Drawing.Size(73, 15)
        Me.kindOP2.TabIndex = 23
        Me.kindOP2.Text = "医療機関"
        Me.kindOP2.UseVisualStyleBackColor = False
        '
        'kindOP1
        '
        Me.kindOP1.BackColor = System.Drawing.SystemColors.Control
        Me.kindOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.kindOP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kindOP1.Location = New System.Drawing.Point(6, 40)
        Me.kindOP1.Name = "kindOP1"
        Me.kindOP1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.kindOP1.Size = New System.Drawing.Size(79, 15)
        Me.kindOP1.TabIndex = 22
        Me.kindOP1.Text = "患者"
        Me.kindOP1.UseVisualStyleBackColor = False
        '
        'separateGB
        '
        Me.separateGB.BackColor = System.Drawing.SystemColors.Control
        Me.separateGB.Controls.Add(Me.divideOP1)
        Me.separateGB.Controls.Add(Me.divideOP2)
        Me.separateGB.Controls.Add(Me.divideOP0)
        Me.separateGB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.separateGB.Location = New System.Drawing.Point(110, 18)
        Me.separateGB.Name = "separateGB"
        Me.separateGB.Padding = New System.Windows.Forms.Padding(0)
        Me.separateGB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.separateGB.Size = New System.Drawing.Size(118, 84)
        Me.separateGB.TabIndex = 4
        Me.separateGB.TabStop = False
        Me.separateGB.Text = "データの区切"
        '
        'divideOP1
        '
        Me.divideOP1.BackColor = System.Drawing.SystemColors.Control
        Me.divideOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.divideOP1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.divideOP1.Location = New System.Drawing.Point(4, 42)
        Me.divideOP1.Name = "divideOP1"
        Me.divideOP1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.divideOP1.Size = New System.Drawing.Size(110, 16)
        Me.divideOP1.TabIndex = 6
        Me.divideOP1.Text = "タブ区切り(csv)"
        Me.divideOP1.UseVisualStyleBackColor = False
        '
        'divideOP2
        '
        Me.divideOP2.BackColor = System.Drawing.SystemColors.Control
        Me.divideOP2.Cursor = System.Windows.Forms.Cursors.Default
        Me.divideOP2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.divideOP2.Location = New System.Drawing.Point(4, 62)
        Me.divideOP2.Name = "divideOP2"
        Me.divideOP2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.divideOP2.Size = New System.Drawing.Size(110, 16)
        Me.divideOP2.TabIndex = 5
        Me.divideOP2.Text = "バイト区切り"
        Me.divideOP2.UseVisualStyleBackColor = False
        '
        'divideOP0
        '
        Me.divideOP0.BackColor = System.Drawing.SystemColors.Control
        Me.divideOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.divideOP0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.divideOP0.Location = New System.Drawing.Point(4, 20)
        Me.divideOP0.Name = "divideOP0"
        Me.divideOP0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.divideOP0.Size = New System.Drawing.Size(110, 18)
        Me.divideOP0.TabIndex = 4
        Me.divideOP0.Text = "コンマ区切り(csv)"
        Me.divideOP0.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(452, 520)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(296, 19)
        Me.Label13.TabIndex = 67
        Me.Label13.Text = "の文字が含まれる場合男とし、それ以外は女とする"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(336, 520)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(65, 19)
        Me.Label12.TabIndex = 66
        Me.Label12.Text = "性別項目に"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(452, 542)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(338, 19)
        Me.Label11.TabIndex = 64
        Me.Label11.Text = "の文字が含まれる場合被保険者とし、それ以外は被扶養者とする"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(336, 542)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(65, 19)
        Me.Label10.TabIndex = 63
        Me.Label10.Text = "種別項目に"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'noL
        '
        Me.noL.BackColor = System.Drawing.Color.Transparent
        Me.noL.Cursor = System.Windows.Forms.Cursors.Default
        Me.noL.ForeColor = System.Drawing.Color.Blue
        Me.noL.Location = New System.Drawing.Point(338, 8)
        Me.noL.Name = "noL"
        Me.noL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.noL.Size = New System.Drawing.Size(120, 14)
        Me.noL.TabIndex = 60
        Me.noL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rec_suuL
        '
        Me.rec_suuL.BackColor = System.Drawing.Color.Transparent
        Me.rec_suuL.Cursor = System.Windows.Forms.Cursors.Default
        Me.rec_suuL.ForeColor = System.Drawing.Color.Red
        Me.rec_suuL.Location = New System.Drawing.Point(170, 168)
        Me.rec_suuL.Name = "rec_suuL"
        Me.rec_suuL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rec_suuL.Size = New System.Drawing.Size(151, 14)
        Me.rec_suuL.TabIndex = 59
        '
        'titleL0
        '
        Me.titleL0.BackColor = System.Drawing.Color.Transparent
        Me.titleL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.titleL0.ForeColor = System.Drawing.Color.Blue
        Me.titleL0.Location = New System.Drawing.Point(0, 224)
        Me.titleL0.Name = "titleL0"
        Me.titleL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.titleL0.Size = New System.Drawing.Size(111, 19)
        Me.titleL0.TabIndex = 52
        Me.titleL0.Text = "titleL"
        Me.titleL0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tyou_dbL
        '
        Me.tyou_dbL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tyou_dbL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tyou_dbL.Cursor = System.Windows.Forms.Cursors.Default
        Me.tyou_dbL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tyou_dbL.Location = New System.Drawing.Point(8, 136)
        Me.tyou_dbL.Name = "tyou_dbL"
        Me.tyou_dbL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tyou_dbL.Size = New System.Drawing.Size(322, 31)
        Me.tyou_dbL.TabIndex = 50
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(10, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(165, 14)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "調剤支援データファイル"
        '
        'Label0
        '
        Me.Label0.BackColor = System.Drawing.Color.Transparent
        Me.Label0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label0.Location = New System.Drawing.Point(8, 168)
        Me.Label0.Name = "Label0"
        Me.Label0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label0.Size = New System.Drawing.Size(127, 14)
        Me.Label0.TabIndex = 48
        Me.Label0.Text = "インポートデータファイル"
        '
        'imp_dbL
        '
        Me.imp_dbL.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imp_dbL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.imp_dbL.Cursor = System.Windows.Forms.Cursors.Default
        Me.imp_dbL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imp_dbL.Location = New System.Drawing.Point(8, 182)
        Me.imp_dbL.Name = "imp_dbL"
        Me.imp_dbL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.imp_dbL.Size = New System.Drawing.Size(322, 33)
        Me.imp_dbL.TabIndex = 47
        '
        'dividePA
        '
        Me.dividePA.BackColor = System.Drawing.SystemColors.Control
        Me.dividePA.Controls.Add(Me.divideReadB)
        Me.dividePA.Controls.Add(Me.divideWriteB)
        Me.dividePA.Controls.Add(Me.divideT0)
        Me.dividePA.Controls.Add(Me.divideL0)
        Me.dividePA.Cursor = System.Windows.Forms.Cursors.Default
        Me.dividePA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.dividePA.Location = New System.Drawing.Point(112, 224)
        Me.dividePA.Name = "dividePA"
        Me.dividePA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dividePA.Size = New System.Drawing.Size(210, 364)
        Me.dividePA.TabIndex = 72
        Me.dividePA.TabStop = True
        '
        'divideReadB
        '
        Me.divideReadB.BackColor = System.Drawing.SystemColors.Control
        Me.divideReadB.Cursor = System.Windows.Forms.Cursors.Default
        Me.divideReadB.Enabled = False
        Me.divideReadB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.divideReadB.Location = New System.Drawing.Point(102, 342)
        Me.divideReadB.Name = "divideReadB"
        Me.divideReadB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.divideReadB.Size = New System.Drawing.Size(98, 22)
        Me.divideReadB.TabIndex = 62
        Me.divideReadB.Text = "設定内容読込"
        Me.divideReadB.UseVisualStyleBackColor = False
        '
        'divideWriteB
        '
        Me.divideWriteB.BackColor = System.Drawing.SystemColors.Control
        Me.divideWriteB.Cursor = System.Windows.Forms.Cursors.Default
        Me.divideWriteB.Enabled = False
        Me.divideWriteB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.divideWriteB.Location = New System.Drawing.Point(2, 342)
        Me.divideWriteB.Name = "divideWriteB"
        Me.divideWriteB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.divideWriteB.Size = New System.Drawing.Size(98, 22)
        Me.divideWriteB.TabIndex = 61
        Me.divideWriteB.Text = "設定内容保存"
        Me.divideWriteB.UseVisualStyleBackColor = False
        '
        'divideT0
        '
        Me.divideT0.AcceptsReturn = True
        Me.divideT0.BackColor = System.Drawing.SystemColors.Window
        Me.divideT0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.divideT0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.divideT0.Location = New System.Drawing.Point(0, 0)
        Me.divideT0.MaxLength = 0
        Me.divideT0.Name = "divideT0"
        Me.divideT0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.divideT0.Size = New System.Drawing.Size(31, 19)
        Me.divideT0.TabIndex = 14
        Me.divideT0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'divideL0
        '
        Me.divideL0.BackColor = System.Drawing.SystemColors.Control
        Me.divideL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.divideL0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.divideL0.Location = New System.Drawing.Point(34, 2)
        Me.divideL0.Name = "divideL0"
        Me.divideL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.divideL0.Size = New System.Drawing.Size(71, 15)
        Me.divideL0.TabIndex = 16
        Me.divideL0.Text = "番目のデータ"
        '
        'fileOFD
        '
        Me.fileOFD.FileName = "OpenFileDialog1"
        '
        'returnB
        '
        Me.returnB.BackColor = System.Drawing.SystemColors.Control
        Me.returnB.Cursor = System.Windows.Forms.Cursors.Default
        Me.returnB.Enabled = False
        Me.returnB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.returnB.Location = New System.Drawing.Point(244, 82)
        Me.returnB.Name = "returnB"
        Me.returnB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.returnB.Size = New System.Drawing.Size(86, 36)
        Me.returnB.TabIndex = 73
        Me.returnB.Text = "バックアップデータの復帰"
        Me.returnB.UseVisualStyleBackColor = False
        '
        'insuT
        '
        Me.insuT.AcceptsReturn = True
        Me.insuT.BackColor = System.Drawing.SystemColors.Window
        Me.insuT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.insuT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.insuT.Location = New System.Drawing.Point(686, 564)
        Me.insuT.MaxLength = 0
        Me.insuT.Name = "insuT"
        Me.insuT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.insuT.Size = New System.Drawing.Size(41, 19)
        Me.insuT.TabIndex = 76
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(336, 564)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(346, 19)
        Me.Label1.TabIndex = 75
        Me.Label1.Text = "保険の記号と番号が同じ枠内にある場合の、記号と番号の区切り文字"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'impDataT
        '
        Me.impDataT.AcceptsReturn = True
        Me.impDataT.BackColor = System.Drawing.SystemColors.Window
        Me.impDataT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.impDataT.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.impDataT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.impDataT.Location = New System.Drawing.Point(4, 592)
        Me.impDataT.MaxLength = 0
        Me.impDataT.Multiline = True
        Me.impDataT.Name = "impDataT"
        Me.impDataT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.impDataT.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.impDataT.Size = New System.Drawing.Size(862, 88)
        Me.impDataT.TabIndex = 77
        Me.impDataT.WordWrap = False
        '
        'previousDataB
        '
        Me.previousDataB.BackColor = System.Drawing.SystemColors.Control
        Me.previousDataB.Cursor = System.Windows.Forms.Cursors.Default
        Me.previousDataB.Enabled = False
        Me.previousDataB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.previousDataB.Location = New System.Drawing.Point(486, 2)
        Me.previousDataB.Name = "previousDataB"
        Me.previousDataB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.previousDataB.Size = New System.Drawing.Size(73, 22)
        Me.previousDataB.TabIndex = 78
        Me.previousDataB.Text = "前のデータ"
        Me.previousDataB.UseVisualStyleBackColor = False
        '
        'dataShowB
        '
        Me.dataShowB.BackColor = System.Drawing.SystemColors.Control
        Me.dataShowB.Cursor = System.Windows.Forms.Cursors.Default
        Me.dataShowB.Enabled = False
        Me.dataShowB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dataShowB.Location = New System.Drawing.Point(244, 8)
        Me.dataShowB.Name = "dataShowB"
        Me.dataShowB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dataShowB.Size = New System.Drawing.Size(86, 24)
        Me.dataShowB.TabIndex = 79
        Me.dataShowB.Text = "表示"
        Me.dataShowB.UseVisualStyleBackColor = False
        '
        'CustImportF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(871, 685)
        Me.Controls.Add(Me.dataShowB)
        Me.Controls.Add(Me.previousDataB)
        Me.Controls.Add(Me.dividePA)
        Me.Controls.Add(Me.impDataT)
        Me.Controls.Add(Me.insuT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.returnB)
        Me.Controls.Add(Me.originalB)
        Me.Controls.Add(Me.impAllB)
        Me.Controls.Add(Me.kindT)
        Me.Controls.Add(Me.distiniT)
        Me.Controls.Add(Me.cancelB)
        Me.Controls.Add(Me.setB)
        Me.Controls.Add(Me.copyPB)
        Me.Controls.Add(Me.nextDataB)
        Me.Controls.Add(Me.dataT)
        Me.Controls.Add(Me.importB)
        Me.Controls.Add(Me.impDataGB)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.noL)
        Me.Controls.Add(Me.rec_suuL)
        Me.Controls.Add(Me.titleL0)
        Me.Controls.Add(Me.tyou_dbL)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label0)
        Me.Controls.Add(Me.imp_dbL)
        Me.Controls.Add(Me.bytePA)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CustImportF"
        Me.Text = "データインポート"
        Me.bytePA.ResumeLayout(False)
        Me.bytePA.PerformLayout()
        Me.impDataGB.ResumeLayout(False)
        Me.kindGB.ResumeLayout(False)
        Me.separateGB.ResumeLayout(False)
        Me.dividePA.ResumeLayout(False)
        Me.dividePA.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
