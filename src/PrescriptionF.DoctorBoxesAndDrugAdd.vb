' Handles keyboard, focus and selection events for the customer, dispensing-date and doctor boxes,
' deletes grid rows or the whole dispensing table, and adds drug lines. State is shared through
' arrays indexed by IpresNo: Spres_zai holds group rows and Spres_drug holds drug rows, with their
' counts in Izai_array_suu and Idrug_array_suu; Icontinue marks whether the next added row is the
' first (1) or a later one (2). drAddB_Click validates the input boxes, finds a matching group or
' creates one through PZ and PZaddInDa, then adds the drug through PD and PDaddInDa and redraws
' consDGV. The delete and add handlers open three connections for the redraw and close them before
' returning. Skatakana carries the reading that doctNameCO_TextChanged captures until the Enter
' key adds it to doctFuriT or focus changes clear it.
Partial Class PrescriptionF
    Inherits System.Windows.Forms.Form

    '入力用---------------------------------
    '調剤呼応

    '調剤連番内-1、全データ消去時1、先頭データ追加時2
    '調剤従属　0:内服、1:外用、2:院内、3:外用21、4:歯科、5:注射
    '調剤表が過去に存在する場合、新規ボタンをクリックするとTrue     

    '余白に影を付ける描画色
    '補助部品---------------------------

    Private Sub custNameCO_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles custNameCO.KeyUp
        Dim Keycode As Int32
        Dim Shift As Int32

        Keycode = e.KeyCode
        ' Modifier bits sit above the low 16 bits of KeyData, so this gives 1 for Shift, 2 for
        ' Ctrl and 4 for Alt, added together when held at once; Ctrl+Shift gives 3.
        Shift = e.KeyData \ &H10000

        ' Shift = 2 matches only Ctrl held alone, and the search runs only when the box has text.
        If Keycode = System.Windows.Forms.Keys.F And Shift = 2 Then
            'ctrl + F　顧客検索
            If Len(custNameCO.Text) > 0 Then custSeekB_Click(custSeekB, New System.EventArgs())
        End If
    End Sub
    Private Sub dateConsT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dateConsT.KeyPress
        'フォームキープレビュー設定要

        Dim Key_ascii As Integer = Asc(e.KeyChar)

        On Error GoTo ErrorHandler
        If Key_ascii = 13 Then
            Key_ascii = 0
            ' An unreadable date raises error 13 here, which jumps to ErrorHandler; a readable one
            ' is rewritten in the fixed display form, which keeps a trailing space.
            dateConsT.Text = Format(DateValue(dateConsT.Text), "yyyy年M月d日 ")
            If Len(custNameCO.Text) = 0 And custNameCO.Enabled Then
                custNameCO.Focus()
            End If
        End If

        ' Key codes set to 0 above are marked handled, so Enter is swallowed instead of reaching
        ' the box.
        e.KeyChar = Chr(Key_ascii)
        If Key_ascii = 0 Then
            e.Handled = True
        End If
        Exit Sub

