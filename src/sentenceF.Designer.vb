<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class sentenceF
#Region "Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(sentenceF))
        Me.symptomP = New System.Windows.Forms.Panel
        Me.symptomOP2 = New System.Windows.Forms.RadioButton
        Me.symptomOP1 = New System.Windows.Forms.RadioButton
        Me.symptomOP0 = New System.Windows.Forms.RadioButton
        Me.naifukuP = New System.Windows.Forms.Panel
        Me.codeT = New System.Windows.Forms.TextBox
        Me.codeCH = New System.Windows.Forms.CheckBox
        Me.youhouL_1 = New System.Windows.Forms.Label
        Me.symptomC = New System.Windows.Forms.Button
        Me.actionC = New System.Windows.Forms.Button
        Me.prefixC = New System.Windows.Forms.Button
        Me.suffixC = New System.Windows.Forms.Button
        Me.kasanC = New System.Windows.Forms.Button
        Me.sidouC = New System.Windows.Forms.Button
        Me.cancelC = New System.Windows.Forms.Button
        Me.sortT = New System.Windows.Forms.TextBox
        Me.youhouC = New System.Windows.Forms.Button
        Me.kaisuuC = New System.Windows.Forms.Button
        Me.ryouC = New System.Windows.Forms.Button
        Me.buiC = New System.Windows.Forms.Button
        Me.youhouT = New System.Windows.Forms.TextBox
        Me.youhouLI = New System.Windows.Forms.ListBox
        Me.owariC = New System.Windows.Forms.Button
        Me.youtaiC = New System.Windows.Forms.Button
        Me.nai_youhouC = New System.Windows.Forms.Button
        Me.okC = New System.Windows.Forms.Button
        Me.deleteC = New System.Windows.Forms.Button
        Me.updateC = New System.Windows.Forms.Button
        Me.addC = New System.Windows.Forms.Button
        Me.youhouL_0 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.englishT = New System.Windows.Forms.TextBox
        Me.symptomP.SuspendLayout()
        Me.naifukuP.SuspendLayout()
        Me.SuspendLayout()
        '
        'symptomP
        '
        Me.symptomP.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.symptomP.Controls.Add(Me.symptomOP2)
        Me.symptomP.Controls.Add(Me.symptomOP1)
        Me.symptomP.Controls.Add(Me.symptomOP0)
        Me.symptomP.Cursor = System.Windows.Forms.Cursors.Default
        Me.symptomP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.symptomP.Location = New System.Drawing.Point(156, 64)
        Me.symptomP.Name = "symptomP"
        Me.symptomP.Size = New System.Drawing.Size(360, 35)
        Me.symptomP.TabIndex = 53
        Me.symptomP.TabStop = True
        '
        'symptomOP2
        '
        Me.symptomOP2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.symptomOP2.Cursor = System.Windows.Forms.Cursors.Default
        Me.symptomOP2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.symptomOP2.ForeColor = System.Drawing.Color.Lime
        Me.symptomOP2.Location = New System.Drawing.Point(278, 8)
        Me.symptomOP2.Name = "symptomOP2"
        Me.symptomOP2.Size = New System.Drawing.Size(74, 20)
        Me.symptomOP2.TabIndex = 107
        Me.symptomOP2.TabStop = True
        Me.symptomOP2.Text = "両方"
        Me.symptomOP2.UseVisualStyleBackColor = False
        '
        'symptomOP1
        '
        Me.symptomOP1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.symptomOP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.symptomOP1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.symptomOP1.ForeColor = System.Drawing.Color.Lime
        Me.symptomOP1.Location = New System.Drawing.Point(136, 8)
        Me.symptomOP1.Name = "symptomOP1"
        Me.symptomOP1.Size = New System.Drawing.Size(117, 20)
        Me.symptomOP1.TabIndex = 106
        Me.symptomOP1.TabStop = True
        Me.symptomOP1.Text = "薬剤師時表示"
        Me.symptomOP1.UseVisualStyleBackColor = False
        '
        'symptomOP0
        '
        Me.symptomOP0.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.symptomOP0.Cursor = System.Windows.Forms.Cursors.Default
        Me.symptomOP0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.symptomOP0.ForeColor = System.Drawing.Color.Lime
        Me.symptomOP0.Location = New System.Drawing.Point(10, 8)
        Me.symptomOP0.Name = "symptomOP0"
        Me.symptomOP0.Size = New System.Drawing.Size(107, 20)
        Me.symptomOP0.TabIndex = 105
        Me.symptomOP0.TabStop = True
        Me.symptomOP0.Text = "患者時表示"
        Me.symptomOP0.UseVisualStyleBackColor = False
        '
        'naifukuP
        '
        Me.naifukuP.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.naifukuP.Controls.Add(Me.codeT)
        Me.naifukuP.Controls.Add(Me.codeCH)
        Me.naifukuP.Controls.Add(Me.youhouL_1)
        Me.naifukuP.Cursor = System.Windows.Forms.Cursors.Default
        Me.naifukuP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.naifukuP.Location = New System.Drawing.Point(156, 64)
        Me.naifukuP.Name = "naifukuP"
        Me.naifukuP.Size = New System.Drawing.Size(360, 36)
        Me.naifukuP.TabIndex = 52
        Me.naifukuP.TabStop = True
        '
        'codeT
        '
        Me.codeT.BackColor = System.Drawing.SystemColors.Window
        Me.codeT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.codeT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.codeT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.codeT.Location = New System.Drawing.Point(114, 6)
        Me.codeT.MaxLength = 3
        Me.codeT.Name = "codeT"
        Me.codeT.Size = New System.Drawing.Size(50, 22)
        Me.codeT.TabIndex = 26
        Me.codeT.Text = "cod"
        '
        'codeCH
        '
        Me.codeCH.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.codeCH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.codeCH.Cursor = System.Windows.Forms.Cursors.Default
        Me.codeCH.ForeColor = System.Drawing.Color.Lime
        Me.codeCH.Location = New System.Drawing.Point(208, 10)
        Me.codeCH.Name = "codeCH"
        Me.codeCH.Size = New System.Drawing.Size(95, 17)
        Me.codeCH.TabIndex = 25
        Me.codeCH.Text = "コード順表示"
        Me.codeCH.UseVisualStyleBackColor = False
        '
        'youhouL_1
        '
        Me.youhouL_1.BackColor = System.Drawing.Color.Transparent
        Me.youhouL_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouL_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouL_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.youhouL_1.Location = New System.Drawing.Point(16, 10)
        Me.youhouL_1.Name = "youhouL_1"
        Me.youhouL_1.Size = New System.Drawing.Size(91, 16)
        Me.youhouL_1.TabIndex = 27
        Me.youhouL_1.Text = "用法コード"
        Me.youhouL_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'symptomC
        '
        Me.symptomC.BackColor = System.Drawing.SystemColors.Control
        Me.symptomC.Cursor = System.Windows.Forms.Cursors.Default
        Me.symptomC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.symptomC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.symptomC.Location = New System.Drawing.Point(480, 480)
        Me.symptomC.Name = "symptomC"
        Me.symptomC.Size = New System.Drawing.Size(107, 26)
        Me.symptomC.TabIndex = 51
        Me.symptomC.Text = "症状"
        Me.symptomC.UseVisualStyleBackColor = False
        '
        'actionC
        '
        Me.actionC.BackColor = System.Drawing.SystemColors.Control
        Me.actionC.Cursor = System.Windows.Forms.Cursors.Default
        Me.actionC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.actionC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.actionC.Location = New System.Drawing.Point(480, 506)
        Me.actionC.Name = "actionC"
        Me.actionC.Size = New System.Drawing.Size(107, 26)
        Me.actionC.TabIndex = 50
        Me.actionC.Text = "行動"
        Me.actionC.UseVisualStyleBackColor = False
        '
        'prefixC
        '
        Me.prefixC.BackColor = System.Drawing.SystemColors.Control
        Me.prefixC.Cursor = System.Windows.Forms.Cursors.Default
        Me.prefixC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.prefixC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.prefixC.Location = New System.Drawing.Point(480, 532)
        Me.prefixC.Name = "prefixC"
        Me.prefixC.Size = New System.Drawing.Size(107, 26)
        Me.prefixC.TabIndex = 49
        Me.prefixC.Text = "接頭語"
        Me.prefixC.UseVisualStyleBackColor = False
        '
        'suffixC
        '
        Me.suffixC.BackColor = System.Drawing.SystemColors.Control
        Me.suffixC.Cursor = System.Windows.Forms.Cursors.Default
        Me.suffixC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.suffixC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.suffixC.Location = New System.Drawing.Point(480, 558)
        Me.suffixC.Name = "suffixC"
        Me.suffixC.Size = New System.Drawing.Size(107, 26)
        Me.suffixC.TabIndex = 48
        Me.suffixC.Text = "接尾語"
        Me.suffixC.UseVisualStyleBackColor = False
        '
        'kasanC
        '
        Me.kasanC.BackColor = System.Drawing.SystemColors.Control
        Me.kasanC.Cursor = System.Windows.Forms.Cursors.Default
        Me.kasanC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kasanC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kasanC.Location = New System.Drawing.Point(480, 446)
        Me.kasanC.Name = "kasanC"
        Me.kasanC.Size = New System.Drawing.Size(107, 26)
        Me.kasanC.TabIndex = 47
        Me.kasanC.Text = "加算"
        Me.kasanC.UseVisualStyleBackColor = False
        '
        'sidouC
        '
        Me.sidouC.BackColor = System.Drawing.SystemColors.Control
        Me.sidouC.Cursor = System.Windows.Forms.Cursors.Default
        Me.sidouC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sidouC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sidouC.Location = New System.Drawing.Point(480, 420)
        Me.sidouC.Name = "sidouC"
        Me.sidouC.Size = New System.Drawing.Size(107, 26)
        Me.sidouC.TabIndex = 46
        Me.sidouC.Text = "薬学管理"
        Me.sidouC.UseVisualStyleBackColor = False
        '
        'cancelC
        '
        Me.cancelC.BackColor = System.Drawing.SystemColors.Control
        Me.cancelC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cancelC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cancelC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cancelC.Location = New System.Drawing.Point(480, 220)
        Me.cancelC.Name = "cancelC"
        Me.cancelC.Size = New System.Drawing.Size(107, 26)
        Me.cancelC.TabIndex = 45
        Me.cancelC.Text = "キャンセル"
        Me.cancelC.UseVisualStyleBackColor = False
        '
        'sortT
        '
        Me.sortT.BackColor = System.Drawing.SystemColors.Window
        Me.sortT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.sortT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sortT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.sortT.Location = New System.Drawing.Point(60, 70)
        Me.sortT.MaxLength = 101
        Me.sortT.Name = "sortT"
        Me.sortT.Size = New System.Drawing.Size(84, 22)
        Me.sortT.TabIndex = 43
        Me.sortT.Text = "sortT"
        Me.sortT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'youhouC
        '
        Me.youhouC.BackColor = System.Drawing.SystemColors.Control
        Me.youhouC.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.youhouC.Location = New System.Drawing.Point(480, 386)
        Me.youhouC.Name = "youhouC"
        Me.youhouC.Size = New System.Drawing.Size(107, 26)
        Me.youhouC.TabIndex = 41
        Me.youhouC.Text = "用法"
        Me.youhouC.UseVisualStyleBackColor = False
        '
        'kaisuuC
        '
        Me.kaisuuC.BackColor = System.Drawing.SystemColors.Control
        Me.kaisuuC.Cursor = System.Windows.Forms.Cursors.Default
        Me.kaisuuC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.kaisuuC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.kaisuuC.Location = New System.Drawing.Point(480, 360)
        Me.kaisuuC.Name = "kaisuuC"
        Me.kaisuuC.Size = New System.Drawing.Size(107, 26)
        Me.kaisuuC.TabIndex = 40
        Me.kaisuuC.Text = "回数"
        Me.kaisuuC.UseVisualStyleBackColor = False
        '
        'ryouC
        '
        Me.ryouC.BackColor = System.Drawing.SystemColors.Control
        Me.ryouC.Cursor = System.Windows.Forms.Cursors.Default
        Me.ryouC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ryouC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ryouC.Location = New System.Drawing.Point(480, 334)
        Me.ryouC.Name = "ryouC"
        Me.ryouC.Size = New System.Drawing.Size(107, 26)
        Me.ryouC.TabIndex = 39
        Me.ryouC.Text = "用量"
        Me.ryouC.UseVisualStyleBackColor = False
        '
        'buiC
        '
        Me.buiC.BackColor = System.Drawing.SystemColors.Control
        Me.buiC.Cursor = System.Windows.Forms.Cursors.Default
        Me.buiC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.buiC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.buiC.Location = New System.Drawing.Point(480, 308)
        Me.buiC.Name = "buiC"
        Me.buiC.Size = New System.Drawing.Size(107, 26)
        Me.buiC.TabIndex = 38
        Me.buiC.Text = "部位"
        Me.buiC.UseVisualStyleBackColor = False
        '
        'youhouT
        '
        Me.youhouT.BackColor = System.Drawing.SystemColors.Window
        Me.youhouT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.youhouT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.youhouT.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.youhouT.Location = New System.Drawing.Point(60, 8)
        Me.youhouT.MaxLength = 101
        Me.youhouT.Name = "youhouT"
        Me.youhouT.Size = New System.Drawing.Size(506, 22)
        Me.youhouT.TabIndex = 37
        Me.youhouT.Text = "youhouT"
        '
        'youhouLI
        '
        Me.youhouLI.BackColor = System.Drawing.Color.White
        Me.youhouLI.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouLI.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouLI.ForeColor = System.Drawing.Color.Black
        Me.youhouLI.IntegralHeight = False
        Me.youhouLI.ItemHeight = 15
        Me.youhouLI.Location = New System.Drawing.Point(2, 108)
        Me.youhouLI.Name = "youhouLI"
        Me.youhouLI.Size = New System.Drawing.Size(471, 561)
        Me.youhouLI.TabIndex = 36
        '
        'owariC
        '
        Me.owariC.BackColor = System.Drawing.SystemColors.Control
        Me.owariC.Cursor = System.Windows.Forms.Cursors.Default
        Me.owariC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.owariC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.owariC.Location = New System.Drawing.Point(482, 620)
        Me.owariC.Name = "owariC"
        Me.owariC.Size = New System.Drawing.Size(107, 26)
        Me.owariC.TabIndex = 35
        Me.owariC.Text = "終了"
        Me.owariC.UseVisualStyleBackColor = False
        '
        'youtaiC
        '
        Me.youtaiC.BackColor = System.Drawing.SystemColors.Control
        Me.youtaiC.Cursor = System.Windows.Forms.Cursors.Default
        Me.youtaiC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youtaiC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.youtaiC.Location = New System.Drawing.Point(480, 282)
        Me.youtaiC.Name = "youtaiC"
        Me.youtaiC.Size = New System.Drawing.Size(107, 26)
        Me.youtaiC.TabIndex = 34
        Me.youtaiC.Text = "容態"
        Me.youtaiC.UseVisualStyleBackColor = False
        '
        'nai_youhouC
        '
        Me.nai_youhouC.BackColor = System.Drawing.SystemColors.Control
        Me.nai_youhouC.Cursor = System.Windows.Forms.Cursors.Default
        Me.nai_youhouC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.nai_youhouC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.nai_youhouC.Location = New System.Drawing.Point(480, 256)
        Me.nai_youhouC.Name = "nai_youhouC"
        Me.nai_youhouC.Size = New System.Drawing.Size(107, 26)
        Me.nai_youhouC.TabIndex = 33
        Me.nai_youhouC.Text = "内服･用法"
        Me.nai_youhouC.UseVisualStyleBackColor = False
        '
        'okC
        '
        Me.okC.BackColor = System.Drawing.SystemColors.Control
        Me.okC.Cursor = System.Windows.Forms.Cursors.Default
        Me.okC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.okC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.okC.Location = New System.Drawing.Point(480, 194)
        Me.okC.Name = "okC"
        Me.okC.Size = New System.Drawing.Size(107, 26)
        Me.okC.TabIndex = 32
        Me.okC.Text = "ＯＫ"
        Me.okC.UseVisualStyleBackColor = False
        '
        'deleteC
        '
        Me.deleteC.BackColor = System.Drawing.SystemColors.Control
        Me.deleteC.Cursor = System.Windows.Forms.Cursors.Default
        Me.deleteC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.deleteC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.deleteC.Location = New System.Drawing.Point(480, 160)
        Me.deleteC.Name = "deleteC"
        Me.deleteC.Size = New System.Drawing.Size(107, 26)
        Me.deleteC.TabIndex = 31
        Me.deleteC.Text = "削除"
        Me.deleteC.UseVisualStyleBackColor = False
        '
        'updateC
        '
        Me.updateC.BackColor = System.Drawing.SystemColors.Control
        Me.updateC.Cursor = System.Windows.Forms.Cursors.Default
        Me.updateC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.updateC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.updateC.Location = New System.Drawing.Point(480, 134)
        Me.updateC.Name = "updateC"
        Me.updateC.Size = New System.Drawing.Size(107, 26)
        Me.updateC.TabIndex = 30
        Me.updateC.Text = "修正"
        Me.updateC.UseVisualStyleBackColor = False
        '
        'addC
        '
        Me.addC.BackColor = System.Drawing.SystemColors.Control
        Me.addC.Cursor = System.Windows.Forms.Cursors.Default
        Me.addC.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.addC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.addC.Location = New System.Drawing.Point(480, 108)
        Me.addC.Name = "addC"
        Me.addC.Size = New System.Drawing.Size(107, 26)
        Me.addC.TabIndex = 29
        Me.addC.Text = "追加"
        Me.addC.UseVisualStyleBackColor = False
        '
        'youhouL_0
        '
        Me.youhouL_0.BackColor = System.Drawing.Color.Transparent
        Me.youhouL_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.youhouL_0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.youhouL_0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.youhouL_0.Location = New System.Drawing.Point(0, 72)
        Me.youhouL_0.Name = "youhouL_0"
        Me.youhouL_0.Size = New System.Drawing.Size(55, 16)
        Me.youhouL_0.TabIndex = 42
        Me.youhouL_0.Text = "表示順"
        Me.youhouL_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(14, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 16)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "内容"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(14, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 16)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "英文"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'englishT
        '
        Me.englishT.BackColor = System.Drawing.SystemColors.Window
        Me.englishT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.englishT.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.englishT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.englishT.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.englishT.Location = New System.Drawing.Point(60, 34)
        Me.englishT.MaxLength = 101
        Me.englishT.Name = "englishT"
        Me.englishT.Size = New System.Drawing.Size(506, 22)
        Me.englishT.TabIndex = 56
        Me.englishT.Text = "englishT"
        '
        'sentenceF
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(593, 671)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.englishT)
        Me.Controls.Add(Me.symptomP)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.symptomC)
        Me.Controls.Add(Me.naifukuP)
        Me.Controls.Add(Me.actionC)
        Me.Controls.Add(Me.prefixC)
        Me.Controls.Add(Me.suffixC)
        Me.Controls.Add(Me.kasanC)
        Me.Controls.Add(Me.sidouC)
        Me.Controls.Add(Me.cancelC)
        Me.Controls.Add(Me.sortT)
        Me.Controls.Add(Me.youhouC)
        Me.Controls.Add(Me.kaisuuC)
        Me.Controls.Add(Me.ryouC)
        Me.Controls.Add(Me.buiC)
        Me.Controls.Add(Me.youhouT)
        Me.Controls.Add(Me.youhouLI)
        Me.Controls.Add(Me.owariC)
        Me.Controls.Add(Me.youtaiC)
        Me.Controls.Add(Me.nai_youhouC)
        Me.Controls.Add(Me.okC)
        Me.Controls.Add(Me.deleteC)
        Me.Controls.Add(Me.updateC)
        Me.Controls.Add(Me.addC)
        Me.Controls.Add(Me.youhouL_0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "sentenceF"
        Me.Text = "文書編集"
        Me.symptomP.ResumeLayout(False)
        Me.naifukuP.ResumeLayout(False)
        Me.naifukuP.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents symptomP As System.Windows.Forms.Panel
    Public WithEvents symptomOP2 As System.Windows.Forms.RadioButton
    Public WithEvents symptomOP1 As System.Windows.Forms.RadioButton
    Public WithEvents symptomOP0 As System.Windows.Forms.RadioButton
    Public WithEvents naifukuP As System.Windows.Forms.Panel
    Public WithEvents codeT As System.Windows.Forms.TextBox
    Public WithEvents codeCH As System.Windows.Forms.CheckBox
    Public WithEvents youhouL_1 As System.Windows.Forms.Label
    Public WithEvents symptomC As System.Windows.Forms.Button
    Public WithEvents actionC As System.Windows.Forms.Button
    Public WithEvents prefixC As System.Windows.Forms.Button
    Public WithEvents suffixC As System.Windows.Forms.Button
    Public WithEvents kasanC As System.Windows.Forms.Button
    Public WithEvents sidouC As System.Windows.Forms.Button
    Public WithEvents cancelC As System.Windows.Forms.Button
    Public WithEvents sortT As System.Windows.Forms.TextBox
    Public WithEvents youhouC As System.Windows.Forms.Button
    Public WithEvents kaisuuC As System.Windows.Forms.Button
    Public WithEvents ryouC As System.Windows.Forms.Button
    Public WithEvents buiC As System.Windows.Forms.Button
    Public WithEvents youhouT As System.Windows.Forms.TextBox
    Public WithEvents youhouLI As System.Windows.Forms.ListBox
    Public WithEvents owariC As System.Windows.Forms.Button
    Public WithEvents youtaiC As System.Windows.Forms.Button
    Public WithEvents nai_youhouC As System.Windows.Forms.Button
    Public WithEvents okC As System.Windows.Forms.Button
    Public WithEvents deleteC As System.Windows.Forms.Button
    Public WithEvents updateC As System.Windows.Forms.Button
    Public WithEvents addC As System.Windows.Forms.Button
    Public WithEvents youhouL_0 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents englishT As System.Windows.Forms.TextBox
#End Region
End Class
