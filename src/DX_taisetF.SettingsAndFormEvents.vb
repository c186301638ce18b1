' Builds a settings screen whose printer rows and colour swatches are created at run time as
' copies of template controls, fills them from the IniB fields and writes the edited values back.
' On load the form refuses a second running instance through a named mutex, builds the control
' arrays with TAISET_ControleLoad, reads the settings file (or resets and writes a new one when it
' is absent) and then calls T_DATA_SHOW. The OK button runs T_DATA_YOMI before INI_TAI_WRITE, and
' both data methods index naiL, gaiL, tonL, baiCO and the other arrays, so those must already be
' built. Double-click handlers let the user pick colours, image files and folders; the file and
' folder pickers empty their box before the dialog opens, so a cancelled pick leaves it blank.
Partial Class DX_taisetF
	Inherits System.Windows.Forms.Form

    Public WithEvents PaperSourceL As System.Windows.Forms.Label
    ''' <summary>
    ''' Sixth title option, stored as Itai_flug 6; hidden in Load when igrade is below 4.
    ''' </summary>
    Public WithEvents taidrRB5 As System.Windows.Forms.RadioButton
    Public WithEvents sizeL As System.Windows.Forms.Label
    ''' <summary>
    ''' Its trimmed text is saved to Simg_blank whichever blank option is selected.
    ''' </summary>
    Public WithEvents commentT As System.Windows.Forms.TextBox
    Public WithEvents baseL27 As System.Windows.Forms.Label
    ''' <summary>
    ''' imageRB, commentRB and spaceRB map to Itai_blank values 2, 3 and 1.
    ''' </summary>
    Public WithEvents imageRB As System.Windows.Forms.RadioButton
    Public WithEvents commentRB As System.Windows.Forms.RadioButton
    Public WithEvents spaceRB As System.Windows.Forms.RadioButton
    Public WithEvents baseL28 As System.Windows.Forms.Label
    Public WithEvents directionL As System.Windows.Forms.Label
    ''' <summary>
    ''' Template for the run-time directionCH array; its own Checked state is only cleared, never
    ''' saved.
    ''' </summary>
    Public WithEvents directionCH0 As System.Windows.Forms.CheckBox
    Public WithEvents tai_all_printCH As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Stored as Itai_blank 4 and hidden below grade 4, though T_DATA_SHOW can still check it while
    ''' hidden.
    ''' </summary>
    Public WithEvents qrRB As System.Windows.Forms.RadioButton
    Public WithEvents tai_hospPriCB As System.Windows.Forms.CheckBox

    '初期ファイルの値をディスプレイへ表示
    Private Sub T_DATA_SHOW()
        '------------------放射線--------------------
        For i As Integer = 0 To 5
            ' Colours are kept as OLE colour integers; FromOle turns each back into a Color for
            ' the six swatches of each row.
            naiL(i).BackColor = System.Drawing.ColorTranslator.FromOle(IniB.Lcolor_nai(i))
            gaiL(i).BackColor = System.Drawing.ColorTranslator.FromOle(IniB.Lcolor_gai(i))
            tonL(i).BackColor = System.Drawing.ColorTranslator.FromOle(IniB.Lcolor_ton(i))
        Next i
        naiT.Text = IniB.Simg_nai
        gaiT.Text = IniB.Simg_gai
        tonT.Text = IniB.Simg_ton
        '---------------コンボ・テキスト・チェックの値を表示-----  

        For i As Integer = 0 To 4
            ' Row i of the five printer rows reads index i of each IniB array; the paper and size
            ' combos get the row's printer name along with the stored value.
            baiCO(i).Text = IniB.Ibairitu(i)
            offset_xT(i).Text = IniB.Ix_offset(i)
            offset_yT(i).Text = IniB.Iy_offset(i)
            printerT(i).Text = IniB.Spr_name_ta(i)
            Call SetPaperSourceCombo(paperCO(i), IniB.Spr_name_ta(i), IniB.IpaperSou_ta(i))
            Call SetPaperSizeCombo(sizeCO(i), IniB.Spr_name_ta(i), IniB.SpaperSize_ta(i))
            directionCH(i).Checked = IniB.Bdirection_ta(i)
        Next

        ' All three boxes are cleared first so only flags that are True end up checked.
        t_zaiCH0.CheckState = CheckState.Unchecked
        t_zaiCH1.CheckState = CheckState.Unchecked
        t_zaiCH2.CheckState = CheckState.Unchecked
        If IniB.Bnai_auto = True Then t_zaiCH0.CheckState = CheckState.Checked
        If IniB.Bton_auto = True Then t_zaiCH1.CheckState = CheckState.Checked
        If IniB.Bgai_auto = True Then t_zaiCH2.CheckState = CheckState.Checked
        For i As Integer = 0 To 4
            ' The boxes are found by name inside GB1, e.g. i = 2 reads t_outT2 and t_sizeCH2;
            ' renaming one in the designer makes DirectCast yield Nothing and the property access
            ' throw.
            DirectCast(GB1.Controls("t_outT" + i.ToString), TextBox).Text = IniB.Sout_dir(i)
            If IniB.Bsize_auto(i) = True Then DirectCast(GB1.Controls("t_sizeCH" + i.ToString), CheckBox).CheckState = CheckState.Checked Else _
            DirectCast(GB1.Controls("t_sizeCH" + i.ToString), CheckBox).CheckState = CheckState.Unchecked
        Next
        '===========================================
        '------------------参照社名---------------
        For i As Integer = 0 To 7
            ' Eight boxes t_noT0 to t_noT7 are looked up by name in GB2.
            DirectCast(GB2.Controls("t_noT" + i.ToString), TextBox).Text = IniB.Syakuseki(i)
        Next
        '----------------タイトル表示-------------
        If IniB.Itai_flug = 0 Then IniB.Itai_flug = 3

        ' Itai_flug is one-based, so 3 checks taidrRB2; a zero flag is replaced by 3 in IniB
        ' itself just above, and a value above 6 checks nothing.
        For i As Integer = 0 To 5
            If IniB.Itai_flug = i + 1 Then DirectCast(GB3.Controls("taidrRB" + i.ToString), RadioButton).Checked = True
        Next i

		If IniB.Btai_auto Then
			tai_autoCH.CheckState = CheckState.Checked
		Else
			tai_autoCH.CheckState = CheckState.Unchecked
		End If
		'----------------後処理-------------
		Select Case IniB.IparTyan_flug
            ' Any other IparTyan_flug value leaves both option buttons as designed.
            Case 1
                parTyanOP0.Checked = True
            Case 2
                parTyanOP1.Checked = True
        End Select
        '----------------------------------------------------------------
        If IniB.Ball_suu_print Then
            tai_all_printCH.CheckState = CheckState.Checked
        Else
            tai_all_printCH.CheckState = CheckState.Unchecked
        End If
        '----------------------------------------------------------------
        tai_hospPriCB.Checked = IniB.Btai_hosp_print
        '----------------------------------------------------------------
        Select Case IniB.Itai_blank
            ' Itai_blank values outside 1 to 4 leave the four options as designed.
            Case 1
                spaceRB.Checked = True
            Case 2
                imageRB.Checked = True
            Case 3
                commentRB.Checked = True
            Case 4
                qrRB.Checked = True
        End Select
        ' Len of a Nothing string is 0, so an unset Simg_blank also shows as empty.
        If Len(IniB.Simg_blank) > 0 Then
            commentT.Text = IniB.Simg_blank
        Else
            commentT.Text = ""
        End If
    End Sub

	'----------------------------------------------------------------
	'      対処剤関連の消去
	'----------------------------------------------------------------
	Private Sub TAISET_ControleClear()
		Dim i As Integer
		' Removes the run-time copies from GB2 before dropping the arrays so a repeated load
		' leaves no stale controls on screen; naiL's bound is used for gaiL and tonL because
		' TAISET_ControleLoad sizes the three together.
		If Not naiL Is Nothing Then
			For i = UBound(naiL) To 0 Step -1
				GB2.Controls.Remove(naiL(i))
				GB2.Controls.Remove(gaiL(i))
				GB2.Controls.Remove(tonL(i))
			Next
		End If
		naiL = Nothing
		gaiL = Nothing
		tonL = Nothing
		' The templates stay on the form and are reset to opaque white.
		naiL0.BackColor = Color.FromArgb(255, 255, 255, 255)
		gaiL0.BackColor = Color.FromArgb(255, 255, 255, 255)
		tonL0.BackColor = Color.FromArgb(255, 255, 255, 255)

		' baiCO's bound is reused for the other six row arrays, which TAISET_ControleLoad sizes
		' the same.
		If Not baiCO Is Nothing Then
			For i = UBound(baiCO) To 0 Step -1
				GB2.Controls.Remove(baiCO(i))
				GB2.Controls.Remove(offset_xT(i))
				GB2.Controls.Remove(offset_yT(i))
                GB2.Controls.Remove(printerT(i))
                GB2.Controls.Remove(paperCO(i))
				GB2.Controls.Remove(sizeCO(i))
				GB2.Controls.Remove(directionCH(i))
			Next
		End If
		baiCO = Nothing
		offset_xT = Nothing
		offset_yT = Nothing
        printerT = Nothing
        paperCO = Nothing
		sizeCO = Nothing
		directionCH = Nothing

		' Templates are emptied; each copy gets its own items when the arrays are rebuilt.
		baiCO0.Items.Clear()
		baiCO0.Text = ""
		offset_xT0.Text = ""
		offset_yT0.Text = ""
        printerT0.Text = ""
        paperCO0.Items.Clear()
		sizeCO0.Items.Clear()
		directionCH0.Checked = False
	End Sub
	'----------------------------------------------------------------
	'      対処剤関連のロード
	'----------------------------------------------------------------
	Private Sub TAISET_ControleLoad()
		Dim i As Integer
		' Pixel gap between neighbouring copies.
		Dim width As Integer : width = 1  'コントロール間隔は１
		' Layout is suspended while the copies are added; ResumeLayout(False) at the end skips an
		' immediate layout pass.
		Me.SuspendLayout()
		Call TAISET_ControleClear()
		'  放射線関連のセット
		ReDim naiL(5)
		ReDim gaiL(5)
		ReDim tonL(5)
		Dim j As Integer
		' Swatches run left to right with a step of template width plus 1; with a 20-pixel
		' template, copy 3 sits 63 pixels right of naiL0.
		j = naiL0.Width + width
		For i = 0 To 5
			Dim intBufLeft As Integer = j * i
			'内ラベル
			naiL(i) = New System.Windows.Forms.Label
			Call CtlCopyArrayLbl(naiL0, naiL(i), naiL0.Left + intBufLeft, naiL0.Top)
			' Handlers are attached here because the copies do not exist at design time; each
			' handler uses GetIndex against its array to find which copy fired.
			AddHandler naiL(i).DoubleClick, AddressOf Me.naiL_DoubleClick
			GB2.Controls.Add(naiL(i))
			'外ラベル
			gaiL(i) = New System.Windows.Forms.Label
			Call CtlCopyArrayLbl(gaiL0, gaiL(i), gaiL0.Left + intBufLeft, gaiL0.Top)
			AddHandler gaiL(i).DoubleClick, AddressOf Me.gaiL_DoubleClick
			GB2.Controls.Add(gaiL(i))
			'連動ラベル
			tonL(i) = New System.Windows.Forms.Label
			Call CtlCopyArrayLbl(tonL0, tonL(i), tonL0.Left + intBufLeft, tonL0.Top)
			AddHandler tonL(i).DoubleClick, AddressOf Me.tonL_DoubleClick
			GB2.Controls.Add(tonL(i))
		Next
		' Copy 0 occupies the template's own position, so it is raised above the template.
		naiL(0).BringToFront()
		gaiL(0).BringToFront()
		tonL(0).BringToFront()
		'  コンボボックス
		ReDim baiCO(4)
		ReDim offset_xT(4)
		ReDim offset_yT(4)
        ReDim printerT(4)
        ReDim paperCO(4)
        ReDim sizeCO(4)
        ReDim directionCH(4)
		' Rows stack downward with a step of baiCO0 height plus 1; with a 21-pixel combo, row 4
		' sits 88 pixels below the template.
		j = baiCO0.Height + width
		For i = 0 To 4
			Dim intBufTop As Integer
			intBufTop = j * i
			'   位置合わせ用拡大率
			baiCO(i) = New ComboBox
			Call CtlCopyArrayCmb(baiCO0, baiCO(i), baiCO0.Left, baiCO0.Top + intBufTop)
			AddHandler baiCO(i).TextChanged, AddressOf Me.baiCO_TextChanged
			GB2.Controls.Add(baiCO(i))
			baiCO(i).BeginUpdate()
			' Scale choices run from 100 down to 20 in steps of 1, giving 81 items per combo.
			For k As Integer = 100 To 20 Step -1
				baiCO(i).Items.Add(CStr(k))
			Next k
			baiCO(i).EndUpdate()
			'   開始位置X軸
			offset_xT(i) = New TextBox
			Call CtlCopyArrayTxt(offset_xT0, offset_xT(i), offset_xT0.Left, offset_xT0.Top + intBufTop)
			AddHandler offset_xT(i).TextChanged, AddressOf Me.offset_xT_TextChanged
			GB2.Controls.Add(offset_xT(i))
			'   開始位置Y軸
			offset_yT(i) = New TextBox
			Call CtlCopyArrayTxt(offset_yT0, offset_yT(i), offset_yT0.Left, offset_yT0.Top + intBufTop)
			AddHandler offset_yT(i).TextChanged, AddressOf Me.offset_yT_TextChanged
			GB2.Controls.Add(offset_yT(i))
            '   プリンタ名
            printerT(i) = New TextBox
            Call CtlCopyArrayTxt(printerT0, printerT(i), printerT0.Left, printerT0.Top + intBufTop)
            AddHandler printerT(i).DoubleClick, AddressOf Me.printerT_DoubleClick
            GB2.Controls.Add(printerT(i))
			'   プリンタ用紙
            paperCO(i) = New ComboBox
            Call CtlCopyArrayCmb(paperCO0, paperCO(i), paperCO0.Left, paperCO0.Top + intBufTop)
            GB2.Controls.Add(paperCO(i))
			'   プリンタ紙サイズ
            sizeCO(i) = New ComboBox
            Call CtlCopyArrayCmb(sizeCO0, sizeCO(i), sizeCO0.Left, sizeCO0.Top + intBufTop)
            GB2.Controls.Add(sizeCO(i))
			'   プリント方向
            directionCH(i) = New CheckBox
            Call CtlCopyArrayChc(directionCH0, directionCH(i), directionCH0.Left, directionCH0.Top + intBufTop)
            GB2.Controls.Add(directionCH(i))
            ' Below grade 4 the paper source, size and direction columns, headings and templates
            ' included, are hidden; the controls still exist, so T_DATA_SHOW and T_DATA_YOMI keep
            ' reading and writing them.
            If igrade < 4 Then
                PaperSourceL.Visible = False
                paperCO0.Visible = False
                paperCO(i).Visible = False
                sizeL.Visible = False
                sizeCO0.Visible = False
                sizeCO(i).Visible = False
                directionL.Visible = False
                directionCH0.Visible = False
                directionCH(i).Visible = False
            End If
		Next
		' As with the swatches, row 0 overlaps its templates and is raised above them.
		baiCO(0).BringToFront()
		offset_xT(0).BringToFront()
		offset_yT(0).BringToFront()
        printerT(0).BringToFront()
        paperCO(0).BringToFront()
        sizeCO(0).BringToFront()
        directionCH(0).BringToFront()
		Me.ResumeLayout(False)
	End Sub
	'----------------
	'   戻り処理用
	'----------------
	Private Sub T_DATA_YOMI()
		For i As Integer = 0 To 5
			' Reverse of T_DATA_SHOW: each swatch colour goes back as an OLE integer.
			IniB.Lcolor_nai(i) = System.Drawing.ColorTranslator.ToOle(naiL(i).BackColor)
			IniB.Lcolor_gai(i) = System.Drawing.ColorTranslator.ToOle(gaiL(i).BackColor)
			IniB.Lcolor_ton(i) = System.Drawing.ColorTranslator.ToOle(tonL(i).BackColor)
		Next i
		IniB.Simg_nai = Trim(naiT.Text)
		IniB.Simg_gai = Trim(gaiT.Text)
		IniB.Simg_ton = Trim(tonT.Text)
		For i As Integer = 0 To 4
			IniB.Ibairitu(i) = baiCO(i).Text
			IniB.Ix_offset(i) = offset_xT(i).Text
			IniB.Iy_offset(i) = offset_yT(i).Text
            IniB.Spr_name_ta(i) = printerT(i).Text
            ' ComboID is given the paper combo and its shown text to get the stored source value,
            ' while the size is kept as trimmed text.
            IniB.IpaperSou_ta(i) = ComboID(paperCO(i), paperCO(i).Text)
            IniB.SpaperSize_ta(i) = Trim(sizeCO(i).Text)
            IniB.Bdirection_ta(i) = directionCH(i).Checked
		Next
		'----------------
		If t_zaiCH0.CheckState = CheckState.Checked Then
			IniB.Bnai_auto = True
		Else
			IniB.Bnai_auto = False
		End If
		If t_zaiCH1.CheckState = CheckState.Checked Then
			IniB.Bton_auto = True
		Else
			IniB.Bton_auto = False
		End If
		If t_zaiCH2.CheckState = CheckState.Checked Then
			IniB.Bgai_auto = True
		Else
			IniB.Bgai_auto = False
		End If
		'----------------フォルダー-------------
		For i As Integer = 0 To 4
			' Folder paths are trimmed before storing; the boxes are found by name as in
			' T_DATA_SHOW.
			IniB.Sout_dir(i) = Trim(DirectCast(GB1.Controls("t_outT" + i.ToString), TextBox).Text)
            If DirectCast(GB1.Controls("t_sizeCH" + i.ToString), CheckBox).CheckState = CheckState.Checked Then
                IniB.Bsize_auto(i) = True
            Else
                IniB.Bsize_auto(i) = False
            End If
		Next
		'----------------参照社名-------------
		For i As Integer = 0 To 7
			' Names are trimmed, so a box holding only spaces stores an empty string.
			IniB.Syakuseki(i) = Trim(DirectCast(GB2.Controls("t_noT" + i.ToString), TextBox).Text)
		Next
		'----------------タイトル-------------
		For i As Integer = 0 To 5
            ' If no title option is checked, Itai_flug keeps its previous value.
            If DirectCast(GB3.Controls("taidrRB" + i.ToString), RadioButton).Checked Then IniB.Itai_flug = i + 1
		Next
		If tai_autoCH.CheckState = CheckState.Checked Then
			IniB.Btai_auto = True
		Else
			IniB.Btai_auto = False
		End If
		'----------------後処理-------------
		If parTyanOP0.Checked Then
			' Neither option checked leaves IparTyan_flug as it was loaded.
			IniB.IparTyan_flug = 1
		ElseIf parTyanOP1.Checked Then
			IniB.IparTyan_flug = 2
		End If
		'----------------------------------------------------------------
		If tai_all_printCH.CheckState = CheckState.Checked Then
			IniB.Ball_suu_print = True
		Else
			IniB.Ball_suu_print = False
		End If
		'----------------------------------------------------------------
		IniB.Btai_hosp_print = tai_hospPriCB.Checked
		'----------------------------------------------------------------
		If spaceRB.Checked = True Then
			' When none of the four blank options is checked, Itai_blank keeps its previous value.
			IniB.Itai_blank = 1
		ElseIf imageRB.Checked = True Then
			IniB.Itai_blank = 2
		ElseIf commentRB.Checked = True Then
			IniB.Itai_blank = 3
        ElseIf qrRB.Checked = True Then
            IniB.Itai_blank = 4
		End If
		' A comment of only spaces is stored as an empty string.
		If Len(Trim(commentT.Text)) > 0 Then
			IniB.Simg_blank = Trim(commentT.Text)
		Else
			IniB.Simg_blank = ""
		End If
	End Sub
	''' <summary>
	''' Runs every time the form gains focus, not only on first show; the guide call happens only
	''' while IformShow equals 44.
	''' </summary>
	Private Sub DX_taisetF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
		If IformShow = 44 Then
            Call GuideIndicateGu("InMaTa_1", 1)
		End If
	End Sub
	Private Sub DX_taisetF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim mt As System.Threading.Mutex
        Dim intRet As Short = 0
		' The handler covers the whole method: Retry in ERR_PUT repeats the failing statement,
		' Ignore resumes at the next one.
		On Error GoTo ERR_PUT
		' The mutex is named after the product, so every running instance shares it; WaitOne(0,
		' False) returns at once.
		mt = New System.Threading.Mutex(False, System.Windows.Forms.Application.ProductName)
		'二重起動のチェック
		If Not mt.WaitOne(0, False) Then
			MsgBox("二重起動はできません。")
            Call FormZolder()
			System.Windows.Forms.Application.Exit()
			mt.Close()
			Exit Sub
		End If
		mt.Close()

		Dim pc As System.Windows.Forms.Form = Me : Call Frm_Center(pc)
		' The control arrays must exist before T_DATA_SHOW writes into them.
		Call TAISET_ControleLoad()
        activ_prL.Text = SetGetPrinterList(printer_drLI)
        'デフォルトファイル ******************************************************************************

		If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\Initial\DX_tai.dat") = False Then
			INI_TAI_RESET()
			'設定を保存します。
			INI_TAI_WRITE()
		Else
			INI_TAI_READ()
		End If
		'**************************************************************************************************
		'   設定保存ファイルを読み込み、ディスプレイへ値を表示します。
		Call T_DATA_SHOW()
        ' The five printer boxes are set to opaque white after the stored values are shown.
        For i As Integer = 0 To 4
            printerT(i).BackColor = Color.FromArgb(255, 255, 255, 255)
        Next
		' Grade gating for the sixth title option and the QR blank option, matching the columns
		' hidden in TAISET_ControleLoad.
		If igrade < 4 Then
			taidrRB5.Visible = False
            qrRB.Visible = False
		Else
			taidrRB5.Visible = True
			qrRB.Visible = True
		End If
		' Called with False here and with True in FormClosing, so the two calls pair over the
		' form's lifetime.
		Call FormEnabledGuide("DX_taisetF", False)
		Exit Sub
		'エラー処理
ERR_PUT:
		' The chosen button decides recovery: Abort closes the form, Retry reruns the failing
		' line, Ignore skips it.
		intRet = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
		Select Case intRet
			Case MsgBoxResult.Abort '異常終了
				System.Windows.Forms.Cursor.Current = Cursors.Default
				Me.Close()
				Exit Sub
			Case MsgBoxResult.Retry '再実行ボタン
				Resume
			Case MsgBoxResult.Ignore '無視して続行
				Resume Next
		End Select
	End Sub

    ''' <summary>
    ''' Runs on every close, including the one made by the OK button.
    ''' </summary>
    Private Sub DX_taisetF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '******************************************************************
        Call FormEnabledGuide("DX_taisetF", True)
        Call GuideRelationBackGu("Useful", "InitialMaintenance", "")
    End Sub

    ''' <summary>
    ''' Shared by the five folder boxes; the box is emptied first, so Cancel or an error leaves it
    ''' blank, and ERR_PUT does nothing but end the handler.
    ''' </summary>
    Private Sub t_outT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            t_outT0.DoubleClick, t_outT1.DoubleClick, t_outT2.DoubleClick, t_outT3.DoubleClick, t_outT4.DoubleClick
        Dim myTe As System.Windows.Forms.TextBox = sender
        '-------------------------------------------------
        On Error GoTo ERR_PUT
        myTe.Text = ""
        t_outFBD.Description = "連動用ファイルの存在するフォルダ"
        t_outFBD.RootFolder = System.Environment.SpecialFolder.MyComputer
        ' The dialog opens with sRoot highlighted.
        t_outFBD.SelectedPath = sRoot     'ハイライト指定
		If t_outFBD.ShowDialog() = Windows.Forms.DialogResult.OK Then
			myTe.Text = t_outFBD.SelectedPath
		End If
		Exit Sub
