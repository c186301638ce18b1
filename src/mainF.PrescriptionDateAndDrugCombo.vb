' Event handlers on the main form for the prescription-date box and the four stacked drug combo
' boxes (indexes 0 to 3). Pressing Enter in the prescription date checks the header fields and the
' dates, refreshes the insurance and burden codes through three OleDb connections, looks up the
' last visit and reloads the grid, then moves focus to the drug entry. The drug combos share one
' search: Enter runs a product, component or general-name lookup chosen by Idr_choice, and always
' fills cons_drugCO1 with the results. Leave brings the combo for the active mode back to the
' front. The Bup_down flag lets arrow-key selection changes skip the ClickMainDrugCO call that a
' committed selection otherwise makes.
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    Public Sub cons_pr_dateT_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cons_pr_dateT.KeyPress
        Dim Icount As Integer

        Dim Ilendgts As Integer

        Dim TyouzaiCon As OleDb.OleDbConnection = Nothing
        Dim DrugCon As OleDb.OleDbConnection = Nothing
        Dim StockCon As OleDb.OleDbConnection = Nothing

        Dim KeyAsciiCopy As Integer
        KeyAsciiCopy = Asc(e.KeyChar)
        On Error GoTo ErrHand
        ' Cleared on every key and set again at the end, so it stays False only when an Enter
        ' press leaves early or ends in the Err 13 branch; other keys skip the Enter block and set
        ' it True.
        Bprescrip_cons_pr_dateT = False
        If KeyAsciiCopy = 13 Then
            KeyAsciiCopy = 0
            Bdate_flug = False
            ' The date is processed only while the prescription state allows input: a nonzero
            ' continue state and an input state of 1 or 2.
            If I_ii_continue(IpresNo) = 0 Then
                Exit Sub
            End If
            If IpresINstate(IpresNo) <> 1 And IpresINstate(IpresNo) <> 2 Then
                Exit Sub
            End If

            ' An empty customer code sends focus back only while its combo is enabled; otherwise
            ' checking goes on to the name field.
            If Trim(cons_custCO0.Text) = "" Then
                If cons_custCO0.Enabled = True Then
                    cons_custCO0.Focus()
                    Exit Sub
                End If
            End If
            If Trim(custT0.Text) = "" Then
                MsgBox("入力不足箇所があります。")
                custT0.Focus()
                Exit Sub
            End If
            If Trim(cons_doctT.Text) = "" Then
                MsgBox("入力不足箇所があります。")
                cons_doctT.Focus()
                Exit Sub
            End If


            If Trim(cons_co_dateT.Text) = "" Then
                MsgBox("入力不足箇所があります。")
                cons_co_dateT.Focus()
                Exit Sub
            End If
            If Trim(cons_pr_dateT.Text) = "" Then
                MsgBox("入力不足箇所があります。")
                cons_pr_dateT.Focus()
                Exit Sub
            End If

            ' DateValue throws Err 13 on unreadable text, which ErrHand turns into the date
            ' message; otherwise the stored date is written back as yyyy/MM/dd.
            Dpr_Date(IpresNo) = DateValue(cons_pr_dateT.Text)
            cons_pr_dateT.Text = Format(Dpr_Date(IpresNo), "yyyy/MM/dd")
            ' DateDiff(start, end) is end minus start in days, so a negative value means
            ' Slimit_date falls before the prescription date.
            If DateDiff(DateInterval.Day, DateValue(cons_pr_dateT.Text), DateValue(Slimit_date)) < 0 Then
                MsgBox("使用期限を過ぎた日付です。")
                cons_pr_dateT.Text = ""
                Exit Sub
            End If

            ' This compares text, not dates; with both boxes as zero-padded yyyy/MM/dd, text order
            ' equals date order, e.g. day 05 sorts after day 01 in the same month.
            If cons_pr_dateT.Text > cons_co_dateT.Text And Bmsgbox = True Then
                MsgBox("処方月日が、調剤月日以後になっています。")
                cons_pr_dateT.Focus()
                Exit Sub
            End If
            ' Days from prescription to dispensing. Prescription on day 1 and dispensing on day 5
            ' gives 4, which is over 3 and triggers the four-day prompt; Bmsgbox off suppresses
            ' both date warnings.
            Icount = DateDiff(DateInterval.Day, CDate(Trim(cons_pr_dateT.Text)), CDate(Trim(cons_co_dateT.Text)))

            If Icount > 3 And Bmsgbox = True Then
                If MsgBox("処方月日から、4日以上過ぎています。このままつづけますか?", vbYesNo + vbDefaultButton2) = vbNo Then
                    cons_pr_dateT.Focus()
                    Exit Sub
                End If
            End If
            ' A missing medical-institution code only warns; processing continues.
            If Len(Shosp_pres_code(IpresNo)) < 1 Then
                MsgBox(Shosp_pres_name(IpresNo) & " の医療機関コードが入力されておりません。" & vbCrLf & _
                                    "このまま処理を続け、後日医療機関コードを入力してください。")
            End If

            ' The three connections stay open through the grid reload and are closed on every
            ' later exit path, including the cancel prompts below.
            TyouzaiCon = OpenNewTyouzaiCON()
            DrugCon = OpenNewDrugCON()
            StockCon = OpenNewStockCON()

            ' CustDxUpdate gets the customer phone key and the prescription index; a False result
            ' ends the Enter handling once the connections are closed.
            If Not CustDxUpdate(TyouzaiCon, DrugCon, _
                Scust_pres_tel(IpresNo), IpresNo) Then
                CloseNewTyouzaiCON(TyouzaiCon) : CloseNewDrugCON(DrugCon) : CloseNewStockCON(StockCon)
                Exit Sub
            End If

            ' The payment category is the leading number Val reads from the combo text, such as 4
            ' from "4-自費".
            Ipres_kubun(IpresNo) = Val(kubunCO.Text)
            Scons_pres_date(IpresNo) = Trim(cons_co_dateT.Text)
            FU_KOUHI()
            ' With no insurer or public-funding code (Skubun_DX "0") and category 0, the user may
            ' switch to 4 (self-pay); declining needs one more confirmation to go on. A category
            ' of 4 with codes present asks for confirmation instead.
            If Skubun_DX(IpresNo) = "0" Then
                If Ipres_kubun(IpresNo) = 0 Then
                    If MsgBox("患者データに保険者番号又は公費番号が入力されておりません。" _
                         & vbCrLf & _
                                            "自費扱いとしますか?", vbYesNo) = vbYes Then
                        Ipres_kubun(IpresNo) = 4
                        kubunCO.Text = "4-自費"
                    Else
                        If MsgBox("このまま続けますか?", vbYesNo) = vbNo Then
                            CloseNewTyouzaiCON(TyouzaiCon) : CloseNewDrugCON(DrugCon) : CloseNewStockCON(StockCon)
                            Exit Sub
                        End If
                    End If
                End If
            ElseIf Ipres_kubun(IpresNo) = 4 Then
                If MsgBox("支払区分が「自費」となっています。" & vbCrLf & "このまま続けますか?", vbYesNo) = vbNo Then
                    CloseNewTyouzaiCON(TyouzaiCon) : CloseNewDrugCON(DrugCon) : CloseNewStockCON(StockCon)
                    Exit Sub
                End If
            End If
            doB.Visible = False : do2B.Visible = False
            Dim B_futan_check As Boolean = False
            ' Both bounds are inclusive, so every slot from 0 through each stored count is
            ' visited. Drug rows are matched to a dosage group by equal name in column 0.
            For Icount = 0 To Izai_array_suu(IpresNo)
                For Ilendgts = 0 To Idrug_array_suu(IpresNo) '処方薬の個数分繰り返す
                    If Len(Spres_zai(IpresNo, 0, Icount)) > 0 Then '名称
                        If Spres_zai(IpresNo, 0, Icount) = Spres_drug(IpresNo, 0, Ilendgts) Then
                            ' A burden code starting with "0" is replaced by the patient's
                            ' Skubun_DX unless the category is self-pay; a code BoolFutanScopeInsu
                            ' rejects is replaced too and raises the single warning after the
                            ' loop.
                            If Strings.Left(Spres_drug(IpresNo, 4, Ilendgts), 1) = "0" And Val(kubunCO.Text) <> 4 Then
                                Spres_drug(IpresNo, 4, Ilendgts) = Skubun_DX(IpresNo)
                            End If
                            If BoolFutanScopeInsu(Skubun_DX(IpresNo), Strings.Left(Spres_drug(IpresNo, 4, Ilendgts), 1)) = False Then
                                Spres_drug(IpresNo, 4, Ilendgts) = Skubun_DX(IpresNo)
                                B_futan_check = True
                            End If
                        End If
                    End If
                Next
                ' Every group's column 4 gets the dispensing date, whether or not any drug matched
                ' it.
                Spres_zai(IpresNo, 4, Icount) = Format(CDate(cons_co_dateT.Text), "yyyy/MM/dd")
            Next
            If B_futan_check = True Then  '負担区分が見つかった点数チェック
                MsgBox("医薬品の負担区分を確認してください。")
            End If

            Dim command As New OleDb.OleDbCommand()
            With command
                .Connection = TyouzaiCon  '調剤記録台帳
                ' The ? placeholder is bound by position in OleDb, so the parameter name is
                ' ignored; If(...,"") sends an empty string when the phone key is Nothing.
                .CommandText = "SELECT MAX(CO_consdate) AS max_date " & _
                                "FROM considerations " & _
                                "WHERE IC_custTelID=?"
                .Parameters.AddWithValue("@IC_custTelID", If(Scust_pres_tel(IpresNo), ""))
            End With
            Dim record As OleDb.OleDbDataReader = command.ExecuteReader()
            ' MAX returns one row even with no history; its value is then DBNull, IsDate is False
            ' and the last-visit text stays empty.
            If record.HasRows Then
                Do While record.Read
                    If IsDate(record.Item("max_date")) Then
                        Scust_pres_raikyoku(IpresNo) = (CDate(record.Item("max_date"))).ToLongDateString
                    Else
                        Scust_pres_raikyoku(IpresNo) = ""
                    End If
                Loop
            Else
                Scust_pres_raikyoku(IpresNo) = ""
            End If
            record.Close()
            command.Dispose()
            ' The label is filled only for Igrade above 3 and only when the long date string still
            ' reads back as a date.
            If Igrade > 3 AndAlso IsDate(Scust_pres_raikyoku(IpresNo)) Then
                raikyokuL.Text = "前回来局日　" & Scust_pres_raikyoku(IpresNo)
            Else
                raikyokuL.Text = ""
            End If
            ' Reloads the grid with both array counts while the three connections are still open,
            ' so this must come before the close calls.
            Call GridShowConsDaHy(TyouzaiCon, DrugCon, StockCon, Me, _
                prepareDGV, _
                4, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
            CloseNewTyouzaiCON(TyouzaiCon)
            CloseNewDrugCON(DrugCon)
            CloseNewStockCON(StockCon)

            ENABLED_Control(IpresNo, 2)     '右記選択時データグリッドビュー使えるようにする
            ' The continue state moves from 1 to 2 only when the first drug row has a name; that
            ' choice decides whether ENABLED_InCmmand gets mode 5 or mode 4.
            If Len(Spres_drug(IpresNo, 1, 0)) > 0 And I_ii_continue(IpresNo) = 1 Then
                I_ii_continue(IpresNo) = 2
                ENABLED_InCmmand(IpresNo, 5)    'インターカレンとボタン使えるようにする
            Else
                ENABLED_InCmmand(IpresNo, 4)
            End If
            Bpic_zorder(IpresNo) = True '左画面最前面にする
            pre_drugB.PerformClick()

            If cons_drugCO0.Enabled = True Then cons_drugCO0.Focus()
        End If
        Bprescrip_cons_pr_dateT = True
        Exit Sub

ErrHand:
        ' Err 5 is skipped with Resume Next; Err 13 (an unreadable date from DateValue or CDate)
        ' shows the date message, closes the connections and ends the handler with the completion
        ' flag still False.
        If Err.Number = 5 Then Resume Next
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
            CloseNewTyouzaiCON(TyouzaiCon) : CloseNewDrugCON(DrugCon) : CloseNewStockCON(StockCon)
            Exit Sub
        End If
        ' Any other error is shown and execution resumes at the next statement, so the rest of the
        ' Enter handling still runs.
        MsgBox(ErrorToString())
        Resume Next
    End Sub
    ''' <summary>
    ''' Checks and normalises the prescription date when focus leaves, without the field checks or
    ''' database work of the Enter path.
    ''' </summary>
    Private Sub cons_pr_dateT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_pr_dateT.Leave
        On Error GoTo ErrHand
        If cons_pr_dateT.Text = "" Then
            Exit Sub
        End If
        If I_ii_continue(IpresNo) = 0 Then
            Exit Sub
        End If

        ' Set after a failed parse so that leaving again does not repeat the message. Enter or a
        ' date that parses clears it.
        If Bdate_flug = True And IsDate(cons_pr_dateT.Text) = False Then
            Exit Sub
        End If

        ' A date that parses clears the flag, rewrites the text as yyyy/MM/dd and resets the
        ' background colour.
        Dpr_Date(IpresNo) = DateValue(cons_pr_dateT.Text)
        Bdate_flug = False
        cons_pr_dateT.Text = Format(Dpr_Date(IpresNo), "yyyy/MM/dd")
        cons_pr_dateT.BackColor = Cbg_color(1)
        ' Same check against Slimit_date as on Enter; an expired date is blanked, so Leave skips
        ' it next time.
        If DateDiff(DateInterval.Day, DateValue(cons_pr_dateT.Text), DateValue(Slimit_date)) < 0 Then
            MsgBox("使用期限を過ぎた日付です。")
            cons_pr_dateT.Text = ""
        End If
        Exit Sub
ErrHand:
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
            ' Sets the flag tested above and puts focus back in the box, so the user must correct
            ' the text or press Enter.
            Bdate_flug = True
            cons_pr_dateT.Focus()
            Exit Sub
        End If
        MsgBox(ErrorToString())
        Resume Next
    End Sub
    Private Sub cons_drugCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_drugCO0.Enter, cons_drugCO1.Enter, cons_drugCO2.Enter, cons_drugCO3.Enter
        Dim drug_CO As System.Windows.Forms.ComboBox
        Dim Ivcrnt As Integer
        drug_CO = sender
        ' The combo names share an 11-character prefix, so Mid from position 12 gives the index
        ' digit: "cons_drugCO2" yields 2.
        Ivcrnt = CShort(Mid(drug_CO.Name, 12))
        SelCtlCo(drug_CO)
        ' Records the focused control in Ifocus_flug, with the combo index in slot 1.
        Ifocus_flug(0) = 11
        Ifocus_flug(1) = Ivcrnt
        ' The guide text depends on state: one message before a prescription is open, and once
        ' open, one when drug rows exist and another when none do.
        If I_ii_continue(IpresNo) > 0 Then
            drug_CO.BackColor = Cbg_color(2)
            If Idrug_array_suu(IpresNo) > 0 Then
                GuideIndicateGu("PrDiIn", 1)
            Else
                GuideIndicateGu("PrIn5", 1)
            End If
        Else
            GuideIndicateGu("Useful1", 1)
        End If
    End Sub
    '配列なので直接配列の呼び出しが使えないため、個別にイベントを定義
    Private Sub cons_drugCO0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cons_drugCO0.KeyDown, cons_drugCO1.KeyDown, cons_drugCO2.KeyDown, cons_drugCO3.KeyDown
        ' Any Up or Down clears Bup_down, so the SelectionChangeCommitted that the arrow key may
        ' raise skips ClickMainDrugCO once.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            Bup_down = False
            If e.Shift = True Then
                If e.KeyCode = Keys.Up Then
                    ' Shift+Up in product mode scans upward from the item above the current one
                    ' for the nearest item whose text after "_在" has a positive Val, then selects
                    ' the item just below it.
                    If Idr_choice = 0 Then
                        If cons_drugCO1.SelectedIndex > 0 Then
                            For II_two As Integer = cons_drugCO1.SelectedIndex - 1 To 0 Step -1
                                If Val(RightStr(cons_drugCO1.Items.Item(II_two), "_在")) > 0 Then
                                    cons_drugCO1.SelectedIndex = II_two + 1
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                ElseIf e.KeyCode = Keys.Down Then
                    If Idr_choice = 0 Then
                        ' Shift+Down scans downward for the next such item and selects the one
                        ' just above it; when none exists the selection is left where it is.
                        If cons_drugCO1.SelectedIndex < cons_drugCO1.Items.Count - 1 Then
                            For II_two As Integer = cons_drugCO1.SelectedIndex + 1 To cons_drugCO1.Items.Count - 1
                                If Val(RightStr(cons_drugCO1.Items.Item(II_two), "_在")) > 0 Then
                                    cons_drugCO1.SelectedIndex = II_two - 1
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub cons_drugCO_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cons_drugCO0.KeyPress, cons_drugCO1.KeyPress, cons_drugCO2.KeyPress, cons_drugCO3.KeyPress
        Dim Icount As Integer

        Dim KeyAsciiCopy As Integer
        Dim drug_CO As System.Windows.Forms.ComboBox
        Dim Ivcrnt As Integer

        KeyAsciiCopy = Asc(e.KeyChar)
        drug_CO = sender
        Ivcrnt = CShort(Mid(drug_CO.Name, 12))
        ' Resume Next covers the whole handler, so a failing search or lookup does not stop the
        ' statements that follow it.
        On Error Resume Next
        If KeyAsciiCopy = 13 Then
            KeyAsciiCopy = 0
            ' Enter does nothing while the text contains the drug-price marker "[薬価]".
            If InStr(drug_CO.Text, "[薬価]") > 0 Then
                Exit Sub
            End If
            ' With no list selection the typed text becomes a search; with a selection the chosen
            ' item goes straight to ClickMainDrugCO.
            If drug_CO.SelectedIndex < 0 Then
                Dim Sngazai As String
                Sngazai = ChrCndA(Trim(drug_CO.Text))
                If Len(Sngazai) < 1 Then
                    Exit Sub
                End If
                ' For Igrade above 3, Enter in combo 1 resets to product-name mode before the
                ' search is chosen.
                If Igrade > 3 Then
                    If Ivcrnt = 1 Then
                        Idr_choice = 0
                        IdrLI_zorder = 1
                    End If
                End If
                If Idr_choice = 1 Then
                    '成分名コンポボックスに入力があった場合、そこから検索
                    Call SetDrugSeibunComboDaHy(cons_drugCO1, drugseekOP1.Checked, 2, Sngazai)
                ElseIf Idr_choice = 2 Then
                    '一般名コンポボックスに入力があった場合、そこから検索
                    Call SetDrugGeneralComboDaHy(cons_drugCO1, drugseekOP1.Checked, 3, Sngazai)
                Else
                    ' In product mode, digit-only input searches by code (mode 2), text that
                    ' KanaChoice leaves at the same length searches by kana (mode 4), and anything
                    ' else uses mode 5.
                    If IsNumeric(Sngazai) Then
                        Call SetDrugComboDaHy(cons_drugCO1, False, False, Not Bdr_saiyou, drugseekOP1.Checked, 2, True, False, False, Sngazai)
                    Else
                        If Len(KanaChoice(Sngazai)) = Len(Sngazai) Then
                            If Igrade > 3 Then
                                ' For Igrade above 3, a leading "ヲ", "ｦ" or "を" drops that
                                ' character and searches general names; with no hits it retries as
                                ' a component search, and each mode change relabels the two mode
                                ' buttons.
                                If Mid(Sngazai, 1, 1) = "ヲ" Or Mid(Sngazai, 1, 1) = "ｦ" Or Mid(Sngazai, 1, 1) = "を" Then
                                    Call SetDrugGeneralComboDaHy(cons_drugCO1, drugseekOP1.Checked, 3, Mid(Sngazai, 2))
                                    Idr_choice = 2
                                    IdrLI_zorder = 2
                                    dr_generalB.Text = "商品名"
                                    dr_seibunB.Text = "成分名"
                                    If cons_drugCO1.Items.Count = 0 Then
                                        Call SetDrugSeibunComboDaHy(cons_drugCO1, True, 2, Mid(Sngazai, 2))
                                        If cons_drugCO1.Items.Count > 0 Then
                                            Idr_choice = 1
                                            IdrLI_zorder = 2
                                            dr_generalB.Text = "一般名"
                                            dr_seibunB.Text = "商品名"
                                        End If
                                    End If
                                Else
                                    If Igrade > 3 Then
                                        ' When Bvisi_drug is set, combo 1 switches to owner
                                        ' drawing with ComboBox_DrawItem before the kana search
                                        ' fills it.
                                        If Bvisi_drug = True Then
                                            cons_drugCO1.DrawMode = DrawMode.OwnerDrawFixed
                                            AddHandler cons_drugCO1.DrawItem, AddressOf ComboBox_DrawItem
                                        End If
                                    End If
                                    'カナ検索
                                    Sngazai = ChrCndK(Sngazai)

                                    Call SetDrugComboDaHy(cons_drugCO1, False, False, Not Bdr_saiyou, drugseekOP1.Checked, 4, True, True, False, Sngazai)
                                End If
                            Else
                                Sngazai = ChrCndK(Sngazai)
                                Call SetDrugComboDaHy(cons_drugCO1, False, False, Not Bdr_saiyou, drugseekOP1.Checked, 4, True, False, False, Sngazai)
                            End If
                        Else
                            Call SetDrugComboDaHy(cons_drugCO1, False, False, Not Bdr_saiyou, drugseekOP1.Checked, 5, True, False, False, Sngazai)
                        End If
                    End If
                End If

                ' With no hits, the combo for the current mode is brought forward showing a "not
                ' found" text and gets focus.
                If cons_drugCO1.Items.Count = 0 Then
                    If Idr_choice = 1 Then
                        cons_drugCO2.BringToFront()
                        cons_drugCO2.Text = "該当医薬品成分なし"
                        cons_drugCO2.Focus()
                        Exit Sub
                    ElseIf Idr_choice = 2 Then
                        cons_drugCO3.BringToFront()
                        cons_drugCO3.Text = "該当一般名なし"
                        cons_drugCO3.Focus()
                        Exit Sub
                    Else
                        cons_drugCO0.BringToFront()
                        cons_drugCO0.Text = "該当医薬品なし"
                        cons_drugCO0.Focus()
                        Exit Sub
                    End If
                Else
                    ' One component hit is expanded into the products containing it (mode 3) and
                    ' one general-name hit into products via ConvGeneralInsu (mode 8). Either way
                    ' the combos return to product mode, and a single product is selected.
                    If cons_drugCO1.Items.Count = 1 Then
                        If Idr_choice = 1 Then
                            Call SetDrugComboDaHy(cons_drugCO1, False, False, True, Bitti_combo, 3, False, False, False, LeftStrS(Me.cons_drugCO1.Items.Item(0), "_"))
                            cons_drugCO1.BringToFront()
                            IdrLI_zorder = 1
                            Idr_choice = 0
                            dr_seibunB.Text = "成分名"
                            dr_generalB.Text = "一般名"
                            If cons_drugCO1.Items.Count = 1 Then
                                cons_drugCO1.SelectedIndex = 0
                                cons_drugCO1.Focus()
                            End If
                        ElseIf Idr_choice = 2 Then
                            Dim Dr_Con As OleDb.OleDbConnection
                            Dim Scommon_name As String
                            Dr_Con = OpenNewDrugCON()
                            Scommon_name = ConvGeneralInsu(Dr_Con, LeftStrS(Me.cons_drugCO1.Items.Item(0), "_"), 0, False)
                            CloseNewDrugCON(Dr_Con)
                            If Igrade > 3 Then
                                If Bvisi_drug = True Then
                                    cons_drugCO1.DrawMode = DrawMode.OwnerDrawFixed
                                    AddHandler cons_drugCO1.DrawItem, AddressOf ComboBox_DrawItem
                                End If
                            End If
                            Call SetDrugComboDaHy(cons_drugCO1, False, False, True, Bitti_combo, 8, True, True, False, _
                            Scommon_name)
                            cons_drugCO1.BringToFront()
                            IdrLI_zorder = 1
                            Idr_choice = 0
                            dr_seibunB.Text = "成分名"
                            dr_generalB.Text = "一般名"
                            If cons_drugCO1.Items.Count = 1 Then
                                cons_drugCO1.SelectedIndex = 0
                                cons_drugCO1.Focus()
                            End If
                        Else
                            ' A single product hit is copied into combo 0 as the text before "_"
                            ' and handled as a chosen drug on its own drug connection.
                            cons_drugCO0.Text = LeftStrS(Me.cons_drugCO1.Items.Item(0), "_")
                            Dim DrugCon As OleDb.OleDbConnection
                            DrugCon = OpenNewDrugCON()
                            ClickMainDrugCO(DrugCon, Me.cons_drugCO0)
                            CloseNewDrugCON(DrugCon)
                        End If
                    Else
                        ' Several hits clear combo 0 and show combo 1; in product mode the first
                        ' item with a positive "_在" value is preselected.
                        If cons_drugCO1.Items.Count > 1 Then
                            cons_drugCO0.Text = ""
                            cons_drugCO1.BringToFront()
                            If Idr_choice = 0 Then
                                For Icount = 0 To cons_drugCO1.Items.Count - 1
                                    If Val(RightStr(cons_drugCO1.Items.Item(Icount), "_在")) > 0 Then
                                        cons_drugCO1.SelectedIndex = Icount
                                        Exit For
                                    End If
                                Next
                            End If
                            cons_drugCO1.Focus()
                        End If
                    End If
                End If
            Else
                Dim DrugCon As OleDb.OleDbConnection
                DrugCon = OpenNewDrugCON()
                ClickMainDrugCO(DrugCon, CType(sender, System.Windows.Forms.ComboBox))
                CloseNewDrugCON(DrugCon)
            End If
        ElseIf KeyAsciiCopy = 9 Then
            KeyAsciiCopy = 0
            If dr_addLI.Enabled = True Then
                dr_addLI.Focus()
            ElseIf cons_dr_zaiCO.Enabled = True Then
                cons_dr_zaiCO.Focus()
            End If
            Exit Sub
        End If

    End Sub
    Private Sub cons_drugCO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_drugCO0.Leave, cons_drugCO1.Leave, cons_drugCO2.Leave, cons_drugCO3.Leave
        Dim drug_CO As System.Windows.Forms.ComboBox
        Dim Ivcrnt As Integer
        drug_CO = sender
        Ivcrnt = CShort(Mid(drug_CO.Name, 12))
        ' Only leaving combo 1 changes the stacking: the combo for the current mode comes forward,
        ' and the two buttons are relabelled with the modes not in use.
        If Ivcrnt = 1 Then
            If Idr_choice = 1 Then
                cons_drugCO2.BringToFront()
                dr_seibunB.Text = "商品名"
                dr_generalB.Text = "一般名"
                IdrLI_zorder = 2
            ElseIf Idr_choice = 2 Then
                cons_drugCO3.BringToFront()
                dr_seibunB.Text = "成分名"
                dr_generalB.Text = "商品名"
                IdrLI_zorder = 2
            Else
                cons_drugCO0.BringToFront()
                dr_seibunB.Text = "成分名"
                dr_generalB.Text = "一般名"
                IdrLI_zorder = 0
            End If
        End If
        ' Every combo gets its normal background back on Leave, whichever one it is.
        drug_CO.BackColor = Cbg_color(0)
    End Sub
    Public Sub cons_drugCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_drugCO0.SelectionChangeCommitted, cons_drugCO1.SelectionChangeCommitted, cons_drugCO2.SelectionChangeCommitted, cons_drugCO3.SelectionChangeCommitted
        ' Bup_down False means the change came from an arrow key; that one event is skipped and
        ' the flag is re-armed, so the next committed selection loads the drug.
        If Bup_down = True Then
            Dim DrugCon As OleDb.OleDbConnection
            DrugCon = OpenNewDrugCON()
            ClickMainDrugCO(DrugCon, CType(sender, System.Windows.Forms.ComboBox))
            CloseNewDrugCON(DrugCon)
        Else
            Bup_down = True
        End If
    End Sub
End Class
