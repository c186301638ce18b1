' Implements an options dialog over settings held in shared variables. On load it blocks a second
' running instance, fills the font and printer lists, reads the settings file (or creates it with
' defaults) and copies the variables into the controls. On closing it validates the entries,
' switches the main form's timer, reads the controls back into the variables and writes the file.
' TaToINI_DATA_SHOW must run after the file is read, and TaToINI_DATA_YOMI before it is written.
' Printer text boxes use a pale green back color as a marker: double-clicking a box marks it, and
' the next pick in the printer list fills it.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Threading
Imports System.ComponentModel



Partial Class TT_initialF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load handler; the order is instance check, layout and lists, then settings file, then
    ''' copying the settings into the controls, so the controls never show values from before the
    ''' file is processed.
    ''' </summary>
    Private Sub TT_initialF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any runtime error from here on jumps to Load_error, where the error number decides
        ' between silent exit, skipping the failing line, or asking the user.
        On Error GoTo Load_error

        '二重起動禁止#******************************************************************************
        Dim Iapp As New System.Threading.Mutex(False, System.Windows.Forms.Application.ProductName)
        ' WaitOne with a zero timeout tests the mutex named after the product without blocking;
        ' False means another holder has it, so this instance warns and quits.
        If Iapp.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            GuideB7.FormZolder()
            Iapp.Close()
            ' Exit Sub after Application.Exit stops the rest of Load from filling a form that is
            ' being shut down.
            Application.Exit()
            Exit Sub
        End If
        Iapp.Close()
        '******************************************************************************二重起動禁止#


        'フォームの中央表示
        Usefle.Frm_Center(Me)

        'フォント一覧表示
        Usefle.SetFontList(fontLI, False)
        '存在するプリンタを取得して一覧に表示する
        activ_prL.Text = Usefle.SetGetPrinterList(printer_drLI)

        'TaTo.ini ファイル処理********************************************************
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\" & "Initial" & "\" & "TTInit.dat") = True Then
            ' When the settings file exists its values are loaded into the shared variables.
            IniB.INI_TaTo_READ()

        Else
            ' Without the file, defaults are set and written at once, so the next start takes the
            ' read branch.
            IniB.INI_TaTo_RESET()
            IniB.INI_TaTo_WRITE()
        End If
        ' Runs after either branch, so the controls show the loaded values or the fresh defaults.
        Call TaToINI_DATA_SHOW()
        '**************************************************************iniファイル処理
        Exit Sub
' Error handler for Load; the checks below are taken in order, so errors 62 and 340 never reach
' the message box.
Load_error:
        ' Error 62 ends Load quietly, leaving any later steps undone.
        If Err.Number = 62 Then
            Exit Sub
        End If
        If Err.Number = 340 Then
            ' Error 340 skips only the failing statement and carries on.
            Resume Next
        End If
        ' Any other error lets the user choose: Abort restores the cursor and ends the whole
        ' program, Retry runs the failing statement again, Ignore continues after it.
        Select Case MsgBox(Err.Number.ToString + " - " + ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
            Case MsgBoxResult.Abort
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub


    ''' <summary>
    ''' Copies every shared setting into its control; with On Error Resume Next, a failing
    ''' assignment skips only that one control and the rest still fill.
    ''' </summary>
    Private Sub TaToINI_DATA_SHOW()
        On Error Resume Next

        iryouT0.Text = C_tenmei
        iryouT1.Text = C_addres
        iryouT2.Text = C_tel
        iryouT3.Text = C_position
        yakuzaisiT0.Text = Szaisi_name(0)
        yakuzaisiT1.Text = Szaisi_name(1)
        yakuzaisiT2.Text = Szaisi_name(2)
        yakuzaisiT3.Text = Szaisi_name(3)
        yakuzaisiT4.Text = Szaisi_name(4)


        dr_pic_dirT.Text = Spic_dir
        ' An Izyouhou value other than 1 or 2 leaves both option buttons as they were.
        Select Case Izyouhou
            Case 1
                zyouhouOP0.Checked = True
            Case 2
                zyouhouOP1.Checked = True
        End Select

        If Bzyou_youhou = True Then
            youhouCH.CheckState = CheckState.Checked
        Else
            youhouCH.CheckState = CheckState.Unchecked
        End If

        If Bpicture = True Then
            pictureCH.CheckState = CheckState.Checked
        Else
            pictureCH.CheckState = CheckState.Unchecked
        End If

        If Bzyou_color = True Then
            color_zyouCH.CheckState = CheckState.Checked
        Else
            color_zyouCH.CheckState = CheckState.Unchecked
        End If


        ' Format with an empty format string gives the value's general text form, for example 12.5
        ' becomes "12.5".
        zyouT0.Text = Format(SIimg_iti(0), "")
        zyouT1.Text = Format(SIimg_iti(1), "")
        zyouT2.Text = Format(SIimg_iti(2), "")
        zyouT3.Text = Format(SIimg_iti(3), "")
        zyouT4.Text = Format(SIimg_iti(4), "")
        zyouT5.Text = Format(SIimg_iti(5), "")

        tack_setT0.Text = Format(I_men_yoko, "")
        tack_setT1.Text = Format(I_men_tate, "")
        tack_setT2.Text = Format(SI_offset_x, "")
        tack_setT3.Text = Format(SI_offset_y, "")
        tack_setT4.Text = Format(SI_men_width, "")
        tack_setT5.Text = Format(SI_men_height, "")
        tack_setT6.Text = Format(SI_text_width, "")
        tack_setT7.Text = Format(I_fontsize, "")

        If Btack_color = True Then
            color_tackCH.CheckState = CheckState.Checked
        Else
            color_tackCH.CheckState = CheckState.Unchecked
        End If

        If Btack_kounou = True Then
            kounou_tackCH.CheckState = CheckState.Checked
        Else
            kounou_tackCH.CheckState = CheckState.Unchecked
        End If

        If Btack_picture = True Then
            pic_tackCH.CheckState = CheckState.Checked
        Else
            pic_tackCH.CheckState = CheckState.Unchecked
        End If

        If Btack_comment = True Then
            comment_tackCH.CheckState = CheckState.Checked
        Else
            comment_tackCH.CheckState = CheckState.Unchecked
        End If

        If Bauto_yaku = True Then
            au_zyouCH.CheckState = CheckState.Checked
        Else
            au_zyouCH.CheckState = CheckState.Unchecked
        End If

        If Bauto_note = True Then
            au_noteCH.CheckState = CheckState.Checked
        Else
            au_noteCH.CheckState = CheckState.Unchecked
        End If

        If Bauto_pri_tai = True Then
            au_print_taiCH.CheckState = CheckState.Checked
        Else
            au_print_taiCH.CheckState = CheckState.Unchecked
        End If

        If Bauto_out_tai = True Then
            au_out_taiCH.CheckState = CheckState.Checked
        Else
            au_out_taiCH.CheckState = CheckState.Unchecked
        End If


        ' The three printer boxes map to Spr_name slots 0, 1 and 5, and the four font boxes to
        ' Spr_font slots 0, 1, 5 and 6; other slots are not touched by this form.
        printerT0.Text = Spr_name(0)
        printerT1.Text = Spr_name(1)
        printerT2.Text = Spr_name(5)
        fontT0.Text = Spr_font(0)
        fontT1.Text = Spr_font(1)
        fontT2.Text = Spr_font(5)
        fontT3.Text = Spr_font(6)

        ' Each paper source combo gets the printer name of its slot together with that slot's
        ' saved paper source value.
        SetPaperSourceCombo(PaperSourceCO0, Spr_name(0), Ipr_PaperSource(0))
        SetPaperSourceCombo(PaperSourceCO1, Spr_name(1), Ipr_PaperSource(1))
        SetPaperSourceCombo(PaperSourceCO2, Spr_name(5), Ipr_PaperSource(5))


        connectFolderT.Text = SconnectName
        auto_readCH.Checked = BconnectAuto
        fileKillCH.Checked = BconnectDelete
        fileOutCH.Checked = BconnectOut
        fileOutT.Text = SconnectOutFolder

        ' Each code is shown only for the values tested; any other value leaves its radio buttons
        ' unchanged. SHconnectCode uses 1 and 3.
        If SHconnectData = 1 Then
            connectManualRB.Checked = True
        ElseIf SHconnectData = 2 Then
            connectRenRB.Checked = True
        End If
        If SHconnectDivide = 1 Then
            connectKcsvRB.Checked = True
        ElseIf SHconnectDivide = 2 Then
            connectKtabRB.Checked = True
        End If
        If SHconnectYouhou = 1 Then
            connectYRB.Checked = True
        ElseIf SHconnectYouhou = 2 Then
            connectYrenRB.Checked = True
        End If
        If SHconnectCode = 1 Then
            connectDreseRB.Checked = True
        ElseIf SHconnectCode = 3 Then
            connectDyjRB.Checked = True
        End If

        connCuSikiT.Text = SconnectCuSign
        ' The position values are put into Text fields; TaToINI_DATA_YOMI reads them back with
        ' Val.
        connCuNameT.Text = SHconnectCuCodeIti

        connSyoSikiT.Text = SconnectSign(0)
        connZaiT.Text = SHconnectZaiIti
        connSuuT.Text = SHconnectSuuIti
        connTyouSikiT.Text = SconnectSign(1)
        connYouhouT.Text = SHconnectYouIti
        connYouCodeT.Text = SHconnectYouCodeIti
        connDrSikiT.Text = SconnectSign(2)
        connDrCodeT.Text = SHconnectDrCodeIti
        connDrRyouT.Text = SHconnectDrRyouIti
        connBunSikiT.Text = SconnectSign(3)
        connBunOkiT.Text = SHconnectBunOkiIti
        connBunAsaT.Text = SHconnectBunAsaIti
        connBunHiruT.Text = SHconnectBunHiruIti
        connBunYuuT.Text = SHconnectBunYuuIti
        connDrNeruT.Text = SHconnectBunNeruIti


    End Sub

    '----------------------------------------------------------------
    '画面の入力内容を設定値へ読み込む処理
    '----------------------------------------------------------------
    Private Sub TaToINI_DATA_YOMI()
        ' Reverse of TaToINI_DATA_SHOW. Text fields are trimmed, and raw text goes into the
        ' numeric-looking variables by implicit conversion; if a text can't be converted to its
        ' variable's type, Resume Next skips that statement and the earlier value stays.
        On Error Resume Next

        C_tenmei = Trim(iryouT0.Text)
        C_addres = Trim(iryouT1.Text)
        C_tel = Trim(iryouT2.Text)
        C_position = Trim(iryouT3.Text)
        Szaisi_name(0) = Trim(yakuzaisiT0.Text)
        Szaisi_name(1) = Trim(yakuzaisiT1.Text)
        Szaisi_name(2) = Trim(yakuzaisiT2.Text)
        Szaisi_name(3) = Trim(yakuzaisiT3.Text)
        Szaisi_name(4) = Trim(yakuzaisiT4.Text)

        Spic_dir = Trim(dr_pic_dirT.Text)
        ' If neither option is checked, Izyouhou keeps its previous value; the radio groups
        ' further down follow the same rule.
        If zyouhouOP0.Checked = True Then
            Izyouhou = 1
        ElseIf zyouhouOP1.Checked = True Then
            Izyouhou = 2
        End If

        If youhouCH.CheckState = CheckState.Checked Then
            Bzyou_youhou = True
        Else
            Bzyou_youhou = False
        End If

        If pictureCH.CheckState = CheckState.Checked Then
            Bpicture = True
        Else
            Bpicture = False
        End If

        If color_zyouCH.CheckState = CheckState.Checked Then
            Bzyou_color = True
        Else
            Bzyou_color = False
        End If

        SIimg_iti(0) = zyouT0.Text
        SIimg_iti(1) = zyouT1.Text
        SIimg_iti(2) = zyouT2.Text
        SIimg_iti(3) = zyouT3.Text
        SIimg_iti(4) = zyouT4.Text
        SIimg_iti(5) = zyouT5.Text

        I_men_yoko = tack_setT0.Text
        I_men_tate = tack_setT1.Text
        SI_offset_x = tack_setT2.Text
        SI_offset_y = tack_setT3.Text
        SI_men_width = tack_setT4.Text
        SI_men_height = tack_setT5.Text
        SI_text_width = tack_setT6.Text
        I_fontsize = tack_setT7.Text

        If color_tackCH.CheckState = CheckState.Checked Then
            Btack_color = True
        Else
            Btack_color = False
        End If

        If kounou_tackCH.CheckState = CheckState.Checked Then
            Btack_kounou = True
        Else
            Btack_kounou = False
        End If

        If pic_tackCH.CheckState = CheckState.Checked Then
            Btack_picture = True
        Else
            Btack_picture = False
        End If

        If comment_tackCH.CheckState = CheckState.Checked Then
            Btack_comment = True
        Else
            Btack_comment = False
        End If

        If au_zyouCH.CheckState = CheckState.Checked Then
            Bauto_yaku = True
        Else
            Bauto_yaku = False
        End If

        If au_noteCH.CheckState = CheckState.Checked Then
            Bauto_note = True
        Else
            Bauto_note = False
        End If

        If au_print_taiCH.CheckState = CheckState.Checked Then
            Bauto_pri_tai = True
        Else
            Bauto_pri_tai = False
        End If

        If au_out_taiCH.CheckState = CheckState.Checked Then
            Bauto_out_tai = True
        Else
            Bauto_out_tai = False
        End If


        Spr_name(0) = Trim(printerT0.Text)
        Spr_name(1) = Trim(printerT1.Text)
        Spr_name(5) = Trim(printerT2.Text)

        Spr_font(0) = Trim(fontT0.Text)
        Spr_font(1) = Trim(fontT1.Text)
        Spr_font(5) = Trim(fontT2.Text)
        Spr_font(6) = Trim(fontT3.Text)

        ' The chosen paper source texts are captured first, because the three combos are refilled
        ' next for the printer names just read, which may have changed; ComboID then maps each
        ' captured text against the refilled list.
        Dim Sps() As String = {PaperSourceCO0.Text, PaperSourceCO1.Text, PaperSourceCO2.Text}
        SetPaperSourceCombo(PaperSourceCO0, Spr_name(0), Ipr_PaperSource(0))
        SetPaperSourceCombo(PaperSourceCO1, Spr_name(1), Ipr_PaperSource(1))
        SetPaperSourceCombo(PaperSourceCO2, Spr_name(5), Ipr_PaperSource(5))
        Ipr_PaperSource(0) = ComboID(PaperSourceCO0, Sps(0))
        Ipr_PaperSource(1) = ComboID(PaperSourceCO1, Sps(1))
        Ipr_PaperSource(5) = ComboID(PaperSourceCO2, Sps(2))

        SconnectName = connectFolderT.Text
        BconnectAuto = auto_readCH.Checked
        BconnectDelete = fileKillCH.Checked
        BconnectOut = fileOutCH.Checked
        SconnectOutFolder = fileOutT.Text

        If connectManualRB.Checked = True Then
            SHconnectData = 1
        ElseIf connectRenRB.Checked = True Then
            SHconnectData = 2
        End If
        If connectKcsvRB.Checked = True Then
            SHconnectDivide = 1
        ElseIf connectKtabRB.Checked = True Then
            SHconnectDivide = 2
        End If
        If connectYRB.Checked = True Then
            SHconnectYouhou = 1
        ElseIf connectYrenRB.Checked = True Then
            SHconnectYouhou = 2
        End If
        If connectDreseRB.Checked = True Then
            SHconnectCode = 1
        ElseIf connectDyjRB.Checked = True Then
            SHconnectCode = 3
        End If

        SconnectCuSign = connCuSikiT.Text
        ' Val reads only the leading number, so "12abc" gives 12 and an empty box gives 0.
        SHconnectCuCodeIti = Val(connCuNameT.Text)

        SconnectSign(0) = connSyoSikiT.Text
        SHconnectZaiIti = Val(connZaiT.Text)
        SHconnectSuuIti = Val(connSuuT.Text)
        SconnectSign(1) = connTyouSikiT.Text
        SHconnectYouIti = Val(connYouhouT.Text)
        SHconnectYouCodeIti = Val(connYouCodeT.Text)
        SconnectSign(2) = connDrSikiT.Text
        SHconnectDrCodeIti = Val(connDrCodeT.Text)
        SHconnectDrRyouIti = Val(connDrRyouT.Text)
        SconnectSign(3) = connBunSikiT.Text
        SHconnectBunOkiIti = Val(connBunOkiT.Text)
        SHconnectBunAsaIti = Val(connBunAsaT.Text)
        SHconnectBunHiruIti = Val(connBunHiruT.Text)
        SHconnectBunYuuIti = Val(connBunYuuT.Text)
        SHconnectBunNeruIti = Val(connDrNeruT.Text)

    End Sub

    ''' <summary>
    ''' Closing is where the settings are checked and saved; setting e.Cancel keeps the dialog open
    ''' with its edits still in place.
    ''' </summary>
    Private Sub TT_initialF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' Automatic reading needs an input file; if the folder box is empty, the check box is
        ' cleared and closing is cancelled, so the next close attempt passes this check.
        If auto_readCH.CheckState = CheckState.Checked And connectFolderT.Text = "" Then
            MsgBox("「自動外部入力」となっておりますが、「外部入力ファイル」が設定されておりません。")
            auto_readCH.CheckState = CheckState.Unchecked
            e.Cancel = True
            Exit Sub
        End If

        ' Checks that the label grid fits within 211 horizontally and 297 vertically: offset +
        ' size × count. Example: offset 10, width 50, 4 across gives 210 and passes; 5 across
        ' gives 260 and asks the user. Blank fields count as 0.
        If (Val(tack_setT2.Text) + Val(tack_setT4.Text) * Val(tack_setT0.Text)) > 211 Or (Val(tack_setT3.Text) + Val(tack_setT5.Text) * Val(tack_setT1.Text)) > 297 Then
            Select Case MsgBox("タック紙の印刷が、用紙サイズを超える可能性があります。このまま続けますか?", MsgBoxStyle.YesNo)
                Case MsgBoxResult.No
                    e.Cancel = True
                    Exit Sub
            End Select
        End If




        If BconnectAuto = True Then
            ' A missing usage data file only produces a message; the timer is still enabled.
            If ReadRenYouhou() = False Then MsgBox("自動入力連動用の用法データファイル、RendouYou.dat　が見つかりません。")
            mainF.TaToTimerB.Enabled = True
        Else
            mainF.TaToTimerB.Enabled = False
        End If

        ' The form is read into the settings only here, after the checks and timer switch above,
        ' so the timer switch uses the values loaded or saved last, not this session's edits; the
        ' settings file is then written.
        Call TaToINI_DATA_YOMI()
        ' Writes the variables just read from the form, so the file holds this session's edits.
        IniB.INI_TaTo_WRITE()

    End Sub


    ''' <summary>
    ''' Searches the group box by name for printerT0 to printerT2; every box still marked green gets
    ''' the selected printer name and turns white again, so several marked boxes all receive the
    ''' same name.
    ''' </summary>
    Private Sub printer_drLI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printer_drLI.SelectedIndexChanged
        For Ik As Integer = 0 To 2
            If CType(GB3.Controls("printerT" & Ik.ToString), TextBox).BackColor = Color.FromArgb(255, 200, 255, 200) Then
                CType(GB3.Controls("printerT" & Ik.ToString), TextBox).Text = printer_drLI.Text
                CType(GB3.Controls("printerT" & Ik.ToString), TextBox).BackColor = Color.FromArgb(255, 255, 255, 255)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared double-click handler for the three printer boxes: the clicked box is emptied and
    ''' marked green, so the next pick in the printer list fills it.
    ''' </summary>
    Private Sub printerT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles printerT1.DoubleClick, printerT0.DoubleClick, printerT2.DoubleClick
        Dim c_name As TextBox 'event送信源のコントロール
        Dim cc_name As TextBox
        c_name = CType(sender, TextBox)
        '************************PRTテキストブロックコントロール************************
        With c_name
            cc_name = c_name
            cc_name.Text = ""
            If cc_name.Text = "" Then
                cc_name.BackColor = Color.FromArgb(255, 200, 255, 200)
            Else
                cc_name.BackColor = Color.FromArgb(255, 255, 255, 255)
            End If
        End With
        '************************PRTテキストブロックコントロール************************
    End Sub

    ''' <summary>
    ''' The OK button only closes the form; validation and saving happen in FormClosing, which may
    ''' cancel the close.
    ''' </summary>
    Private Sub set_okC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles set_okC.Click
        '****************************************************エラーチェック
        On Error GoTo ErrorDisp
        '****************************************************エラーチェック

        '******************************************************************************
        If Not Me Is Nothing Then
            ' Close raises FormClosing, and its checks decide whether the form actually closes.
            Me.Close()
        End If


        Exit Sub
