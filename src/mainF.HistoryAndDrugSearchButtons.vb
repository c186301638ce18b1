' Handles the history grid and the drug-search buttons of the main form, all keyed to the current
' prescription slot IpresNo. doB_Click fills historyDGV through HyouziRekiDaHy and brings
' historyPA to the front. Clicking a date cell in that grid then loads the chosen record into the
' slot, taking one of two paths picked by I_ii_continue(IpresNo). The drug buttons share
' IdrLI_zorder, Idr_choice and their own caption text as state: the current caption decides what
' the next click does, and which combo box is brought to the front decides which one the user
' types into. Each handler opens its own OleDb connections through the OpenNew helpers and closes
' them before returning.
Imports System.Data.OleDb
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the history record under the clicked cell into the current slot. It opens three
    ''' connections and closes them on every exit path, including the error handler.
    ''' </summary>
    Private Sub historyDGV_Click(sender As Object, e As EventArgs) Handles historyDGV.Click
        Dim OCOM As New OleDbCommand
        Dim ORD_yomi As New OleDbCommand
        Dim CONREA As OleDbDataReader
        Dim TyouzaiCON, DrugCON, StockCON As OleDbConnection
        Dim ICONREA As OleDbDataReader
        On Error GoTo ERR_GoTo

        ' InStr returns 0 when there is no "/", so clicks on cells without a date-like value skip
        ' straight to Exit Sub.
        If InStr(historyDGV.CurrentCell.Value, "/") > 0 Then
            If MsgBox("現在選択された日付のデータを参照しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                ' Answering No clears through ClearCustInOut(3) and returns before any connection
                ' is opened.
                ClearCustInOut(3)
                historyDGV.Focus()
                Exit Sub
            End If
            TyouzaiCON = OpenNewTyouzaiCON()
            DrugCON = OpenNewDrugCON()
            StockCON = OpenNewStockCON()

            ' Value 0 takes the full-record path and value 1 the lighter path. Any other value
            ' skips both, but still closes the connections and sends the panel back.
            If I_ii_continue(IpresNo) = 0 Then
                OCOM.Connection = TyouzaiCON
                ORD_yomi.Connection = TyouzaiCON
                ' Srow_ID maps the grid row to a record ID. The same lookup is passed to PRES_DATA
                ' below, so both calls address the same record.
                OCOM.CommandText = ConsSQL("*", Srow_ID(historyDGV.CurrentCell.RowIndex), 1)
                ICONREA = OCOM.ExecuteReader

                If ICONREA.HasRows Then
                    ' If the query returns more than one row, each pass reloads the slot, so the
                    ' data of the last row remains.
                    While ICONREA.Read
                        DataCustInOut(TyouzaiCON, ICONREA("IC_custTelID"), "", ICONREA("CO_consdate"), 2)
                        ' A CO_insu value of zero or less means no insurance data is loaded.
                        If ValCheck(ICONREA("CO_insu")) > 0 Then
                            DataInsuInOut(TyouzaiCON, ValCheck(ICONREA("CO_insu")))
                        End If
                        ' The four KouhiSQL queries differ only in their last argument, 1 to 4,
                        ' and feed DataPub1InOut to DataPub4InOut in turn. The shared command is
                        ' reused, so each reader is closed before the next ExecuteReader.
                        ORD_yomi.CommandText = KouhiSQL("PU_ID", ICONREA("CO_ID"), 2, 1)
                        CONREA = ORD_yomi.ExecuteReader
                        If CONREA.HasRows Then
                            While CONREA.Read
                                DataPub1InOut(TyouzaiCON, ValCheck(CONREA("PU_ID")))
                            End While
                        End If
                        If Not CONREA.IsClosed Then
                            CONREA.Close()
                        End If
                        ORD_yomi.CommandText = KouhiSQL("PU_ID", ICONREA("CO_ID"), 2, 2)
                        CONREA = ORD_yomi.ExecuteReader
                        If CONREA.HasRows Then
                            While CONREA.Read
                                DataPub2InOut(TyouzaiCON, ValCheck(CONREA("PU_ID")))
                            End While
                        End If
                        If Not CONREA.IsClosed Then
                            CONREA.Close()
                        End If
                        ORD_yomi.CommandText = KouhiSQL("PU_ID", ICONREA("CO_ID"), 2, 3)
                        CONREA = ORD_yomi.ExecuteReader
                        If CONREA.HasRows Then
                            While CONREA.Read
                                DataPub3InOut(TyouzaiCON, ValCheck(CONREA("PU_ID")))
                            End While
                        End If
                        If Not CONREA.IsClosed Then
                            CONREA.Close()
                        End If
                        ORD_yomi.CommandText = KouhiSQL("PU_ID", ICONREA("CO_ID"), 2, 4)
                        CONREA = ORD_yomi.ExecuteReader
                        If CONREA.HasRows Then
                            While CONREA.Read
                                DataPub4InOut(TyouzaiCON, ValCheck(CONREA("PU_ID")))
                            End While
                        End If
                        If Not CONREA.IsClosed Then
                            CONREA.Close()
                        End If
                        ' A False result from Cons_Text only shows a warning, and loading
                        ' continues.
                        If Cons_Text(TyouzaiCON, ICONREA) = False Then
                            MsgBox("正確な検索が行われませんでした。データベースに異常があります。")
                        End If
                        ' With Igrade above 2, BLANK_SELECT must find a free input slot. Otherwise
                        ' every connection is closed and the load stops.
                        If Igrade > 2 Then
                            If BLANK_SELECT() = False Then
                                MsgBox("処方入力枠がいっぱいです。いずれかの処方を終了してから、入力してください。")
                                ICONREA.Close()
                                CloseNewTyouzaiCON(TyouzaiCON)
                                CloseNewDrugCON(DrugCON)
                                CloseNewStockCON(StockCON)
                                Exit Sub
                            End If
                        End If
                        ReplaceCustPresDataInDa(IpresNo)
                        HyouziCustDaHy(DrugCON, IpresNo)
                        ' Controls is looked up by the name cust_selectL plus the slot number. If
                        ' no such label exists, .Text raises an error that goes to ERR_GoTo.
                        CType(Controls("cust_selectL" & IpresNo.ToString), Label).Text = Scust_pres_name(IpresNo)
                        ' This path passes the stored CO_bas_add and CO_add, empty date and doctor
                        ' strings, and True. On False the method returns without the enabling and
                        ' guide steps below.
                        If PRES_DATA(TyouzaiCON, DrugCON, StockCON, Srow_ID(historyDGV.CurrentCell.RowIndex), StrCheck(ICONREA("CO_bas_add")), StrCheck(ICONREA("CO_add")), "", "", "", True, I_ii_continue(IpresNo)) = False Then
                            ICONREA.Close()
                            CloseNewTyouzaiCON(TyouzaiCON)
                            CloseNewDrugCON(DrugCON)
                            CloseNewStockCON(StockCON)
                            Exit Sub
                        End If
                        ' Grid mode 2 is shown once per record row. The mode-1 path shows mode 4
                        ' once after its loop.
                        GridShowConsDaHy(TyouzaiCON, DrugCON, StockCON, Me, prepareDGV, 2, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
                    End While
                Else
                    MsgBox("正確な検索が行われませんでした。データベースに異常があります。")
                End If
                If Not ICONREA.IsClosed Then
                    ICONREA.Close()
                End If
                If ORD_yomi IsNot Nothing Then
                    ORD_yomi.Dispose()
                End If
                If OCOM IsNot Nothing Then
                    OCOM.Dispose()
                End If
                ' These enable and guide calls run even when no row was found and only the warning
                ' was shown.
                ENABLED_Control(IpresNo, 4)
                ENABLED_InCmmand(IpresNo, 6)
                GuideIndicateGu("PaDiRe1", 1)
                CloseNewTyouzaiCON(TyouzaiCON)
                CloseNewDrugCON(DrugCON)
            ElseIf I_ii_continue(IpresNo) = 1 Then
                ' Mode 1 selects only four columns and takes its dates and doctor from the form,
                ' not from the record.
                bas_addLI.Enabled = True
                co_addLI.Enabled = True

                OCOM.Connection = TyouzaiCON
                ORD_yomi.Connection = TyouzaiCON
                OCOM.CommandText = ConsSQL("CO_ID,CO_add,CO_consdate,CO_kind", Srow_ID(historyDGV.CurrentCell.RowIndex), 1)
                ICONREA = OCOM.ExecuteReader

                If ICONREA.HasRows Then
                    While ICONREA.Read
                        ORD_yomi.CommandText = ConsRegiSQL("*", ICONREA("CO_ID"), 1)
                        CONREA = ORD_yomi.ExecuteReader
                        If CONREA.HasRows Then
                            While CONREA.Read
                                ' A T, B or D anywhere in CR_bunkatu marks split dispensing. Rows
                                ' without any of these letters are skipped silently.
                                If InStr(CONREA("CR_bunkatu"), "T") > 0 Or InStr(CONREA("CR_bunkatu"), "B") > 0 Or InStr(CONREA("CR_bunkatu"), "D") > 0 Then
                                    ' Either answer leaves the inner loop, so only the first
                                    ' marked row is asked about. Yes copies its CR_presdate into
                                    ' the date box and Dpr_Date.
                                    If MsgBox("分割調剤の２回目以降の処方ですか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                        cons_pr_dateT.Text = StrCheck(CONREA("CR_presdate"))
                                        Dpr_Date(IpresNo) = DateValue(cons_pr_dateT.Text)
                                        Bdo_bunkatu(IpresNo) = True
                                        ' D is checked before B and B before T. For example, "BT"
                                        ' gives Ipres_bunkatu = 2 and "DT" gives 1.
                                        If InStr(CONREA("CR_bunkatu"), "D") > 0 Then
                                            Ipres_bunkatu(IpresNo) = 1
                                        ElseIf InStr(CONREA("CR_bunkatu"), "B") > 0 Then
                                            Ipres_bunkatu(IpresNo) = 2
                                        ElseIf InStr(CONREA("CR_bunkatu"), "T") > 0 Then
                                            Ipres_bunkatu(IpresNo) = 3
                                        End If
                                        Exit While
                                    Else
                                        Exit While
                                    End If
                                End If
                            End While
                        End If
                        If Not CONREA.IsClosed Then
                            CONREA.Close()
                        End If

                        ' CDate on a non-date text in either date box raises error 13, which the
                        ' handler treats separately. The doctor text and False are passed, unlike
                        ' in the mode-0 call.
                        If PRES_DATA(TyouzaiCON, DrugCON, StockCON, Srow_ID(historyDGV.CurrentCell.RowIndex), "", StrCheck(ICONREA("CO_add")), Format(CDate(cons_pr_dateT.Text), "yyyy/MM/dd"), Format(CDate(cons_co_dateT.Text), "yyyy/MM/dd"), (cons_doctT.Text), False, I_ii_continue(IpresNo)) = False Then
                            ICONREA.Close()
                            CloseNewTyouzaiCON(TyouzaiCON)
                            CloseNewDrugCON(DrugCON)
                            CloseNewStockCON(StockCON)
                            Exit Sub
                        End If
                    End While
                    GridShowConsDaHy(TyouzaiCON, DrugCON, StockCON, Me, prepareDGV, 4, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
                    GuideIndicateGu("PrIn4", 1)
                End If
                If Not ICONREA.IsClosed Then
                    ICONREA.Close()
                End If
                If ORD_yomi IsNot Nothing Then
                    ORD_yomi.Dispose()
                End If
                If OCOM IsNot Nothing Then
                    OCOM.Dispose()
                End If

            End If

            CloseNewTyouzaiCON(TyouzaiCON)
            CloseNewDrugCON(DrugCON)
            CloseNewStockCON(StockCON)
            ' Sending historyPA to the back shows the input form again. The customer and doctor
            ' combos are then locked for the loaded record.
            historyPA.SendToBack()
            cons_custCO0.Enabled = False
            cons_doctCO0.Enabled = False
            ' Focus moves to the prescription date only in mode 1, and only when that box is
            ' enabled.
            If cons_pr_dateT.Enabled And I_ii_continue(IpresNo) = 1 Then
                cons_pr_dateT.Focus()
            End If

        End If
        Exit Sub
ERR_GoTo:
        ' Error 13 (type mismatch) gets its own message and cleanup, with no Retry offered.
        If Err.Number = 13 Then
            MsgBox("生年月日が認識できません。")
            If ICONREA IsNot Nothing AndAlso ICONREA.IsClosed = False Then ICONREA.Close()
            CloseNewTyouzaiCON(TyouzaiCON) : CloseNewDrugCON(DrugCON) : CloseNewStockCON(StockCON)
            Exit Sub
        End If

        ' Abort closes everything and returns. Retry runs the failing statement again. Ignore
        ' continues at the next statement, so later steps may work on partly loaded data.
        Dim er As Short = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        If er = MsgBoxResult.Abort Then
            Cursor.Current = Cursors.Default
            If ICONREA IsNot Nothing AndAlso ICONREA.IsClosed = False Then ICONREA.Close()
            CloseNewTyouzaiCON(TyouzaiCON) : CloseNewDrugCON(DrugCON) : CloseNewStockCON(StockCON)
            Exit Sub
        ElseIf er = MsgBoxResult.Retry Then
            Resume
        ElseIf er = MsgBoxResult.Ignore Then
            Resume Next
        End If
    End Sub

    ''' <summary>
    ''' Copies the current row of yr_ct_REA into the consultation boxes and the per-slot arrays. It
    ''' adds two lookups, hospital name and prescription date, on the same connection. The handler
    ''' sets the result to False and resumes at the next statement, so a failing field does not stop
    ''' the remaining fields from loading.
    ''' </summary>
    Private Function Cons_Text(ByRef yr_ctCON As OleDbConnection, ByRef yr_ct_REA As OleDbDataReader) As Boolean
        Dim OCOM3 As New OleDbCommand
        Dim O3REA As OleDbDataReader
        Dim OCOM As New OleDbCommand
        Dim Syuu_blank As String
        On Error GoTo ERR_GoTo

        Cons_Text = True

        cons_idT.Text = yr_ct_REA("CO_ID")
        Scons_pres_ID(IpresNo) = yr_ct_REA("CO_ID")

        OCOM.Connection = yr_ctCON
        OCOM.CommandText = "SELECT HO_medical FROM hospitals WHERE HO_telID=?"
        ' OleDb binds "?" placeholders by position, so the parameter name is only a label.
        OCOM.Parameters.AddWithValue("@HO_telID", CStr(yr_ct_REA("HO_telID")))
        Dim OCON8REA As OleDbDataReader = OCOM.ExecuteReader
        ' With several matches the last hospital name wins. With none, cons_hospT0 keeps its
        ' previous text.
        If OCON8REA.HasRows Then
            While OCON8REA.Read
                cons_hospT0.Text = OCON8REA("HO_medical")
                Shosp_pres_name(IpresNo) = OCON8REA("HO_medical")
            End While
        End If
        If Not OCON8REA.IsClosed Then
            OCON8REA.Close()
        End If
        If OCOM IsNot Nothing Then
            OCOM.Dispose()
        End If

        OCOM3.Connection = yr_ctCON
        OCOM3.CommandText = "SELECT CR_presdate FROM cons_regis WHERE CO_ID=?"
        OCOM3.Parameters.AddWithValue("@CO_ID", CStr(yr_ct_REA("CO_ID")))
        O3REA = OCOM3.ExecuteReader
        If O3REA.HasRows Then
            While O3REA.Read
                ' When no cons_regis row exists, the box keeps its old text, and DateValue below
                ' parses whatever is there.
                cons_pr_dateT.Text = O3REA("CR_presdate")
            End While
        End If
        If Not O3REA.IsClosed Then
            O3REA.Close()
        End If

        If OCOM3 IsNot Nothing Then
            OCOM3.Dispose()
        End If

        Dpr_Date(IpresNo) = DateValue(cons_pr_dateT.Text)

        cons_co_dateT.Text = yr_ct_REA("CO_consdate")
        Scons_pres_date(IpresNo) = yr_ct_REA("CO_consdate")
        Dco_Date(IpresNo) = DateValue(cons_co_dateT.Text)

        basis_addT.Text = ConvKanriReseInsu(yr_ct_REA("CO_bas_add"), True)
        cons_sidouT.Text = ConvKanriReseInsu(yr_ct_REA("CO_add"), True)

        ' Syuu_blank keeps the raw CO_bas_add for ConvDrugKasanInsu in mode 3. Val of that result
        ' is added to the AcquKanriPointInsu points: for example 40 and "12" give 52. Non-numeric
        ' text counts as 0.
        Syuu_blank = yr_ct_REA("CO_bas_add")
        Spres_kihon(IpresNo) = StrCheck(yr_ct_REA("CO_basis"))
        Ipres_kihon(IpresNo) = AcquKanriPointInsu(Spres_kihon(IpresNo), 1) + Val(ConvDrugKasanInsu(Syuu_blank, 0, 0F, 3))
        Spres_data(IpresNo) = StrCheck(yr_ct_REA("CO_data"))
        considerationT0.Text = Ipres_kihon(IpresNo)
        considerationT1.Text = yr_ct_REA("CO_cons_add")
        considerationT2.Text = yr_ct_REA("CO_dr_add")
        considerationT3.Text = yr_ct_REA("CO_yakuzai")
        considerationT4.Text = yr_ct_REA("CO_tyouzai")
        considerationT5.Text = yr_ct_REA("CO_point")
        considerationT6.Text = yr_ct_REA("CO_hutan_wari")
        considerationT7.Text = yr_ct_REA("CO_except")
        considerationT8.Text = yr_ct_REA("CO_bear")
        ' enoughT stays blank when CO_hutan_wari plus CO_except equals CO_bear. Otherwise it shows
        ' the difference: for example 300 + 20 against 350 gives 30.
        If (CInt(Val(considerationT6.Text)) + CInt(Val(considerationT7.Text))) = CInt(Val(considerationT8.Text)) Then
            enoughT.Text = ""
        Else
            enoughT.Text = CInt(Val(considerationT8.Text)) - (CInt(Val(considerationT6.Text)) + CInt(Val(considerationT7.Text)))
        End If
        ' MonthFutankin fills Lm_futankin, and only element (IpresNo, 0) is shown here.
        MonthFutankin(yr_ctCON)
        m_receT.Text = Lm_futankin(IpresNo, 0)
        Exit Function
ERR_GoTo:
        Cons_Text = False
        Resume Next
    End Function

    ''' <summary>
    ''' Shared by doB and do2B. The sender's Name picks the Syou_kubun passed to HyouziRekiDaHy:
    ''' mode 0 gives 20 or 500, mode 1 gives 10 or 100. The starting 10 is used for any other name.
    ''' </summary>
    Private Sub doB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles doB.Click, do2B.Click
        Dim doB_button As Button = sender
        Dim Syou_kubun As Integer = 10
        On Error GoTo ERR_GoTo
        Cursor.Current = Cursors.WaitCursor

        Dim TyouzaiCON As OleDbConnection = OpenNewTyouzaiCON()
        Dim DrugCON As OleDbConnection = OpenNewDrugCON()

        If I_ii_continue(IpresNo) = 0 Then
            ' Customer text shorter than two characters counts as no patient selected.
            If Len(cons_custCO0.Text) < 2 Then
                Cursor.Current = Cursors.Default
                MsgBox("患者名が選択されていません。")
                CloseNewTyouzaiCON(TyouzaiCON)
                CloseNewDrugCON(DrugCON)
                Exit Sub
            End If
            ' The grid stays hidden until HyouziRekiDaHy succeeds. On failure it remains hidden
            ' and historyPA is not raised.
            historyDGV.Visible = False
            If CUST_YOMIKOMI(TyouzaiCON, cons_custCO0.Text) = False Then
                Cursor.Current = Cursors.Default
                MsgBox("患者レコードが見つかりません。")
                Focus_cons_custCO()
                CloseNewTyouzaiCON(TyouzaiCON)
                CloseNewDrugCON(DrugCON)
                Exit Sub
            End If

            ReplaceCustPresDataInDa(IpresNo)
            If doB_button.Name = "doB" Then
                Syou_kubun = 20
            ElseIf doB_button.Name = "do2B" Then
                Syou_kubun = 500
            End If
            If HyouziRekiDaHy(TyouzaiCON, DrugCON, historyDGV, Syou_kubun, 1, 7, 2, Scust_pres_tel(IpresNo), "") = False Then
                Cursor.Current = Cursors.Default
                CloseNewTyouzaiCON(TyouzaiCON)
                CloseNewDrugCON(DrugCON)
                Exit Sub
            End If
            historyDGV.Visible = True
            historyPA.BringToFront()
        ElseIf I_ii_continue(IpresNo) = 1 Then
            ' In mode 1 the panel is raised before the history is read, so it stays in front even
            ' if the read fails.
            historyPA.BringToFront()
            If doB_button.Name = "doB" Then
                Syou_kubun = 10
            ElseIf doB_button.Name = "do2B" Then
                Syou_kubun = 100
            End If

            If HyouziRekiDaHy(TyouzaiCON, DrugCON, historyDGV, Syou_kubun, 1, 7, 2, Scust_pres_tel(IpresNo), "") = False Then
                Cursor.Current = Cursors.Default
                CloseNewTyouzaiCON(TyouzaiCON)
                CloseNewDrugCON(DrugCON)
                Exit Sub
            End If
            ' DX_custF gets the customer through the shared Scust_cu_ID, which must be set before
            ' Show.
            If Igrade > 1 And Icu_data_iti < 3 Then
                Scust_cu_ID = Scust_pres_tel(IpresNo)
                DX_custF.Show()
            End If
        End If
        Cursor.Current = Cursors.Default
        ' Both history buttons are hidden only after a successful listing.
        doB.Visible = False
        do2B.Visible = False
        GuideIndicateGu("PrInOt1", 1)
        CloseNewTyouzaiCON(TyouzaiCON)
        CloseNewDrugCON(DrugCON)
        Exit Sub
ERR_GoTo:
        Dim er As Short = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        If er = MsgBoxResult.Abort Then
            Cursor.Current = Cursors.Default
            CloseNewTyouzaiCON(TyouzaiCON)
            CloseNewDrugCON(DrugCON)
            Exit Sub
        ElseIf er = MsgBoxResult.Retry Then
            Resume
        ElseIf er = MsgBoxResult.Ignore Then
            Resume Next
        Else
            doB.Visible = False
            do2B.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Drug_DataF is always shown. Its text is filled only when Schoice_dr is longer than one
    ''' character.
    ''' </summary>
    Private Sub dr_dataB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dr_dataB.Click
        Drug_DataF.Show()
        dr_dataB.Visible = False
        If Len(Schoice_dr) > 1 Then
            Dim DrugCON As OleDbConnection = OpenNewDrugCON()
            Drug_DataF.IN_DrugText(DrugCON, Schoice_dr)
            CloseNewDrugCON(DrugCON)
        End If
    End Sub

    ''' <summary>
    ''' Switches between cons_drugCO1 and cons_drugCO0 using IdrLI_zorder 0 and 1, refilling CO1 on
    ''' each switch. At value 2, set by the name-search buttons, a click does nothing.
    ''' </summary>
    Private Sub dr_saiyouB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dr_saiyouB.Click
        If IdrLI_zorder = 0 Then
            dr_seibunB.Enabled = False
            cons_drugCO1.BringToFront()
            Bdr_saiyou = True
            IdrLI_zorder = 1
            dr_saiyouB.Text = "全医薬品"
            SetDrugComboDaHy(cons_drugCO1, False, False, False, Bitti_combo, 1, False, False, False, "")

        ElseIf IdrLI_zorder = 1 Then
            dr_seibunB.Enabled = True
            cons_drugCO0.BringToFront()
            Bdr_saiyou = False
            IdrLI_zorder = 0
            dr_saiyouB.Text = "採用品"
        End If
    End Sub

    ''' <summary>
    ''' The caption is the state. The first click fills cons_drugCO1 with drugs sharing the chosen
    ''' drug's D_kizyunCode. Any exception is discarded, so an early failure leaves the caption
    ''' unchanged.
    ''' </summary>
    Private Sub dr_sameB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dr_sameB.Click
        Try
            If dr_sameB.Text = "同規格" Then
                Dim DrugCON As OleDbConnection = OpenNewDrugCON()
                Dim DrugCOM As New OleDbCommand
                Dim DrugREA As OleDbDataReader

                DrugCOM.Connection = DrugCON
                ' Doubling single quotes keeps Schoice_dr inside the quoted SQL literal.
                DrugCOM.CommandText = DrugSQL("D_kizyunCode", "'" & Replace(Schoice_dr, "'", "''") & "'", 2)
                DrugREA = DrugCOM.ExecuteReader
                If DrugREA.HasRows Then
                    While DrugREA.Read
                        SetDrugComboDaHy(cons_drugCO1, False, False, True, False, 6, False, False, False, StrCheck(DrugREA("D_kizyunCode")))
                        cons_drugCO1.BringToFront()
                    End While
                End If
                If Not DrugREA.IsClosed Then
                    DrugREA.Close()
                End If

                If DrugCOM IsNot Nothing Then
                    DrugCOM.Dispose()
                End If
                CloseNewDrugCON(DrugCON)
                dr_sameB.Text = "戻る"
            ElseIf dr_sameB.Text = "戻る" Then
                dr_sameB.Enabled = False
                cons_drugCO0.BringToFront()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the ingredient-name search (Idr_choice 1, cons_drugCO2). Entering it resets the
    ''' general-name caption so the two modes exclude each other. Leaving restores Idr_choice 0,
    ''' cons_drugCO0 and the two disabled buttons.
    ''' </summary>
    Private Sub dr_seibunB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dr_seibunB.Click
        If dr_seibunB.Text = "成分名" Then
            Idr_choice = 1
            dr_saiyouB.Enabled = False
            dr_sameB.Enabled = False
            cons_drugCO2.BringToFront()
            cons_drugCO2.Text = ""
            IdrLI_zorder = 2
            dr_seibunB.Text = "商品名"
            dr_generalB.Text = "一般名"
            cons_drugCO2.Focus()

        ElseIf dr_seibunB.Text = "商品名" Then
            Idr_choice = 0
            dr_saiyouB.Enabled = True
            dr_sameB.Enabled = True
            cons_drugCO0.BringToFront()
            cons_drugCO0.Text = ""
            IdrLI_zorder = 0
            dr_seibunB.Text = "成分名"
            cons_drugCO0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Also handles generalB.Click, but branches on dr_generalB's caption whichever button was
    ''' clicked. General-name mode uses Idr_choice 2 and cons_drugCO3.
    ''' </summary>
    Private Sub dr_generalB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dr_generalB.Click, generalB.Click
        If dr_generalB.Text = "一般名" Then
            Idr_choice = 2
            dr_saiyouB.Enabled = False
            dr_sameB.Enabled = False
            cons_drugCO3.BringToFront()
            cons_drugCO3.Text = ""
            IdrLI_zorder = 2
            dr_generalB.Text = "商品名"
            dr_seibunB.Text = "成分名"
            cons_drugCO3.Focus()

        ElseIf dr_generalB.Text = "商品名" Then
            Idr_choice = 0
            dr_saiyouB.Enabled = True
            dr_sameB.Enabled = True
            cons_drugCO0.BringToFront()
            cons_drugCO0.Text = ""
            IdrLI_zorder = 0
            dr_generalB.Text = "一般名"
            cons_drugCO0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' If the slot already holds a drug at Spres_drug(IpresNo, 1, 0), DX_sougoF opens directly.
    ''' Otherwise it needs Bsougo_show and text in cons_drugCO0 (preferred) or cons_drugCO2, which
    ''' is loaded first through ReadDrugDataInOut. If neither holds, nothing happens.
    ''' </summary>
    Private Sub sougoB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sougoB.Click
        Dim dr_coCO_text As String = ""

        If Len(Spres_drug(IpresNo, 1, 0)) > 0 Then
            DX_sougoF.Show()
        ElseIf DX_BasB.Bsougo_show = True And (cons_drugCO0.Text <> "" Or cons_drugCO2.Text <> "") Then
            If cons_drugCO0.Text <> "" Then
                dr_coCO_text = Trim(cons_drugCO0.Text)
            ElseIf cons_drugCO2.Text <> "" Then
                dr_coCO_text = Trim(cons_drugCO2.Text)
            End If
            Dim DrugCON As OleDbConnection = OpenNewDrugCON()
            ReadDrugDataInOut(DrugCON, dr_coCO_text, 0)
            CloseNewDrugCON(DrugCON)
            DX_sougoF.Show()
        End If
    End Sub

    Private Sub history_returnB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles history_returnB.Click
        historyPA.SendToBack()
        ' Focus goes to the customer combo when it is enabled, otherwise to considerationT1 when
        ' that is enabled, otherwise nowhere.
        If cons_custCO0.Enabled = True Then
            cons_custCO0.Focus()
        ElseIf considerationT1.Enabled = True Then
            considerationT1.Focus()
        End If
    End Sub
End Class
