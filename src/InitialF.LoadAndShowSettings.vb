' Lets the user view and edit the program's initial settings and saves them to an INI-style data
' file when the form is closed. On Load, the base combo and list are filled first, then the
' settings are read from Init.dat, or reset to defaults and written out if the file is missing.
' I_DATA_SHOW then copies the shared setting variables into the controls. The close button runs
' I_DATA_YOMI and then INI_I_WRITE before closing. Resize sets Bsize_flug, and the Paint that
' follows recenters the form once and clears the flag.
Partial Public Class InitialF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach handlers to these controls.
    ''' </summary>
    Public WithEvents baseCO As System.Windows.Forms.ComboBox
    Public WithEvents mayakuT As System.Windows.Forms.TextBox
    Public WithEvents winsizeCH As System.Windows.Forms.CheckBox
    Public WithEvents hyouCH As System.Windows.Forms.CheckBox
    Public WithEvents backup_dirT As System.Windows.Forms.TextBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label81 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents baseL3 As System.Windows.Forms.Label
    Public WithEvents baseL2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents setteiL0 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label80 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents settei_6 As System.Windows.Forms.Label
    Public WithEvents setteiL7 As System.Windows.Forms.Label
    Public WithEvents baseL0 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents seek_itiCH As System.Windows.Forms.CheckBox
    Public WithEvents rece_qrCH As System.Windows.Forms.CheckBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents netVerB As System.Windows.Forms.Button

    Private Sub baseCO_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles baseCO.Enter
        ' Runs whenever the combo gains focus, whether by Tab or by mouse.
        Usefle.SelCtlCo(baseCO)
    End Sub

    Private Sub InitialF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'ガイド処理 表示のみ
        If mainB.IformShow = 41 Then 'ガイドテスト
            GuideIndicateGu("InMaInMa", 1)
        End If
        'ガイド処理
    End Sub
    Private Sub InitialF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'fl:無視
        'ガイド処理
        FormEnabledGuide("InitialF", True)
        GuideRelationBackGu("Useful", "InitialMaintenance", "")
        'ガイド処理
    End Sub
    Private Sub Form_Initialize()
        With Me
            ' Raising the flag makes the next Paint recenter the form as well.
            Bsize_flug = True
            ' 画面の座標設定
            If Screen.PrimaryScreen.Bounds.Width < .Width Then
                .Left = 0
            Else
                ' Centers horizontally; for example, a 1920-pixel screen and an 800-pixel form
                ' give Left = (1920 - 800) / 2 = 560. A form wider than the screen is pinned to 0
                ' instead, so its left edge stays visible.
                .Left = (Screen.PrimaryScreen.Bounds.Width - .Width) / 2
            End If
            If Screen.PrimaryScreen.Bounds.Height < .Height Then
                .Top = 0
            Else
                .Top = (Screen.PrimaryScreen.Bounds.Height - .Height) / 2
            End If
        End With
    End Sub
    Private Sub InitialF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Ii As Integer
        Dim Cancel As Short '   キャンセルフラグ
        On Error GoTo ErrHand
        'フォームの移動
        Usefle.Frm_Center(Me)
        ' Both lists must be filled before I_DATA_SHOW runs, because it selects entries by
        ' matching against these items.
        Call SetTyouComboDaHy(baseCO, 1, 1, False, "", "")
        Call SetTyouListDaHy(ba_addLI, 5, 1, False, "", "")
        '初期設定が一つもない場合にだけ、すぐにinitalファイルを作ります
        If Not My.Computer.FileSystem.FileExists(mainB.SinfoDir + "\TaData\Initial\Init.dat") Then
            ' With no Init.dat, defaults are loaded and written at once, so the file exists after
            ' the first opening.
            Call IniB.INI_I_RESET(False)
            Call IniB.INI_I_WRITE()
        Else
            Call IniB.INI_I_READ(Ii)
        End If
        ' Runs after either branch, so the controls always reflect the settings just read or just
        ' reset.
        Call I_DATA_SHOW()
        ' The QR receipt option is offered only when Igrade is 4 or higher.
        If mainB.Igrade < 4 Then
            rece_qrCH.Visible = False
        Else
            rece_qrCH.Visible = True
        End If
        'ガイド処理
        FormEnabledGuide("InitialF", False)
        'ガイド処理

        Exit Sub
ErrHand:
        ' Error 340 is skipped silently; execution continues at the statement after the one that
        ' failed.
        If Err.Number = 340 Then
            Resume Next
        End If
        ' The user decides per error: Abort ends the whole program, Retry re-runs the failing
        ' statement, and Ignore continues after it.
        Cancel = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case Cancel
            Case MsgBoxResult.Abort
                Cursor.Current = System.Windows.Forms.Cursors.Default
                End
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
            Case Else
                'ないと思うけど
        End Select
    End Sub
    Private Sub InitialF_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' 描画コードのみを記述した場合はここに記述
        If Bsize_flug = True Then
            Bsize_flug = False
            With Me
                ' 画面の座標設定
                If Screen.PrimaryScreen.Bounds.Width < .Width Then
                    .Left = 0
                Else
                    .Left = (Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2
                End If
                If Screen.PrimaryScreen.Bounds.Height < .Height Then
                    .Top = 0
                Else
                    .Top = (Screen.PrimaryScreen.Bounds.Height - .Height) / 2
                End If
            End With
        End If
    End Sub
    Private Sub InitialF_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Bsize_flug = True
        ' Refresh forces an immediate Paint, which reads Bsize_flug and recenters the form.
        Me.Refresh()
        ' The database connection hint is shown once per raised B_db_error, because the flag is
        ' cleared right after.
        If B_db_error = True Then
            MsgBox("このメッセージボックスを閉じた後に表示される「設定」画面で、「データベースとの接続法」を変更してみて、再度立ち上げてください。" & vbCrLf &
            "Windowsの６４ビット版でもデータベースとの接続が３２ビットの場合もあります。" & vbCrLf & vbCrLf &
            "Windowsの６４ビット版で、「設定」画面の「データベースとの接続法」を変更してもエラーが発生する場合、下記アドレスより、「Microsoft Access データベース エンジン 2010 再頒布可能コンポーネント」(AccessDatabaseEngine_X64.exe)をダウンロードしてインストールしてください。" & vbCrLf & vbCrLf &
            "http://www.microsoft.com/ja-jp/download/details.aspx?id=13255" & vbCrLf & vbCrLf &
            "次のページも参考になると思います。" & vbCrLf & vbCrLf &
            "http://qlikview-training.ashisuto.co.jp/microsoft-access-odbc-oledb-driver/")
        End If
        B_db_error = False
    End Sub
    Private Sub kirokuOP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kirokuOP3.CheckedChanged, kirokuOP2.CheckedChanged, kirokuOP1.CheckedChanged, kirokuOP0.CheckedChanged
        'チェックされたときのみ応答
        Dim radio As System.Windows.Forms.RadioButton = CType(sender, System.Windows.Forms.RadioButton)

        If radio.Checked = True Then
            ' Tag must hold a value CInt can convert. Because I_DATA_SHOW sets Checked on these
            ' buttons, this handler also fires while settings are loaded and writes the same
            ' Ikiroku back.
            Ikiroku = CInt(radio.Tag)
        End If
    End Sub
    Private Sub mayakuT_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mayakuT.Enter
        Usefle.SelCtlTe(mayakuT)
    End Sub
    Private Sub nameT_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nameT.Enter
        Usefle.SelCtlTe(nameT)
    End Sub
    Private Sub set_closeC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles set_closeC.Click
        ' Runs I_DATA_YOMI and then INI_I_WRITE. Closing afterwards raises FormClosing, which
        ' restores the guide state.
        Call I_DATA_YOMI()
        Call INI_I_WRITE()
        If Me IsNot Nothing Then
            '開いていれば閉じる
            Me.Close() '終了
        End If
    End Sub
    Private Sub I_DATA_SHOW()
        Dim Ii As Integer
        Dim Ikoumoku1 As DictionaryEntry
        Dim Ikoumoku2 As DictionaryEntry
        With Me.baseCO
            For Ii = 0 To .Items.Count - 1
                ' Each combo item is a DictionaryEntry whose Key is shown and whose Value is
                ' compared with Sbase_code. If several match, the last one wins; if none match,
                ' the text is left as it was.
                Ikoumoku1 = .Items(Ii)
                If Format(Ikoumoku1.Value, "") = Sbase_code Then .Text = Ikoumoku1.Key
            Next Ii
        End With
        With Me.ba_addLI
            For Ii = 0 To .Items.Count - 1
                Ikoumoku2 = .Items(Ii)
                ' Each entry is cleared before the test, so selections left from an earlier call
                ' do not survive.
                .SetSelected(Ii, False)
                ' This is a substring test, not an exact match. For example, with Sbase_add "13",
                ' entries valued "1" and "3" are both selected.
                If InStr(Sbase_add, Format(Ikoumoku2.Value, "")) > 0 Then
                    .SetSelected(Ii, True)
                End If
            Next Ii
        End With

        mayakuT.Text = S_mayaku
        nameT.Text = S_yakuzai
        pharmacyT.Text = S_YakkyokuName

        If Bguide Then
            ' CheckState 1 is Checked and 0 is Unchecked; the same mapping is used for every check
            ' box below.
            guideCH.CheckState = 1
        Else
            guideCH.CheckState = 0
        End If
        If Bsort Then
            sortCH.CheckState = 1
        Else
            sortCH.CheckState = 0
        End If

        If Bmsgbox Then
            msgboxCH.CheckState = 1
        Else
            msgboxCH.CheckState = 0
        End If
        If Bmain_winsize Then
            winsizeCH.CheckState = 1
        Else
            winsizeCH.CheckState = 0
        End If
        If Binput_style Then
            hyouCH.CheckState = 1
        Else
            hyouCH.CheckState = 0
        End If
        If Bdoct_sort Then
            doc_sortCH.CheckState = 1
        Else
            doc_sortCH.CheckState = 0
        End If
        ' The font sizes and the later numeric settings are shown through the text boxes' implicit
        ' conversion to text.
        font_liT.Text = I_li_fontsize
        font_coT.Text = I_co_fontsize
        font_grT.Text = I_gr_fontsize
        If Bsyn_zyou Then
            syn_zyouCH.CheckState = 1
        Else
            syn_zyouCH.CheckState = 0
        End If
        If Bsyn_stock Then
            syn_stockCH.CheckState = 1
        Else
            syn_stockCH.CheckState = 0
        End If
        If Bitti_combo Then
            seek_itiCH.CheckState = 1
        Else
            seek_itiCH.CheckState = 0
        End If
        pic_dirT.Text = Spic_dir
        ' Ikiroku values 1 to 4 map to kirokuOP0 to kirokuOP3; any other value leaves every button
        ' as it was. Izyouhou, Ireceipt and I_db_connect below follow the same one-based pattern.
        Select Case Ikiroku
            Case 1 : kirokuOP0.Checked = True
            Case 2 : kirokuOP1.Checked = True
            Case 3 : kirokuOP2.Checked = True
            Case 4 : kirokuOP3.Checked = True
        End Select
        Select Case Izyouhou
            Case 1 : zyouhouOP0.Checked = True
            Case 2 : zyouhouOP1.Checked = True
        End Select
        Select Case Ireceipt
            Case 1 : receOP0.Checked = True 'ワープロでの患者情報と一覧
            Case 2 : receOP1.Checked = True
            Case 3 : receOP2.Checked = True
            Case 4 : receOP3.Checked = True
            Case 5 : receOP4.Checked = True
        End Select
        If Bpicture Then
            pictureCH.CheckState = 1
        Else
            pictureCH.CheckState = 0
        End If
        ' SIimg_iti is read at indexes 0 to 5, one per text box, so it must hold at least six
        ' elements.
        zyouT0.Text = SIimg_iti(0)
        zyouT1.Text = SIimg_iti(1)
        zyouT2.Text = SIimg_iti(2)
        zyouT3.Text = SIimg_iti(3)
        zyouT4.Text = SIimg_iti(4)
        zyouT5.Text = SIimg_iti(5)

        If Bfukuyaku Then
            fukuyakuCH.CheckState = 1
        Else
            fukuyakuCH.CheckState = 0
        End If
        fukuyakuT.Text = Sfukuyaku

        If Bzyou_color Then
            color_zyouCH.CheckState = 1
        Else
            color_zyouCH.CheckState = 0
        End If
        If Bzyou_divide Then
            divide_zyouCH.CheckState = 1
        Else
            divide_zyouCH.CheckState = 0
        End If

        ' Checked takes the Boolean directly here, unlike the CheckState pairs above.
        rece_qrCH.Checked = Brece_qr
        infoT.Text = Sj_info

        ' These eight text boxes hold the label-sheet layout: label counts across and down, the
        ' offsets, the label size, the text width and the font size.
        tack_setT0.Text = I_men_yoko
        tack_setT1.Text = I_men_tate
        tack_setT2.Text = SI_offset_x
        tack_setT3.Text = SI_offset_y
        tack_setT4.Text = SI_men_width
        tack_setT5.Text = SI_men_height
        tack_setT6.Text = SI_text_width
        tack_setT7.Text = I_fontsize

        If Btack_color Then
            color_tackCH.CheckState = 1
        Else
            color_tackCH.CheckState = 0
        End If
        If Btack_kounou Then
            kounou_tackCH.CheckState = 1
        Else
            kounou_tackCH.CheckState = 0
        End If
        If Btack_picture Then
            pic_tackCH.CheckState = 1
        Else
            pic_tackCH.CheckState = 0
        End If
        If Btack_comment Then
            comment_tackCH.CheckState = 1
        Else
            comment_tackCH.CheckState = 0
        End If

        backup_dirT.Text = Sback_dir
        reseS_dirT.Text = Sreceipty_dirS
        reseK_dirT.Text = Sreceipty_dirK

        ' Only connection methods 1 and 2 have a button; other values leave both unchanged.
        Select Case I_db_connect
            Case 1 : connect1_RB.Checked = True
            Case 2 : connect2_RB.Checked = True
        End Select

    End Sub

End Class
