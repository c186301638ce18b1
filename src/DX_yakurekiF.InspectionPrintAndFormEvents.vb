' Prints inspection records page by page and handles the form's lifecycle: setup on load, logout
' on close, function-key shortcuts and proportional rescaling on resize. INSPECT_PRINT_Pri runs
' once per print page and keeps its place between calls in the shared fields Iinspe_ID and
' Iinspe_count. It loads each record, prints it at a vertical slot taken from Iinspe_iti, and
' decides whether another page follows. Resizing depends on the sizes recorded at the end of Load:
' Ix/Iy_original_form act as the minimum, Ix/Iy_form hold the previous size used for scale ratios,
' and Ix/Iy_change_form hold the last size handled by ResizeEnd.
Option Strict On
Imports System.Windows.Forms.DialogResult
Imports System.Data.OleDb
Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills one page, starting at the shared index Iinspe_ID. Each pass loads a record with
    ''' FU_DATA_YOMIKOMI (argument 10, matching the slot-10 data cleared below) and refreshes it
    ''' through DATA_HYOUZI. It then prints the record at Iinspe_iti(Iinspe_count) and advances
    ''' Iinspe_count.
    ''' </summary>
    Private Sub INSPECT_PRINT_Pri(ByRef yr_ipprCON As OleDbConnection, ByRef dr_ipprCON As OleDbConnection, _
     ByRef re_ipprCON As OleDbConnection, ByRef e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Iyakureki_y As Single = 0
        Dim Iinspe_ID_buf As Integer = Iinspe_ID

        ' The loop's upper bound is the upper bound of the last dimension of Sinspe_ID (Rank - 1),
        ' which is dimension 0 for a one-dimensional array.
        For Iid As Integer = Iinspe_ID To Sinspe_ID.GetUpperBound(Sinspe_ID.Rank - 1)

            ' A True return shows the not-found message, but the pass still goes on to display and
            ' print.
            If FU_DATA_YOMIKOMI(yr_ipprCON, dr_ipprCON, re_ipprCON, 10, Sinspe_ID(Iid), 3) = True Then
                MsgBox("薬歴データが見つかりませんでした。")
            End If

            DATA_HYOUZI()

            ' Column 28 of the current customer's data is searched for any of five fixed codes;
            ' the reception-time question is considered only when one of them is found.
            If InStr(Scust_data(1, Icust_No, 28), "450000470") > 0 _
            Or InStr(Scust_data(1, Icust_No, 28), "450000570") > 0 _
            Or InStr(Scust_data(1, Icust_No, 28), "450000670") > 0 _
            Or InStr(Scust_data(1, Icust_No, 28), "450000770") > 0 _
            Or InStr(Scust_data(1, Icust_No, 28), "450000870") > 0 Then

                ' Once Yes is chosen, BtimeAllFlug makes every later matching record print the
                ' time without asking. After a No, BtimeFlug is False, so the next matching record
                ' asks again. If BtimeFlug is True while BtimeAllFlug is False, it is set to False
                ' without asking.
                If BtimeAllFlug = True _
                OrElse (BtimeFlug = False AndAlso MsgBox("受付時間を印刷しますか?", vbYesNo) = vbYes) Then
                    BtimeFlug = True
                    BtimeAllFlug = True
                Else
                    BtimeFlug = False
                End If

            Else
                BtimeFlug = False
            End If

            ' The scale argument is a percentage turned into a factor; for example, a setting of
            ' 95 gives 0.95.
            Iyakureki_y = YAKUREKI_PRINT_Pri(yr_ipprCON, dr_ipprCON, e, Iinspe_iti(Iinspe_count), IniB.SIpr_bairitu(4) / 100)

            ' Clears the 38 fields of the slot-10 customer entry and its drug and material arrays,
            ' so the next record starts empty.
            For II = 0 To 37
                Scust_data(1, 10, II) = ""
            Next
            Szai_data_10 = Nothing
            Sdrug_data_10 = Nothing
            Iinspe_count += 1

            ' Ends the job when the count passes the last ID index or reaches Iinspe_pr_suu
            ' records. For example, with Iinspe_pr_suu = 3 the job stops after the third record,
            ' when the count becomes 3 and 3 > 2.
            If Iinspe_count > Sinspe_ID.GetUpperBound(Sinspe_ID.Rank - 1) Or Iinspe_count > Iinspe_pr_suu - 1 Then
                Iinspe_ID = Iid + 1
                e.HasMorePages = False

                Exit Sub
            End If

            ' A zero position for the next record means it must go on a new page. The loop stops
            ' and Iinspe_ID is saved so the next PrintPage call resumes at the following ID;
            ' HasMorePages then requests that page.
            If Iinspe_iti(Iinspe_count) = 0 Then
                Iinspe_ID = Iid + 1
                e.HasMorePages = True

                Exit Sub
            End If

        Next

    End Sub
    Private Sub DX_yakurekiF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        GuideIndicateGu("PrDiInHi1", 1)


    End Sub
    ''' <summary>
    ''' F1–F8 and F10 call the matching button's click handler, but only when that button is
    ''' enabled. F10 targets recordB while the yakureki panel is in front and yakurekiB otherwise.
    ''' </summary>
    Private Sub DX_yakurekiF_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim KeyCode As Keys = e.KeyCode
        Dim Shift As Integer = e.KeyData \ &H10000

        Select Case KeyCode
            Case Keys.F1
                KeyCode = Keys.None
                If addB.Enabled = True Then
                    addB_Click(addB, New System.EventArgs())
                End If
            Case Keys.F2
                KeyCode = Keys.None
                If updateB.Enabled = True Then
                    updateB_Click(updateB, New System.EventArgs())
                End If
            Case Keys.F3
                KeyCode = Keys.None
                If deleteB.Enabled = True Then
                    deleteB_Click(deleteB, New System.EventArgs())
                End If
            Case Keys.F4
                KeyCode = Keys.None
                If cancelB.Enabled = True Then
                    cancelB_Click(cancelB, New System.EventArgs())
                End If
            Case Keys.F5
                KeyCode = Keys.None
                If save_clearB.Enabled = True Then
                    save_clearB_Click(save_clearB, New System.EventArgs())
                End If
            Case Keys.F6
                KeyCode = Keys.None
                If clearB.Enabled = True Then
                    clearB_Click(clearB, New System.EventArgs())
                End If
            Case Keys.F7
                KeyCode = Keys.None
                If printB.Enabled = True Then
                    printB_Click(printB, New System.EventArgs())
                End If
            Case Keys.F8
                KeyCode = Keys.None
                If returnB.Enabled = True Then
                    returnB_Click(returnB, New System.EventArgs())
                End If
            Case Keys.F10
                KeyCode = Keys.None
                If ByakurekiPanel = True Then
                    If recordB.Enabled = True Then
                        recordB_Click(recordB, New System.EventArgs())
                    End If
                Else
                    If yakurekiB.Enabled = True Then
                        yakurekiB_Click(yakurekiB, New System.EventArgs())
                    End If
                End If
        End Select
        ' Setting KeyCode to None marks these keys as consumed, even when the button was disabled,
        ' so they never reach the focused control. The KeyPreview = True setting in Load is what
        ' routes keys here first.
        If KeyCode = Keys.None Then e.Handled = True

    End Sub
    Private Sub DX_yakurekiF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Errors go to ErrorHandler, which can retry the line, skip it or leave Load.
        On Error GoTo ErrorHandler
        '多重起動抑止
        Dim mutex As New System.Threading.Mutex(False, Application.ProductName)

        ' WaitOne(0) returns False at once when another holder owns the mutex named after the
        ' product, so a second instance shows a message and exits.
        If mutex.WaitOne(0, False) = False Then
            MsgBox("二重起動はできません。")
            FormZolder()
            Application.Exit()
        End If

        mutex.Close()
        Call Frm_Center(Me)

        ' For grade above 3 with electronic records on, the password dialog must set
        ' VDbasB.Breki_open. Otherwise Bcancel is set, which makes FormClosing skip its logout
        ' prompt, and the form closes.
        If mainB.Igrade > 3 And IniB.Breki_electron = True Then

            'ブランクでパスワード画面起動
            VDbasB.Sreki_entry_log = ""
            PassWordF.ShowDialog()

            If VDbasB.Breki_open = True Then

                Dim Slog As String
                Slog = RekiAccessLog(RekiLogFilename(), "ログイン", 1)
            Else
                Bcancel = True
                Me.Close()
                Exit Sub

            End If

        End If

        Call KOUMOKU_YOMIKOMI()

        Call REKI_ControleLoad()

        ' Grade 3 or lower hides the editing buttons and skips combo setup. Higher grades get
        ' 1–300 in insp_numberCO (default 10), the category combos, and ENABLED_Control_SQL(0).
        If mainB.Igrade <= 3 Then

            addB.Visible = False
            updateB.Visible = False
            deleteB.Visible = False
            cancelB.Visible = False
            recordB.Visible = False

        Else

            insp_numberCO.Items.Clear()

            insp_numberCO.BeginUpdate()

            For Ix = 1 To 300
                insp_numberCO.Items.Add((Microsoft.VisualBasic.Format(Ix, "##0")))
            Next
            insp_numberCO.EndUpdate()
            insp_numberCO.Text = "10"

            headCO.Items.Clear()

            headCO.BeginUpdate()

            headCO.Items.Add("相談")
            headCO.Items.Add("照会")
            headCO.Items.Add("情報提供")
            headCO.Items.Add("OTC")
            headCO.Items.Add("確認")

            headCO.EndUpdate()
            headCO.Enabled = False

            insp_headCO.Items.Clear()

            insp_headCO.BeginUpdate()
            insp_headCO.Items.Add("")
            insp_headCO.Items.Add("調剤")
            insp_headCO.Items.Add("相談")
            insp_headCO.Items.Add("照会")
            insp_headCO.Items.Add("情報提供")
            insp_headCO.Items.Add("OTC")
            insp_headCO.Items.Add("確認")
            insp_headCO.EndUpdate()
            insp_headCO.Text = ""

            Call ENABLED_Control_SQL(0)

        End If

        taPassB.Visible = False

        dateL.Text = DateJapan(Now, 0)
        Call ComboSet(bairituCO, 95, 105, 0.1, "###.0")
        bairituCO.Text = "100.0"

        itiCO.Items.Clear()
        itiCO.BeginUpdate()
        For I = 0 To 50
            itiCO.Items.Add(Microsoft.VisualBasic.Format(I, "##0"))
        Next

        itiCO.EndUpdate()

        itiCO.Text = "0"

        KeyPreview = True
        ' With electronic records on, the pharmacist name is fixed to the logged-in entry
        ' (Ireki_entry_No counts from 1, hence the - 1) and the combo is locked.
        If mainB.Igrade > 3 And IniB.Breki_electron = True Then
            yakuzaisiCO.Text = IniB.Sreki_entry_n(VDbasB.Ireki_entry_No - 1)
            yakuzaisiCO.Enabled = False
        Else
            SetYakuzaisiComboDaHy(yakuzaisiCO, False) '薬剤師コンボセット

            yakuzaisiCO.Text = IniB.S_yakuzai

        End If

        insp_cust_nameCO0.Text = ""
        insp_cust_nameCO1.Text = ""

        ClearBox()

        Call SetCustComboDaHy(insp_cust_nameCO0, False, True, InsuB.Bitti_combo, 1, "", 0)

        ' Slot 0 is cleared before the yakureki panel is brought to the front.
        Call ALL_RESET(0)

        yakurekiPA.BringToFront()
        ByakurekiPanel = True

        'グリッド用共通化フォント設定
        Dim wControl As System.Windows.Forms.Control()
        wControl = GetAllControls(Me)
        ' Every control loses TabStop; list boxes, combo boxes and grids each get a shared font
        ' from indicateFont.
        For Each wForm As Control In wControl
            wForm.TabStop = False

            If TypeOf wForm Is System.Windows.Forms.ListBox Then

                wForm.Font = indicateFont(0)

            ElseIf TypeOf wForm Is System.Windows.Forms.ComboBox Then

                wForm.Font = indicateFont(1)

            ElseIf TypeOf wForm Is System.Windows.Forms.DataGridView Then
                'DataGridView用
                wForm.Font = indicateFont(2)

            End If

        Next
        'フォーム表示後に初期画面サイズを記録する
        Ix_original_form = Me.Width
        Iy_original_form = Me.Height
        'フォーム表示後に初期画面サイズを記録する
        Ix_change_form = Me.Width
        Iy_change_form = Me.Height
        'フォーム表示後に初期画面サイズを記録する
        Ix_form = Me.Width
        Iy_form = Me.Height

        ' With a fixed window size, the border becomes non-resizable and both resize handlers
        ' return early.
        If IniB.Bmain_winsize = True Then
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
        End If

        Cursor.Current = Cursors.Default

        Exit Sub

ErrorHandler:
        ' Error numbers 438 and 393 are skipped silently. Other errors show Abort/Retry/Ignore:
        ' Retry reruns the failing line and Ignore continues after it.
        If (Err.Number = 438) Or (Err.Number = 393) Then

            Resume Next

        End If

        Dim Imsg As Integer


        Imsg = CShort(MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))

        Select Case Imsg
            Case MsgBoxResult.Abort : Cursor.Current = Cursors.Default : Exit Sub
            Case MsgBoxResult.Retry : Resume
            Case MsgBoxResult.Ignore : Resume Next
            Case Else : Exit Sub
        End Select


    End Sub
    ''' <summary>
    ''' The close is cancelled unless the password dialog reopens the session; a successful check
    ''' logs a logout and clears the entry log. Bcancel skips all of this when the close comes from
    ''' a failed login in Load.
    ''' </summary>
    Private Sub DX_yakurekiF_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = e.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = e.CloseReason
        If Bcancel = True Then
            Exit Sub
        End If

        Call GuideRelationBackGu("Useful", "", "")

        If mainB.Igrade > 3 And IniB.Breki_electron = True Then

            PassWordF.ShowDialog()

            If VDbasB.Breki_open = True Then

                Dim Slog As String

                Slog = RekiAccessLog(RekiLogFilename(), "ログアウト", 1)
                VDbasB.Sreki_entry_log = ""
            Else

                Cancel = True

            End If

        End If

        e.Cancel = Cancel

    End Sub

    ''' <summary>
    ''' Rescales each control's position and size by the ratio of the new form size to the previous
    ''' one. For example, a width change from 1000 to 1200 gives LocalW 1.2, so a control at Left
    ''' 100 moves to 120. Fonts scale by the height ratio only and keep just the Bold style; panels
    ''' and group boxes keep their font.
    ''' </summary>
    Private Sub ControlResize()
        On Error GoTo ErrorHandler
        Dim Imsg As Integer    '戻り値

        Cursor.Current = Cursors.WaitCursor
        Dim LocalW As Single = 0.0F
        Dim LocalH As Single = 0.0F
        Dim wControl As System.Windows.Forms.Control() = Nothing
        Dim wControlCnt As Integer = Nothing
        Dim wControlFnc As Integer = Nothing

        With Me

            ' Shrinking below the size recorded in Load snaps the form back to that size and
            ' returns. Setting Width and Height here raises SizeChanged again.
            If .Width < Ix_original_form _
            Or .Height < Iy_original_form Then

                '初期サイズより小さくならないようにする
                .Width = Ix_original_form
                .Height = Iy_original_form


                Exit Sub
            End If

            '座標比計算
            LocalW = CSng(.Width / Ix_form)  '座標比　幅 / 現在の幅
            ' Ix_form and Iy_form are updated before scaling, so the next ratio is measured from
            ' this size and ratios chain across resizes.
            Ix_form = .Width '（サイズ変更中）の幅を保存
            LocalH = CSng(.Height / Iy_form)  '座標比　高さ / 現在の高さ
            Iy_form = .Height '（サイズ変更中）の高さを保存

            If IniB.Bmain_winsize = False Then

                progressF.Show()
                progressF.indicateP.Left = -progressF.baseP.Width
                progressF.memoL.Text = "ウィンドウサイズ変更中、しばらくお待ちください。"

                ' This first pass only counts controls, to give the progress bar its total.
                wControl = GetAllControls(Me)
                For Each wForm As Control In wControl
                    wControlFnc += 1
                Next
                ' The form stays hidden while controls change; the Me.Visible = True after the
                ' With shows it again, as does the error path.
                Me.Visible = False
                'AllControlsのプロパティ値を調節
                wControl = GetAllControls(Me)
                For Each wForm As Control In wControl
                    wForm.Left = CInt(wForm.Left * LocalW) 'ロケーションプロパティに座標比を乗算
                    wForm.Top = CInt(wForm.Top * LocalH) 'ロケーションプロパティに座標比を乗算
                    wForm.Width = CInt(wForm.Width * LocalW) 'サイズプロパティ幅に座標比を乗算
                    wForm.Height = CInt(wForm.Height * LocalH) 'サイズプロパティ幅に座標比を乗算
                    If (Not TypeOf wForm Is Panel) And (Not TypeOf wForm Is GroupBox) Then

                        If wForm.Font.Style = FontStyle.Bold Then
                            ' The new font size is rounded to whole points; for example, 9 pt at
                            ' ratio 1.2 is 10.8 and becomes 11.
                            wForm.Font = New Font(wForm.Font.Name, CInt(wForm.Font.Size * LocalH), FontStyle.Bold)
                        Else
                            wForm.Font = New Font(wForm.Font.Name, CInt(wForm.Font.Size * LocalH))
                        End If

                    End If
                    wControlCnt += 1
                    ' The bar slides from minus its width toward 0 as wControlCnt reaches
                    ' wControlFnc, and DoEvents lets it repaint.
                    progressF.indicateP.Left = CInt(-progressF.baseP.Width + ((progressF.baseP.Width * wControlCnt) / wControlFnc))
                    Application.DoEvents()
                Next
                If Not progressF Is Nothing Then
                    progressF.Close()
                End If
            End If
        End With

        Cursor.Current = Cursors.Default
        Me.Visible = True

        Exit Sub

ErrorHandler:
        ' Beyond 438 and 393, error numbers 383 and 384 also resume at the next statement without
        ' a prompt.
        If (Err.Number = 438) Or (Err.Number = 393) Then

            Resume Next

        ElseIf Err.Number = 383 Then

            Resume Next

        ElseIf Err.Number = 384 Then
            Resume Next

        End If

        Cursor.Current = Cursors.Default

        Imsg = CShort(MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))

        ' Abort or any other answer closes the progress window and shows the form before leaving.
        Select Case Imsg
            Case MsgBoxResult.Retry : Resume
            Case MsgBoxResult.Ignore : Resume Next
            Case Else
                If Not progressF Is Nothing Then
                    progressF.Close()
                End If
                Me.Visible = True
        End Select
        Exit Sub
    End Sub

    ''' <summary>
    ''' The static Ix_before and Iy_before values ignore changes of 2 pixels or less. A larger
    ''' change rescales only when the form is maximized, back at its original size, or within 2
    ''' pixels of the last ResizeEnd size; other sizes during a drag are left to ResizeEnd.
    ''' </summary>
    Private Sub DX_yakurekiF_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Static Ix_before As Integer
        Static Iy_before As Integer
        If IniB.Bmain_winsize = True Then
            Exit Sub
        End If
        If Ix_before > Me.Width + 2 _
        Or Ix_before < Me.Width - 2 _
        Or Iy_before > Me.Height + 2 _
        Or Iy_before < Me.Height - 2 Then
            Ix_before = Me.Width
            Iy_before = Me.Height
            If (IniB.Bmain_winsize = False And Me.WindowState = FormWindowState.Maximized) _
             Or (Ix_original_form = Me.Width And Iy_original_form = Me.Height) _
             Or (Ix_change_form < Me.Width + 3 And _
                Ix_change_form > Me.Width - 3 And _
                Iy_change_form < Me.Height + 3 And _
                Iy_change_form > Me.Height - 3) Then
                Call ControlResize()
            End If
        End If
    End Sub
    ''' <summary>
    ''' After a drag ends, rescales once if the size differs by more than 2 pixels from the last
    ''' handled size. The new size is stored first, so SizeChanged treats it as already handled.
    ''' </summary>
    Private Sub DX_yakurekiF_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd


        If IniB.Bmain_winsize = True Then
            Exit Sub
        End If
        If Ix_change_form > Me.Width + 2 _
        Or Ix_change_form < Me.Width - 2 _
        Or Iy_change_form > Me.Height + 2 _
        Or Iy_change_form < Me.Height - 2 Then

            Ix_change_form = Me.Width
            Iy_change_form = Me.Height
            Call ControlResize()

        End If

    End Sub

    ''' <summary>
    ''' Fills column headings 0 to 27 of Sc_kumoku.
    ''' </summary>
    Private Sub KOUMOKU_YOMIKOMI()


        Sc_kumoku(0) = "No"
        Sc_kumoku(1) = "患者名"
        Sc_kumoku(2) = "処方年月日"
        Sc_kumoku(3) = "調剤年月日"
        Sc_kumoku(4) = "医療機関"
        Sc_kumoku(5) = "種別"
        Sc_kumoku(6) = "負担割合"
        Sc_kumoku(7) = "総点数"
        Sc_kumoku(8) = "一部負担金"
        Sc_kumoku(9) = "領収金額"

        Sc_kumoku(10) = "薬学管理"
        Sc_kumoku(11) = "服薬状況"
        Sc_kumoku(12) = "服薬中の体調変化"
        Sc_kumoku(13) = "併用薬"
        Sc_kumoku(14) = "合併症等"
        Sc_kumoku(15) = "他科受診"
        Sc_kumoku(16) = "副作用発現の有無"
        Sc_kumoku(17) = "相互作用に係る飲食物の摂取"
        Sc_kumoku(18) = "薬剤の服用法"
        Sc_kumoku(19) = "保管上の注意"
        Sc_kumoku(20) = "患者からの情報"
        Sc_kumoku(21) = "情報に応じた事項"
        Sc_kumoku(22) = "副作用や相互作用"
        Sc_kumoku(23) = "服薬中の注意事項"
        Sc_kumoku(24) = "特記事項"
        Sc_kumoku(25) = "薬剤師名"
        Sc_kumoku(26) = "後発医薬品の希望"
        Sc_kumoku(27) = "残薬"

    End Sub


    ''' <summary>
    ''' Clears display slot Ino: its label, both rows of its 38 fields in Scust_data and its flags.
    ''' It also clears that slot's Szai and Sdrug arrays for slots 0 to 9; any other Ino leaves the
    ''' arrays untouched. The customer combo is re-enabled and headCO disabled whatever the slot,
    ''' and On Error Resume Next carries on past any failing step.
    ''' </summary>
    Private Sub ALL_RESET(ByRef Ino As Integer)
        On Error Resume Next
        nameL(Ino).Text = ""

        nameL(Ino).BackColor = System.Drawing.Color.FromArgb(255, 255, 255, 255)

        For Ig = 0 To 1
            For Ii = 0 To 37
                Scust_data(Ig, Ino, Ii) = ""

            Next

        Next

        Btext_change(Ino) = False 'False:黒文字、True:赤文字
        Ienabled(0, Ino) = 0 'コンボボックスEnabledでないとき０Enable中１
        Ienabled(1, Ino) = 0 'ボタン Enabledでないとき０Enable中１

        insp_cust_nameCO0.Enabled = True
        headCO.Enabled = False


        Select Case Ino


            Case 0
                Szai_data_0 = Nothing
                Sdrug_data_0 = Nothing

            Case 1
                Szai_data_1 = Nothing
                Sdrug_data_1 = Nothing

            Case 2
                Szai_data_2 = Nothing
                Sdrug_data_2 = Nothing

            Case 3
                Szai_data_3 = Nothing
                Sdrug_data_3 = Nothing

            Case 4
                Szai_data_4 = Nothing
                Sdrug_data_4 = Nothing

            Case 5
                Szai_data_5 = Nothing
                Sdrug_data_5 = Nothing

            Case 6
                Szai_data_6 = Nothing
                Sdrug_data_6 = Nothing

            Case 7
                Szai_data_7 = Nothing
                Sdrug_data_7 = Nothing

            Case 8
                Szai_data_8 = Nothing
                Sdrug_data_8 = Nothing

            Case 9
                Szai_data_9 = Nothing
                Sdrug_data_9 = Nothing


        End Select

    End Sub


End Class
