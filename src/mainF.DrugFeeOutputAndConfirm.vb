' Part of the main form that works out drug fee points for the prescription selected by IpresNo,
' runs the output buttons (printing, receipt data, drug history, drug bag) and confirms a
' prescription into the database and, when Bmirror is set, into a mirror copy. The fee routines
' read the prescription's drug rows from Spres_drug and SIdrug_pres_yakka and add their results to
' Lpres_point and Lpres_yakuzairyou, again indexed by IpresNo. The output handlers call
' ENABLED_InCmmand with state 7 before printing and restore IpresOUTstate afterwards. Most of them
' refuse to run until considerationT5 holds a numeric payment of at least 1. The confirm button
' checks input, removes the old rows when a past prescription is being corrected, writes the new
' ones through CoAddOk, then resets the correction flags.
Partial Class mainF
    Inherits System.Windows.Forms.Form

#Region "フィールド宣言"
    ''' <summary>
    ''' Only written in yakutaiB_Click; as an Integer it starts at 0, so the first opening compares
    ''' Lprpare_count against 0.
    ''' </summary>
    Private Iyakutai_prpare_count As Integer

#End Region

#Region "薬剤料計算クラス"
    ''' <summary>
    ''' Rounds the ingredient total (price × quantity × Ityou_suu) once into points for six
    ''' insurance slots, and into six per-slot fee values. Bflug picks the rounding rule, and
    ''' Bsantei decides whether the results are written back at all.
    ''' </summary>
    Public Sub YAKUZAIRYOU(ByVal Izai_id As Integer, ByVal Ityou_suu As Integer, ByVal Bflug As Boolean, ByVal Bsantei As Boolean) '薬剤ポイント計算

        ' wari gets the burden-target amounts for each slot and Lyp the split amounts; index 0 is
        ' treated as the combined figure that slots 1 to 5 are checked against.
        Dim Lyp(5), wari(5) As Single
        Dim Lyf(5), inskizami(5) As Integer
        Dim Linsu_ten As Integer

        ' Only rows whose column 0 text equals Izai_id take part; when none match, every slot
        ' stays 0 and nothing is added or written below.
        For Ic As Integer = 0 To Idrug_array_suu(IpresNo)
            If Format(Izai_id, "") = Spres_drug(IpresNo, 0, Ic) Then '
                ' The amount passed is unit price × Val(quantity column) × Ityou_suu, so the days
                ' are multiplied in before rounding.
                FutanTaisyouSIInsu(wari(0), wari(1), wari(2), wari(3), wari(4), wari(5), SIdrug_pres_yakka(IpresNo, Ic) * Val(Spres_drug(IpresNo, 2, Ic)) * Ityou_suu, Spres_drug(IpresNo, 4, Ic), Icust_aged(IpresNo), 1)
                DivaidFutanKuNoInsuSI(Lyp(0), Lyp(1), Lyp(2), Lyp(3), Lyp(4), Lyp(5), SIdrug_pres_yakka(IpresNo, Ic) * Val(Spres_drug(IpresNo, 2, Ic)) * Ityou_suu, Spres_drug(IpresNo, 4, Ic), Icust_aged(IpresNo), 1)

            End If
        Next Ic

        ' Converts each slot's amount to whole points: any positive amount under 9 becomes 1, so a
        ' small non-zero charge is never dropped to 0.
        For Ic As Integer = 0 To 5
            If wari(Ic) > 0 Then
                ' Worked example: 25 gives Int(29.999/10)=2 when Bflug is True and
                ' Int(30.001/10)=3 when it is False, so True rounds an exact .5 down and False
                ' rounds it up; 15 gives 1 or 2 the same way.
                If wari(Ic) < 9.0 Then
                    inskizami(Ic) = 1
                Else
                    If Bflug Then
                        inskizami(Ic) = Int((wari(Ic) + 4.999) / 10.0)
                    Else
                        '四捨五入の時は０．００１を加える。
                        '三捨五入の時は．０００１を加える。
                        inskizami(Ic) = Int((wari(Ic) + 5.001) / 10.0)

                    End If

                End If
            End If
        Next Ic

        ' Rounding each slot separately can sum to less than rounding the combined slot 0. The
        ' shortfall goes to the first non-zero slot in the order 5, 1, 2, 3; slot 4 is never
        ' adjusted. Example: slot 0 of 25 → 3, slots 1 and 2 of 12.5 → 1 each (Bflug False); the
        ' sum 2 is less than 3, so slot 1 becomes 2.
        If inskizami(5) > 0 Then
            Linsu_ten = inskizami(5) + inskizami(1) + inskizami(2) + inskizami(3) + inskizami(4)
            ' The adjustment only ever raises a slot; when the separate points already reach slot
            ' 0 they are left as they are.
            If inskizami(0) > Linsu_ten Then
                inskizami(5) = inskizami(0) - (inskizami(1) + inskizami(2) + inskizami(3) + inskizami(4))
            End If
        ElseIf inskizami(1) > 0 Then
            Linsu_ten = inskizami(1) + inskizami(2) + inskizami(3) + inskizami(4)
            If inskizami(0) > Linsu_ten Then
                inskizami(1) = inskizami(0) - (inskizami(2) + inskizami(3) + inskizami(4))
            End If
        ElseIf inskizami(2) > 0 Then
            Linsu_ten = inskizami(2) + inskizami(3) + inskizami(4)
            If inskizami(0) > Linsu_ten Then
                inskizami(2) = inskizami(0) - (inskizami(3) + inskizami(4))
            End If
        ElseIf inskizami(3) > 0 Then
            Linsu_ten = inskizami(3) + inskizami(4)
            If inskizami(0) > Linsu_ten Then
                inskizami(3) = inskizami(0) - inskizami(4)
            End If
        End If

        ' Points are added to whatever the earlier calls left in Lpres_point, so calling this
        ' twice for the same drug counts it twice.
        For Ic As Integer = 0 To 5
            If Bsantei Then
                If inskizami(Ic) > 0 Then

                    Lpres_point(IpresNo, 5, Ic) = Lpres_point(IpresNo, 5, Ic) + inskizami(Ic)
                End If
            End If
        Next

        ' The fee values use the same under-9 and rounding rules but get no slot-0 balancing step.
        For Ic As Integer = 0 To 5
            If Lyp(Ic) > 0 Then
                If Lyp(Ic) < 9.0 Then
                    Lyf(Ic) = 1
                Else
                    If Bflug Then
                        Lyf(Ic) = Int((Lyp(Ic) + 4.999) / 10.0)
                    Else
                        '四捨五入の時は０．００１を加える。
                        '三捨五入の時は．０００１を加える。
                        Lyf(Ic) = Int((Lyp(Ic) + 5.001) / 10.0)

                    End If

                End If
                If Bsantei Then
                    ' Unlike the points, the fee for this drug id is overwritten, not accumulated.
                    Lpres_yakuzairyou(IpresNo, Ic, Izai_id) = Lyf(Ic)
                End If
            End If
        Next Ic

    End Sub
    ''' <summary>
    ''' Same steps as YAKUZAIRYOU, except the amount is one day's worth and the rounded results are
    ''' multiplied by Ityou_suu afterwards. Example: 2.4 per day for 14 days gives 1 × 14 = 14
    ''' points here, while YAKUZAIRYOU rounds 33.6 to Int(38.601/10) = 3.
    ''' </summary>
    Private Sub YAKUZAIRYOU_NAI(ByVal Izai_id As Integer, ByVal Ityou_suu As Integer, ByVal Bflug As Boolean, ByVal Bsantei As Boolean) '薬剤ポイント計算

        Dim Lyp(5), wari(5) As Single
        Dim Lyf(5), inskizami(5) As Integer
        Dim Linsu_ten As Integer

        For Ic As Integer = 0 To Idrug_array_suu(IpresNo)
            If Format(Izai_id, "") = Spres_drug(IpresNo, 0, Ic) Then '
                ' No Ityou_suu factor in the amount: each slot is rounded per day.
                FutanTaisyouSIInsu(wari(0), wari(1), wari(2), wari(3), wari(4), wari(5), SIdrug_pres_yakka(IpresNo, Ic) * Val(Spres_drug(IpresNo, 2, Ic)), Spres_drug(IpresNo, 4, Ic), Icust_aged(IpresNo), 1)
                DivaidFutanKuNoInsuSI(Lyp(0), Lyp(1), Lyp(2), Lyp(3), Lyp(4), Lyp(5), SIdrug_pres_yakka(IpresNo, Ic) * Val(Spres_drug(IpresNo, 2, Ic)), Spres_drug(IpresNo, 4, Ic), Icust_aged(IpresNo), 1)

            End If
        Next Ic

        For Ic As Integer = 0 To 5
            If wari(Ic) > 0 Then
                If wari(Ic) < 9.0 Then
                    inskizami(Ic) = 1
                Else
                    If Bflug Then
                        inskizami(Ic) = Int((wari(Ic) + 4.999) / 10.0)
                    Else
                        '四捨五入の時は０．００１を加える。
                        '三捨五入の時は．０００１を加える。
                        inskizami(Ic) = Int((wari(Ic) + 5.001) / 10.0)

                    End If

                End If
            End If
        Next Ic

        If inskizami(5) > 0 Then
            Linsu_ten = inskizami(5) + inskizami(1) + inskizami(2) + inskizami(3) + inskizami(4)
            If inskizami(0) > Linsu_ten Then
                inskizami(5) = inskizami(0) - (inskizami(1) + inskizami(2) + inskizami(3) + inskizami(4))
            End If
        ElseIf inskizami(1) > 0 Then
            Linsu_ten = inskizami(1) + inskizami(2) + inskizami(3) + inskizami(4)
            If inskizami(0) > Linsu_ten Then
                inskizami(1) = inskizami(0) - (inskizami(2) + inskizami(3) + inskizami(4))
            End If
        ElseIf inskizami(2) > 0 Then
            Linsu_ten = inskizami(2) + inskizami(3) + inskizami(4)
            If inskizami(0) > Linsu_ten Then
                inskizami(2) = inskizami(0) - (inskizami(3) + inskizami(4))
            End If
        ElseIf inskizami(3) > 0 Then
            Linsu_ten = inskizami(3) + inskizami(4)
            If inskizami(0) > Linsu_ten Then
                inskizami(3) = inskizami(0) - inskizami(4)
            End If
        End If

        For Ic As Integer = 0 To 5
            If Bsantei Then
                If inskizami(Ic) > 0 Then

                    ' The day count is applied after rounding and after the slot-0 balancing.
                    Lpres_point(IpresNo, 5, Ic) = Lpres_point(IpresNo, 5, Ic) + (inskizami(Ic) * Ityou_suu)
                End If
            End If
        Next

        For Ic As Integer = 0 To 5
            If Lyp(Ic) > 0 Then
                If Lyp(Ic) < 9.0 Then
                    Lyf(Ic) = 1
                Else
                    If Bflug Then
                        Lyf(Ic) = Int((Lyp(Ic) + 4.999) / 10.0)
                    Else
                        '四捨五入の時は０．００１を加える。
                        '三捨五入の時は．０００１を加える。
                        Lyf(Ic) = Int((Lyp(Ic) + 5.001) / 10.0)

                    End If

                End If
                If Bsantei Then
                    ' Stored fee is also the per-day rounded value times the days.
                    Lpres_yakuzairyou(IpresNo, Ic, Izai_id) = Lyf(Ic) * Ityou_suu
                End If
            End If
        Next Ic

    End Sub
