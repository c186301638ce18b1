' Sets which controls on the dispensing-entry form are enabled for a patient slot, and manages the
' three patient-slot labels. ENABLED_Control records the input-side state (0–7) in IpresINstate
' and toggles form controls, passing whole field groups to the ENABLED_cons_drT,
' ENABLED_cons_drugCO, ENABLED_considerationT, ENABLED_cons_prT and ENABLED_custT helpers.
' ENABLED_InCmmand does the same for the output-side buttons and IpresOUTstate, using the same
' state codes. CUST_SELECT, CUST_SELECT_ID and BLANK_SELECT store each slot's status only in the
' cust_selectL0–2 label colors and text, so the colors written and the colors compared must stay
' identical. ColorSet must run before ConsColor, and Bas_Co_Hensyuu converts between a
' separator-joined string and the selection of a ListBox of DictionaryEntry items.
Imports System
Imports Microsoft.VisualBasic
Imports DotNetBarcode

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Ino is the slot index and Iflug the state code; each case writes Iflug into
    ''' IpresINstate(Ino) so other code can read the slot's state later. The control settings apply
    ''' to the whole form, not only to slot Ino, so calling this for a slot that is not on screen
    ''' still changes what the user sees. An Iflug outside 0–7 matches no case, so only the three
    ''' lines before the Select run and IpresINstate is left unchanged.
    ''' </summary>
    Private Sub ENABLED_Control(ByVal Ino As Integer, ByVal Iflug As Integer)
        ' These three lines run for every Iflug, including values with no case, so any state
        ' change hides dr_dataB, disables dr_sameB and resets its caption.
        dr_dataB.Visible = False
        dr_sameB.Enabled = False
        dr_sameB.Text = "同規格"


        Select Case Iflug
            ' State 0, not yet entered: only the controls that start a new entry are active
            ' (cons_nyuB, customer combo, new customer/doctor, pharmacist, the three drug combos),
            ' while the prescription grid and drug-detail fields stay off.
            Case 0
                IpresINstate(Ino) = 0                               '未入力

                ' Bprescrip_conti is cleared in states 0, 3, 6 and 7 and left alone in 1, 2, 4 and
                ' 5, so a continuation flag set earlier survives through entry, prescription
                ' input, reference and correction.
                Bprescrip_conti(Ino) = False
                Me.Text = Sversion & " [調剤データの入力画面]"
                cons_dr_syuB.Enabled = False
                teiseiB.Enabled = False
                cons_deleteB.Enabled = False
                cons_nyuB.Enabled = True
                cons_syuB.Enabled = False
                cancelB.Enabled = False
                sougoB.Enabled = True
                dr_saiyouB.Enabled = True
                sougoB.Enabled = True
                dr_dataB.Enabled = True
                yakusokuB.Enabled = False
                zai_addB.Enabled = False
                zai_delB.Enabled = False
                betuzaiB.Enabled = False
                zengenB.Enabled = False
                kakuzituB.Enabled = False
                cust_newB.Enabled = True
                doct_newB.Enabled = True
                commentB.Enabled = False
                prepareDGV.Enabled = False
                yakuzaisiCO.Enabled = True
                kubunCO.Enabled = False
                cons_custCO0.Enabled = True
                cons_doctCO0.Enabled = False
                basCO.Enabled = False
                bas_addLI.Enabled = False
                co_addLI.Enabled = False
                santei_baseCH.Enabled = False
                ENABLED_cons_prT(False)
                ENABLED_custT(False)
                ENABLED_considerationT(False)

                ENABLED_cons_drT(False)
                ENABLED_cons_drugCO(True)
                ' Bsougo_show is True only in state 0; every other case sets it False, so the
                ' interaction display is offered only before input starts.
                DX_BasB.Bsougo_show = True
                ' Both columns of Itokusyu_suu for this slot are reset in states 0, 1 and 6, but
                ' not in 7, so a count built up in state 7 stays until the slot passes through one
                ' of those three states.
                Itokusyu_suu(Ino, 0) = 0
                Itokusyu_suu(Ino, 1) = 0

            Case 1
                ' State 1, input in progress: header, customer and consideration fields are
                ' editable, while the drug-detail fields and drug combos are off until state 2.
                IpresINstate(Ino) = 1
                Me.Text = Sversion & " [入力中]"

                ' yakurekiB is only touched here and in ENABLED_InCmmand; ENABLED_InCmmand case 1
                ' enables it again, so its final state depends on which of the two methods runs
                ' last.
                yakurekiB.Enabled = False
                cons_dr_syuB.Enabled = False
                teiseiB.Enabled = False
                cons_deleteB.Enabled = False
                cons_nyuB.Enabled = False
                cons_syuB.Enabled = False
                cancelB.Enabled = True
                dr_saiyouB.Enabled = True
                sougoB.Enabled = False
                dr_dataB.Enabled = False
                yakusokuB.Enabled = False
                zai_addB.Enabled = False
                zai_delB.Enabled = False
                betuzaiB.Enabled = False
                zengenB.Enabled = False
                kakuzituB.Enabled = False
                cust_newB.Enabled = True
                doct_newB.Enabled = True
                commentB.Enabled = False
                prepareDGV.Enabled = False
                yakuzaisiCO.Enabled = True
                kubunCO.Enabled = True
                cons_custCO0.Enabled = True
                cons_doctCO0.Enabled = True
                basCO.Enabled = True
                bas_addLI.Enabled = True
                co_addLI.Enabled = True

                ENABLED_cons_prT(True)
                ENABLED_custT(True)
                ENABLED_considerationT(True)
                ENABLED_cons_drT(False)
                ENABLED_cons_drugCO(False)
                DX_BasB.Bsougo_show = False

                ' Bjyouhou is indexed by IpresNo, the currently selected slot, not by Ino, so when
                ' Ino differs from IpresNo the flag cleared belongs to the selected slot. The same
                ' applies in state 3.
                Bjyouhou(IpresNo) = False '情報モードＯＦＦ
                Itokusyu_suu(Ino, 0) = 0
                Itokusyu_suu(Ino, 1) = 0

            Case 2
                ' State 2, prescription entry: the grid, drug-detail fields, drug combos and
                ' dosage buttons are on; the customer fields and the new customer/doctor buttons
                ' are locked.
                IpresINstate(Ino) = 2
                Me.Text = Sversion & " [処方入力中]"
                cons_dr_syuB.Enabled = True
                teiseiB.Enabled = False
                cons_deleteB.Enabled = True
                cons_nyuB.Enabled = False
                cons_syuB.Enabled = False
                cancelB.Enabled = True
                dr_saiyouB.Enabled = True
                sougoB.Enabled = False
                dr_dataB.Enabled = False
                yakusokuB.Enabled = True
                zai_addB.Enabled = True
                zai_delB.Enabled = True
                betuzaiB.Enabled = False
                zengenB.Enabled = True
                kakuzituB.Enabled = True
                cust_newB.Enabled = False
                doct_newB.Enabled = False
                commentB.Enabled = False
                prepareDGV.Enabled = True
                yakuzaisiCO.Enabled = True
                kubunCO.Enabled = False
                cons_custCO0.Enabled = False
                cons_doctCO0.Enabled = True
                basCO.Enabled = True
                bas_addLI.Enabled = True
                co_addLI.Enabled = True
                ENABLED_cons_prT(True)
                ENABLED_custT(False)
                ENABLED_considerationT(True)
                ENABLED_cons_drT(True)
                ENABLED_cons_drugCO(True)
                ' ENABLED_cons_prT(True) two lines above has just enabled cons_idT, so this
                ' override has to come after the helper call or the ID field would stay editable.
                cons_idT.Enabled = False
                DX_BasB.Bsougo_show = False

            Case 3
                ' State 3, confirmation: almost everything becomes read-only, leaving correction
                ' (teiseiB), commit (cons_syuB), cancel, comment and the grid.
                IpresINstate(Ino) = 3
                Bprescrip_conti(Ino) = False                  '処方継続ＯＦＦ
                Me.Text = Sversion & " [確認]"
                ' The correction button caption is reset in states 3 and 4 only, so any other
                ' caption set elsewhere persists through the remaining states.
                teiseiB.Text = "訂正(F2)"
                cons_dr_syuB.Enabled = False
                teiseiB.Enabled = True
                cons_deleteB.Enabled = False
                cons_nyuB.Enabled = False
                cons_syuB.Enabled = True
                cancelB.Enabled = True
                dr_saiyouB.Enabled = False
                sougoB.Enabled = False
                dr_dataB.Enabled = False
                yakusokuB.Enabled = False
                zai_addB.Enabled = False
                zai_delB.Enabled = False
                betuzaiB.Enabled = False
                zengenB.Enabled = False
                kakuzituB.Enabled = False
                cust_newB.Enabled = False
                doct_newB.Enabled = False
                commentB.Enabled = True
                prepareDGV.Enabled = True
                yakuzaisiCO.Enabled = False
                kubunCO.Enabled = False
                cons_custCO0.Enabled = False
                cons_doctCO0.Enabled = False
                basCO.Enabled = False
                bas_addLI.Enabled = False
                co_addLI.Enabled = False
                ' The group helpers disable every consideration field first; the next lines then
                ' enable three of them again, so this order must be kept or those fields would
                ' stay disabled.
                ENABLED_cons_prT(False)
                ENABLED_custT(False)
                ENABLED_considerationT(False)
                considerationT7.Enabled = True             '傷病名記入
                enoughT.Enabled = True
                considerationT8.Enabled = True
                ENABLED_cons_drT(False)
                ENABLED_cons_drugCO(False)
                ' generalB is hidden in state 3 and no case here makes it visible again.
                generalB.Visible = False

                DX_BasB.Bsougo_show = False
                Bjyouhou(IpresNo) = False '情報モードＯＦＦ

            Case 4
                ' State 4, past-data reference: header, customer and consideration fields are
                ' editable. yakuzaisiCO and kubunCO are not set in this case, so they keep
                ' whatever the previous state gave them.
                IpresINstate(Ino) = 4
                Me.Text = Sversion & " [過去のデータ参照]"
                teiseiB.Text = "訂正(F2)"
                cons_dr_syuB.Enabled = False
                teiseiB.Enabled = True
                cons_deleteB.Enabled = True
                cons_nyuB.Enabled = False
                cons_syuB.Enabled = False
                cancelB.Enabled = True
                dr_saiyouB.Enabled = True
                sougoB.Enabled = False
                dr_dataB.Enabled = False
                yakusokuB.Enabled = False
                zai_addB.Enabled = False
                zai_delB.Enabled = False
                betuzaiB.Enabled = False
                zengenB.Enabled = False
                kakuzituB.Enabled = False
                cust_newB.Enabled = False
                doct_newB.Enabled = False
                commentB.Enabled = False
                prepareDGV.Enabled = True
                cons_custCO0.Enabled = False
                cons_doctCO0.Enabled = True
                basCO.Enabled = True
                bas_addLI.Enabled = True
                co_addLI.Enabled = True
                ENABLED_cons_prT(True)
                ENABLED_custT(True)
                ENABLED_considerationT(True)
                ENABLED_cons_drT(False)
                ENABLED_cons_drugCO(False)
                DX_BasB.Bsougo_show = False

            Case 5
                ' State 5, correction: only the drug-detail fields, the grid and betuzaiB are
                ' usable; this is the only state that enables betuzaiB.
                IpresINstate(Ino) = 5
                Me.Text = Sversion & " [訂正]"
                cons_dr_syuB.Enabled = False
                teiseiB.Enabled = True
                cons_deleteB.Enabled = False
                cons_nyuB.Enabled = False
                cons_syuB.Enabled = False
                cancelB.Enabled = True
                dr_saiyouB.Enabled = False
                sougoB.Enabled = False
                dr_dataB.Enabled = False
                yakusokuB.Enabled = False
                zai_addB.Enabled = False
                zai_delB.Enabled = False
                betuzaiB.Enabled = True
                zengenB.Enabled = False
                kakuzituB.Enabled = False
                cust_newB.Enabled = False
                doct_newB.Enabled = False
                commentB.Enabled = False
                prepareDGV.Enabled = True
                yakuzaisiCO.Enabled = True
                kubunCO.Enabled = False
                cons_custCO0.Enabled = False
                cons_doctCO0.Enabled = False
                basCO.Enabled = False
                bas_addLI.Enabled = False
                co_addLI.Enabled = False
                ENABLED_cons_prT(False)
                ENABLED_custT(False)
                ENABLED_considerationT(False)
                ENABLED_cons_drT(True)
                ENABLED_cons_drugCO(False)
                DX_BasB.Bsougo_show = False
            Case 6
                ' State 6, input finished: every control handled here is disabled, and the grid
                ' becomes read-only.
                IpresINstate(Ino) = 6
                Bprescrip_conti(Ino) = False                   '処方継続ＯＦＦ
                Me.Text = Sversion & " [入力終了]"
                cons_dr_syuB.Enabled = False
                teiseiB.Enabled = False
                cons_deleteB.Enabled = False
                cons_nyuB.Enabled = False
                cons_syuB.Enabled = False
                cancelB.Enabled = False
                sougoB.Enabled = False
                dr_saiyouB.Enabled = False
                sougoB.Enabled = False
                dr_dataB.Enabled = False
                yakusokuB.Enabled = False
                zai_addB.Enabled = False
                zai_delB.Enabled = False
                betuzaiB.Enabled = False
                zengenB.Enabled = False
                kakuzituB.Enabled = False
                cust_newB.Enabled = False
                doct_newB.Enabled = False
                commentB.Enabled = False
                prepareDGV.Enabled = False
                yakuzaisiCO.Enabled = False
                kubunCO.Enabled = False
                cons_custCO0.Enabled = False
                cons_doctCO0.Enabled = False
                basCO.Enabled = False
                bas_addLI.Enabled = False
                co_addLI.Enabled = False
                ENABLED_cons_prT(False)
                ENABLED_custT(False)
                ENABLED_considerationT(False)
                ENABLED_cons_drT(False)
                ENABLED_cons_drugCO(False)
                DX_BasB.Bsougo_show = False
                Itokusyu_suu(Ino, 0) = 0
                Itokusyu_suu(Ino, 1) = 0

            Case 7
                ' State 7, special prescription: only zengenB and kakuzituB stay enabled, and
                ' unlike state 6 the Itokusyu_suu counters are not reset.
                IpresINstate(Ino) = 7                            '特殊処方入力
                Bprescrip_conti(Ino) = False                  '処方継続ＯＦＦ
                Me.Text = Sversion & " [特殊処方入力]"
                cons_dr_syuB.Enabled = False
                teiseiB.Enabled = False
                cons_deleteB.Enabled = False
                cons_nyuB.Enabled = False
                cons_syuB.Enabled = False
                cancelB.Enabled = False
                sougoB.Enabled = False
                dr_saiyouB.Enabled = False
                sougoB.Enabled = False
                dr_dataB.Enabled = False
                yakusokuB.Enabled = False
                zai_addB.Enabled = False
                zai_delB.Enabled = False
                betuzaiB.Enabled = False
                zengenB.Enabled = True
                kakuzituB.Enabled = True
                cust_newB.Enabled = False
                doct_newB.Enabled = False
                commentB.Enabled = False
                prepareDGV.Enabled = False
                yakuzaisiCO.Enabled = False
                kubunCO.Enabled = False
                cons_custCO0.Enabled = False
                cons_doctCO0.Enabled = False
                basCO.Enabled = False
                bas_addLI.Enabled = False
                co_addLI.Enabled = False
                ENABLED_cons_prT(False)
                ENABLED_custT(False)
                ENABLED_considerationT(False)
                ENABLED_cons_drT(False)
                ENABLED_cons_drugCO(False)
                DX_BasB.Bsougo_show = False
        End Select


    End Sub
    ''' <summary>
    ''' Sets all drug-detail inputs (dosage form, quantity, usage, divisions, amount, additive list,
    ''' intake list) to one enabled value; the states call this with True only in 2 and 5.
    ''' </summary>
    Private Sub ENABLED_cons_drT(ByVal Bflug As Boolean)
        cons_dr_zaiCO.Enabled = Bflug
        cons_dr_suuT.Enabled = Bflug
        cons_dr_youhouT.Enabled = Bflug
        cons_dr_bunT.Enabled = Bflug
        cons_dr_ryouT.Enabled = Bflug
        dr_addLI.Enabled = Bflug
        cons_dr_zaiCO.Enabled = Bflug
        cons_nomikataLI0.Enabled = Bflug
    End Sub
    ''' <summary>
    ''' The three drug combo boxes are switched together; states 0 and 2 pass True, all others
    ''' False.
    ''' </summary>
    Private Sub ENABLED_cons_drugCO(ByVal Bflug As Boolean)
        cons_drugCO0.Enabled = Bflug
        cons_drugCO1.Enabled = Bflug
        cons_drugCO2.Enabled = Bflug

    End Sub



    ''' <summary>
    ''' Switches the consideration fields and the three calculation check boxes together.
    ''' santei_consCH and santei_yakuCH are set only here, while santei_baseCH is also disabled
    ''' directly in state 0.
    ''' </summary>
    Private Sub ENABLED_considerationT(ByVal Bflug As Boolean)
        basis_addT.Enabled = Bflug
        cons_sidouT.Enabled = Bflug
        considerationT0.Enabled = Bflug
        considerationT1.Enabled = Bflug
        considerationT2.Enabled = Bflug
        considerationT3.Enabled = Bflug
        considerationT4.Enabled = Bflug
        considerationT5.Enabled = Bflug
        considerationT6.Enabled = Bflug
        considerationT7.Enabled = Bflug
        considerationT8.Enabled = Bflug
        enoughT.Enabled = Bflug
        santei_baseCH.Enabled = Bflug
        santei_consCH.Enabled = Bflug
        santei_yakuCH.Enabled = Bflug
        m_receT.Enabled = Bflug
    End Sub

    ''' <summary>
    ''' Switches the prescription header fields. When TaTo is True, cons_co_dateT stays enabled
    ''' whatever Bflug is; for example state 3 passes False, yet that date remains editable.
    ''' </summary>
    Private Sub ENABLED_cons_prT(ByVal Bflug As Boolean)

        cons_idT.Enabled = Bflug
        cons_pr_dateT.Enabled = Bflug
        If TaTo = True Then
            cons_co_dateT.Enabled = True
        Else
            cons_co_dateT.Enabled = Bflug
        End If


        cons_doctT.Enabled = Bflug
        cons_depaCO.Enabled = Bflug
        cons_hospT0.Enabled = Bflug
        cons_hospT1.Enabled = Bflug
        cons_hospT2.Enabled = Bflug
        cons_hospT3.Enabled = Bflug
        cons_hospCO.Enabled = Bflug

    End Sub
    ''' <summary>
    ''' Switches the customer fields together, with the same TaTo rule as the header: custT0 stays
    ''' enabled whenever TaTo is True.
    ''' </summary>
    Private Sub ENABLED_custT(ByVal Bflug As Boolean)


        cust_kindCO.Enabled = Bflug
        If TaTo = True Then
            custT0.Enabled = True
        Else
            custT0.Enabled = Bflug
        End If
        custT1.Enabled = Bflug
        custT2.Enabled = Bflug
        custT3.Enabled = Bflug
        custT4.Enabled = Bflug
        custT5.Enabled = Bflug
        custT5.Enabled = Bflug

        custT7.Enabled = Bflug
        custT6k.Enabled = Bflug
        custT6b.Enabled = Bflug
        custT8.Enabled = Bflug
        custT9.Enabled = Bflug
        custT10.Enabled = Bflug
        custT11.Enabled = Bflug
        custT13.Enabled = Bflug
        custT12.Enabled = Bflug
        custT14.Enabled = Bflug
        custT16.Enabled = Bflug
        custT15.Enabled = Bflug
        custT17.Enabled = Bflug
        custT19.Enabled = Bflug
        custT18.Enabled = Bflug
        custT20.Enabled = Bflug
        custT22.Enabled = Bflug

    End Sub
    ''' <summary>
    ''' Output-side counterpart of ENABLED_Control: the same state codes 0–7 set the print, history,
    ''' dispensing-bag and panel buttons, and cases 0–6 record the code in IpresOUTstate(Ino). Case
    ''' 7 does not write IpresOUTstate, so the slot keeps its previous output state, and an Iflug
    ''' outside 0–7 changes nothing.
    ''' </summary>
    Private Sub ENABLED_InCmmand(ByVal Ino As Integer, ByVal Iflug As Integer)

        '状態列の定義。他の部分はＩＮ（Ｉflug0-5)と同じとする。
        Select Case Iflug
            Case 0
                '未入力
                IpresOUTstate(Ino) = 0
                printB.Enabled = False
                medi_receiveB.Enabled = False
                ' In the not-entered state, history access depends on Igrade: 4 or more enables
                ' yakurekiB, while 3 or less disables it.
                If Igrade > 3 Then
                    yakurekiB.Enabled = True                                '薬歴
                Else
                    yakurekiB.Enabled = False
                End If

                yakutaiB.Enabled = False
                pre_custB.Enabled = True                                '顧客

                pre_drugB.Enabled = True                                '医薬品

                pre_jyouB.Enabled = False                         '状態

                pre_noteB.Enabled = False                                 '備考

                pre_accoB.Enabled = False                               '会計
            ' Input in progress is the only state here that enables yakutaiB.
            Case 1
                '入力中
                IpresOUTstate(Ino) = 1
                printB.Enabled = True                            '印刷
                medi_receiveB.Enabled = False
                yakurekiB.Enabled = True                                '薬歴

                yakutaiB.Enabled = True
                pre_custB.Enabled = True                                '顧客

                pre_drugB.Enabled = True                                '医薬品

                pre_jyouB.Enabled = True                         '状態

                pre_noteB.Enabled = True                                 '備考

                pre_accoB.Enabled = True                                '会計

            Case 2
                '処方入力中
                IpresOUTstate(Ino) = 2
                printB.Enabled = True                                 '印刷
                medi_receiveB.Enabled = False
                yakurekiB.Enabled = False                             '薬歴
                yakutaiB.Enabled = False

                pre_custB.Enabled = True                                '顧客

                pre_drugB.Enabled = True                                '医薬品

                pre_jyouB.Enabled = True                         '状態

                pre_noteB.Enabled = True                                 '備考

                pre_accoB.Enabled = True

            ' Confirmation is the only state that enables medi_receiveB, alongside printing and
            ' history.
            Case 3
                '確認
                IpresOUTstate(Ino) = 3
                printB.Enabled = True                                '印刷
                medi_receiveB.Enabled = True                          'もらい情報
                yakurekiB.Enabled = True                            '薬歴
                yakutaiB.Enabled = False
                pre_custB.Enabled = True                                '顧客

                pre_drugB.Enabled = True                                '医薬品

                pre_jyouB.Enabled = True                         '状態

                pre_noteB.Enabled = True                                 '備考

                pre_accoB.Enabled = True
            Case 4
                '参照
                IpresOUTstate(Ino) = 4
                printB.Enabled = False                                '印刷
                medi_receiveB.Enabled = False
                yakurekiB.Enabled = False
                yakutaiB.Enabled = False
                pre_custB.Enabled = True                                '顧客

                pre_drugB.Enabled = True                                '医薬品

                pre_jyouB.Enabled = False                         '状態

                pre_noteB.Enabled = False                                 '備考

                pre_accoB.Enabled = True
            Case 5
                '訂正後
                IpresOUTstate(Ino) = 5
                printB.Enabled = False                                '印刷
                medi_receiveB.Enabled = False
                yakurekiB.Enabled = False                             '薬歴
                yakutaiB.Enabled = False
                pre_custB.Enabled = True                                '顧客

                pre_drugB.Enabled = True                                '医薬品

                pre_jyouB.Enabled = True                         '状態

                pre_noteB.Enabled = True                                 '備考

                pre_accoB.Enabled = True
            ' Once input is finished, the customer and drug panels close but state, notes and
            ' accounting stay reachable.
            Case 6
                '入力終了
                IpresOUTstate(Ino) = 6
                printB.Enabled = False                                '印刷
                medi_receiveB.Enabled = False
                yakurekiB.Enabled = False                             '薬歴
                yakutaiB.Enabled = False
                pre_custB.Enabled = False
                pre_drugB.Enabled = False
                pre_jyouB.Enabled = True                         '状態

                pre_noteB.Enabled = True                                 '備考

                pre_accoB.Enabled = True
            ' "No prescription" disables every output button without changing IpresOUTstate.
            Case 7
                '処方なし
                printB.Enabled = False                                '印刷
                medi_receiveB.Enabled = False
                yakurekiB.Enabled = False                             '薬歴
                yakutaiB.Enabled = False
                pre_custB.Enabled = False                               '顧客

                pre_drugB.Enabled = False                           '医薬品

                pre_jyouB.Enabled = False                          '状態

                pre_noteB.Enabled = False                                 '備考

                pre_accoB.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Makes Ino the selected slot in IpresNo and repaints all three labels: the selected slot
    ''' turns yellow, other slots with IpresINstate above 0 turn white and keep their text, and
    ''' unused slots turn light gray with their text cleared. The loop is fixed at 0–2, so
    ''' IpresINstate must hold at least three entries. If Ino is outside 0–2, no label turns yellow
    ''' but IpresNo is still set to it.
    ''' </summary>
    Public Sub CUST_SELECT(ByVal Ino As Integer)
        IpresNo = Ino
        For c As Integer = 0 To 2
            If c = Ino Then
                CUST_SELECT_ID(c, Color.FromArgb(255, 255, 255, 0), False)

            Else
                If IpresINstate(c) > 0 Then
                    CUST_SELECT_ID(c, Color.FromArgb(255, 255, 255, 255), False)
                Else
                    CUST_SELECT_ID(c, Color.FromArgb(255, 230, 230, 230), True)
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Applies the color to one slot label, centers and bolds it (a new Font object is created on
    ''' every call), and clears the text only when Bflug is True. An Ino outside 0–2 changes
    ''' nothing.
    ''' </summary>
    Public Sub CUST_SELECT_ID(ByVal Ino As Integer, ByVal Ccolor As Color, ByVal Bflug As Boolean)
        Select Case Ino
            Case 0
                cust_selectL0.Enabled = True
                cust_selectL0.TextAlign = ContentAlignment.MiddleCenter
                cust_selectL0.BackColor = Ccolor
                cust_selectL0.Font = New Font(cust_selectL0.Font.Name, cust_selectL0.Font.Size, FontStyle.Bold)
                If Bflug = True Then cust_selectL0.Text = ""
            Case 1
                cust_selectL1.Enabled = True
                cust_selectL1.TextAlign = ContentAlignment.MiddleCenter
                cust_selectL1.BackColor = Ccolor
                cust_selectL1.Font = New Font(cust_selectL1.Font.Name, cust_selectL1.Font.Size, FontStyle.Bold)
                If Bflug = True Then cust_selectL1.Text = ""
            Case 2
                cust_selectL2.Enabled = True
                cust_selectL2.TextAlign = ContentAlignment.MiddleCenter
                cust_selectL2.BackColor = Ccolor
                cust_selectL2.Font = New Font(cust_selectL2.Font.Name, cust_selectL2.Font.Size, FontStyle.Bold)
                If Bflug = True Then cust_selectL2.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Picks a slot for a new entry and returns True when one is selected. The comparisons rely on
    ''' the exact colors CUST_SELECT passes to CUST_SELECT_ID, so a color changed there must be
    ''' changed here too.
    ''' </summary>
    Public Function BLANK_SELECT() As Boolean

        ' Below grade 3 only one slot is used: IpresNo becomes 0 and the method returns True
        ' without repainting any label.
        If Igrade < 3 Then
            IpresNo = 0
            BLANK_SELECT = True
            Exit Function
        End If

        ' First pass: reuse the currently selected (yellow) slot if its label text is empty.
        ' Example: slot 0 is yellow with a patient name, slot 1 white, slot 2 gray and empty;
        ' nothing matches here, so the second pass picks slot 2.
        Dim Bseled As Boolean
        If cust_selectL0.Text = "" And cust_selectL0.BackColor = Color.FromArgb(255, 255, 255, 0) Then
            CUST_SELECT(0)
            Bseled = True
        ElseIf cust_selectL1.Text = "" And cust_selectL1.BackColor = Color.FromArgb(255, 255, 255, 0) Then
            CUST_SELECT(1)
            Bseled = True
        ElseIf cust_selectL2.Text = "" And cust_selectL2.BackColor = Color.FromArgb(255, 255, 255, 0) Then
            CUST_SELECT(2)
            Bseled = True
        End If


        ' Second pass: take the first unused (gray, empty) slot. If all three are in use, the
        ' method returns False and IpresNo is left unchanged.
        If Bseled = False Then
            If cust_selectL0.Text = "" And cust_selectL0.BackColor = Color.FromArgb(255, 230, 230, 230) Then
                CUST_SELECT(0)

            ElseIf cust_selectL1.Text = "" And cust_selectL1.BackColor = Color.FromArgb(255, 230, 230, 230) Then
                CUST_SELECT(1)

            ElseIf cust_selectL2.Text = "" And cust_selectL2.BackColor = Color.FromArgb(255, 230, 230, 230) Then
                CUST_SELECT(2)
            Else
                BLANK_SELECT = False : Exit Function
            End If
        End If
        BLANK_SELECT = True

    End Function

    ''' <summary>
    ''' Fills the three background colors; ConsColor reads only indexes 0 and 1, so index 2 is not
    ''' used in this file.
    ''' </summary>
    Private Sub ColorSet()
        Cbg_color(0) = Color.FromArgb(255, 255, 255, 230)
        Cbg_color(1) = Color.FromArgb(255, 255, 255, 200)
        Cbg_color(2) = Color.FromArgb(255, 255, 230, 255)

    End Sub

    ''' <summary>
    ''' Paints the input fields using Cbg_color, so ColorSet must have run first. Index 1 marks a
    ''' few fields (both dates, custT1, doctor, cons_hospT0, considerationT5, considerationT8);
    ''' every other field gets index 0.
    ''' </summary>
    Private Sub ConsColor()

        cons_idT.BackColor = Cbg_color(0)
        cons_pr_dateT.BackColor = Cbg_color(1)
        cons_co_dateT.BackColor = Cbg_color(1)

        custT0.BackColor = Cbg_color(0)
        custT1.BackColor = Cbg_color(1)
        custT2.BackColor = Cbg_color(0)
        custT3.BackColor = Cbg_color(0)
        custT4.BackColor = Cbg_color(0)
        custT5.BackColor = Cbg_color(0)
        custT7.BackColor = Cbg_color(0)
        custT6k.BackColor = Cbg_color(0)
        custT6b.BackColor = Cbg_color(0)
        custT8.BackColor = Cbg_color(0)
        custT10.BackColor = Cbg_color(0)
        custT9.BackColor = Cbg_color(0)
        custT11.BackColor = Cbg_color(0)
        custT13.BackColor = Cbg_color(0)
        custT12.BackColor = Cbg_color(0)
        custT14.BackColor = Cbg_color(0)
        custT16.BackColor = Cbg_color(0)
        custT15.BackColor = Cbg_color(0)
        custT17.BackColor = Cbg_color(0)
        custT19.BackColor = Cbg_color(0)
        custT18.BackColor = Cbg_color(0)
        custT20.BackColor = Cbg_color(0)
        custT22.BackColor = Cbg_color(0)

        cons_doctT.BackColor = Cbg_color(1)
        cons_depaCO.BackColor = Cbg_color(0)
        cons_hospT0.BackColor = Cbg_color(1)
        cons_hospT1.BackColor = Cbg_color(0)
        cons_hospT2.BackColor = Cbg_color(0)
        cons_hospT3.BackColor = Cbg_color(0)
        cons_hospCO.BackColor = Cbg_color(0)

        basis_addT.BackColor = Cbg_color(0)
        cons_sidouT.BackColor = Cbg_color(0)
        considerationT0.BackColor = Cbg_color(0)
        considerationT1.BackColor = Cbg_color(0)
        considerationT2.BackColor = Cbg_color(0)
        considerationT3.BackColor = Cbg_color(0)
        considerationT4.BackColor = Cbg_color(0)
        considerationT5.BackColor = Cbg_color(1)
        considerationT6.BackColor = Cbg_color(0)
        considerationT7.BackColor = Cbg_color(0)
        considerationT8.BackColor = Cbg_color(1)
        enoughT.BackColor = Cbg_color(0)

        kouhiT0.BackColor = Cbg_color(0)
        kouhiT1.BackColor = Cbg_color(0)
        kouhiT2.BackColor = Cbg_color(0)
        kouhiT3.BackColor = Cbg_color(0)
        kouhiT4.BackColor = Cbg_color(0)
        kouhiT5.BackColor = Cbg_color(0)
        kouhiT6.BackColor = Cbg_color(0)
        kouhiT7.BackColor = Cbg_color(0)
        kouhiT8.BackColor = Cbg_color(0)
        kouhiT9.BackColor = Cbg_color(0)
        kouhiT10.BackColor = Cbg_color(0)
        kouhiT11.BackColor = Cbg_color(0)
        kouhiT12.BackColor = Cbg_color(0)
        kouhiT13.BackColor = Cbg_color(0)
        kouhiT14.BackColor = Cbg_color(0)
        kouhiT15.BackColor = Cbg_color(0)
        kouhiT16.BackColor = Cbg_color(0)
        kouhiT17.BackColor = Cbg_color(0)
        kouhiT18.BackColor = Cbg_color(0)
        kouhiT19.BackColor = Cbg_color(0)

        m_receT.BackColor = Cbg_color(0)

        cons_drugCO0.BackColor = Cbg_color(0)
        cons_drugCO1.BackColor = Cbg_color(0)
        cons_drugCO2.BackColor = Cbg_color(0)
        cons_dr_zaiCO.BackColor = Cbg_color(0)
        cons_dr_suuT.BackColor = Cbg_color(0)
        cons_dr_youhouT.BackColor = Cbg_color(0)
        cons_dr_bunT.BackColor = Cbg_color(0)
        cons_dr_ryouT.BackColor = Cbg_color(0)
        dr_addLI.BackColor = Cbg_color(0)
        cons_dr_zaiCO.BackColor = Cbg_color(0)
        cons_nomikataLI0.BackColor = Cbg_color(0)
    End Sub


    ''' <summary>
    ''' Converts between a separator-joined string and the selection of a multi-select ListBox whose
    ''' items must be DictionaryEntry, or the CType casts fail. Iindex 1 loads a string into the
    ''' selection and returns an empty string; Iindex 2 builds a string from the selection; any
    ''' other Iindex changes nothing and returns an empty string.
    ''' </summary>
    Public Function Bas_Co_Hensyuu(ByRef obj As ListBox, ByVal Sdata As String, ByVal Iindex As Integer, ByVal Sseparate As String) As String
        Dim Sgokei As String = ""
        Dim i As Integer
        Dim Ssplit As String
        Dim Ssplit2 As String
        Dim d1 As DictionaryEntry
        Dim d2 As DictionaryEntry
        With obj
            ' Load: every item is unselected first, so only values present in Sdata end up
            ' selected. In a single-selection list, each SetSelected(True) replaces the previous
            ' one, so only the last match would stay selected.
            If Iindex = 1 Then
                For i = 0 To .Items.Count - 1
                    .SetSelected(i, False)
                Next
                ' Each pass takes the text before the first separator, converts it with
                ' AcquKasanSplitInsu(…, 2), and shortens Sdata with RightStr. The loop ends only
                ' when RightStr returns an empty string.
                Do Until Sdata = ""
                    Ssplit2 = LeftStrS(Sdata, Sseparate)
                    Ssplit = AcquKasanSplitInsu(Ssplit2, 2)
                    Sdata = RightStr(Sdata, Sseparate)
                    ' Every item whose Value equals the converted piece is selected, so duplicate
                    ' values in the list are all selected.
                    For i = 0 To .Items.Count - 1
                        d1 = CType(.Items(i), System.Collections.DictionaryEntry)
                        If CStr(d1.Value) = Ssplit Then
                            .SetSelected(i, True)
                        End If
                    Next
                Loop
            ElseIf Iindex = 2 Then

                ' Save: the selected items are read in list order, and each Value is added to the
                ' running string through AcquKanriUpdateInsu, starting from an empty string. With
                ' no selection, an empty string is returned.
                For i = 0 To .Items.Count - 1
                    If .GetSelected(i) = True Then
                        d2 = CType(.Items(i), System.Collections.DictionaryEntry)
                        Sgokei = AcquKanriUpdateInsu(Sgokei, CStr(d2.Value), "", 1)
                    End If
                Next
            End If
        End With
        Return Sgokei
    End Function






End Class