ErrorHandler:
        ' Error 13 clears the box and returns focus so the date is typed again; any other error
        ' only shows its text.
        If Err.Number = 13 Then
            MsgBox("日付が認識できません。")
            dateConsT.Text = ""
            dateConsT.Focus()
        Else
            MsgBox(ErrorToString)
        End If
    End Sub

    Private Sub dateConsT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dateConsT.Leave
        ' Unlike the Enter key path, unreadable text is left as typed here with no message.
        If IsDate(dateConsT.Text) Then dateConsT.Text = Format(DateValue(dateConsT.Text), "yyyy年M月d日 ")
    End Sub

    Private Sub deleteB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles deleteB.Click
        ' Any runtime error in this handler is skipped, and execution continues with the next
        ' statement.
        On Error Resume Next

        Dim Bdelete_ok As Boolean
        Dim yc_cntCON, yd_cntCON, ys_cntCON As OleDb.OleDbConnection
        Dim Ifor As Integer

        ' A clicked grid row is looked up first among group rows (row number held in column 16),
        ' then among drug rows (column 10); only the first match is deleted.
        If Iclick_row > 0 And Iclick_row <= Idrug_array_suu(IpresNo) + Izai_array_suu(IpresNo) + 3 Then
            'データグリッドでセルが選択されている場合

            '行の先頭に削除する挿入番号が記入されている
            For Ifor = 0 To Izai_array_suu(IpresNo)
                '削除欄に画面上の行番号がある場合
                If Spres_zai(IpresNo, 16, Ifor) = Format(Iclick_row, "") Then
                    'データを消去する
                    PZdeleteInDa(IpresNo, Spres_zai(IpresNo, 0, Ifor), 1, True)
                    Bdelete_ok = True
                    Exit For
                End If
            Next
            If Bdelete_ok = False Then
                For Ifor = 0 To UBound(Spres_drug, 3)
                    If Spres_drug(IpresNo, 10, Ifor) = Format(Iclick_row, "") Then
                        PDdeleteInDa(IpresNo, Spres_drug(IpresNo, 10, Ifor), True)
                        Exit For
                    End If
                Next
            End If
            ' Resetting the row means a later click without a new selection takes the whole-table
            ' branch.
            Iclick_row = 0

        ElseIf Iclick_row = 0 And Idrug_array_suu(IpresNo) + Izai_array_suu(IpresNo) + 2 > 0 And Icontinue > 0 Then
            '１行以上のデータがある場合
            If MsgBox("調剤表のデータを削除しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                'デフォルトはYes
                If consDGV.Enabled Then consDGV.Focus()
                ' Answering No returns before the redraw and leaves the delete button enabled.
                Exit Sub
            End If

            ' Clears the grid and the stored data in mode 3, then zeroes the drug count for this
            ' prescription.
            ClearConsBoxDgvDaHy()
            Call ClearSyohouPresDataInDa(IpresNo, 3)
            Idrug_array_suu(IpresNo) = 0
        End If

        ' When no drug remains in the first slot, the state goes back to 1 so the next add creates
        ' its group through the first-row branch.
        If Icontinue > 1 And Len(Spres_drug(IpresNo, 1, 0)) < 1 Then
            Call ClearSyohouPresDataInDa(IpresNo, 1)
            Icontinue = 1
        End If

        yc_cntCON = OpenNewTyouzaiCON()
        yd_cntCON = OpenNewDrugCON()
        ys_cntCON = OpenNewStockCON()
        ' Redraw uses mode 1 with the updated counts; the three connections exist only for this
        ' call.
        Call GridShowConsDaHy(yc_cntCON, yd_cntCON, ys_cntCON, Me, consDGV, 1, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))

        Call CloseNewTyouzaiCON(yc_cntCON)
        Call CloseNewDrugCON(yd_cntCON)
        Call CloseNewStockCON(ys_cntCON)

        ' Reached after a row delete, a confirmed full delete or no action, so the button must be
        ' enabled again by a new selection.
        deleteB.Enabled = False
    End Sub

    Private Sub doctAllB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles doctAllB.Click
        ' Refills the doctor combo with empty filter strings, then calls ClearDoctInOut.
        Call SetDoctComboDaHy(doctNameCO, False, False, Bitti_combo, Bdoct_sort, 1, "", "")
        Call ClearDoctInOut()
    End Sub

    Private Sub doctNameCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles doctNameCO.Enter
        Call SelCtlCo(doctNameCO)
        ' Drops any reading left from earlier typing so it is not appended to doctFuriT on the
        ' next Enter.
        Skatakana = ""
        doctNameCO.BackColor = Cbg_color(3)
        ' An empty Tag gets a default guide key before the guide is shown.
        If CStr(doctNameCO.Tag) = "" Then doctNameCO.Tag = "PrInPrDo"
        Call GuideIndicateGu(doctNameCO.Tag, 1)
    End Sub

    Private Sub doctNameCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles doctNameCO.KeyPress
        Dim Key_ascii As Integer = Asc(e.KeyChar)

        ' With no pending reading, Enter checks the name and moves on; with one pending, it
        ' appends the reading to doctFuriT instead.
        If Key_ascii = 13 Then
            Key_ascii = 0
            If Len(Skatakana) < 1 And Len(doctNameCO.Text) > 0 Then
                ' Names longer than two characters need a half- or full-width space; for example a
                ' three-character name with no space is rejected, a two-character one passes.
                If Len(Trim(doctNameCO.Text)) > 2 And InStr(doctNameCO.Text, " ") = 0 And InStr(doctNameCO.Text, "　") = 0 Then
                    MsgBox("医師名は、苗字と名前の間にスペースを入れてください。")
                    doctNameCO.Focus()
                ElseIf Len(doctFuriT.Text) > 0 Then
                    depaKamokuCO.Focus()
                Else
                    doctFuriT.Focus()
                End If
            Else
                doctFuriT.Text = doctFuriT.Text & Skatakana
                Skatakana = ""
                If Len(doctNameCO.Text) < 1 Then
                    doctFuriT.Focus()
                End If
            End If
        ElseIf Key_ascii = 9 Then
            Key_ascii = 0
            doctFuriT.Focus()
        End If
        e.KeyChar = Chr(Key_ascii)
        If Key_ascii = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub doctNameCO_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles doctNameCO.KeyUp
        Dim Keycode As Int32
        Dim Shift As Int32

        Keycode = e.KeyCode
        Shift = e.KeyData \ &H10000

        ' Same Ctrl-only test as the customer box; it runs the doctor search only when text is
        ' present.
        If Keycode = System.Windows.Forms.Keys.F And Shift = 2 Then
            'ctrl + F　医師検索
            If Len(doctNameCO.Text) > 0 Then doctSeekB_Click(doctSeekB, New System.EventArgs())
        End If
    End Sub

    Private Sub doctNameCO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles doctNameCO.Leave
        doctNameCO.BackColor = Cbg_color(1)

        ' Leaving discards any uncommitted reading, then BoxInputEnabl runs.
        Skatakana = ""
        Call BoxInputEnabl()
    End Sub

    'フォーム終了かコンボ変更の場合・６行目上部
    Private Sub doctNameCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles doctNameCO.SelectionChangeCommitted
        '読み込んだデータを分割・コントロールへ分配
        If doctNameCO.SelectedIndex < 0 Then Exit Sub
        Dim yr_cpdcCON As OleDb.OleDbConnection
        yr_cpdcCON = OpenNewTyouzaiCON()
        ' Passes the selected item text to ClickPresDoctCO with its own connection, closed right
        ' after.
        Call ClickPresDoctCO(yr_cpdcCON, doctNameCO.Items.Item(doctNameCO.SelectedIndex), 1)
        Call CloseNewTyouzaiCON(yr_cpdcCON)
    End Sub

    Private Sub ClickPresDoctCO(ByRef yr_cpdcCON As OleDb.OleDbConnection, ByVal Sname As String, ByVal SHflug As Short)
        '読み込んだデータを分割・コントロールへ分配
        Dim Rs_yhdbRS As OleDb.OleDbDataReader = Nothing
        Dim Rw_cnt As Integer
        ' Rw_cnt is the row count from AcquDHDsDataInOut, and Rs_yhdbRS holds the rows read for
        ' this doctor name.
        Rw_cnt = AcquDHDsDataInOut(yr_cpdcCON, Rs_yhdbRS, 0, False, Sname, "", "", 1, 3, 0)

        Call DoctHyouzi()
        Call ReplaceDoctPresDataInDa(IpresNo)

        ' Hospital lookup runs only while both hospital name and reading are empty and ShospS_name
        ' is empty.
        If Len(hospNameCO.Text) = 0 And Len(hospFuriT.Text) = 0 Then
            ' One row fills the hospital box directly and loads it through ClickPresHospCO, then
            ' falls through to the DepaSet check at the end.
            If Rw_cnt = 1 And Len(ShospS_name) = 0 Then
                If Rs_yhdbRS.HasRows Then
                    Do Until Rs_yhdbRS.Read = False
                        hospNameCO.Text = Rs_yhdbRS.Item("HO_medical")
                        Call ClickPresHospCO(yr_cpdcCON, hospNameCO, hospNameCO.Text)
                    Loop
                End If
                If Rs_yhdbRS.IsClosed = False Then Rs_yhdbRS.Close()
            ElseIf Rw_cnt > 1 And Len(ShospS_name) = 0 Then
                hospNameCO.Items.Clear()
                If Rs_yhdbRS.HasRows Then
                    Do Until Rs_yhdbRS.Read = False
                        hospNameCO.Items.Add(Rs_yhdbRS.Item("HO_medical"))
                    Loop
                End If
                If Rs_yhdbRS.IsClosed = False Then Rs_yhdbRS.Close()
                hospNameCO.Focus()
                ' CB_SHOWDROPDOWN with wParam 1 opens the combo's drop-down list.
                SendMessage(hospNameCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                Cursor.Current = Cursors.Default
                Exit Sub
            ElseIf Len(ShospS_name) = 0 Then
                Call SetHospComboDaHy(hospNameCO, False, Bitti_combo, 1, "")
                hospNameCO.Focus()
                SendMessage(hospNameCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        Else
            If BinputNext And Len(SdoctS_ID) > 0 And Len(ShospS_tel) > 0 Then
                '入力したコードがある場合既存の医師IDと医療機関名とコードの組み合わせでは無い場合
                Call DepaSet(yr_cpdcCON)
            End If
            ' When every listed box has at least two characters and no past dispensing table
            ' exists, the new-table handler runs and this method returns.
            If Len(custNameCO.Text) > 1 And Len(custBirthT.Text) > 1 _
                    And Len(hospTelT.Text) > 1 And Len(hospAddressT.Text) > 1 _
                    And Len(doctNameCO.Text) > 1 And Len(doctFuriT.Text) > 1 _
                    And Len(depaKamokuCO.Text) > 1 And Bcons_past = False Then
                newB_Click(newB, New System.EventArgs())
                Exit Sub
            End If
        End If

        ' DepaSet needs both a doctor ID and a hospital telephone value.
        If Len(SdoctS_ID) > 0 And Len(ShospS_tel) > 0 Then
            Call DepaSet(yr_cpdcCON)
        End If
    End Sub

    Private Sub doctNameCO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles doctNameCO.TextChanged
        ' Nothing is captured while Icontinue is below 1.
        If Icontinue < 1 Then Exit Sub
        If doctNameCO.Text <> "" Then
            Skatakana = StrKatakana(doctNameCO.Handle.ToInt32)
        Else
            Skatakana = ""
            ' Emptying the name also empties the reading box.
            doctFuriT.Text = ""
        End If
    End Sub

    Private Sub drAddB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles drAddB.Click
        '保存面-----------------------------------------------
        '薬効の現在の行数
        Dim Bins As Boolean
        Dim Ifor, Inum As Integer
        ' Focus returns to Ccheck_CF on a cancelled check; it starts as drSuuT and is passed to
        ' CHECK_DrInput.
        Dim Ccheck_CF As System.Windows.Forms.Control = drSuuT
        ' Sbetu_code stays empty in this method, so group matching compares column 17 with an
        ' empty string.
        Dim Sbetu_code As String = ""
        ' -1 is the same value passed for appending, and stays so when no later group follows.
        Inum = -1

        drRyouT.Text = ChrCnd(drRyouT.Text)
        ' Both dates must parse before anything else is checked.
        If IsDate(datePresT.Text) = False Or IsDate(dateConsT.Text) = False Then MsgBox("日付が認識できません。") : Exit Sub

        ' Adding needs a positive days value, division count and day amount, a usage text and a
        ' drug name; otherwise focus goes to the first empty box below.
        If Val(drSuuT.Text) > 0 And Trim(drYouhouT.Text) <> "" And Val(drBunT.Text) > 0 _
                      And Trim(drugCO.Text) <> "" And Val(drRyouT.Text) > 0 Then

            Dim yc_cntCON As OleDb.OleDbConnection
            Dim yd_cntCON As OleDb.OleDbConnection
            Dim ys_cntCON As OleDb.OleDbConnection

            yc_cntCON = OpenNewTyouzaiCON()
            yd_cntCON = OpenNewDrugCON()
            ys_cntCON = OpenNewStockCON()

            If Len(CHECK_DrInput(yc_cntCON, yd_cntCON, Ccheck_CF)) > 0 Then
                ' Answering No closes the connections and jumps to ExitDrAdd, skipping
                ' ControlEnable and the change flag.
                If MsgBox(CHECK_DrInput(yc_cntCON, yd_cntCON, Ccheck_CF) + vbCrLf + "そのまま続けますか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Cursor.Current = Cursors.Default : Ccheck_CF.Focus() : Call CloseNewTyouzaiCON(yc_cntCON) : Call CloseNewDrugCON(yd_cntCON) : Call CloseNewStockCON(ys_cntCON) : GoTo ExitDrAdd
            End If

            If Bqr_code = False Then
                '１日量が用法の分数で割り切れない場合
                If Val(drRyouT.Text) Mod Val(drBunT.Text) <> 0 Then

                    ' Only oral forms ask, and only while Bmsgbox is set; answering No returns so
                    ' the amount can be corrected.
                    If ReadZai(Ico_zaigata) = "内服" And Bmsgbox Then
                        If MsgBox("１日量は " & drRyouT.Text & unitL.Text & "でよろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                            Bmsgbox_flug = True
                        Else
                            Bmsgbox_flug = False
                        End If
                    Else
                        Bmsgbox_flug = False
                    End If

                    If Bmsgbox_flug Then
                        Cursor.Current = Cursors.Default
                        If drRyouT.Enabled Then drRyouT.Focus()
                        Call CloseNewTyouzaiCON(yc_cntCON) : Call CloseNewDrugCON(yd_cntCON) : Call CloseNewStockCON(ys_cntCON) : Exit Sub
                    End If
                End If
            End If

            ' At exactly 80 drugs the warning is shown but the drug is still added; above 80
            ' nothing is added.
            If Idrug_array_suu(IpresNo) = 80 Then
                'データ80件を超える時
                MsgBox("薬の数が " & Format(80, "") & " になりました。入力終了処理を行ってください。")
            ElseIf Idrug_array_suu(IpresNo) > 80 Then
                MsgBox("薬の数が " & Format(80, "") & " 以上になりました。入力終了処理を行ってください。")
                Cursor.Current = Cursors.Default
                drRyouT.Focus()
                Call CloseNewTyouzaiCON(yc_cntCON) : Call CloseNewDrugCON(yd_cntCON) : Call CloseNewStockCON(ys_cntCON) : Exit Sub
            End If

            '新規データの判定分
            If Icontinue = 1 And Len(Spres_drug(IpresNo, 1, 0)) > 0 Then Icontinue = 2

            '表示面-----------------------------------------------
            Dim Ihyouzi_yes As Integer = 1000

            ' The first row always creates a group record; dates use yyyy/MM/dd, the same form the
            ' matching below compares against.
            If Icontinue = 1 Then
                '最初の１行追加時
                PZ.pzDHD = Trim(doctNameCO.Text)
                PZ.pzPre = Format(CDate(datePresT.Text), "yyyy/MM/dd")
                PZ.pzCon = Format(CDate(dateConsT.Text), "yyyy/MM/dd")
                PZ.pzSuu = Trim(drSuuT.Text)
                PZ.pzZai = ReadZai(Ico_zaigata)
                PZ.pzYouhou = Trim(drYouhouT.Text)
                PZ.pzBun = Trim(drBunT.Text)
                PZ.pzBetu = Sbetu_code

                If PZaddInDa(IpresNo, -1, Icontinue) = False Then Call CloseNewTyouzaiCON(yc_cntCON) : Call CloseNewDrugCON(yd_cntCON) : Call CloseNewStockCON(ys_cntCON) : Exit Sub
            Else
                '２行目以降新規追加時、同分類の最後の行を検索
                If Izai_array_suu(IpresNo) > 0 Then
                    ' Searches earlier groups for one with the same doctor, dates, days, form,
                    ' usage and column 17; the first match's ID goes into Ihyouzi_yes, where 1000
                    ' means none found.
                    For Ifor = 0 To Izai_array_suu(IpresNo) - 1
                        If Spres_zai(IpresNo, 2, Ifor) = Trim(doctNameCO.Text) And _
                              Spres_zai(IpresNo, 3, Ifor) = Format(CDate(datePresT.Text), "yyyy/MM/dd") And _
                              Spres_zai(IpresNo, 4, Ifor) = Format(CDate(dateConsT.Text), "yyyy/MM/dd") And _
                              Spres_zai(IpresNo, 5, Ifor) = Trim(drSuuT.Text) And _
                              Spres_zai(IpresNo, 6, Ifor) = ReadZai(Ico_zaigata) And _
                              Spres_zai(IpresNo, 7, Ifor) = Trim(drYouhouT.Text) And _
                              Spres_zai(IpresNo, 17, Ifor) = Sbetu_code Then
                            '同じ薬効の行を検索
                            Ihyouzi_yes = CShort(Spres_zai(IpresNo, 0, Ifor))
                            Exit For
                        End If
                    Next
                End If
                If Ihyouzi_yes = 1000 Then
                    ' The loop above stops before index Izai_array_suu, so that last slot is
                    ' compared here; a difference creates a new group, a match keeps 1000 and uses
                    ' that slot.
                    If Spres_zai(IpresNo, 2, Izai_array_suu(IpresNo)) <> Trim(doctNameCO.Text) Or _
                    Spres_zai(IpresNo, 3, Izai_array_suu(IpresNo)) <> Format(CDate(datePresT.Text), "yyyy/MM/dd") Or _
                    Spres_zai(IpresNo, 4, Izai_array_suu(IpresNo)) <> Format(CDate(dateConsT.Text), "yyyy/MM/dd") Or _
                    Spres_zai(IpresNo, 5, Izai_array_suu(IpresNo)) <> Trim(drSuuT.Text) Or _
                    Spres_zai(IpresNo, 6, Izai_array_suu(IpresNo)) <> ReadZai(Ico_zaigata) Or _
                    Spres_zai(IpresNo, 7, Izai_array_suu(IpresNo)) <> Trim(drYouhouT.Text) Or _
                    Spres_zai(IpresNo, 17, Izai_array_suu(IpresNo)) <> Sbetu_code Then
                        '日付の行のデータが存在しない場合
                        PZ.pzDHD = Trim(doctNameCO.Text)
                        PZ.pzPre = Format(CDate(datePresT.Text), "yyyy/MM/dd")
                        PZ.pzCon = Format(CDate(dateConsT.Text), "yyyy/MM/dd")
                        PZ.pzSuu = Trim(drSuuT.Text)
                        PZ.pzZai = ReadZai(Ico_zaigata)
                        PZ.pzYouhou = Trim(drYouhouT.Text)
                        PZ.pzBun = Trim(drBunT.Text)
                        PZ.pzBetu = Sbetu_code

                        If PZaddInDa(IpresNo, -1, Icontinue) = False Then Call CloseNewTyouzaiCON(yc_cntCON) : Call CloseNewDrugCON(yd_cntCON) : Call CloseNewStockCON(ys_cntCON) : Exit Sub
                    End If
                End If

            End If
            '----------------------------------------------------

            If Ihyouzi_yes < 1000 Then
                ' A matched group reuses its ID; otherwise the drug belongs to the last group
                ' slot.
                PD.pdID = Ihyouzi_yes
            Else
                PD.pdID = Izai_array_suu(IpresNo)
            End If

            PD.pdDrug = ConvDrugInsu(yd_cntCON, Trim(drugCO.Text), 0, False)
            ' The unit label text is appended to the amount, so 3 with its unit label is stored as
            ' one string.
            PD.pdRyou = Trim(drRyouT.Text) & unitL.Text
            ' When the first two characters of pub1NoT read as 27, AcquFutanKuBoxInsu is called
            ' with mode 1.
            If Val(Strings.Left(pub1NoT.Text, 2)) = 27 Then
                PD.pdFutan = AcquFutanKuBoxInsu(futanCH0, futanCH1, futanCH2, 1)
            Else
                PD.pdFutan = AcquFutanKuBoxInsu(futanCH0, futanCH1, futanCH2, 0)
            End If
            PD.pdKongou = "" '混合用データをあらかじめクリア
            PD.pdKasan = "" '加算用データをあらかじめクリア

            ' Finds where the matched group's drugs end: Bins turns on at its first drug, and Inum
            ' takes the first later index with another ID. Example: IDs 0,0,1,1,2 with group 1
            ' gives Inum 4; if the group runs to the end, Inum stays -1.
            If Ihyouzi_yes < 1000 Then
                '同じIDのデータを検索
                For Ifor = 0 To Idrug_array_suu(IpresNo)
                    If Spres_drug(IpresNo, 0, Ifor) = Format(Ihyouzi_yes, "") Then
                        Bins = True
                    End If
                    If Spres_drug(IpresNo, 0, Ifor) <> Format(Ihyouzi_yes, "") And Bins Then
                        '順序
                        Inum = Ifor
                        Exit For
                    End If
                Next
                Call PDaddInDa(IpresNo, Inum, Icontinue, False)
            Else
                Call PDaddInDa(IpresNo, -1, Icontinue, False)
            End If

            ' Grid redraw is skipped in QR input mode.
            If Bqr_code = False Then
                Call GridShowConsDaHy(yc_cntCON, yd_cntCON, ys_cntCON, Me, consDGV, 4, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
            End If
            If drugCO.Enabled = False Then
                Call ControlEnable(4, True)
            End If

            ' Only the amount is cleared, so the next drug can reuse days, usage and divisions.
            drRyouT.Text = ""
            If drugCO.Enabled Then drugCO.Focus()
            Call CloseNewTyouzaiCON(yc_cntCON)
            Call CloseNewDrugCON(yd_cntCON)
            Call CloseNewStockCON(ys_cntCON)


        ElseIf Trim(drugCO.Text) = "" Then
            drugCO.Focus()
        ElseIf Trim(drSuuT.Text) = "" Then
            drSuuT.Focus()
        ElseIf Trim(drYouhouT.Text) = "" Then
            drYouhouT.Focus()
        ElseIf Trim(drBunT.Text) = "" Then
            If drBunT.Enabled Then drBunT.Focus()
        ElseIf Trim(drRyouT.Text) = "" Then
            drRyouT.Focus()
        End If

        ' Runs after a successful add and after the empty-box focus path, but not after the early
        ' exits.
        Call ControlEnable(4, True)
        Bpres_change = True
ExitDrAdd:
    End Sub

    Private Sub drBunRB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drBunRB0.CheckedChanged, drBunRB1.CheckedChanged _
        , drBunRB2.CheckedChanged, drBunRB3.CheckedChanged
        If Bqr_code = False Then
            ' CheckedChanged fires for the button losing its check too; only the newly checked one
            ' reloads the usage list.
            If CType(sender, System.Windows.Forms.RadioButton).Checked <> False Then
                '内服
                Call SetYouhouNaifukuListDaHy(drYouhouLI, 2, ReadBun(""), ReadZi(""), True)
            End If
        End If
    End Sub

    Private Sub consDGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles consDGV.KeyPress
    End Sub

    Private Sub consDGV_Leave(ByVal Sender As Object, ByVal E As System.EventArgs) Handles consDGV.Leave
    End Sub

    Private Sub custBirthT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles custBirthT.Enter
        Call SelCtlTe(custBirthT)
        custBirthT.BackColor = Cbg_color(3)
        ' Shows the guide with a fixed key rather than the control's Tag.
        Call GuideIndicateGu("PrInPrNeCu2", 1)
    End Sub
End Class