#End Region

#Region "出力イベント"
    '---印刷-bar---
    Private Sub printB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printB.Click
        ' Stays False unless the one-time auto-print question is answered Yes.
        Dim Lauto As Boolean = False
        ' State 7 is set for the whole print run; every exit path below restores the buttons from
        ' IpresOUTstate.
        ENABLED_InCmmand(IpresNo, 7)

        ' The auto-print flag is cleared whether the user answers Yes or No, so the question is
        ' asked at most once per prescription.
        If BautoPrint(IpresNo) Then
            If MsgBox("自動印刷しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Lauto = True
            BautoPrint(IpresNo) = False
        End If

        ' Auto mode prints each enabled document in a fixed order: account record, receipt data,
        ' notebook, information sheet, then drug bag. DoEvents between the steps lets the form
        ' repaint and handle the clicks each step triggers.
        If Lauto Then
            If Bpr_auto(2) Then
                AccountKirokuHandlerPrint(PrinDocu, False)
            End If

            Application.DoEvents()

            If Bpr_auto(3) Then
                ReceiveHandlerPrint(PrinDocu, False)
            End If
            Application.DoEvents()

            ' The notebook is printed either when no filter text is set or when Spres_co_add
            ' contains that text; the information sheet below uses the same rule with index 0.
            If Bpr_auto(1) Then
                If Len(Spr_co_mozi(1)) > 0 Then
                    If InStr(Spres_co_add(IpresNo), Spr_co_mozi(1)) > 0 Then
                        ' The matching pre button handler is run first, then the print routine is
                        ' called.
                        pre_noteB_Click(pre_noteB, New System.EventArgs)
                        NotebookHandlerPrint(PrinDocu, Nothing, True, False)
                    End If
                Else
                    pre_noteB_Click(pre_noteB, New System.EventArgs)
                    NotebookHandlerPrint(PrinDocu, Nothing, True, False)
                End If

            End If
            Application.DoEvents()
            If Bpr_auto(0) Then
                If Len(Spr_co_mozi(0)) > 0 Then
                    If InStr(Spres_co_add(IpresNo), Spr_co_mozi(0)) > 0 Then

                        pre_jyouB_Click(pre_jyouB, New System.EventArgs)
                        JyouhouHandlerPrint(PrinDocu, False)

                    End If
                Else

                    pre_jyouB_Click(pre_jyouB, New System.EventArgs)
                    JyouhouHandlerPrint(PrinDocu, False)

                End If
            End If

            Application.DoEvents()
            '＊特定お薬手帳に対応
            If IpresBUTTONstate(IpresNo) <> 2 Then pre_jyouB_Click(pre_jyouB, New System.EventArgs)
            Application.DoEvents()
            '＊特定お薬手帳に対応
            If IpresBUTTONstate(IpresNo) = 2 And (Bpr_tai(0) Or Bpr_tai(1) Or Bpr_tai(2)) Then
                yakutaiB_Click(yakutaiB, New System.EventArgs)

                Application.DoEvents()
                ' The bag form's print and output buttons are pressed only while Iihhou_date is 0,
                ' and only when those buttons are enabled.
                If Iihhou_date(IpresNo) = 0 Then
                    If Bpr_tai(1) Then
                        If DX_yakutaiF.print_allB.Enabled Then
                            DX_yakutaiF.print_allB_Click(DX_yakutaiF.print_allB, New System.EventArgs)
                        End If
                    End If
                    Application.DoEvents()
                    If Bpr_tai(2) Then
                        If DX_yakutaiF.outB.Enabled Then DX_yakutaiF.outB_Click(DX_yakutaiF.outB, New System.EventArgs)
                    End If
                    Application.DoEvents()
                End If
            End If
        Else
            ' Manual mode prints just the document matching the current output state; any value
            ' other than 1, 2 or 3 prints nothing.
            Select Case IpresOUTstate(IpresNo)
                Case 1
                    JyouhouHandlerPrint(PrinDocu, False)

                Case 2
                    NotebookHandlerPrint(PrinDocu, Nothing, True, False)

                Case 3
                    ' The account record needs a numeric payment of at least 1; otherwise the
                    ' buttons are restored and the method leaves before printing.
                    If Not IsNumeric(considerationT5.Text) Or Val(considerationT5.Text) < 1 Then
                        MsgBox("患者支払金額を決定してください。")
                        ENABLED_InCmmand(IpresNo, IpresOUTstate(IpresNo))
                        Exit Sub
                    End If

                    AccountKirokuHandlerPrint(PrinDocu, False)

            End Select
        End If
        ' Puts the buttons back from state 7 to the prescription's output state.
        ENABLED_InCmmand(IpresNo, IpresOUTstate(IpresNo))

    End Sub
#End Region

#Region "管理イベント"
    '---薬歴---
    Private Sub yakurekiB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yakurekiB.Click
        Dim TyouzaiCON As OleDb.OleDbConnection
        Dim DrugCON As OleDb.OleDbConnection
        Dim REKICON As OleDb.OleDbConnection

        ' The payment check only applies once the prescription has an output state above 0; with
        ' state 0 the history form opens with its controls set by ENABLED_Control_Y(0).
        If IpresOUTstate(IpresNo) > 0 And (Not IsNumeric(considerationT5.Text) Or Val(considerationT5.Text) < 1) Then
            MsgBox("患者支払金額を決定してください。")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        DX_yakurekiF.Show()


        ' Data is only loaded when FormLoad reports the history form as loaded after Show.
        If FormLoad("DX_yakurekiF") Then
            DX_yakurekiF.BringToFront()
            If IpresOUTstate(IpresNo) > 0 Then

                ' Three separate connections are opened just for DATA_YOMI and closed right after
                ' it, in the same order.
                TyouzaiCON = OpenNewTyouzaiCON()
                DrugCON = OpenNewDrugCON()
                REKICON = OpenNewRekiCON()
                DX_yakurekiF.DATA_YOMI(TyouzaiCON, DrugCON, REKICON, Scons_pres_ID(IpresNo), Scust_pres_name(IpresNo), 1)
                CloseNewTyouzaiCON(TyouzaiCON)
                CloseNewDrugCON(DrugCON)
                CloseNewRekiCON(REKICON)
            Else
                ' With no output state there is nothing to load, so the form's controls are only
                ' switched to mode 0.
                DX_yakurekiF.ENABLED_Control_Y(0)
            End If

        End If

        Cursor.Current = Cursors.Default


    End Sub
    '---薬袋---
    Private Sub yakutaiB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yakutaiB.Click
        ' The error handler resumes past error 9 (subscript out of range); any other error ends
        ' the method at once.
        On Error GoTo ERR
        Cursor.Current = Cursors.WaitCursor


        ' Iyakutai_prpare_count holds the Lprpare_count from the last opening. If it has changed,
        ' the open drug bag form is closed so that Show creates it again with current data.
        If Lprpare_count <> Iyakutai_prpare_count Then
            If FormLoad("DX_yakutaiF") Then DX_yakutaiF.Close()
        End If

        Iyakutai_prpare_count = Lprpare_count

        DX_yakutaiF.Show()
        DX_yakutaiF.BringToFront()
        Cursor.Current = Cursors.Default

        Exit Sub

ERR:
        ' Resume Next continues at the statement after the one that raised error 9, so the form is
        ' still shown.
        If Err.Number = 9 Then Resume Next
    End Sub
    '---レセプトデータ---
    Private Sub medi_receiveB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles medi_receiveB.Click

        ' Receipt data is not produced until a payment of at least 1 is entered.
        If Not IsNumeric(considerationT5.Text) Or Val(considerationT5.Text) < 1 Then
            MsgBox("患者支払金額を決定してください。")
            Exit Sub
        End If

        ' State 7 is held only while the receipt routine runs.
        ENABLED_InCmmand(IpresNo, 7)
        ReceiveHandlerPrint(PrinDocu, False)
        ENABLED_InCmmand(IpresNo, IpresOUTstate(IpresNo))

    End Sub

#End Region

#Region "処方内容"
    ''' <summary>
    ''' Confirms the current prescription. It validates the entry fields, runs a database check,
    ''' removes the old rows when a past prescription is being corrected, writes the new ones
    ''' through CoAddOk, repeats both steps on the mirror files when Bmirror is set, then resets the
    ''' correction state.
    ''' </summary>
    Private Sub cons_syuB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cons_syuB.Click

        Dim Ic As Integer
        Dim Sbui As String
        Dim TyouzaiCON As OleDb.OleDbConnection = New OleDb.OleDbConnection()
        Dim Comd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim TyouzaiREADER As OleDb.OleDbDataReader
        Dim SyouTran As OleDb.OleDbTransaction = Nothing
        Dim StockCON As OleDb.OleDbConnection = Nothing
        Dim DrugCON As OleDb.OleDbConnection = Nothing


        Sbui = ""
        Try
            ' A correction in progress must be finished with its own button first; nothing is
            ' written.
            If Bteisei(IpresNo) Then
                MsgBox("訂正終了ボタンが押されていません。")

                If teiseiB.Enabled Then teiseiB.Focus()
                Exit Sub
            End If

            Cursor.Current = Cursors.WaitCursor
            ' Bpres_change stays False while confirming; every path that ends the work, successful
            ' or not, sets it back to True.
            Bpres_change = False

            cons_syuB.Enabled = False
            cust_selectL0.Visible = False '20110930
            cust_selectL1.Visible = False '20110930
            cust_selectL2.Visible = False '20110930

            ' Fields considerationT0 to T8 are required except T3 and T5. An empty one stops the
            ' confirmation, and focus goes to T7 in both message cases.
            For Ic = 0 To 8
                If Ic = 3 Or Ic = 5 Then Continue For
                If Trim(preparePA.Controls("considerationT" & Ic.ToString).Text) = "" Then
                    Cursor.Current = Cursors.Default
                    If Ic = 7 Then
                        MsgBox("保険外金額が決定されていません。" & vbCrLf & _
                         "保険外金額欄で「Enter」キーを押してください。")

                        considerationT7.Focus()
                    Else
                        MsgBox("入力不足箇所があります。")

                        considerationT7.Focus()

                    End If
                    Bpres_change = True
                    Exit Sub

                End If
            Next
            'ここで、Bpres_changeはfalseだが実行中の処理のためにFocus_Mainを実行しない
            TyouzaiCON = OpenNewTyouzaiCON()
            ' A True result from this check on the CO_add value cancels the confirmation before
            ' anything is deleted or written.
            If BoolFieldBytInsu(TyouzaiCON, "considerations", "CO_add", Spres_co_add(IpresNo)) = True Then

                Cursor.Current = Cursors.Default
                Focus_Main()
                Bpres_change = True
                CloseNewTyouzaiCON(TyouzaiCON)
                Exit Sub
            End If

            ' Answering No clears Sdel_ID; the value is then replaced anyway when a past
            ' prescription is deleted below.
            If Len(Sdel_ID) > 0 Then
                If MsgBox("直前に削除した処方の薬歴データを、この処方の薬歴データとしますか？", MsgBoxStyle.YesNo) = MsgBoxResult.No _
                   Then Sdel_ID = ""
            End If

            Cursor.Current = Cursors.WaitCursor

            Comd.Connection = TyouzaiCON
            StockCON = OpenNewStockCON()
            ' Correcting a past prescription first reads its CO_reserve value, then deletes its
            ' rows; Sbui stays empty otherwise and is passed to CoAddOk either way.
            If Bteisei_kako(IpresNo) Then   '訂正した処方の確定ボタン再押下は２号しか出現しない
                Comd.CommandText = "SELECT CO_reserve FROM considerations WHERE CO_ID=?"
                Comd.Parameters.AddWithValue("@CO_ID", If(Scons_pres_ID(IpresNo), ""))
                TyouzaiREADER = Comd.ExecuteReader
                While TyouzaiREADER.Read
                    ' When several rows match, the last one read wins.
                    Sbui = StrCheck(TyouzaiREADER("CO_reserve"))
                End While
                If Not TyouzaiREADER.IsClosed Then TyouzaiREADER.Close()
                ' The delete runs inside its own transaction, committed before the new rows are
                ' added, so a later CoAddOk failure does not bring the old rows back.
                SyouTran = TyouzaiCON.BeginTransaction(IsolationLevel.ReadCommitted)
                Sdel_ID = DeleteConsInOut(TyouzaiCON, StockCON, SyouTran, Scons_pres_ID(IpresNo), Bteisei_kako(IpresNo), False, True)
                SyouTran.Commit()
                ' On the mirror file the same delete runs with the correction and other flags
                ' False, and Sdel_ID takes the mirror's return value.
                If Bmirror Then
                    'ミラーリング部分
                    If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") Then
                        Dim TyouzaimiCON As New OleDb.OleDbConnection
                        TyouzaimiCON.ConnectionString = ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                        TyouzaimiCON.Open()
                        ' This stock connection is never opened; it is passed as is for the mirror
                        ' delete.
                        Dim StockmiCON As OleDb.OleDbConnection = New OleDb.OleDbConnection

                        SyouTran = TyouzaimiCON.BeginTransaction(IsolationLevel.ReadCommitted)
                        Sdel_ID = DeleteConsInOut(TyouzaimiCON, StockmiCON, SyouTran, Scons_pres_ID(IpresNo), False, False, False)
                        SyouTran.Commit()

                        If Not TyouzaimiCON Is Nothing Then
                            TyouzaimiCON.Close()
                        End If
                        If Not StockmiCON Is Nothing Then
                            StockmiCON.Close()
                        End If
                    Else
                        If Not Bmirror_msg Then
                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                           "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes _
                           Then Bmirror_msg = True

                        End If
                    End If
                End If

            End If

            CloseNewTyouzaiCON(TyouzaiCON)

            Application.DoEvents()
            Cursor.Current = Cursors.WaitCursor

            ' Unless BalwaysOpen is set, the connection is reopened here when it is closed, so
            ' CoAddOk gets an open connection.
            If Not BalwaysOpen Then
                If TyouzaiCON.State = ConnectionState.Closed Then TyouzaiCON.Open()
            End If
            DrugCON = OpenNewDrugCON()
            ' CoAddOk writes the new prescription; on failure the method shows a message and
            ' leaves with the correction flags still set.
            If CoAddOk(TyouzaiCON, DrugCON, StockCON, Sbui, True) = False Then
                MsgBox("データベースの処理に失敗しました。")
                Cursor.Current = Cursors.Default
                Bpres_change = True
                CloseNewTyouzaiCON(TyouzaiCON)
                Exit Sub
            End If
            ' The mirror write needs both mirror files present; if either is missing, the message
            ' is shown unless Bmirror_msg has turned it off.
            If Bmirror Then
                If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") And _
                   My.Computer.FileSystem.FileExists(Smirror_folder & "drugDB12.mdb") Then

                    Dim TyouzaimiCON As New OleDb.OleDbConnection
                    TyouzaimiCON.ConnectionString = ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                    TyouzaimiCON.Open()

                    Dim DrugmiCON As New OleDb.OleDbConnection
                    DrugmiCON.ConnectionString = ReadConnectDbMain(Smirror_folder & "drugDB12.mdb", C_drug_pass)
                    DrugmiCON.Open()

                    Dim StockmiCON As OleDb.OleDbConnection = New OleDb.OleDbConnection
                    ' A failed mirror write only resets the cursor; the main confirmation still
                    ' completes.
                    If CoAddOk(TyouzaimiCON, DrugmiCON, StockmiCON, Sbui, False) = False Then
                        Cursor.Current = Cursors.Default
                    End If

                    If TyouzaimiCON IsNot Nothing Then
                        TyouzaimiCON.Close()
                    End If
                    If DrugmiCON IsNot Nothing Then
                        DrugmiCON.Close()
                    End If
                    If StockmiCON IsNot Nothing Then
                        StockmiCON.Close()
                    End If


                Else
                    If Not Bmirror_msg Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                       "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes _
                       Then Bmirror_msg = True
                    End If
                End If
            End If

            CloseNewDrugCON(DrugCON)
            CloseNewStockCON(StockCON)

            ' Clears the correction state so the next confirmation is treated as a new
            ' prescription.
            Bteisei_kako(IpresNo) = False
            Ldel_futankin(IpresNo) = 0

            Bqr_code = False
            Bcons_dr_syu = False
            teiseiB.Enabled = False

            ' A bag form showing this patient's name is closed so it cannot keep showing the data
            ' from before confirmation.
            If FormLoad("DX_yakutaiF") Then
                If DX_yakutaiF.kihonT0.Text = Scust_pres_name(IpresNo) Then
                    DX_yakutaiF.Close()
                End If
            End If
            ' Runs only after both writes, as the last step before the form is given back.
            Cancel_insu()
            CloseNewTyouzaiCON(TyouzaiCON)

            Cursor.Current = Cursors.Default
            Bpres_change = True
            cust_selectL0.Visible = True '20110930
            cust_selectL1.Visible = True '20110930
            cust_selectL2.Visible = True '20110930
            GuideIndicateGu("WoCh", 1)
        Catch ex As Exception
            ' After Commit a transaction's Connection is Nothing, so only a transaction that is
            ' still open is rolled back.
            If SyouTran IsNot Nothing Then
                If SyouTran.Connection IsNot Nothing Then SyouTran.Rollback()
            End If

            ' The exception text is shown only when Bmsgbox is set; otherwise the failure is
            ' silent apart from the restored labels.
            If Bmsgbox Then MessageBox.Show(ex.Message)
            Bpres_change = True
            cust_selectL0.Visible = True '20110930
            cust_selectL1.Visible = True '20110930
            cust_selectL2.Visible = True '20110930
        Finally
            ' Runs on every exit path, including the early Exit Sub ones, so the connections are
            ' handed to their close helpers even when they were already closed above.
            If Not Comd Is Nothing Then Comd.Dispose()
            CloseNewTyouzaiCON(TyouzaiCON)
            If DrugCON IsNot Nothing Then CloseNewDrugCON(DrugCON)
            If StockCON IsNot Nothing Then CloseNewStockCON(StockCON)
        End Try

    End Sub


#End Region

#Region "目薬"
    ''' <summary>
    ''' Reloads the six dosage-method list controls, index 0 to 5, each call passing True as its
    ''' last argument.
    ''' </summary>
    Public Sub NOMIKATA_UPDET() '-----目薬・コンデスを登録済になっている投薬法記号に変更する

        SetYouhouNaifukuListDaHy(cons_nomikataLI0, 2, 0, 0, True)

        SetYouhouYoutaiListDaHy(cons_nomikataLI1, True)
        SetYouhouBuiListDaHy(cons_nomikataLI2, True)
        SetYouhouRyouListDaHy(cons_nomikataLI3, True)
        SetYouhouKaisuuListDaHy(cons_nomikataLI4, True)
        SetYouhouHouComboDaHy(cons_nomikataLI5, True)

    End Sub
#End Region

End Class