ERR_PUT:
	End Sub

    Private Sub t_outT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_outT0.Enter, t_outT1.Enter, t_outT2.Enter, t_outT3.Enter, t_outT4.Enter
        Dim myTe As System.Windows.Forms.TextBox = DirectCast(sender, System.Windows.Forms.TextBox)
        '-------------------------------------------------
        Call SelCtlTe(myTe)
    End Sub
    ''' <summary>
    ''' Order matters: T_DATA_YOMI must copy the controls into IniB before INI_TAI_WRITE saves them,
    ''' and the form closes only after the write.
    ''' </summary>
    Private Sub t_owariC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_owariC.Click
        Dim h As Short = 0
        On Error GoTo ERR_PUT
        Call T_DATA_YOMI()
        'ファイルへＩ　Ｏ
        Call INI_TAI_WRITE()
        If Me Is Nothing Then
        Else
            Me.Close()
        End If
        Exit Sub
        'エラー処理
ERR_PUT:
        ' Same Abort, Retry and Ignore recovery as in the Load handler.
        h = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case h
            Case MsgBoxResult.Abort '異常終了
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Me.Close()
                Exit Sub
            Case MsgBoxResult.Retry '再実行ボタン
                Resume
            Case MsgBoxResult.Ignore '無視して続行
                Resume Next
        End Select
    End Sub
    ''' <summary>
    ''' Attached in TAISET_ControleLoad; the index from GetIndex picks which swatch gets the colour,
    ''' and Cancel leaves it unchanged.
    ''' </summary>
    Private Sub naiL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim idx As Integer
        '------------------------------------------------
        idx = GetIndex(sender, naiL)
        If t_taiCD.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        naiL(idx).BackColor = t_taiCD.Color
    End Sub
    ''' <summary>
    ''' Same flow as naiL_DoubleClick, applied to the gaiL swatches.
    ''' </summary>
    Private Sub gaiL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim idx As Integer
        '---------------------------------------------
        idx = GetIndex(sender, gaiL)
        If t_taiCD.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        gaiL(idx).BackColor = t_taiCD.Color
    End Sub
    ''' <summary>
    ''' Same flow as naiL_DoubleClick, applied to the tonL swatches.
    ''' </summary>
    Private Sub tonL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim idx As Integer
        '--------------------------------------------
        idx = GetIndex(sender, tonL)
        If t_taiCD.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        tonL(idx).BackColor = t_taiCD.Color
    End Sub
    ''' <summary>
    ''' The box is cleared before the dialog opens, so Cancel or an error leaves naiT empty; the
    ''' path reaches IniB only through T_DATA_YOMI.
    ''' </summary>
    Private Sub naiT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles naiT.DoubleClick
        On Error GoTo ERR_PUT
        naiT.Text = ""
        t_imgOFD.ShowReadOnly = False
        t_imgOFD.Filter = "画像 ファイル (*.bmp;*.jpg)|*.bmp;*.jpg|すべてのファイル (*.*)|*.*"
        t_imgOFD.FilterIndex = 1
        ' The dialog opens on the C drive, filtered to bmp and jpg files first.
        t_imgOFD.InitialDirectory = "c:"
        If t_imgOFD.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        naiT.Text = t_imgOFD.FileName
        Exit Sub
