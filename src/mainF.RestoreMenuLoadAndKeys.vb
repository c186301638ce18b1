' Holds four main-form handlers: restoring databases from a backup folder, starting prescription
' entry from the QR code menu, the form's Load, and its KeyDown shortcuts. The restore copies each
' backup file over its live database path, with Bpres_change held False during the copy. The QR
' handler borrows the shared Binput_style flag, keeps its old value in Bqr_input_style and hands
' control to cons_nyuB_Click. Load refuses a second instance, measures window chrome, runs one of
' two load routines, then sets fonts and grid options. With KeyPreview on, KeyDown maps function
' keys to button handlers.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports adox
Imports System.Drawing
Imports System.Drawing.Drawing2D
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

#Region "スクリーンサイズ関連変数"
#End Region

#Region "スタートアップ"

#Region "バックアップからデータベースを復帰"
    ''' <summary>
    ''' Copies backup files from Sback_dir over the live database paths. Prepare12.mdb and
    ''' Youhou.mdb are always candidates, and yakuDB.mdb and Yakusoku.mdb are added only when Igrade
    ''' is above 1.
    ''' </summary>
    Public Sub mainte_rollbackM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mainte_rollbackM.Click

        On Error GoTo ErrorHandle

        ' Bpres_change stays False while the files are copied. It returns to True at every exit.
        Bpres_change = False

        ' An empty backup folder setting skips every copy and only tells the user to set the
        ' folder on the initial settings screen.
        If Len(Sback_dir) > 0 Then

            If (MsgBox("データベースの復帰を行うと、データは、直前にバックアップしたデータに戻ります。よろしいですか?", MsgBoxStyle.YesNo) = MsgBoxResult.No) Then
                Bpres_change = True
                Exit Sub
            End If

            ' This is a second Yes/No confirmation. Answering No here skips the copies but still
            ' reaches the normal exit below, which sets Bpres_change back to True.
            If MsgBox("データベースの復帰を行います。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                If My.Computer.FileSystem.FileExists(Sback_dir & "\Prepare12.mdb") Then
                    ' AllDialogs shows the shell's progress and overwrite prompts.
                    ' UICancelOption.DoNothing means a user cancel returns quietly instead of
                    ' raising an error.
                    My.Computer.FileSystem.CopyFile(Sback_dir & "\Prepare12.mdb", StyouDB_Sien, FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                Else
                    MsgBox(Sback_dir & "\Prepare12.mdb が見つかりません。")
                End If

                ' For Igrade 1 or lower, only two files are restored. For example, Igrade = 2
                ' restores all four.
                If Igrade > 1 Then

                    If My.Computer.FileSystem.FileExists(Sback_dir & "\yakuDB.mdb") Then
                        My.Computer.FileSystem.CopyFile(Sback_dir & "\yakuDB.mdb", SrekiDB_Sien, FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                    Else
                        MsgBox(Sback_dir & "\yakuDB.mdb が見つかりません。")
                    End If

                    If My.Computer.FileSystem.FileExists(Sback_dir & "\Yakusoku.mdb") Then
                        My.Computer.FileSystem.CopyFile(Sback_dir & "\Yakusoku.mdb", SyakusokuDB, FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                    Else
                        MsgBox(Sback_dir & "\Yakusoku.mdb が見つかりません。")
                    End If

                End If

                If My.Computer.FileSystem.FileExists(Sback_dir & "\Youhou.mdb") Then
                    My.Computer.FileSystem.CopyFile(Sback_dir & "\Youhou.mdb", SyouhouDB, FileIO.UIOption.AllDialogs, FileIO.UICancelOption.DoNothing)
                Else
                    MsgBox(Sback_dir & "\Youhou.mdb が見つかりません。")
                End If

                ' A missing file only shows its own message and the next file is still tried, so
                ' this completion message appears even when some copies were skipped.
                MsgBox("データベースの復帰が終了しました。")
            End If
        Else
            MsgBox("初期設定画面でバックアップ先フォルダを設定してください。")
        End If

        Bpres_change = True

        Exit Sub

ErrorHandle:
        ' Retry runs the failing statement again. Ignore continues after it. Abort and any other
        ' answer leave the sub with Bpres_change set back to True.
        Select Case MsgBox(Err().Number & " - " & ErrorToString(Err().Number), MsgBoxStyle.AbortRetryIgnore)
            Case MsgBoxResult.Abort
                ENABLED_Control(IpresNo, 0)
                Bpres_change = True
                Cursor.Current = Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
            Case Else
                Bpres_change = True
                Exit Sub
        End Select

    End Sub
#End Region

#Region "QRコード読込による登録"
    ''' <summary>
    ''' Starts prescription entry through the normal input button handler with Bqr_code raised.
    ''' Binput_style is forced True for the duration and then restored from Bqr_input_style.
    ''' </summary>
    Private Sub QRcodeM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QRcodeM.Click

        Bqr_code = True                                'QRCodeメニューから処方入力を行う場合に Trueとなる

        If Binput_style Then                           'マイナンバーを一つ利用する場合
            Bqr_input_style = True

        Else
            ' When Binput_style was False, that value is remembered and the flag is turned on only
            ' for this entry.
            Bqr_input_style = False
            Binput_style = True
        End If

        ' When no input slot is free, the saved input style is restored and Bqr_code is cleared
        ' before leaving, so no QR state is left behind.
        If BLANK_SELECT() = False Then                 '空いている枠があるかどうかを調べる
            MsgBox("処方入力枠がいっぱいです。いずれかの処方を終了してから、入力してください。")
            Binput_style = Bqr_input_style
            Bqr_code = False
            Exit Sub
        End If

        cons_nyuB_Click(cons_nyuB, New System.EventArgs())      '処方入力画面を表示する

        ' On the success path, only Binput_style is restored here. Bqr_code stays True after this
        ' handler returns.
        Binput_style = Bqr_input_style
        GuideIndicateGu("PrIn_2", 1)

    End Sub
#End Region


    Private Sub mainF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    ''' <summary>
    ''' Startup order matters: the single-instance check comes first, then the screen metrics, then
    ''' the fixed 1350x765 size at 0,0, and then the product-specific load routine. The Ix_/Iy_ size
    ''' fields are recorded only after that routine, so they hold whatever size it leaves.
    ''' </summary>
    Public Sub mainF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim CTRL As Control()

        Dim Serr_name As String = ""
        Dim IfileNo1 As Integer = 0
        Dim Icase1 As Integer = 0


        ' Errors go to ERR_SYORI. Some error numbers are skipped silently there, so a failing step
        ' can be passed over without any message.
        On Error GoTo ERR_SYORI

        'メンバフォームの参照を保存
        FormInstance = Me

        '多重起動を禁止するMutexオブジェクトを作る
        Dim mutexTarget As New System.Threading.Mutex(False, Application.ProductName)
        ' WaitOne(0) does not block. If another process already owns the mutex named after the
        ' product, this returns False at once.
        If mutexTarget.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            FormZolder()
            Application.Exit()
        End If

        mutexTarget.Close()

        ' The caption height adds one 3D edge to the caption metric. These SI values are shared
        ' sizes for layout code elsewhere.
        SItitle_height = GetSystemMetrics(SM_CYCAPTION) + GetSystemMetrics(SM_CYEDGE)      'タイトルバーの高さを求める
        SImenue_height = GetSystemMetrics(SM_CYMENU)                                        'メニュバーの高さを求める

        SIsen_X = GetSystemMetrics(SM_CXFRAME)                                             '縦の境界線の幅 転写
        SIsen_Y = GetSystemMetrics(SM_CYFRAME)                                             '横の境界線の高さ 転写
        SIscroll_Y = GetSystemMetrics(SM_CXHSCROLL)                                         '横スクロールバーの高さ
        SIedge_X = GetSystemMetrics(SM_CXEDGE)                                              '縦のエッジの幅 "3D
        SIedge_Y = GetSystemMetrics(SM_CYEDGE)                                              '横のエッジの高さ "3D

        Width = 1350
        Height = 765
        Left = 0
        Top = 0

        ' Exactly one of the two load routines runs, chosen by TaTo.
        If TaTo Then                                    'Ta2（轟き）ならば
            TaTo_FormLoad()
        Else
            FormLoadTyou()
        End If


        ' Both memo texts are read as Shift_JIS. If a file is absent, a built-in default text is
        ' used instead.
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\State\JyouMemo.dat") Then
            memoT.Text = My.Computer.FileSystem.ReadAllText(SinfoDir & "\TaData\State\JyouMemo.dat", System.Text.Encoding.GetEncoding("shift_jis"))
        Else
            memoT.Text = "※気になることがありましたら、遠慮なくお問合せください。" _
                   & vbCrLf & "※他の医療機関にかかるときやお薬を購入する時は、この文章をお見せください。"
        End If

        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\State\NoteMemo.dat") Then
            Me.no_memoT.Text = My.Computer.FileSystem.ReadAllText(SinfoDir & "\TaData\State\NoteMemo.dat", System.Text.Encoding.GetEncoding("shift_jis"))
        Else
            Me.no_memoT.Text = "※お薬が残っておりましたら、医師又は薬剤師にお知らせください。"
        End If


        'インジケータを消去
        progressF.indicateP.Left = 0 - progressF.baseP.Width + progressF.baseP.Width * 1
        progressF.memoL.Text = "読み込み完了"
        Application.DoEvents()

        ' KeyPreview lets mainF_KeyDown see keys before the focused control does, which the
        ' function-key shortcuts need.
        KeyPreview = True

        '全てのコントロールの アクセスキーを禁止
        CTRL = GetAllControls(Me)

        ' TabStop is turned off on every control that GetAllControls returns, so Tab does not move
        ' focus between them.
        For Each CTR As Control In CTRL
            CTR.TabStop = False

            ' List boxes, combo boxes and grids get fonts 0, 1 and 2 of DataHyouziB.indicateFont.
            ' Other control types keep their own font.
            If TypeOf (CTR) Is ListBox Then
                CTR.Font = DataHyouziB.indicateFont(0)
            ElseIf TypeOf (CTR) Is ComboBox Then
                CTR.Font = DataHyouziB.indicateFont(1)
            ElseIf TypeOf (CTR) Is DataGridView Then
                CTR.Font = DataHyouziB.indicateFont(2)
            End If

        Next CTR

        'フォームのサイズを設定 初期値
        Ix_original_form = Me.Width '初期値_  X
        Iy_original_form = Me.Height    '初期値_  Y

        Ix_change_form = Me.Width       '初期×3値
        Iy_change_form = Me.Height      '初期×3値

        Ix_form = Me.Width          '初期×3値
        Iy_form = Me.Height         '初期×3値

        prepareDGV.ColumnHeadersHeight = 35             'データグリッドビューのヘッダー行部分の高さを変更
        prepareDGV.RowTemplate.Height = 18             'データグリッドビューの行の高さを変更
        historyDGV.ColumnHeadersHeight = 25             'データグリッドビューのヘッダー行部分の高さを変更
        historyDGV.RowTemplate.Height = 18             'データグリッドビューの行の高さを変更

        ' With Bmain_winsize on, the window cannot be resized or maximized, and row auto-sizing is
        ' off so the 18-pixel row heights set above stay fixed. Otherwise, rows grow to fit their
        ' cells.
        If Bmain_winsize Then
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog    ' フォームの大きさを固定
            Me.MaximizeBox = False      '最大化を不可に
            Me.prepareDGV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.None     '行の高さの自動調整 不可
            Me.historyDGV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.None     '行の高さの自動調整 不可
        Else
            Me.prepareDGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells          '行の高さの自動調整 可能
            Me.historyDGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells          '行の高さの自動調整 可能
        End If

        'フォームを閉じる
        If Not My.Forms.m_progressF Is Nothing Then
            progressF.Close()
        End If

        'ガイドガイダンス　Start
        GuideIndicateGu("WoCh", 1)
        Me.Focus()

        ' The TaToReadTI timer starts only when both TaTo and BconnectAuto are True.
        If TaTo And BconnectAuto Then
            TaToReadTI.Enabled = True
        End If

        Exit Sub

