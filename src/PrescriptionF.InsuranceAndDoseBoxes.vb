' Handles the hospital, insurance, public-expense and dosage input boxes of the prescription entry
' form, plus the Next button that commits one prescription. Each KeyPress handler traps Enter and
' Tab and turns them into explicit focus moves, so the keyboard path runs from the insurer number
' through symbol, insured number and the two public-expense pairs to the doctor. Hospital lookups
' from the search button and the phone box both end in ClickPresHospCO, which can finish by
' calling newB_Click. Shared form state ties the handlers together: IpresNo names the working
' slot, Icontinue gates hospNameCO_TextChanged, Bcons_past gates the auto-advance to newB_Click,
' and Ico_youhou links the usage radio buttons to the usage list. inputNextB_Click saves through
' CustSyori, DoctHospSyori and DrugSyori in that order and then resets the slot to 3.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports 調剤支援v12.DBin_outB

Partial Public Class PrescriptionF
    Inherits System.Windows.Forms.Form
#Region "顧客選択医療機関コンボボックスのクリック時処理"
    ''' <summary>
    ''' 顧客選択医療機関コンボボックスのクリック時処理
    ''' </summary>
    ''' <param name="yr_cphcCON"></param>
    ''' <param name="objCO"></param>
    ''' <param name="Sname"></param>
    ''' <remarks>全国・県+市町+都道府県まで一致する医療機関の縮小なし検索</remarks>
    Private Sub ClickPresHospCO(ByRef yr_cphcCON As OleDbConnection, ByRef objCO As System.Windows.Forms.ComboBox, ByVal Sname As String)
        ' daread starts as Nothing and is set by the AcquDHDsDataInOut call. It is read only in
        ' the one-row and many-row branches below.
        Dim daread As OleDbDataReader = Nothing
        Dim objcounno As Integer

        ' The returned count picks the doctor branch below. A count of 1 reads the single row,
        ' more than 1 fills the doctor list, and 0 falls back to the general doctor combo loader.
        objcounno = AcquDHDsDataInOut(yr_cphcCON, daread, 0, False, "", Sname, "", 2, 2, 0)    '医療機関テーブルデータ取得 where検索　0:検索行数制限なし

        ' The hospital controls are displayed before ReplaceHospPresDataInDa updates the data of
        ' the current slot InsuDataB.IpresNo. The doctor checks that follow look at doctNameCO and
        ' doctFuriT as they stand after this display step.
        Call HospHyouzi() '医療機関コントロール表示セット
        InsuDataB.ReplaceHospPresDataInDa(InsuDataB.IpresNo) '医療データ内容更新

        ' The doctor lookup runs only when both the doctor name and its reading are empty. If
        ' either is already present, the form instead checks whether every required box is filled
        ' so it can jump straight to newB_Click.
        If Len(doctNameCO.Text) = 0 And Len(doctFuriT.Text) = 0 Then '医師名称、ふりがなが表示されていない場合
            ' Each of the three branches also requires SdoctS_name to be empty, so a doctor
            ' already carried in from DA data is not replaced here.
            If objcounno = 1 And Len(SdoctS_name) = 0 Then  '医師テーブル検索数が1件で医師がDAからのデータでない場合
                ' Exactly one row came back, so a single Read moves onto it. ClickPresDoctCO then
                ' runs with the name from that row and mode 1.
                daread.Read()
                doctNameCO.Text = daread("DO_name")    '医師名称表示
                ClickPresDoctCO(yr_cphcCON, doctNameCO.Text, 1) '顧客選択医師コンボボックスのクリック時処理
            Else
                If objcounno > 1 And Len(SdoctS_name) = 0 Then '医師テーブル検索数が複数件で医師がDAからのデータでない場合
                    ' Old entries are cleared so the list holds only this search's doctors, one
                    ' item per returned row.
                    doctNameCO.Items.Clear()
                    Do Until daread.Read = False
                        doctNameCO.Items.Add(daread.Item("DO_name"))
                    Loop
                    doctNameCO.Focus()
                    ' CB_SHOWDROPDOWN with wParam 1 opens the doctor list
                    ' so the user can pick one of several matches. Leaving here skips DepaSet, and
                    ' the cursor is reset first because the exit bypasses the rest.
                    Call SendMessage(Me.doctNameCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Exit Sub
                Else
                    If Len(SdoctS_name) = 0 Then '医師テーブル検索数が該当なしで医師がDAからのデータでない場合
                        '医師コンボセット DA用 34
                        Call SetDoctComboDaHy(doctNameCO, False, False, Bitti_combo, Bdoct_sort, 1, "", "")
                        doctNameCO.Focus()
                        Call SendMessage(Me.doctNameCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Exit Sub
                    End If
                End If
            End If
        Else
            ' Every listed box must hold more than one character, so a one-character entry counts
            ' as missing, and Bcons_past must be False. When all of this holds, newB_Click runs
            ' and DepaSet is skipped.
            If Len(custNameCO.Text) > 1 And Len(custBirthT.Text) > 1 And Len(custKindCO.Text) > 1 _
            AndAlso (Len(hospTelT.Text) > 1 And Len(hospAddressT.Text) > 1) _
            AndAlso (Len(doctNameCO.Text) > 1 And Len(doctFuriT.Text) > 1) _
            AndAlso (Len(depaKamokuCO.Text) > 1 And Bcons_past = False) Then '前回グループ保存された場合
                Call newB_Click(newB, New System.EventArgs) '処方1点選択
                Exit Sub
            End If
        End If
        ' Reached by every path that does not exit early, for example the single-doctor branch or
        ' a doctor already shown while some box is still short. Both SdoctS_ID and ShospS_tel must
        ' be non-empty before the department combo is loaded.
        If Len(SdoctS_ID) > 0 And Len(ShospS_tel) > 0 Then '医師ID、医療機関テル番号があった場合
            Call DepaSet(yr_cphcCON)  '診療科コンボセット
        End If
    End Sub
#End Region

#Region "医療機関名称が変更された時発生するイベント"
    ''' <summary>
    ''' 医療機関名称が変更された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>医療機関名称のカナをセット</remarks>
    Private Sub hospNameCO_TextChanged(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles hospNameCO.TextChanged
        ' While Icontinue is below 1 this handler does nothing. inputNextB_Click sets it to 1 at
        ' the end of a commit.
        If Icontinue < 1 Then Exit Sub
        If hospNameCO.Text <> "" Then
            ' The reading is taken through the combo's window handle rather than from its text,
            ' and kept in Skatakana. hospFuriT is cleared only when the name itself is emptied.
            Me.Skatakana = Usefle.StrKatakana$(Me.hospNameCO.Handle.ToInt32)
        Else
            Skatakana = ""
            hospFuriT.Text = ""
        End If
    End Sub
#End Region

#Region "医療機関検索ボタンがクリックされた時発生するイベント"
    ''' <summary>
    ''' 医療機関検索ボタンがクリックされた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>複数件検索されてればコンボをクリック、１件だけだったら０番目を選択
    ''' 医療機関テーブルから入力された医療機関名称値にて完全一致するデータを抽出し、医療機関コンボボックスへセット</remarks>
    Private Sub hospSeekB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hospSeekB.Click
        ' Errors raised here, or inside the calls below that do not handle them (ClickPresHospCO
        ' included), jump to ErrorHandler. The handler closes the connection if one was opened.
        On Error GoTo ErrorHandler

        Dim BoutFlag As Boolean
        Dim yr_cphcCON As OleDbConnection = Nothing '医療データベースコネクション

        ' The name search takes priority. The kana search runs only when the trimmed name box is
        ' blank, so at most one search runs per click.
        If Len(Trim(hospNameCO.Text)) > 0 And BoutFlag = False Then  '医療機関名称入力がある場合
            '医療機関コンボセット DA用 5
            Call SetHospComboDaHy(hospNameCO, False, Bitti_combo, 5, hospNameCO.Text)
            BoutFlag = True
        End If
        If Len(Trim(hospFuriT.Text)) > 0 And Len(Trim(hospNameCO.Text)) < 1 And BoutFlag = False Then  '医療機関名カナ入力がある場合
            '医療機関コンボセット DA用 4
            Call SetHospComboDaHy(hospNameCO, False, Bitti_combo, 4, hospFuriT.Text)
            BoutFlag = True
        End If

        ' A search ran. One match is applied at once, several matches open the list for the user,
        ' and zero matches leave the form unchanged.
        If BoutFlag = True Then
            If hospNameCO.Items.Count = 1 Then  '検索された医療機関が1件の場合
                ' The connection is opened only for the one-match case and closed right after
                ' ClickPresHospCO returns. If an error occurs, ErrorHandler closes it instead.
                yr_cphcCON = OpenNewTyouzaiCON()   '医療データベースコネクション取得
                ' Items(0) is the only entry. It is copied into the text so that ClickPresHospCO
                ' searches for exactly that name.
                hospNameCO.Text = hospNameCO.Items(0)    '医療機関名称へ値を設置
                Call ClickPresHospCO(yr_cphcCON, hospNameCO, hospNameCO.Text) ''顧客選択医療機関コンボボックスのクリック時処理
                Call CloseNewTyouzaiCON(yr_cphcCON)         '医療データベースコネクション破棄
            Else
                If hospNameCO.Items.Count > 1 Then  '検索された医療機関が複数件の場合
                    ' The combo list drops open so the user can pick. The wait cursor is reset
                    ' because no further work follows in this handler.
                    Call SendMessage(Me.hospNameCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End If
            End If
        End If

        Exit Sub
ErrorHandler:
        ' The connection is non-Nothing once OpenNewTyouzaiCON has returned, so a failure inside
        ' ClickPresHospCO still releases it. The variable is cleared afterwards.
        If yr_cphcCON IsNot Nothing Then
            Call CloseNewTyouzaiCON(yr_cphcCON)         '医療データベースコネクション破棄
            yr_cphcCON = Nothing
        End If
        ' Runtime error 13 (type mismatch) sends focus back to the hospital name. Any error shows
        ' its description.
        If Err.Number = 13 Then
            MsgBox(Err.Description)
            If hospNameCO.Enabled Then hospNameCO.Focus()
            Exit Sub
        Else
            MsgBox(Err.Description)
        End If
    End Sub
#End Region

#Region "医療機関電話テキストボックスにフォーカスが来た時発生するイベント"
    ''' <summary>
    ''' 医療機関電話テキストボックスにフォーカスが来た時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>テキストの内容を選択状態にする</remarks>
    Private Sub hospTelT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles hospTelT.Enter
        ' Each Enter handler in this form follows the same pattern: select the contents through
        ' SelCtlTe, set background Cbg_color(3), and show the guide entry for its own key, here
        ' PrInPrNeHo3.
        Call SelCtlTe(hospTelT) '入力エラーチェック選択用
        hospTelT.BackColor = Cbg_color(3)
        Call GuideB7.GuideIndicateGu("PrInPrNeHo3", 1)
    End Sub
#End Region

#Region "医療機関電話テキストボックスでキーが押された時発生するイベント"
    ''' <summary>
    ''' 医療機関電話テキストボックスでキーが押された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>医療機関テーブルから入力された値にて完全一致するデータを抽出し、医療機関コンボボックスへセット</remarks>
    Private Sub hospTelT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles hospTelT.KeyPress
        ' KeyAscii holds the typed character code. Setting it to 0 marks the key as consumed, and
        ' the tail of the handler then swallows it through e.Handled.
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 13 Then '改行コードなら（enterKey）
            KeyAscii = 0

            ' The phone search runs only when neither the kana box nor the name box holds text.
            ' Otherwise Enter just moves focus onward.
            If Len(hospFuriT.Text) < 1 And Len(hospNameCO.Text) < 1 Then '医療機関名称「カナ又は漢字」がNoneならば
                '医療機関コンボセット DA用 2
                Call SetHospComboDaHy(hospNameCO, False, Bitti_combo, 2, hospTelT.Text)
                ' Zero matches: focus goes to the doctor if an address is already typed, otherwise
                ' to the address box.
                If hospNameCO.Items.Count = 0 Then  '検索された医療機関が0件の場合
                    If Len(hospAddressT.Text) > 0 Then
                        doctNameCO.Focus()
                    Else
                        hospAddressT.Focus()
                    End If
                Else
                    If hospNameCO.Items.Count = 1 Then  '検索された医療機関が1件の場合
                        ' Same one-match handling as hospSeekB_Click: the connection exists only
                        ' for the ClickPresHospCO call.
                        Dim yr_cphcCON As OleDbConnection '医療データベースコネクション
                        yr_cphcCON = OpenNewTyouzaiCON()   '医療データベースコネクション取得
                        hospNameCO.Text = hospNameCO.Items(0)    '医療機関名称へ値を設置
                        Call ClickPresHospCO(yr_cphcCON, hospNameCO, hospNameCO.Text) ''顧客選択医療機関コンボボックスのクリック時処理
                        Call CloseNewTyouzaiCON(yr_cphcCON)         '医療データベースコネクション破棄
                    Else
                        If hospNameCO.Items.Count > 1 Then  '検索された医療機関が複数件の場合
                            Call SendMessage(Me.hospNameCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        End If
                    End If
                End If
            Else
                ' A hospital is already named, so Enter only advances. With both an address and a
                ' doctor present and Bcons_past False, it jumps to newB_Click. With only an
                ' address, it goes to the doctor, and otherwise to the address box.
                If Len(hospAddressT.Text) > 0 Then
                    If Len(doctNameCO.Text) > 0 And Bcons_past = False Then '前回グループ保存された場合
                        newB_Click(newB, New System.EventArgs)
                    Else
                        doctNameCO.Focus()
                    End If
                Else
                    hospAddressT.Focus() '住所入力エレメントへ
                End If
            End If
        ElseIf KeyAscii = 9 Then 'TAB
            KeyAscii = 0
            doctNameCO.Focus() '医師入力エレメントへ
        End If

        ' Chr(0) replaces the consumed key and e.Handled stops the box from inserting it. Keys
        ' other than Enter and Tab pass through unchanged.
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "医療機関電話テキストボックスからフォーカスが離れた時発生するイベント"
    ''' <summary>
    ''' 医療機関電話テキストボックスからフォーカスが離れた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub hospTelT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles hospTelT.Leave
        ' Restores Cbg_color(0), undoing the focus colour set in hospTelT_Enter.
        hospTelT.BackColor = Cbg_color(0)
    End Sub
#End Region

#Region "次へボタンがクリックされた時発生するイベント"
    ''' <summary>
    ''' 次へボタンがクリックされた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>入力内容の次の処方へ</remarks>
    Private Sub inputNextB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inputNextB.Click
        ' The drug and stock connections are opened at different steps below; the stock one is
        ' opened only just before DrugSyori. Each failure path closes whichever connections were
        ' opened so far.
        Dim yr_obdrugCON As OleDbConnection
        Dim yr_obstockCON As OleDbConnection

        ' IpresDummyNo serves as the working slot while this prescription is saved; it is reset to
        ' 3 near the end and on every failure path.
        IpresNo = IpresDummyNo '処方箋を１つセットしたがまた追加あるかもしれない

        ' Controls stay disabled for the whole save. Every early exit below calls ControlEnable(1,
        ' True) before leaving.
        Call ControlEnable(1, False) 'コントロールエナブル処理　スタートボタン以外非表示No = 1
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' consDGV needs more than one row, so the single row left by the reset at the end counts
        ' as empty. Customer, doctor and hospital names must also all be present.
        If consDGV.RowCount > 1 And Len(custNameCO.Text) > 0 _
           And Len(doctNameCO.Text) > 0 _
           And Len(hospNameCO.Text) > 0 Then                            '処方、名称、医師、医療機関入力ありの場合
            ' cons_nyuB_Click on the main form runs once per slot. Bprescription is True only
            ' during that call, and Bprescrip_conti(IpresNo) is then set so a later click for the
            ' same slot skips it.
            If Bprescrip_conti(IpresNo) = False Then '連続ではなく次の処方追加
                Bprescription = True
                Call mainF.cons_nyuB_Click(Nothing, New System.EventArgs)
                Bprescription = False
                Bprescrip_conti(IpresNo) = True
            End If

            ' Both date boxes must hold text CDate can read. Otherwise the controls are enabled
            ' again and the click ends.
            If IsDate(datePresT.Text) = False Or IsDate(dateConsT.Text) = False Then
                MsgBox("日付が認識できません。")
                Call ControlEnable(1, True) 'コントロールエナブル処理　スタートボタン以外非表示No = 1
                IpresNo = 3
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            ' Both dates are sent to the main form as zero-padded yyyy/MM/dd text, whatever form
            ' they were typed in, as long as CDate can read them.
            mainF.cons_pr_dateT.Text = Format(CDate(datePresT.Text), "yyyy/MM/dd")
            mainF.cons_co_dateT.Text = Format(CDate(dateConsT.Text), "yyyy/MM/dd")

            Dim yr_cpnbCON As OleDbConnection '医療データベースコネクション
            yr_cpnbCON = OpenNewTyouzaiCON() '医療データベースコネクション取得
            yr_obdrugCON = OpenNewDrugCON() '医療薬品データベースコネクション取得
            ' CustSyori runs first, against the main and drug connections. A False result ends the
            ' click with the controls re-enabled, the slot reset to 3, and both connections
            ' closed.
            If CustSyori(yr_cpnbCON, yr_obdrugCON) = False Then
                Call ControlEnable(1, True) 'コントロールエナブル処理　スタートボタン以外非表示No = 1
                IpresNo = 3
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Call CloseNewDrugCON(yr_obdrugCON) '医療薬品データベースコネクション破棄
                Call CloseNewTyouzaiCON(yr_cpnbCON) '医療データベースコネクション破棄
                Exit Sub
            End If
            ' With mirroring on, CustSyori runs a second time against Prepare12.mdb and
            ' drugDB12.mdb in IniB.Smirror_folder. The existence check looks at Prepare12.mdb.
            ' Both mirror connections are built through ReadConnectDbMain, and the drug one uses
            ' C_drug_pass.
            If IniB.Bmirror = True Then
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") = True Then
                    Dim yr_cpmyBCON1 As OleDbConnection '医療データベースコネクション
                    Dim yr_cpmyBCON2 As OleDbConnection '医療薬品データベースコネクション
                    yr_cpmyBCON1 = New OleDbConnection
                    yr_cpmyBCON1.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "") '各データベースコネクション取得
                    yr_cpmyBCON1.Open()
                    yr_cpmyBCON2 = New OleDbConnection
                    yr_cpmyBCON2.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)  '薬品データベースコネクション取得
                    yr_cpmyBCON2.Open()
                    If CustSyori(yr_cpmyBCON1, yr_cpmyBCON2) = False Then
                        yr_cpmyBCON1.Close()
                        yr_cpmyBCON2.Close()
                        Call ControlEnable(1, True) 'コントロールエナブル処理　スタートボタン以外非表示No = 1
                        IpresNo = 3
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        Call CloseNewDrugCON(yr_obdrugCON) '医療薬品データベースコネクション破棄
                        Call CloseNewTyouzaiCON(yr_cpnbCON) '医療データベースコネクション破棄
                        Exit Sub
                    End If
                    ' The mirror connections are local to this step and are closed once CustSyori
                    ' succeeds on them. Only CustSyori is repeated on the mirror; the later steps
                    ' use the main connections alone.
                    If yr_cpmyBCON1 IsNot Nothing Then
                        yr_cpmyBCON1.Close()
                    End If
                    If yr_cpmyBCON2 IsNot Nothing Then
                        yr_cpmyBCON2.Close()
                    End If
                Else
                    ' If the mirror file is absent, the save still continues. Answering Yes sets
                    ' Bmirror_msg so that later saves skip this warning.
                    If Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf _
                                & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            Bmirror_msg = True
                        End If
                    End If
                End If
            End If
            ' The main-form label is found by a name built from the slot number (slot 2 looks up
            ' cust_selectL2). It is given the customer name that Scust_pres_name holds for that
            ' slot.
            CType(mainF.Controls("cust_selectL" & IpresNo.ToString), Label).Text = Scust_pres_name(IpresNo)

            ' DoctHospSyori takes only the main connection. If it fails, the drug and main
            ' connections are closed and the slot is reset.
            If DoctHospSyori(yr_cpnbCON) = False Then
                Call ControlEnable(1, True) 'コントロールエナブル処理　スタートボタン以外非表示No = 1
                IpresNo = 3
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                Call CloseNewDrugCON(yr_obdrugCON) '医療薬品データベースコネクション破棄

                Call CloseNewTyouzaiCON(yr_cpnbCON) '医療データベースコネクション破棄
                Exit Sub
            End If
            ' Simulates Enter in the main form's prescription date box. The outcome is read from
            ' Bprescrip_cons_pr_dateT right after, and False aborts the save.
            Call mainF.cons_pr_dateT_KeyPress(Nothing, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(13)))

            If Bprescrip_cons_pr_dateT = False Then
                Call ControlEnable(1, True) 'コントロールエナブル処理　スタートボタン以外非表示No = 1
                IpresNo = 3
                Bprescrip_cons_pr_dateT = False
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                Call CloseNewDrugCON(yr_obdrugCON) '医療薬品データベースコネクション破棄

                Call CloseNewTyouzaiCON(yr_cpnbCON) '医療データベースコネクション破棄
                Exit Sub '次の処方削除
            End If

            yr_obstockCON = OpenNewStockCON() '在庫データベースコネクション取得
            ' DrugSyori is the last step and the only one given the stock connection. After it
            ' succeeds, all three connections are closed.
            If DrugSyori(yr_cpnbCON, yr_obdrugCON, yr_obstockCON) = False Then
                Call ControlEnable(1, True) 'コントロールエナブル処理　スタートボタン以外非表示No = 1
                IpresNo = 3
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                Call CloseNewDrugCON(yr_obdrugCON) '薬品データベースコネクション破棄
                Call CloseNewStockCON(yr_obstockCON) '在庫データベースコネクション破棄

                Call CloseNewTyouzaiCON(yr_cpnbCON) '医療データベースコネクション破棄
                Exit Sub
            End If
            Call CloseNewDrugCON(yr_obdrugCON) '医療薬品データベースコネクション破棄
            Call CloseNewStockCON(yr_obstockCON) '在庫データベースコネクション破棄
            Call CloseNewTyouzaiCON(yr_cpnbCON) '医療データベースコネクション破棄
        Else
            ' Answering No does not stop the click. Control falls through to the reset below,
            ' which clears the grid and the slot's data even though none of the save steps ran.
            If MsgBox("入力不足箇所があります。再入力しますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then '処方内容不足の場合
                Call ControlEnable(1, True) 'コントロールエナブル処理　スタートボタン以外非表示No = 1
                IpresNo = 3
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
        End If
        ' This is the common end for a saved prescription and for a declined re-entry. The slot
        ' returns to 3, and Icontinue becomes 1 so hospNameCO_TextChanged reacts again.
        ' ClearSyohouPresDataInDa is then called with (3, 3).
        IpresNo = 3
        Icontinue = 1
        Call InsuDataB.ClearSyohouPresDataInDa(3, 3)      '他の情報削除
        consDGV.Refresh()
        consDGV.ClearSelection()
        ' Dropping every column and leaving one row returns consDGV to the state that the RowCount
        ' > 1 check above treats as no prescription.
        consDGV.ColumnCount = 0
        consDGV.RowCount = 1

        Call ControlEnable(1, True) 'コントロールエナブル処理　スタートボタン以外非表示No = 1
        Call ControlEnable(2, False) '顧客処理コントロールエナブル処理　Mode=2
        '医師コンボセット DA用 34
        Call SetDoctComboDaHy(doctNameCO, False, False, Bitti_combo, Bdoct_sort, 3, hospNameCO.Text, "")
        BinputNext = True
        ' BinputNext records that a Next click completed. With Bqr_code set, the QR panel is
        ' brought forward and qrT takes focus.
        If Bqr_code = True Then
            qrPA.BringToFront()
            qrT.Focus()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Call GuideB7.GuideIndicateGu("PrInPrReCu3_1", 1)
    End Sub
#End Region

#Region "被保険者番号テキストボックスにフォーカスが来た時発生するイベント"
    ''' <summary>
    ''' 被保険者番号テキストボックスにフォーカスが来た時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>テキストの内容を選択状態にする</remarks>
    Private Sub insuBangouT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles insuBangouT.Enter
        ' Same focus pattern as the other boxes, except that insuBangouT_Leave restores
        ' Cbg_color(1) rather than index 0.
        Call SelCtlTe(insuBangouT) '入力エラーチェック選択用
        insuBangouT.BackColor = Cbg_color(3)
        Call GuideB7.GuideIndicateGu("PrInPrNeCu8", 1)
    End Sub
#End Region

#Region "被保険者番号テキストボックスでキーが押された時発生するイベント"
    ''' <summary>
    ''' 被保険者番号テキストボックスでキーが押された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>入力されたテキスト内容と顧客台帳と比較検索し適合データをグリッドに出力
    ''' 検索は制度から保険全部</remarks>
    Private Sub insuBangouT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles insuBangouT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 13 Then '改行コードなら（enterKey）
            KeyAscii = 0
            ' A customer search runs only when both name and birth date are empty. If it finds
            ' nothing, focus goes to the name box when an insurer number exists, otherwise to
            ' insuNoT. When it finds results, focus stays wherever custSeekB_Click left it.
            If Len(custNameCO.Text) < 1 And Len(custBirthT.Text) < 1 Then
                Call custSeekB_Click(custSeekB, New System.EventArgs)
                If custNameCO.Items.Count = 0 Then
                    If Len(insuNoT.Text) > 0 Then
                        custNameCO.Focus()
                    Else
                        insuNoT.Focus()
                    End If
                End If
            Else
                ' A name or birth date is already present, so Enter just advances to public
                ' expense 1.
                pub1NoT.Focus() '公１入力エレメントへ
            End If
        ElseIf KeyAscii = 9 Then 'TAB
            KeyAscii = 0
            pub1NoT.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "被保険者番号テキストボックスからフォーカスが離れた時発生するイベント"
    ''' <summary>
    ''' 被保険者番号テキストボックスからフォーカスが離れた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub insuBangouT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles insuBangouT.Leave
        insuBangouT.BackColor = Cbg_color(1)
    End Sub
#End Region

#Region "被保険者記号テキストボックスにフォーカスが来た時発生するイベント"
    ''' <summary>
    ''' 被保険者記号テキストボックスにフォーカスが来た時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>テキストの内容を選択状態にする</remarks>
    Private Sub insuKigouT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles insuKigouT.Enter
        Call SelCtlTe(insuKigouT) '入力エラーチェック選択用
        insuKigouT.BackColor = Cbg_color(3)
        Call GuideB7.GuideIndicateGu("PrInPrNeCu7", 1)
    End Sub
#End Region

#Region "被保険者記号テキストボックスでキーが押された時発生するイベント"
    ''' <summary>
    ''' 被保険者記号テキストボックスでキーが押された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub insuKigouT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles insuKigouT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then '改行コードなら（enterKey）
            KeyAscii = 0
            ' Enter and Tab both move to the insured number box; no lookup happens here.
            insuBangouT.Focus()
        ElseIf KeyAscii = 9 Then 'TAB
            KeyAscii = 0
            insuBangouT.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "被保険者記号テキストボックスからフォーカスが離れた時発生するイベント"
    ''' <summary>
    ''' 被保険者記号テキストボックスからフォーカスが離れた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub insuKigouT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles insuKigouT.Leave
        insuKigouT.BackColor = Cbg_color(0)
    End Sub
#End Region

#Region "保険者番号テキストボックスにフォーカスが来た時発生するイベント"
    ''' <summary>
    ''' 保険者番号テキストボックスにフォーカスが来た時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>テキストの内容を選択状態にする
    ''' 老人保健の場合の市町村（上4桁）は入力不要で数字４桁で初期表示</remarks>
    Private Sub insuNoT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles insuNoT.Enter
        ' A four-character entry starting with 39 is treated as a prefilled prefix. The caret goes
        ' after it with nothing selected, so typing appends to it instead of replacing it. Any
        ' other content is selected through SelCtlTe.
        If Len(insuNoT.Text) = 4 And Strings.Left(insuNoT.Text, 2) = "39" Then '後期高齢者の場合市町村（上4桁）は入力不要で自動
            insuNoT.SelectionStart = 4
            insuNoT.SelectionLength = 0
        Else
            Call SelCtlTe(insuNoT) '入力エラーチェック選択用
        End If
        insuNoT.BackColor = Cbg_color(3)
        Call GuideB7.GuideIndicateGu("PrInPrNeCu6", 1)
    End Sub
#End Region

#Region "保険者番号テキストボックスでキーが押された時発生するイベント"
    ''' <summary>
    ''' 保険者番号テキストボックスでキーが押された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>レセプト種別と負担率を計算し次の入力エレメントへ</remarks>
    Private Sub insuNoT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles insuNoT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then '改行コードなら（enterKey）
            KeyAscii = 0
            ' Only Enter recalculates custFtanT, from the insurer number, kind and birth date as
            ' of today's date; Tab skips the calculation.
            custFtanT.Text = AcquSyubetuFutanInsu(insuNoT.Text, custKindCO.Text, custBirthT.Text, Format(Now(), "yyyy/MM/dd")) 'レセプト種別と負担率計算
            ' An eight-character number starting with 39 skips the symbol box and goes straight to
            ' the insured number. Every other length, including a bare four-character prefix, goes
            ' to the symbol box.
            If Len(insuNoT.Text) = 8 And Strings.Left(insuNoT.Text, 2) = "39" Then '後期高齢者の場合
                insuBangouT.Focus() '被保険者番号入力エレメントへ
            Else
                insuKigouT.Focus() '記号入力エレメントへ
            End If
        ElseIf KeyAscii = 9 Then 'TAB
            KeyAscii = 0
            insuKigouT.Focus() '記号入力エレメントへ
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "保険者番号テキストボックスからフォーカスが離れた時発生するイベント"
    ''' <summary>
    ''' 保険者番号テキストボックスからフォーカスが離れた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub insuNoT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles insuNoT.Leave
        insuNoT.BackColor = Cbg_color(0)
    End Sub
#End Region

#Region "新規ボタンがクリックされた時発生するイベント"
    ''' <summary>
    ''' 新規ボタンがクリックされた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>公費と負担率を取得し請求根拠書類をチェックした後、薬品入力へ</remarks>
    Private Sub newB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles newB.Click
        Dim strChkDx As String

        On Error GoTo ErrorHandler

        ' Also clears Bcons_past, the flag that the auto-advance checks in ClickPresHospCO and
        ' hospTelT_KeyPress need to be False.
        Call controlPA.BringToFront()

        newB.Enabled = True
        Bcons_past = False
        Bnew_click = True

        ' AcquKouhi fills Sinsu_data from the trimmed insurance and public-expense boxes. The two
        ' calls below read its entries 2, 3, 4, 6 and 7, so it must run first.
        AcquKouhi(Trim(insuNoT.Text), Trim(custKindCO.Text), Trim(custFtanT.Text), Trim(pub1NoT.Text), _
                  Trim(pub1ZyukyuT.Text), Trim(pub2NoT.Text), Trim(pub2ZyukyuT.Text), Sinsu_data)       'レセプト種別と負担率計算（公費は１番目のみ計算対象)
        Call SetKouhiCheckBox(insuNoT.Text, Sinsu_data(3), Sinsu_data(6)) '保険０負担なしラジオボタンセット

        ' CustChackDX returns an empty string when it has nothing to report. Non-empty text is
        ' shown only while IniB.Bmsgbox is on.
        strChkDx = CustChackDX(2, custNameCO.Text, custBirthT.Text, "", Sinsu_data(2), custKindCO.Text, insuNoT.Text, "", "", "", _
                               Sinsu_data(3), Sinsu_data(4), Sinsu_data(6), Sinsu_data(7), "", "", "", "", Format(Now(), "yyyy/MM/dd"))  '請求根拠書類チェック
        If strChkDx <> "" And IniB.Bmsgbox Then
            Call GuideB7.GuideIndicateGu("Useful6", 1)
            ' Yes returns the user to editing without enabling the drug area. No continues as if
            ' the check had passed.
            If MsgBox(strChkDx & vbCrLf & _
                      "再入力しますか?" & vbCrLf & "データが正しいのに表示された場合、「いいえ」を選択しそのまま進めてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If

        Call ControlEnable(3, True) '顧客エリアコントロールエナブル処理　Mode=3

        ' Focus moves to drugCO only if ControlEnable left it enabled.
        If drugCO.Enabled = True Then
            drugCO.Focus() '薬品コンボへ
        End If
        Exit Sub
ErrorHandler:
        '「再試行」をクリックすると､Resume文によって､エラーの原因になった命令から処理が再開されます｡
        Dim iAns As Short = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case iAns
            Case MsgBoxResult.Abort '「中止」の場合
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry	'「再試行」の場合
                Resume
            Case MsgBoxResult.Ignore '「無視」の場合
                Resume Next
        End Select
    End Sub
#End Region

#Region "公費１負担者番号テキストボックスにフォーカスが来た時発生するイベント"
    ''' <summary>
    ''' 公費１負担者番号テキストボックスにフォーカスが来た時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>テキストの内容を選択状態にする</remarks>
    Private Sub pub1NoT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pub1NoT.Enter
        ' A four-character number gets the caret at its end without being selected, so the user
        ' keeps typing. Other lengths are selected through SelCtlTe.
        If Len(pub1NoT.Text) = 4 Then
            pub1NoT.SelectionStart = 4
        Else
            Call SelCtlTe(pub1NoT) '入力エラーチェック選択用
        End If
        pub1NoT.BackColor = Cbg_color(3)
        Call GuideB7.GuideIndicateGu("PrInPrNeCu9", 1)
    End Sub
#End Region

#Region "公費１負担者番号テキストボックスでキーが押された時発生するイベント"
    ''' <summary>
    ''' 公費１負担者番号テキストボックスでキーが押された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub pub1NoT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pub1NoT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then '改行コードなら（enterKey）
            KeyAscii = 0
            ' Enter with an empty payer number skips both public-expense 1 boxes and goes to the
            ' doctor. Tab always goes to the recipient box.
            If Len(pub1NoT.Text) > 0 Then '公費１負担者番号の入力がある場合
                pub1ZyukyuT.Focus() '公１受給者番号入力エレメントへ
            Else
                doctNameCO.Focus()
            End If
        ElseIf KeyAscii = 9 Then 'TAB
            KeyAscii = 0
            pub1ZyukyuT.Focus() '公１受給者番号入力エレメントへ
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "公費１負担者番号テキストボックスからフォーカスが離れた時発生するイベント"
    ''' <summary>
    ''' 公費１負担者番号テキストボックスからフォーカスが離れた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub pub1NoT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pub1NoT.Leave
        pub1NoT.BackColor = Cbg_color(0)
    End Sub
#End Region

#Region "公費１受給者番号テキストボックスにフォーカスが来た時発生するイベント"
    ''' <summary>
    ''' 公費１受給者番号テキストボックスにフォーカスが来た時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>テキストの内容を選択状態にする</remarks>
    Private Sub pub1ZyukyuT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pub1ZyukyuT.Enter
        Call SelCtlTe(pub1ZyukyuT) '入力エラーチェック選択用
        pub1ZyukyuT.BackColor = Cbg_color(3)
    End Sub
#End Region

#Region "公費１受給者番号テキストボックスでキーが押された時発生するイベント"
    ''' <summary>
    ''' 公費１受給者番号テキストボックスでキーが押された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub pub1ZyukyuT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pub1ZyukyuT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then '改行コードなら（enterKey）
            KeyAscii = 0
            ' Enter leaves focus here when pub1NoT is empty, though the key is still swallowed.
            ' Tab moves on to public expense 2.
            If Len(pub1NoT.Text) > 0 Then '公費１負担者番号の入力がある場合
                doctNameCO.Focus()
            End If
        ElseIf KeyAscii = 9 Then 'TAB
            KeyAscii = 0
            pub2NoT.Focus() '公２負担者番号入力エレメントへ
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "公費１受給者番号テキストボックスからフォーカスが離れた時発生するイベント"
    ''' <summary>
    ''' 公費１受給者番号テキストボックスからフォーカスが離れた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub pub1ZyukyuT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pub1ZyukyuT.Leave
        pub1ZyukyuT.BackColor = Cbg_color(0)
    End Sub
#End Region

#Region "公費２負担者番号テキストボックスにフォーカスが来た時発生するイベント"
    ''' <summary>
    ''' 公費２負担者番号テキストボックスにフォーカスが来た時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>テキストの内容を選択状態にする</remarks>
    Private Sub pub2NoT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pub2NoT.Enter
        Call SelCtlTe(pub2NoT) '入力エラーチェック選択用
        pub2NoT.BackColor = Cbg_color(3)
    End Sub
#End Region

#Region "公費２負担者番号テキストボックスでキーが押された時発生するイベント"
    ''' <summary>
    ''' 公費２負担者番号テキストボックスでキーが押された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub pub2NoT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pub2NoT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then '改行コードなら（enterKey）
            KeyAscii = 0
            ' Mirrors pub1NoT_KeyPress: an empty payer number sends Enter to the doctor, while Tab
            ' always goes to the recipient box.
            If Len(pub2NoT.Text) > 0 Then '公費２負担者番号の入力がある場合
                pub2ZyukyuT.Focus() '公２受給者番号入力エレメントへ
            Else
                doctNameCO.Focus()
            End If
        ElseIf KeyAscii = 9 Then 'TAB
            KeyAscii = 0
            pub2ZyukyuT.Focus() '公２受給者番号入力エレメントへ
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "公費２負担者番号テキストボックスからフォーカスが離れた時発生するイベント"
    ''' <summary>
    ''' 公費２負担者番号テキストボックスからフォーカスが離れた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub pub2NoT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pub2NoT.Leave
        pub2NoT.BackColor = Cbg_color(0)
    End Sub
#End Region

#Region "公費２受給者番号テキストボックスにフォーカスが来た時発生するイベント"
    ''' <summary>
    ''' 公費２受給者番号テキストボックスにフォーカスが来た時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>テキストの内容を選択状態にする</remarks>
    Private Sub pub2ZyukyuT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pub2ZyukyuT.Enter
        Call SelCtlTe(pub2ZyukyuT) '入力エラーチェック選択用
        pub2ZyukyuT.BackColor = Cbg_color(3)
    End Sub
#End Region

#Region "公費２受給者番号テキストボックスでキーが押された時発生するイベント"
    ''' <summary>
    ''' 公費２受給者番号テキストボックスでキーが押された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub pub2ZyukyuT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pub2ZyukyuT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then '改行コードなら（enterKey）
            KeyAscii = 0
            ' As with pub1ZyukyuT, Enter moves on only when the payer number is filled. Tab always
            ' goes to the doctor.
            If Len(pub2NoT.Text) > 0 Then '公費２負担者番号の入力がある場合
                doctNameCO.Focus()
            End If
        ElseIf KeyAscii = 9 Then 'TAB
            KeyAscii = 0
            doctNameCO.Focus()
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "公費２受給者番号テキストボックスからフォーカスが離れた時発生するイベント"
    ''' <summary>
    ''' 公費２受給者番号テキストボックスからフォーカスが離れた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub pub2ZyukyuT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pub2ZyukyuT.Leave
        pub2ZyukyuT.BackColor = Cbg_color(0)
    End Sub
#End Region

#Region "処方量テキストボックスにフォーカスが来た時発生するイベント"
    ''' <summary>
    ''' 処方量テキストボックスにフォーカスが来た時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>テキストの内容を選択状態にする</remarks>
    Private Sub drRyouT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles drRyouT.Enter
        ' Same focus pattern as the other boxes, with guide key PrInPrDr4; drRyouT_Leave restores
        ' Cbg_color(0).
        Call SelCtlTe(drRyouT) '入力エラーチェック選択用
        drRyouT.BackColor = Cbg_color(3)
        Call GuideB7.GuideIndicateGu("PrInPrDr4", 1)
    End Sub
#End Region

#Region "処方量テキストボックスでキーが押された時発生するイベント"
    ''' <summary>
    ''' 処方量テキストボックスでキーが押された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>最後の処方量入力時は追加ボタンクリックと同一視</remarks>
    Private Sub drRyouT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles drRyouT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then '改行コードなら（enterKey）
            KeyAscii = 0
            ' Enter in the amount box adds the line through drAddB_Click, the same action as
            ' clicking the add button.
            Call drAddB_Click(drAddB, New System.EventArgs)
        ElseIf KeyAscii = 8 Then 'backSpace
            ' Backspace empties the whole box. The key itself is not cancelled, which has no
            ' further effect on an empty box.
            drRyouT.Text = ""
        ElseIf KeyAscii = 9 Then 'TAB
            KeyAscii = 0
            ' Tab returns to the drug combo only when it is enabled; otherwise focus stays here.
            If drugCO.Enabled = True Then
                drugCO.Focus() '薬品入力
            ElseIf drugCO.Enabled = True Then
                drugCO.Focus() '薬品入力
            End If
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "処方量テキストボックスからフォーカスが離れた時発生するイベント"
    ''' <summary>
    ''' 処方量テキストボックスからフォーカスが離れた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub drRyouT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles drRyouT.Leave
        drRyouT.BackColor = Cbg_color(0)
    End Sub
#End Region

#Region "処方数テキストボックスにフォーカスが来た時発生するイベント"
    ''' <summary>
    ''' 処方数テキストボックスにフォーカスが来た時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>テキストの内容を選択状態にする</remarks>
    Private Sub drSuuT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles drSuuT.Enter
        Call SelCtlTe(drSuuT) '入力エラーチェック選択用
        drSuuT.BackColor = Cbg_color(3)
        Call GuideB7.GuideIndicateGu("PrInPrDr2", 1)
    End Sub
#End Region

#Region "処方数テキストボックスでキーが押された時発生するイベント"
    ''' <summary>
    ''' 処方数テキストボックスでキーが押された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>用法入力カーソルへ</remarks>
    Private Sub drSuuT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles drSuuT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        If KeyAscii = 13 Then '改行コードなら（enterKey）
            KeyAscii = 0
            ' Enter goes to the usage box only when it is enabled. Tab falls back to the drug
            ' combo when the usage box is disabled.
            If drYouhouT.Enabled = True Then
                drYouhouT.Focus() '用法入力エレメントへ
            End If
        ElseIf KeyAscii = 9 Then 'TAB
            KeyAscii = 0
            If drYouhouT.Enabled = True Then
                drYouhouT.Focus() '用法入力エレメントへ
            ElseIf drugCO.Enabled = True Then
                drugCO.Focus() '薬品入力エレメントへ
            End If
        End If

        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "処方数テキストボックスからフォーカスが離れた時発生するイベント"
    ''' <summary>
    ''' 処方数テキストボックスからフォーカスが離れた時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks></remarks>
    Private Sub drSuuT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles drSuuT.Leave
        drSuuT.BackColor = Cbg_color(0)
    End Sub
#End Region

#Region "用法選択リストのインデックスが変わった時発生するイベント"
    ''' <summary>
    ''' 用法選択リストのインデックスが変わった時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>用法入力テキストにリストの文字データを設置
    ''' リストイベントとテキスト変更イベントは別になっているから（カーソル制御のため）</remarks>
    Private Sub drYouhouLI_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drYouhouLI.SelectedIndexChanged

        ' The picked text replaces the usage text when the box is blank or Ico_youhou is 0.
        ' Otherwise TextEdit works at the remembered ItextPrStart and ItextPrSel. A full-width
        ' space is passed as the extra text only when nothing was selected, that is when
        ' ItextPrSel is 0.
        If Trim(drYouhouT.Text) = "" Or Ico_youhou = 0 Then '用法が入ってない場合か内服くすり
            drYouhouT.Text = drYouhouLI.Text '用法設置
        Else
            If ItextPrSel > 0 Then
                Call TextEdit(drYouhouT, drYouhouLI.Text, ItextPrStart, ItextPrSel, "", "")
            Else
                Call TextEdit(drYouhouT, drYouhouLI.Text, ItextPrStart, ItextPrSel, "　", "") '文字列スペース挿入
            End If
        End If

        ' Ico_zaigata picks the follow-up. Types 1 and 8 reload the usage list, jump to count or
        ' amount, and return early. The other cases fall through to the shared focus step at the
        ' end.
        Select Case Ico_zaigata
            '内服
            Case 1, 8   '内服,漢方
                Call BunZiClear()
                '用法コンボセット DA用
                Call SetYouhouNaifukuListDaHy(drYouhouLI, 2, 0, 0, True)
                ' Focus goes to the count box while it is empty, otherwise to the amount box, in
                ' each case only if that box is enabled.
                If Len(drSuuT.Text) < 1 Then '処方数入力がない場合
                    If drSuuT.Enabled = True Then
                        drSuuT.Focus() '処方数入力エレメントへ
                    End If
                Else
                    If drRyouT.Enabled = True Then
                        drRyouT.Focus() '処方量入力エレメントへ
                    End If
                End If
                ' Set here because the early exit skips the shared tail below, which sets it for
                ' the other types.
                Bcons_drT_Sel = True
                Exit Sub
                '外用
            Case 2, 6, 7 '用法外用系
                Call BunZiClear()
                '用法コンボセット DA用
                Call SetYouhouNaifukuListDaHy(drYouhouLI, 2, 0, 0, True)
                If drYouhouT.Enabled = True Then
                    drYouhouT.Focus()
                End If
                '医科頁
            Case 3, 4, 9  '注射頁 他
                ' Checking a radio button fires youhouRB_CheckedChanged, which changes Ico_youhou
                ' and reloads the list. For example, with Ico_youhou 1, youhouRB3 is checked, so
                ' Ico_youhou becomes 3 and SetYouhouRyouListDaHy refills drYouhouLI. A button that
                ' is already checked raises no event.
                If Ico_youhou = 1 Then
                    youhouRB3.Checked = True '用法種類用４
                ElseIf Ico_youhou = 3 Then
                    youhouRB4.Checked = True '投与法
                ElseIf Ico_youhou = 4 Then
                    youhouRB5.Checked = True '注射法
                End If
                If drYouhouT.Enabled = True Then
                    drYouhouT.Focus() '用法エレメント選択
                End If
                '検査頁
            Case 5 '検査頁
                ' On the test page, Ico_youhou 2 moves to youhouRB4 and 4 moves to youhouRB5, each
                ' reloading the list through youhouRB_CheckedChanged. Other values leave the radio
                ' buttons alone.
                If Ico_youhou = 2 Then
                    youhouRB4.Checked = True '投与法
                ElseIf Ico_youhou = 4 Then
                    youhouRB5.Checked = True '投与法
                End If
                If drYouhouT.Enabled = True Then
                    drYouhouT.Focus() '用法エレメント選択
                End If
        End Select

        Bcons_drT_Sel = True
        If drYouhouT.Enabled = True Then
            drYouhouT.Focus()
        End If
        ' SelectionStart 100 is clamped to the text length, so for text shorter than 100
        ' characters the caret lands at the end.
        drYouhouT.SelectionStart = 100
    End Sub
#End Region

#Region "用法種類ラジオボタンが変更された時発生するイベント"
    ''' <summary>
    ''' 用法種類ラジオボタンが変更された時発生するイベント
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベントに関連するデータを保持しているオブジェクト</param>
    ''' <remarks>用法種類選択により選択肢リス内容継ぎ替え</remarks>
    Private Sub youhouRB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles youhouRB0.CheckedChanged, youhouRB1.CheckedChanged, youhouRB2.CheckedChanged, youhouRB3.CheckedChanged, youhouRB4.CheckedChanged, youhouRB5.CheckedChanged

        ' A change raises this event for both the button being unchecked and the one being
        ' checked. Only the checked one acts.
        If (CType(sender, System.Windows.Forms.RadioButton)).Checked Then   'クリックされたRadioButtonがチェックされている時
            Dim ItempShort As Short
            ' The kind number is read from the control name after the eight-character prefix
            ' youhouRB, so youhouRB4 gives 4. A button named in another pattern makes CShort fail.
            ItempShort = CShort(Mid((CType(sender, System.Windows.Forms.RadioButton)).Name, 9))
            ' Ico_youhou keeps the kind for drYouhouLI_SelectedIndexChanged, where 0 makes a pick
            ' replace the usage text instead of being inserted into it.
            Ico_youhou = ItempShort
            ' Each kind loads its own list into drYouhouLI. Kind 0 uses the same loader and
            ' arguments as the types 1 and 8 branch in drYouhouLI_SelectedIndexChanged.
            Select Case ItempShort
                Case 0
                    '用法コンボセット DA用
                    Call SetYouhouNaifukuListDaHy(drYouhouLI, 2, 0, 0, True)
                Case 1
                    '用法コンボセット DA用
                    Call SetYouhouYoutaiListDaHy(drYouhouLI, True)
                Case 2
                    '用法コンボセット DA用
                    Call SetYouhouBuiListDaHy(drYouhouLI, True)
                Case 3
                    '用法コンボセット DA用
                    Call SetYouhouRyouListDaHy(drYouhouLI, True)
                Case 4
                    '用法コンボセット DA用
                    Call SetYouhouKaisuuListDaHy(drYouhouLI, True)
                Case 5
                    '用法コンボセット DA用
                    Call SetYouhouHouComboDaHy(drYouhouLI, True)
            End Select
        End If
    End Sub
#End Region

End Class