' Error handler for the OK button, offering the same three choices as in Load.
ErrorDisp:
        Dim iChoice As Integer
        iChoice = CShort(MsgBox(Err.Number.ToString + " - " + ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        Select Case iChoice
            Case MsgBoxResult.Abort
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ' Abort also closes the form, which again runs the FormClosing checks and the
                ' save.
                Me.Close()

            Case MsgBoxResult.Retry
                ' Retry runs the statement that raised the error again.
                Resume             ' 処理を再開すべきコード行に
                '    制御を戻します。

            Case MsgBoxResult.Ignore
                ' Ignore continues with the statement after the one that failed.
                Resume Next       ' プロシージャ内で次に実行すべき
                '    コード行に制御を戻します。

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' The path is cleared before the dialog opens, so cancelling it leaves the picture folder
    ''' empty instead of keeping the old path.
    ''' </summary>
    Private Sub dr_pic_dirT_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dr_pic_dirT.DoubleClick
        dr_pic_dirT.Text = ""

        tatoFBD.ShowNewFolderButton = True
        tatoFBD.Description = "医薬品写真フォルダの選択"

        ' Only an OK result stores the chosen folder; the path goes to the settings when the form
        ' closes.
        If tatoFBD.ShowDialog() = DialogResult.OK Then
            dr_pic_dirT.Text = tatoFBD.SelectedPath
        End If


    End Sub
End Class