ERR_SYORI:

        ' Error 13 (type mismatch) is treated as a bad settings file: the settings are reset and
        ' rewritten, and loading continues at the next statement.
        If Err.Number = 13 Then

            MsgBox("設定ファイルが初期化されました")

            FileClose(IfileNo1)
            INI_I_RESET(True)
            INI_I_WRITE()
            Resume Next
        End If


        ' Errors 438 and 393 are skipped without a message.
        If Err.Number = 438 Or Err.Number = 393 Then
            Resume Next
        End If

        ' Error 53 (file not found) is also skipped, so a missing file does not stop startup.
        If Err.Number = 53 Then
            Resume Next
        End If

        'エラー内容の確認
        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
            ' End stops the whole application at once, without the normal form closing events.
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                End
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
            Case Else
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' キーイベント KeyDown
    ''' </summary>
    Private Sub mainF_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Up and Down return before any handling, so e.Handled stays False and the focused control
        ' still receives them.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            Exit Sub
        End If

        Dim KeyCode As Keys = e.KeyCode
        Dim ShiftState As Integer = CInt(e.KeyData) \ 65536

        ' Only Alt pressed alone selects the second table. Shift, Ctrl or Ctrl+Alt with a function
        ' key fall into this first table.
        If Control.ModifierKeys <> Keys.Alt Then
            Select Case KeyCode

                Case Keys.F1
                    ' The key is marked handled even when the button is disabled. The action runs
                    ' only when its button is Enabled.
                    e.Handled = True    'イベントをキャンセルする
                    If Me.cons_nyuB.Enabled Then
                        cons_nyuB_Click(cons_nyuB, New System.EventArgs())
                    End If

                Case Keys.F2
                    e.Handled = True    'イベントをキャンセルする
                    If Me.teiseiB.Enabled Then
                        teiseiB_Click(teiseiB, New System.EventArgs())
                    End If

                Case Keys.F3
                    e.Handled = True    'イベントをキャンセルする
                    If Me.cons_deleteB.Enabled Then
                        cons_deleteB_Click(cons_deleteB, New System.EventArgs())
                    End If

                Case Keys.F4
                    e.Handled = True    'イベントをキャンセルする
                    If Me.cancelB.Enabled Then
                        cancelB_Click(cancelB, New System.EventArgs())
                    End If

                Case Keys.F5
                    e.Handled = True    'イベントをキャンセルする
                    If Me.cons_dr_syuB.Enabled Then
                        cons_dr_syuB_Click(cons_dr_syuB, New System.EventArgs())
                    End If

                Case Keys.F6
                    e.Handled = True    'イベントをキャンセルする
                    If Me.printB.Enabled Then
                        printB_Click(printB, New System.EventArgs())
                    End If

                Case Keys.F7
                    e.Handled = True    'イベントをキャンセルする
                    If Me.yakurekiB.Enabled Then
                        yakurekiB_Click(yakurekiB, New System.EventArgs())
                    End If

                Case Keys.F8
                    e.Handled = True    'イベントをキャンセルする
                    If Me.yakutaiB.Enabled Then
                        yakutaiB_Click(yakutaiB, New System.EventArgs())
                    End If

                Case Keys.F9
                    e.Handled = True    'イベントをキャンセルする
                    If Me.medi_receiveB.Enabled Then
                        medi_receiveB_Click(medi_receiveB, New System.EventArgs())
                    End If

                Case Keys.F10
                    e.Handled = True    'イベントをキャンセルする
                    If Me.cons_syuB.Enabled Then
                        cons_syuB_Click(cons_syuB, New System.EventArgs())
                    End If

                Case Keys.F11
                    e.Handled = True    'イベントをキャンセルする
                    If Me.futan_drB.Enabled Then
                        futan_drB_Click(futan_drB, New System.EventArgs())
                    End If

                Case Keys.F12
                    e.Handled = True    'イベントをキャンセルする
                    ' F12 checks the menu item's Visible state, not Enabled, before starting QR
                    ' code entry.
                    If Me.QRcodeM.Visible Then
                        QRcodeM_Click(futan_drB, New System.EventArgs())
                    End If

                Case Keys.Escape
                    e.Handled = True    'イベントをキャンセルする
                    If Me.history_returnB.Enabled Then
                        history_returnB_Click(history_returnB, New System.EventArgs())
                    End If

            End Select

        ElseIf Control.ModifierKeys = Keys.Alt Then
            ' Alt shortcuts use PerformClick, so they go through each button's own Click event
            ' instead of calling a handler directly.
            Select Case KeyCode
                Case Keys.F1
                    e.Handled = True    'イベントをキャンセルする
                    If pre_custB.Enabled Then
                        Me.pre_custB.PerformClick()
                    End If

                Case Keys.F2
                    e.Handled = True    'イベントをキャンセルする
                    If pre_drugB.Enabled Then
                        Me.pre_drugB.PerformClick()
                    End If

                Case Keys.F3
                    e.Handled = True    'イベントをキャンセルする
                    If pre_jyouB.Enabled Then
                        Me.pre_jyouB.PerformClick()
                    End If

                Case Keys.F4
                    e.Handled = True    'イベントをキャンセルする
                    If pre_noteB.Enabled Then
                        Me.pre_noteB.PerformClick()
                    End If

                Case Keys.F5
                    e.Handled = True    'イベントをキャンセルする
                    If pre_accoB.Enabled Then
                        Me.pre_accoB.PerformClick()
                    End If

                Case Keys.F6
                    e.Handled = True    'イベントをキャンセルする
                    If doct_newB.Enabled Then
                        Me.doct_newB.PerformClick()
                    End If

                Case Keys.F7
                    e.Handled = True    'イベントをキャンセルする
                    If cust_newB.Enabled Then
                        Me.cust_newB.PerformClick()
                    End If

                Case Keys.F8
                    e.Handled = True    'イベントをキャンセルする
                    If doB.Enabled Then
                        Me.doB.PerformClick()
                    End If

                Case Keys.F9
                    e.Handled = True    'イベントをキャンセルする
                    If do2B.Enabled Then
                        Me.do2B.PerformClick()
                    End If
            End Select
        End If

    End Sub

#End Region

End Class
