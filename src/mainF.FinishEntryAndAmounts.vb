' Finishes entry of the current prescription, the one indexed by InsuDataB.IpresNo, and works out
' its amounts. cons_dr_syuB_ClickTyou reloads drug data and calls CDS_BackUp. It then asks the
' user to confirm the pharmacy management fees and gathers this month's counts. It either handles
' a fee-only entry with no drugs or checks for drugs already dispensed today and runs CDS_1, then
' calls CDS_2, refreshes the totals and grid, and opens payment entry. Bkeisan is True while this
' runs, and the normal and cancel paths set it back to False and re-enable cons_dr_syuB.
' cons_dr_syuB_ClickTato confirms saving, refuses while a correction is still open, removes the
' earlier record of a past correction, adds the new one and then calls Cancel_insu.
Imports System.Data.OleDb

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    '' Main_ClickTyou　処方種類新規、追加調剤クリック
    Private Sub cons_dr_syuB_ClickTyou(ByRef yr_cdsctCON As OleDbConnection, ByRef dr_cdsctCON As OleDbConnection, ByRef st_cdsctCON As OleDbConnection)

        ' All counters start at zero. CDS_MONTH_KAISUU gets them only when the prescription is not
        ' a past correction, and I_rece and I_part are then passed on to CDS_2.
        Dim I_rece, I_part, K_copy, G_num, G_kobe, G_eki As Integer
        Dim comCONSs As OleDbCommand
        Dim comDrugs As OleDbCommand
        Dim CO_MSs As OleDbDataReader
        Dim Drea As OleDbDataReader
        Dim Bhi_kigou As Boolean
        Dim SEn As DictionaryEntry
        I_rece = 0
        I_part = 0
        G_num = 0
        G_kobe = 0
        G_eki = 0
        K_copy = 0

        comCONSs = New OleDbCommand
        comCONSs.Connection = yr_cdsctCON

        ' The in/out drug data is rebuilt only when the first drug code is not empty. The loop
        ' runs up to Idrug_array_suu inclusive, so that value acts as the last index rather than a
        ' count.
        DBin_outB.ClearDrugDataInOut(InsuDataB.IpresNo)

        If Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)) > 0 Then
            For I = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                DBin_outB.ReadDrugDataInOut(dr_cdsctCON, InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, I), I)
            Next

        End If
        Bkeisan = True
        Stekisidou(InsuDataB.IpresNo) = ""
        Igen_suu(InsuDataB.IpresNo) = 0
        InsuDataB.Bpres_change = False

        BdatagridCO = False

        GuideB7.GuideIndicateGu("PrIn10", 1)

        System.Windows.Forms.Application.DoEvents()

        cons_doctCO0.Enabled = False

        Icomm_suu(InsuDataB.IpresNo) = 0

        ' Clears all 3 x 80 comment slots of this prescription along with the comment count, so no
        ' comments from an earlier run carry over.
        For I = 0 To 2
            For J = 0 To 79
                Scomm_data(InsuDataB.IpresNo, I, J) = ""
            Next
        Next
        ' The snapshot of the added materials and drugs is taken before the fee button handler
        ' runs.
        CDS_BackUp()

        pre_accoB_Click(pre_accoB, New System.EventArgs())

        ' Answering No leaves the entry editable: the additions list is enabled again and
        ' Bpres_change is set. The user has to press the finish button again once the fees are
        ' fixed.
        If MsgBox("薬学管理料は正しいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            co_addLI.Enabled = True
            Bpic_zorder(InsuDataB.IpresNo) = True
            mainB.BdrP_zorder(InsuDataB.IpresNo) = True
            If IniB.Bmsgbox Then MsgBox("薬学管理料の変更後は、「入力終了(F5)」ボタンをクリックしてください。")

            InsuDataB.Bpres_change = True
            cons_dr_syuB.Enabled = True
            Bkeisan = False
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' The handler takes effect only from here, so failures in the loading and backup steps
        ' above are not caught by ErrHand.
        On Error GoTo ErrHand
        System.Windows.Forms.Application.DoEvents()
        ' A past correction skips the whole monthly gathering. Each of this month's consultation
        ' rows whose memo contains "g" or "r" adds one to Igen_suu and overwrites Lkokugen_kin.
        ' For example, matching rows with 500 and then 300 give Igen_suu = 2 and Lkokugen_kin =
        ' 300, so the last matching row wins.
        If Not Bteisei_kako(InsuDataB.IpresNo) Then
            Lkokugen_kin(InsuDataB.IpresNo) = 0
            comCONSs.CommandText = SqlB.MonthConsSQL(yr_cdsctCON, InsuDataB.Scust_pres_tel(InsuDataB.IpresNo), "", Trim(cons_co_dateT.Text))
            CO_MSs = comCONSs.ExecuteReader
            Do While CO_MSs.Read
                If InStr(CO_MSs!CO_memo, "g") > 0 Or InStr(CO_MSs!CO_memo, "r") > 0 Then
                    Igen_suu(InsuDataB.IpresNo) += 1
                    Lkokugen_kin(InsuDataB.IpresNo) = CO_MSs!CO_gengaku
                End If
            Loop
            If CO_MSs.IsClosed = False Then CO_MSs.Close()

            ' If the monthly count step fails, the entry stays open for editing and nothing is
            ' calculated.
            If Not CDS_MONTH_KAISUU(yr_cdsctCON, I_rece, I_part, G_num, G_kobe, G_eki) Then
                InsuDataB.Bpres_change = True
                cons_dr_syuB.Enabled = True
                Bkeisan = False
                Exit Sub
            End If
        End If
        ' This is the fee-only path with no drug selected. The user must confirm, or the method
        ' returns with the entry still editable.
        If Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)) = 0 Then
            Bhi_kigou = False
            If MsgBox("薬が選択されていません。調剤なしで薬学管理料を算定しますか　?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Call Focus_Main()
                InsuDataB.Bpres_change = True
                cons_dr_syuB.Enabled = True
                Bkeisan = False
                Exit Sub
            End If

            ' Bhi_kigou is set only when a selected addition has value 1 in master column 55 and
            ' its code is one of the three codes listed.
            With co_addLI
                For I = 0 To .Items.Count - 1
                    If .GetSelected(I) Then
                        SEn = .Items(I)
                        If Val(ReseB.AcquTyouMastRese(SEn.Value, 55)) = 1 Then
                            If CStr(SEn.Value) = "440000810" Or CStr(SEn.Value) = "440001510" Or CStr(SEn.Value) = "440001910" Then
                                Bhi_kigou = True
                            End If
                        End If
                    End If
                Next
            End With

            ' For an earlier month, the note is built as date & "-" & quantity & "i" & doctor. For
            ' example, date D, quantity 2 and doctor N give "D-2iN".
            If Bhi_kigou = True Then
                If MsgBox("対象となる調剤は、今月ですか　?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Stekisidou(InsuDataB.IpresNo) = MG_reseB7.ConvNengetuMG(True, InputBox("摘要薬学管理料の対象調剤日を入力してください?", "対象調剤日", "平成 年 月 日"), 2)
                    Stekisidou(InsuDataB.IpresNo) = Stekisidou(InsuDataB.IpresNo) & "-" & Usefle.ChrCndA(InputBox("摘要薬学管理料の対象調剤数量を入力してください?", "対象調剤数量", ""))
                    Stekisidou(InsuDataB.IpresNo) = Stekisidou(InsuDataB.IpresNo) & "i" & InputBox("摘要薬学管理料の対象医師名を入力してください?", "対象医師名", InsuB.AcquNameInsu(cons_doctT.Text))
                End If
            End If
            ' Answering No leaves the basic fee code empty, which means no basic fee is charged
            ' for this prescription.
            If MsgBox("調剤基本料を算定しますか。", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                InsuDataB.Spres_kihon(InsuDataB.IpresNo) = ""
            Else
                InsuDataB.Spres_kihon(InsuDataB.IpresNo) = Usefle.ComboValue(basCO, basCO.Text)
            End If
        Else
            ' For each consultation recorded today, the method reads its drug rows and converts
            ' each D_ID to an insurance code. Every code is compared with every current drug. Each
            ' match asks again, so one drug found in two earlier records prompts twice. When
            ' IniB.Bmsgbox is off, matches pass without any prompt.
            comDrugs = New OleDbCommand
            comDrugs.Connection = yr_cdsctCON
            comCONSs.CommandText = SqlB.DayConsSQL(yr_cdsctCON, InsuDataB.Scust_pres_tel(InsuDataB.IpresNo), "", Trim(cons_co_dateT.Text))
            CO_MSs = comCONSs.ExecuteReader
            Do While CO_MSs.Read
                comDrugs.CommandText = SqlB.ConsregiDrugregiSQL("D_ID", Usefle.StrCheck(CO_MSs!CO_ID), 1)
                Drea = comDrugs.ExecuteReader
                Do While Drea.Read
                    For I = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                        If InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, I) = InsuB.ConvDrugInsu(dr_cdsctCON, Drea!D_ID, 1, False) Then
                            If IniB.Bmsgbox Then
                                Cursor.Current = Cursors.Default
                                If MsgBox("本日、すでに同じ薬を処方しています。このまま続けますか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                    ' Both readers and the drug command are closed before
                                    ' returning, because the loops that would normally close them
                                    ' are left early.
                                    If Drea.IsClosed = False Then Drea.Close()
                                    If CO_MSs.IsClosed = False Then CO_MSs.Close()
                                    comDrugs.Dispose()
                                    Call Focus_Main()
                                    InsuDataB.Bpres_change = True
                                    cons_dr_syuB.Enabled = True
                                    Bkeisan = False
                                    Exit Sub
                                End If
                                Cursor.Current = Cursors.WaitCursor
                            End If
                        End If
                    Next
                Loop
                If Drea.IsClosed = False Then Drea.Close()
            Loop
            If CO_MSs.IsClosed = False Then CO_MSs.Close()

            If Not comDrugs Is Nothing Then comDrugs.Dispose()


            ' For a past correction, the burden of the record being replaced is subtracted. For
            ' example, a monthly burden of 1200 with 400 deleted shows 800.
            Call MonthFutankin(yr_cdsctCON)
            If Bteisei_kako(InsuDataB.IpresNo) Then
                m_receT.Text = InsuDataB.Lm_futankin(InsuDataB.IpresNo, 0) - Ldel_futankin(InsuDataB.IpresNo)
            Else
                m_receT.Text = InsuDataB.Lm_futankin(InsuDataB.IpresNo, 0)
            End If
            ' Bpres_change is not set here because CDS_1 sets it on its own failure paths.
            If Not CDS_1(yr_cdsctCON, dr_cdsctCON, True) Then
                cons_dr_syuB.Enabled = True
                Bkeisan = False
                Exit Sub
            End If
        End If

        ' CDS_2 runs for both the drug path and the fee-only path.
        If Not CDS_2(yr_cdsctCON, dr_cdsctCON, I_rece, I_part, True) Then
            cons_dr_syuB.Enabled = True
            Bkeisan = False
            Exit Sub
        End If
        AccountShowBaseAdd()
        AccountShowConsAdd()
        AccountShowDrugAdd()
        AccountTensuuHyouzi(InsuDataB.IpresNo)
        Sadd_seizai(InsuDataB.IpresNo) = ""
        ' Lpres_except of a past correction keeps its value here.
        If Not Bteisei_kako(InsuDataB.IpresNo) Then InsuDataB.Lpres_except(InsuDataB.IpresNo) = "0"
        futan_drB.Visible = False
        unitL.Text = ""
        If NoPrivate Then MsgBox("デモ版のため、薬剤料は「薬価＋１」で計算されます。")

        ' The interaction check runs only at grade 2 or above and only when at least one drug is
        ' present.
        If Igrade > 1 And Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, 0)) > 0 Then
            Call DX_BasB.KinkiDrugCheckDX(dr_cdsctCON)
        End If

        DX_BasB.Bcons_dr_syu = True

        System.Windows.Forms.Application.DoEvents()
        Cursor.Current = Cursors.Default
        Call GridShowConsDaHy(yr_cdsctCON, dr_cdsctCON, st_cdsctCON, Me, prepareDGV, 2, InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))

        ' considerationT7 is reset to "0", so the payment equals burden column 0. For example, a
        ' burden of 850 shows 850 in considerationT8.
        considerationT7.Text = "0"
        enoughT.Text = ""
        InsuDataB.Lpres_except(InsuDataB.IpresNo) = Val(considerationT7.Text)
        InsuDataB.Lpres_siharai(InsuDataB.IpresNo) = InsuDataB.Lpres_except(InsuDataB.IpresNo) + InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0)
        considerationT8.Text = InsuDataB.Lpres_siharai(InsuDataB.IpresNo)

        BautoPrint(InsuDataB.IpresNo) = False
        ' Auto print is turned on at grade 4 or above if any of the four print flags is set.
        If Igrade > 3 Then
            For I = 0 To 3
                If IniB.Bpr_auto(I) Then BautoPrint(InsuDataB.IpresNo) = True
            Next
        End If
        Call ENABLED_Control(InsuDataB.IpresNo, 3)
        Call ENABLED_InCmmand(InsuDataB.IpresNo, 3)
        If considerationT7.Enabled Then considerationT7.Focus()

        If Not comCONSs Is Nothing Then comCONSs.Dispose()

        InsuDataB.Bpres_change = True

        ' CDS_CHECK_TYOUZAIRYOU is called once to test for a message and a second time to show it.
        If Len(CDS_CHECK_TYOUZAIRYOU()) > 0 Then MsgBox(CDS_CHECK_TYOUZAIRYOU())

        GuideB7.GuideIndicateGu("PrDiIn_1", 1)
        Bkeisan = False
        Exit Sub