ERR_PUT:
    End Sub

    ''' <summary>
    ''' Same flow as naiT_DoubleClick for gaiT.
    ''' </summary>
    Private Sub gaiT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gaiT.DoubleClick
        On Error GoTo ERR_PUT
        gaiT.Text = ""
        t_imgOFD.ShowReadOnly = False
        t_imgOFD.Filter = "画像 ファイル (*.bmp;*.jpg)|*.bmp;*.jpg|すべてのファイル (*.*)|*.*"
        t_imgOFD.FilterIndex = 1
        t_imgOFD.InitialDirectory = "c:"
        If t_imgOFD.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        gaiT.Text = t_imgOFD.FileName
        Exit Sub
ERR_PUT:
    End Sub
    ''' <summary>
    ''' Same flow as naiT_DoubleClick, except that the chosen path is also copied into IniB at once.
    ''' </summary>
    Private Sub tonT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tonT.DoubleClick
        On Error GoTo ERR_PUT
        tonT.Text = ""
        t_imgOFD.ShowReadOnly = False
        t_imgOFD.Filter = "画像 ファイル (*.bmp;*.jpg)|*.bmp;*.jpg|すべてのファイル (*.*)|*.*"
        t_imgOFD.FilterIndex = 1
        t_imgOFD.InitialDirectory = "c:"
        If t_imgOFD.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Return
        End If
        tonT.Text = t_imgOFD.FileName
        'INI共用部に追加しました。2009/08/05
        IniB.Simg_ton = Trim(tonT.Text)
        Exit Sub
ERR_PUT:
    End Sub
End Class