' Bpres_change is set before anything else, so the entry remains editable whatever the user picks.
' Error 5 is skipped silently. Retry runs the failing statement again, and Ignore goes on with the
' statement after it.
ErrHand:
        InsuDataB.Bpres_change = True
        If Err.Number = 5 Then
            Resume Next
        End If
        Dim Istop As Short
        Istop = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case Istop
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                ' Abort is the only handler branch that disposes the command, re-enables the
                ' button and clears Bkeisan.
                If Not comCONSs Is Nothing Then comCONSs.Dispose()
                cons_dr_syuB.Enabled = True
                Bkeisan = False
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select


    End Sub
    ''' <summary>
    ''' Saves the current prescription. Every path that stops before saving re-enables cons_dr_syuB
    ''' so the user can try again.
    ''' </summary>
    Private Sub cons_dr_syuB_ClickTato()
        '' Main_ClickTato
        '' 他登録

        On Error GoTo ErrHand
        If MsgBox("処方内容を保存しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Call Focus_Main()
            cons_dr_syuB.Enabled = True
            Exit Sub
        End If
        ' Saving is refused while a correction started with the correction button has not been
        ' closed.
        If Bteisei(InsuDataB.IpresNo) Then
            MsgBox("訂正終了ボタンが押されていません。")
            If teiseiB.Enabled Then teiseiB.Focus()
            cons_dr_syuB.Enabled = True
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' For a past correction, the earlier consultation record is deleted first. The correction
        ' flag and the deleted burden are then cleared so later calculations no longer subtract
        ' it.
        If Bteisei_kako(InsuDataB.IpresNo) Then
            TaTo_DEL_CONS_DB(InsuDataB.Scons_pres_ID(InsuDataB.IpresNo))
            Bteisei_kako(InsuDataB.IpresNo) = False
            Ldel_futankin(InsuDataB.IpresNo) = 0
        End If

        ' Cancel_insu is reached only when the add step returns True.
        If Not TaTo_ConsAddOk() Then
            MsgBox("データベースの処理に失敗しました。")
            Cursor.Current = Cursors.Default
            cons_dr_syuB.Enabled = True
            Exit Sub
        End If
        Cancel_insu()
        Cursor.Current = Cursors.Default
        Exit Sub
' Abort puts the controls back into state 0 before returning.
ErrHand:
        Dim Istop As Short
        Istop = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case Istop
            Case MsgBoxResult.Abort
                Call ENABLED_Control(InsuDataB.IpresNo, 0)
                Cursor.Current = Cursors.Default
                cons_dr_syuB.Enabled = True
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub
    Private Sub TaTo_DEL_CONS_DB(ByVal S_ID As String)

    End Sub
    Private Function TaTo_ConsAddOk() As Boolean
        TaTo_ConsAddOk = Nothing

    End Function
    ''摘要
    ''追加薬剤をバックアップ
    Private Sub CDS_BackUp()
        ''追加材料のバックアップ
        ''追加器具のバックアップ
        ''追加薬剤のバックアップ
        '' 薬判(剤型)のバックアップ
        Dim J As Integer
        ' Always clears 80 rows of the backup arrays for this prescription, whatever the current
        ' counts are. Any old rows past the new counts are therefore left empty.
        For I = 0 To 79
            For J = 0 To 7
                Sback_zai_data(InsuDataB.IpresNo, J, I) = ""
            Next
            For J = 0 To 8
                Sback_drug_data(InsuDataB.IpresNo, J, I) = ""
            Next
        Next
        For I = 0 To 79
            Sback_bunkatu(InsuDataB.IpresNo, I) = ""
        Next

        ' The chosen source columns are packed into consecutive backup columns. For example,
        ' material column 2 goes to backup 1, 11 to 8 and 17 to 9, and drug column 4 goes to 3 and
        ' 12 to 8. Both loops are inclusive, so the last index must stay within 79.
        For I = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            ''薬判(品名)のバックアップ
            Sback_bunkatu(InsuDataB.IpresNo, I) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, I)
            ''追加材料のバックアップ
            Sback_zai_data(InsuDataB.IpresNo, 0, I) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, I)
            Sback_zai_data(InsuDataB.IpresNo, 1, I) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, I)
            Sback_zai_data(InsuDataB.IpresNo, 2, I) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 3, I)
            ''追加器具のバックアップ
            Sback_zai_data(InsuDataB.IpresNo, 3, I) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 4, I)
            Sback_zai_data(InsuDataB.IpresNo, 4, I) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, I)
            Sback_zai_data(InsuDataB.IpresNo, 5, I) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, I)
            Sback_zai_data(InsuDataB.IpresNo, 6, I) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, I)
            Sback_zai_data(InsuDataB.IpresNo, 7, I) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 8, I)
            Sback_zai_data(InsuDataB.IpresNo, 8, I) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, I)
            Sback_zai_data(InsuDataB.IpresNo, 9, I) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 17, I)
        Next

        For I = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
            ''追加薬剤のバックアップ
            Sback_drug_data(InsuDataB.IpresNo, 0, I) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, I)
            Sback_drug_data(InsuDataB.IpresNo, 1, I) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, I)
            Sback_drug_data(InsuDataB.IpresNo, 2, I) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, I)
            Sback_drug_data(InsuDataB.IpresNo, 3, I) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 4, I)
            Sback_drug_data(InsuDataB.IpresNo, 4, I) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 5, I)
            Sback_drug_data(InsuDataB.IpresNo, 5, I) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, I)
            Sback_drug_data(InsuDataB.IpresNo, 6, I) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 9, I)
            Sback_drug_data(InsuDataB.IpresNo, 7, I) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 11, I)
            Sback_drug_data(InsuDataB.IpresNo, 8, I) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, I)
        Next
        ' The two last indexes are stored so that the backup knows how many rows are valid.
        Iback_suu(InsuDataB.IpresNo, 0) = InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
        Iback_suu(InsuDataB.IpresNo, 1) = InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)

    End Sub
    ''金額計算を行う
    Private Function CDS_1(ByRef yr_cds1CON As OleDbConnection, ByRef dr_cds1CON As OleDbConnection, ByVal Bflug As Boolean) As Boolean
        ' The result defaults to False, so every early Exit Function reports failure. Only the
        ' final line returns True.
        CDS_1 = Nothing
        Dim Brei, Bflag As Boolean
        Dim Izai_Choice, Idrug_Choice As Integer
        Brei = False
        Bflag = False
        ' Brei is set when any material row is "一包" in column 6, and Bflag when any row has 3 in
        ' column 11. Bflag requires ZENGEN_Syori to succeed before going on.
        For I = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, I) = "一包" Then Brei = True
            If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, I)) = 3 Then Bflag = True
        Next
        If Bflag = True Then
            If ZENGEN_Syori() Then
            Else
                InsuDataB.Bpres_change = True
                Exit Function
            End If
        End If

        CDS_SAME_SORT_doctor()
        Call CDS_SAME_SORT()
        Call CDS_CIndex(dr_cds1CON)
        ' An indeterminate checkbox leaves the flag unchanged. The same holds for the other two
        ' checkboxes below.
        If santei_baseCH.CheckState = System.Windows.Forms.CheckState.Checked Then
            InsuDataB.Bpres_kihon(InsuDataB.IpresNo) = True
        ElseIf santei_baseCH.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            InsuDataB.Bpres_kihon(InsuDataB.IpresNo) = False
        End If

        Call CDS_KIHON_BUNKATU()

        ' CDS_IHHOU_SYORI runs only when a one-packet row exists. On failure it resets the
        ' controls to state 2 and returns False.
        If Brei Then
            If Not CDS_IHHOU_SYORI(Bflag) Then
                Call ENABLED_Control(InsuDataB.IpresNo, 2)

                Cursor.Current = Cursors.Default
                Call Focus_Main()
                InsuDataB.Bpres_change = True
                Exit Function
            End If
        End If

        ' The in/out drug data is reloaded from the Spres_drug codes as they stand after the steps
        ' above, so its rows follow the same indexes.
        Call DBin_outB.ClearDrugDataInOut(InsuDataB.IpresNo)

        For I = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
            Call DBin_outB.ReadDrugDataInOut(dr_cds1CON, InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, I), I)
        Next
        System.Windows.Forms.Application.DoEvents()
        If santei_consCH.CheckState = System.Windows.Forms.CheckState.Checked Then
            InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo) = True
        ElseIf santei_consCH.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo) = False
        End If
        ' A value of 1 in Ipres_houkatu turns the dispensing fee off whatever santei_consCH shows.
        If InsuDataB.Ipres_houkatu(InsuDataB.IpresNo) = 1 Then
            InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo) = False
        End If

        If santei_yakuCH.CheckState = System.Windows.Forms.CheckState.Checked Then
            InsuDataB.Bpres_yakuzai(InsuDataB.IpresNo) = True
        ElseIf santei_yakuCH.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            InsuDataB.Bpres_yakuzai(InsuDataB.IpresNo) = False
        End If

        If Not CDS_YAKKA_KEISAN(yr_cds1CON, dr_cds1CON) Then
            Call ENABLED_Control(InsuDataB.IpresNo, 2)
            Cursor.Current = Cursors.Default
            Call Focus_Main()
            InsuDataB.Bpres_change = True
            Exit Function
        End If

        ' Takes the largest of material columns 1 and 5 over all rows, starting from zero, so
        ' negative values are never chosen. For example, "2", "5" and "3" give 5. CShort raises an
        ' error for values above 32767.
        For I = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            If CShort(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, I))) > Izai_Choice Then Izai_Choice = CShort(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, I)))
            If CShort(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, I))) > Idrug_Choice Then Idrug_Choice = CShort(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, I)))
        Next

        ' Bflug is True when the method is called from cons_dr_syuB_ClickTyou. Only then is the
        ' added charge for the largest column-1 value calculated.
        If Bflug = True Then
            CDS_DR_ADD_TYUKASAN(Izai_Choice)
        End If

        CDS_DR_ADD_KEISAN()
        CDS_1 = True

    End Function


End Class
