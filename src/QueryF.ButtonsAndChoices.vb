' Drives the query form's selection flow. The year, month, day, scope and master buttons check the
' chosen period and fill the selection lists through DateChange and CommboSet, using connections
' opened just for that step, then switch the form into a mode through EnabledControle and
' EnabledButtom. Radio-button and combo handlers record the chosen report in the shared two-slot
' Idata_kind array: slot 0 holds the category and slot 1 its variant. MonthClear, QueryClear and
' ApplyClear reset the competing choices. The run button dispatches on Idata_kind, sets SHsum_row
' for the CSV export and locks the period pickers, while print and preview attach PrintQuery to
' the shared mainB.PrinDocu only for the length of one job.
Imports System.Data.OleDb
Imports adox
Imports DotNetBarcode

Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    'フォームを操作不能にする
    Private Sub EnabledControle(ByVal SHflug As Integer)
        ' Each mode sets the title and which panels accept input. Mode 0 locks everything, 1 opens
        ' only the period pickers, 3 (month) opens the month, query and condition panels, 2, 4 and
        ' 5 open the query and condition panels, and 6 opens only the master panel. For any value,
        ' including one with no Case, the photo check box is unchecked afterwards.
        Select Case SHflug
            Case 0
                Me.Text = "クエリー"
                sansyouL.Enabled = False
                quDateFrontDTP.Enabled = False
                quDateBackDTP.Enabled = False
                monthPA.Enabled = False
                masterPA.Enabled = False
                queryPA.Enabled = False
                applyPA.Enabled = False
                monthPA.BringToFront()
            Case 1
                Me.Text = "クエリー"
                sansyouL.Enabled = True
                quDateFrontDTP.Enabled = True
                quDateBackDTP.Enabled = True
                monthPA.Enabled = False
                masterPA.Enabled = False
                queryPA.Enabled = False
                applyPA.Enabled = False
                monthPA.BringToFront()
            Case 3 '月次
                Me.Text = "クエリー [月次]"
                sansyouL.Enabled = False
                quDateFrontDTP.Enabled = False
                quDateBackDTP.Enabled = False
                monthPA.Enabled = True
                masterPA.Enabled = False
                queryPA.Enabled = True
                applyPA.Enabled = True
                ' quCustNenRB is hidden in modes 3 to 6 and shown again only in mode 2, so variant
                ' 3 of the customer target can be picked only after the year button.
                quCustNenRB.Visible = False
                monthPA.BringToFront()
            Case 2, 4, 5   '年次、日次、参照期間設定
                If SHflug = 2 Then
                    Me.Text = "クエリー [年次]" : quCustNenRB.Visible = True
                ElseIf SHflug = 4 Then
                    Me.Text = "クエリー [日次]" : quCustNenRB.Visible = False
                Else
                    Me.Text = "クエリー [参照期間設定]" : quCustNenRB.Visible = False
                End If
                sansyouL.Enabled = False
                quDateFrontDTP.Enabled = False
                quDateBackDTP.Enabled = False
                monthPA.Enabled = False
                masterPA.Enabled = False
                queryPA.Enabled = True
                applyPA.Enabled = True
                monthPA.BringToFront()
            Case 6 'マスター
                Me.Text = "クエリー [マスター]"
                sansyouL.Enabled = False
                quDateFrontDTP.Enabled = False
                quDateBackDTP.Enabled = False
                monthPA.Enabled = False
                masterPA.Enabled = True
                queryPA.Enabled = False
                applyPA.Enabled = False
                quCustNenRB.Visible = False
                masterPA.BringToFront()
            ' Mode 7 follows a run. It locks only the period pickers and leaves the title, panel
            ' enabling and front panel as the previous mode set them, so the other options stay
            ' usable for another run on the same period.
            Case 7
                sansyouL.Enabled = False
                quDateFrontDTP.Enabled = False
                quDateBackDTP.Enabled = False
        End Select

        '医療者用の写真を表示するかどうか
        deDrPicCH.Checked = False
    End Sub

    '完全クリア
    Private Sub AllClear()
        ' Mode 1 leaves only the period choosable. QueryClear gets True, so the combo item lists
        ' are emptied too. Zeroing both Idata_kind slots makes the run button dispatch nothing
        ' until a new choice is made.
        EnabledControle(1) 'コントロールの有効化

        EnabledButtom(1) '初期化ボタンの表示

        MonthClear(0) '月次クリア

        QueryClear(0, True) 'クエリークリア

        ApplyClear() '詳細条件クリア

        IflexRow = 0 ' DataGrid set Rows count reset
        SsumRow = ""

        Idata_kind(0) = 0

        Idata_kind(1) = 0

    End Sub

    '月次クリア
    Private Sub MonthClear(ByVal SHflug As Integer)
        ' The test is in effect SHflug <> 1. Pass 1 to keep the insurance and format buttons and
        ' clear the cross-tab buttons, 2 to keep the cross-tab buttons and clear the rest, or 0 to
        ' clear both groups.
        If SHflug = 0 Or SHflug <> 1 Then
            moSyaRB.Checked = False
            moKokuRB.Checked = False
            moGaiRB.Checked = False
            moZihiRB.Checked = False

            moSimpleRB.Checked = False
            moDetailsRB.Checked = False

            ' formGB is disabled together with the insurance group; insuRB_Click enables it again
            ' once an insurance type is chosen.
            formGB.Enabled = False
        End If
        If SHflug = 0 Or SHflug <> 2 Then
            moCuPointRB.Checked = False
            moCuFutanRB.Checked = False
            moHoPointRB.Checked = False
        End If
    End Sub

    'クエリークリア
    Private Sub QueryClear(ByVal SHflug As Integer, ByVal Bflug As Boolean)
        ' The same pattern covers four groups: 1 customer, 2 doctor, 3 hospital, 4 drug. The group
        ' whose number is passed is kept and the other three are cleared; 0 clears all four.
        ' Example: QueryClear(3, False) clears the customer, doctor and drug groups and disables
        ' their panels but leaves the hospital group alone.
        If SHflug = 0 Or SHflug <> 1 Then
            quCustRB.Checked = False
            ' With Bflug False the lists filled by CommboSet survive and only the typed text is
            ' cleared; of the callers here, only AllClear passes True.
            If Bflug = True Then
                quCustCO0.Items.Clear()
                quCustCO1.Items.Clear()
            End If
            quCustCO0.Text = ""
            quCustCO1.Text = ""
            quCustRekiRB.Checked = False
            quCustFutanRB.Checked = False
            quCustNenRB.Checked = False

            quCustpa.Enabled = False
        End If
        If SHflug = 0 Or SHflug <> 2 Then
            quDoctRB.Checked = False
            If Bflug = True Then
                quDoctCO0.Items.Clear()
                quDoctCO1.Items.Clear()
            End If
            quDoctCO0.Text = ""
            quDoctCO1.Text = ""
            quDoctCustRB.Checked = False
            quDoctDrugRB.Checked = False

            quDoctpa.Enabled = False
        End If
        If SHflug = 0 Or SHflug <> 3 Then
            quHospRB.Checked = False
            If Bflug = True Then
                quHospCO0.Items.Clear()
                quHospCO1.Items.Clear()
            End If
            quHospCO0.Text = ""
            quHospCO1.Text = ""
            quHospCustRB.Checked = False
            quHospDrugRB.Checked = False

            quHospPA.Enabled = False
        End If
        If SHflug = 0 Or SHflug <> 4 Then
            quDrugRB.Checked = False
            If Bflug = True Then
                quDrugCO0.Items.Clear()
                quDrugCO1.Items.Clear()
            End If
            quDrugCO0.Text = ""
            quDrugCO1.Text = ""
            quDrugCustRB.Checked = False
            quDrugDoctRB.Checked = False
            quDrugHospRB.Checked = False

            quDrugPA.Enabled = False
        End If
    End Sub

    '詳細条件クリア
    Private Sub ApplyClear()
        ' Unchecking deCustRB raises its CheckedChanged handler, which hides details_custPA when
        ' mainB.Igrade is above 3.
        deCustRB.Checked = False
        deDoctRB.Checked = False
        deHospRB.Checked = False
        deDrugRB.Checked = False
        indiPubRB.Checked = False
        indiKouhatuRB.Checked = False
        scTensuuRB.Checked = False
        scFutanRB.Checked = False
        scYakuzaiRB.Checked = False
        scopeT.Text = ""
        scAboveRB.Checked = False
        scBelowRB.Checked = False

        indicateGB.Enabled = False
        scopeGB.Enabled = False
    End Sub

    '年ボタン
    Private Sub yearB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yearB.Click
        ' Cursor.Current only lasts while this handler keeps the UI thread busy, and it is set
        ' back to Default on every exit path.
        Cursor.Current = Cursors.WaitCursor

        ' Both connections are closed before each Exit Sub below as well as at the end, so none
        ' stays open between clicks.
        Dim targetTABLE_CON As OleDbConnection = mainB.OpenNewTyouzaiCON()
        Dim targetDRUG_CON As OleDbConnection = mainB.OpenNewDrugCON()

        ' Only the year is passed; month and day go in as empty strings, where the month and day
        ' buttons pass more parts. A False result aborts before the lists are filled and before
        ' the mode changes.
        If DateChange(targetTABLE_CON, date_yearCO.Text, "", "") = False Then
            Cursor.Current = Cursors.Default
            mainB.CloseNewTyouzaiCON(targetTABLE_CON)
            mainB.CloseNewDrugCON(targetDRUG_CON)
            Exit Sub
        End If

        ' CommboSet reads the pickers after DateChange has run, so it sees any period DateChange
        ' set in them; a False result aborts the same way.
        If CommboSet(targetTABLE_CON, targetDRUG_CON, quDateFrontDTP.Value, quDateBackDTP.Value) = False Then
            Cursor.Current = Cursors.Default
            mainB.CloseNewTyouzaiCON(targetTABLE_CON)
            mainB.CloseNewDrugCON(targetDRUG_CON)
            Exit Sub
        End If

        mainB.CloseNewTyouzaiCON(targetTABLE_CON)
        mainB.CloseNewDrugCON(targetDRUG_CON)

        ' Mode 2 enables the query and condition panels and is the only mode that shows the yearly
        ' customer option.
        EnabledControle(2)

        EnabledButtom(2)

        Cursor.Current = Cursors.Default
    End Sub

    '月ボタン
    Private Sub monthB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles monthB.Click
        Cursor.Current = Cursors.WaitCursor

        Dim targetTABLE_CON As OleDbConnection = mainB.OpenNewTyouzaiCON()
        Dim targetDRUG_CON As OleDbConnection = mainB.OpenNewDrugCON()

        If DateChange(targetTABLE_CON, date_yearCO.Text, date_monthCO.Text, "") = False Then
            Cursor.Current = Cursors.Default
            mainB.CloseNewTyouzaiCON(targetTABLE_CON)
            mainB.CloseNewDrugCON(targetDRUG_CON)
            Exit Sub
        End If

        If CommboSet(targetTABLE_CON, targetDRUG_CON, quDateFrontDTP.Value, quDateBackDTP.Value) = False Then
            Cursor.Current = Cursors.Default
            mainB.CloseNewTyouzaiCON(targetTABLE_CON)
            mainB.CloseNewDrugCON(targetDRUG_CON)
            Exit Sub
        End If

        mainB.CloseNewTyouzaiCON(targetTABLE_CON)
        mainB.CloseNewDrugCON(targetDRUG_CON)

        ' Mode 3 is the only mode that enables the month panel.
        EnabledControle(3)

        EnabledButtom(2)

        Cursor.Current = Cursors.Default
    End Sub

    '日ボタン
    Private Sub dayB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dayB.Click
        Cursor.Current = Cursors.WaitCursor

        Dim targetTABLE_CON As OleDbConnection = mainB.OpenNewTyouzaiCON()
        Dim targetDRUG_CON As OleDbConnection = mainB.OpenNewDrugCON()

        If DateChange(targetTABLE_CON, date_yearCO.Text, date_monthCO.Text, date_dayCO.Text) = False Then
            Cursor.Current = Cursors.Default
            mainB.CloseNewTyouzaiCON(targetTABLE_CON)
            mainB.CloseNewDrugCON(targetDRUG_CON)
            Exit Sub
        End If

        If CommboSet(targetTABLE_CON, targetDRUG_CON, quDateFrontDTP.Value, quDateBackDTP.Value) = False Then
            Cursor.Current = Cursors.Default
            mainB.CloseNewTyouzaiCON(targetTABLE_CON)
            mainB.CloseNewDrugCON(targetDRUG_CON)
            Exit Sub
        End If

        mainB.CloseNewTyouzaiCON(targetTABLE_CON)
        mainB.CloseNewDrugCON(targetDRUG_CON)

        EnabledControle(4)

        EnabledButtom(2)

        Cursor.Current = Cursors.Default
    End Sub

    '参照期間ボタン
    Private Sub scopeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles scopeB.Click
        Cursor.Current = Cursors.WaitCursor

        Dim targetTABLE_CON As OleDbConnection = mainB.OpenNewTyouzaiCON()
        Dim targetDRUG_CON As OleDbConnection = mainB.OpenNewDrugCON()

        ' The scope button skips DateChange and uses the pickers exactly as the user set them
        ' while they were enabled in mode 1.
        If CommboSet(targetTABLE_CON, targetDRUG_CON, quDateFrontDTP.Value, quDateBackDTP.Value) = False Then
            Cursor.Current = Cursors.Default
            mainB.CloseNewTyouzaiCON(targetTABLE_CON)
            mainB.CloseNewDrugCON(targetDRUG_CON)
            Exit Sub
        End If

        mainB.CloseNewTyouzaiCON(targetTABLE_CON)
        mainB.CloseNewDrugCON(targetDRUG_CON)

        EnabledControle(5)

        EnabledButtom(2)
        ' Pre-selecting the customer detail option raises its CheckedChanged handler, which shows
        ' details_custPA for grades above 3.
        deCustRB.Checked = True

        Cursor.Current = Cursors.Default
    End Sub

    'マスターボタン
    Private Sub masterB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles masterB.Click
        ' Master mode needs no period and opens no connection; it only switches panels and
        ' buttons.
        EnabledControle(6)

        EnabledButtom(2)
    End Sub

    '実行ボタン
    Private Sub practiceB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles practiceB.Click
        Dim targetTABLE_CON As OleDbConnection
        Dim targetDRUG_CON As OleDbConnection

        'CursorをWaitCursorにする
        Cursor.Current = Cursors.WaitCursor

        calculateL.Text = "" '合計クリア
        calculate_zaiL.Text = "" '在庫クリア

        Bkouhatu = False

        targetTABLE_CON = mainB.OpenNewTyouzaiCON()
        targetDRUG_CON = mainB.OpenNewDrugCON()
        '------------------------------------------------------------------------------
        'クエリー

        '請求状況
        If Idata_kind(0) = 1 Then
            ' Categories 1 to 3 choose the billing routine, and the variant passes 0 for simple or
            ' 1 for detailed. Example: moKokuRB with moDetailsRB gives Idata_kind {2, 2} and runs
            ' SeikyuKokuho(con, 1). These branches leave SHsum_row at whatever the previous run
            ' set.
            If Idata_kind(1) = 1 Then
                SeikyuSyaho(targetTABLE_CON, 0)
            ElseIf Idata_kind(1) = 2 Then
                SeikyuSyaho(targetTABLE_CON, 1)
            End If
        ElseIf Idata_kind(0) = 2 Then
            If Idata_kind(1) = 1 Then
                SeikyuKokuho(targetTABLE_CON, 0)
            ElseIf Idata_kind(1) = 2 Then
                SeikyuKokuho(targetTABLE_CON, 1)
            End If
        ElseIf Idata_kind(0) = 3 Then
            If Idata_kind(1) = 1 Then
                SeikyuGai(targetTABLE_CON, 0)
            ElseIf Idata_kind(1) = 2 Then
                SeikyuGai(targetTABLE_CON, 1)
            End If
        ElseIf Idata_kind(0) = 4 Then
        ElseIf Idata_kind(0) = 11 Then
            ' Category 4 has an empty branch, so it runs no query but still closes the connections
            ' and switches to mode 7. SHsum_row tells csvB_Click what to leave out: 2 drops the
            ' last grid row and the last column, 1 keeps every row and column.
            SHsum_row = 2
            CrossCuMonthPoint(targetTABLE_CON, targetDRUG_CON)
        ElseIf Idata_kind(0) = 12 Then
            SHsum_row = 2
            CrossCuMonthBear(targetTABLE_CON, targetDRUG_CON)
        ElseIf Idata_kind(0) = 13 Then
            SHsum_row = 2
            CrossHoMonthPoint(targetTABLE_CON, targetDRUG_CON)
        ElseIf Idata_kind(0) = 21 Then
            SHsum_row = 2
            If Idata_kind(1) = 1 Then
                ' Variants 1 to 3 come from quCustRekiRB, quCustFutanRB and quCustNenRB
                ' respectively.
                Cust_Yakureki(targetTABLE_CON, targetDRUG_CON)
            ElseIf Idata_kind(1) = 2 Then
                Cust_Riyou(targetTABLE_CON)
            ElseIf Idata_kind(1) = 3 Then
                Cust_RiyouYear(targetTABLE_CON)
            End If
        ElseIf Idata_kind(0) = 22 Then
            ' Doctor (22) and hospital (23) share DoctHosp_Cust and DoctHosp_Drug, told apart by
            ' the last argument, 1 or 2. The first variant keeps every grid row and column in the
            ' CSV; the second drops the last of each.
            If Idata_kind(1) = 1 Then
                SHsum_row = 1
                DoctHosp_Cust(targetTABLE_CON, 1)
            ElseIf Idata_kind(1) = 2 Then
                SHsum_row = 2
                DoctHosp_Drug(targetTABLE_CON, targetDRUG_CON, 1)
            End If
        ElseIf Idata_kind(0) = 23 Then
            If Idata_kind(1) = 1 Then
                SHsum_row = 1
                DoctHosp_Cust(targetTABLE_CON, 2)
            ElseIf Idata_kind(1) = 2 Then
                SHsum_row = 2
                DoctHosp_Drug(targetTABLE_CON, targetDRUG_CON, 2)
            End If
        ElseIf Idata_kind(0) = 24 Then
            SHsum_row = 1
            If Idata_kind(1) = 1 Then
                Drug_Cust(targetTABLE_CON, targetDRUG_CON)
            ElseIf Idata_kind(1) = 2 Then
                Drug_Doct(targetTABLE_CON, targetDRUG_CON)
            ElseIf Idata_kind(1) = 3 Then
                Drug_Hosp(targetTABLE_CON, targetDRUG_CON)
            End If
        ElseIf Idata_kind(0) = 31 Then
            ' 日付順を入れていない場合 . デフォルトで日付順(Bflug=1)
            Dim Bflug As Integer = 1
            If deCuInpRB.Checked = True Then Bflug = 2
            SHsum_row = 2
            If Idata_kind(1) = 1 Then
                DetailsCust(targetTABLE_CON, 1, Bflug)
            ElseIf Idata_kind(1) = 2 Then
                DetailsCust(targetTABLE_CON, 2, Bflug)
            End If
        ElseIf Idata_kind(0) = 32 Then
            SHsum_row = 2
            DetailsDoct(targetTABLE_CON)
        ElseIf Idata_kind(0) = 33 Then
            SHsum_row = 2
            If Idata_kind(1) = 1 Then
                DetailsHosp(targetTABLE_CON, 1)
            ElseIf Idata_kind(1) = 2 Then
                DetailsHosp(targetTABLE_CON, 2)
            End If
        ElseIf Idata_kind(0) = 34 Then
            SHsum_row = 2
            If Idata_kind(1) = 1 Or Idata_kind(1) = 2 Then
                DetailsDrug(targetTABLE_CON, targetDRUG_CON, 0)
            ElseIf Idata_kind(1) = 3 Then
                DetailsDrug(targetTABLE_CON, targetDRUG_CON, 1)
            ElseIf Idata_kind(1) = 4 Then
                DetailsDrugCust(targetTABLE_CON, targetDRUG_CON)
            End If
        ElseIf Idata_kind(0) = 41 Then
            SHsum_row = 1
            If Idata_kind(1) = 1 Then
                MasterCust(targetTABLE_CON)
            ElseIf Idata_kind(1) = 2 Then
                MasterHosp(targetTABLE_CON)
            ElseIf Idata_kind(1) = 3 Then
                MasterDoct(targetTABLE_CON)
            ElseIf Idata_kind(1) = 4 Then
                MasterDepa(targetTABLE_CON)
            ElseIf Idata_kind(1) = 5 Then
                MasterJoin(targetTABLE_CON)
            End If
        End If

        ' Connections are closed whichever branch ran, including when none matched, such as
        ' Idata_kind(0) = 0 right after AllClear.
        mainB.CloseNewTyouzaiCON(targetTABLE_CON)
        mainB.CloseNewDrugCON(targetDRUG_CON)

        EnabledButtom(3)

        EnabledControle(7)

        Cursor.Current = Cursors.Default
    End Sub

    'キャンセルボタン
    Private Sub cancelB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelB.Click

        ' AllClear resets the selections and modes; the totals and grid are emptied here as well,
        ' so no earlier result is left for printing or export.
        Call AllClear() '完全クリア

        calculateL.Text = ""
        calculate_zaiL.Text = ""
        With queryDGV
            .Refresh()
            .ClearSelection()
            .ColumnCount = 0
            .RowCount = 1
        End With
    End Sub

    '印刷ボタン
    Private Sub printB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printB.Click


        Dim myDialog As New PrintPreviewDialog

        Try
            ' An empty grid prints nothing, and the check runs before any printer setting or
            ' counter changes.
            If queryDGV.ColumnCount < 1 Then

                Exit Sub

            ElseIf queryDGV.RowCount < 1 Then

                Exit Sub

            End If

            ' 薬品版では選択必須
            If mainB.Igrade > 1 Then

                ' プリンタを選択
                調剤支援v12.PrintB.SetPrinterPrint(IniB.Spr_nameM)

            End If

            ' Grade 4 is also above 1, so the printer is already selected when paper source 0 is
            ' set.
            If mainB.Igrade = 4 Then

                '本所
                調剤支援v12.PrintB.SetPaperSourcePrint(0)

            End If

            調剤支援v12.PrintB.PapersSizePrint(1, False)

            '行番号リセット
            Irow_count = 0
            '列番号リセット
            Icol_count = 0
            ' Print and preview both reset these shared counters before every job, giving each job
            ' the same start values: counts 0, numbers 1, page 1.
            Irow_No = 1
            Icol_No = 1

            Ipage_count = 1

            ' ReDim without Preserve creates a fresh array of default values with one element per
            ' grid column; for example, 6 columns give indices 0 to 5.
            ReDim DOcolSum(queryDGV.ColumnCount - 1)

            ' Removing the handler after Print keeps later jobs on the shared mainB.PrinDocu from
            ' calling PrintQuery too. The Catch removes it as well, and RemoveHandler for a
            ' handler that was never added does nothing, so an error raised before AddHandler is
            ' harmless there.
            AddHandler mainB.PrinDocu.PrintPage, AddressOf PrintQuery
            mainB.PrinDocu.Print()
            RemoveHandler mainB.PrinDocu.PrintPage, AddressOf PrintQuery


        Catch e1 As Exception
            RemoveHandler mainB.PrinDocu.PrintPage, AddressOf PrintQuery
            MessageBox.Show(e1.Message)
        End Try

    End Sub

    '印刷プレビュー
    Private Sub previewB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles previewB.Click

        ' Unlike printing, this path sets no printer, paper source or paper size, and the dialog
        ' is disposed in Finally whatever happens.
        Dim myDialog As New PrintPreviewDialog
        Try
            If queryDGV.ColumnCount < 1 Then

                Exit Sub

            ElseIf queryDGV.RowCount < 1 Then

                Exit Sub

            End If

            '行番号リセット
            Irow_count = 0
            '列番号リセット
            Icol_count = 0
            Irow_No = 1
            Icol_No = 1

            Ipage_count = 1

            ReDim DOcolSum(queryDGV.ColumnCount - 1)

            ' The preview raises PrintPage while it renders, so PrintQuery must be attached before
            ' ShowDialog. ShowDialog blocks until the preview closes, and only then is the handler
            ' removed.
            AddHandler mainB.PrinDocu.PrintPage, AddressOf PrintQuery

            myDialog.Top = 0
            myDialog.Left = 0
            myDialog.Height = 800
            myDialog.Width = 1000
            myDialog.BackColor = Color.FromArgb(255, 200, 200, 255)

            myDialog.PrintPreviewControl.InvalidatePreview()

            myDialog.Document = mainB.PrinDocu

            myDialog.ShowDialog()

            RemoveHandler mainB.PrinDocu.PrintPage, AddressOf PrintQuery

        Catch e1 As Exception
            RemoveHandler mainB.PrinDocu.PrintPage, AddressOf PrintQuery
            MessageBox.Show(e1.Message)
        Finally
            myDialog.Dispose()
        End Try

    End Sub

    'TO CSV
    Private Sub csvB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csvB.Click

        ' Any runtime error in the export jumps to L0, which closes the file, restores the cursor
        ' and shows the error text.
        On Error GoTo L0

        'ファイル名
        sqlSFD.FileName = "QUERY"
        'Rootディレクトリ
        sqlSFD.InitialDirectory = mainB.sRoot
        'ファイルフィルタ設定
        sqlSFD.Filter = _
            "csvファイル(*.csv)|*.csv|datファイル(*.dat)|*.dat|すべてのファイル(*.*)|*.*"
        ' FilterIndex counts from 1, so the csv entry is the default filter.
        sqlSFD.FilterIndex = 1
        '説明
        sqlSFD.Title = "保存先のファイルを選択してください"
        '回復
        sqlSFD.RestoreDirectory = True
        '既存ファイル上書確認
        sqlSFD.OverwritePrompt = True
        'PATHチェック
        sqlSFD.CheckPathExists = True
        'ダイアログを表示する
        Dim iCol As Integer
        Dim iRow As Integer
        ' FileNum stays 0 until FreeFile assigns a number, which is how L0 tells whether a file
        ' was opened.
        Dim FileNum As Integer
        Dim CSVFile As String
        'SAVE FILE OK
        If sqlSFD.ShowDialog = DialogResult.OK Then
            ' An existing file is deleted first because the file is opened in Append mode below;
            ' otherwise a re-export would be written after the old contents.
            CSVFile = sqlSFD.FileName
            'ファイルの存在チェック
            If Dir(CSVFile) <> "" Then
                'ファイル削除
                Kill(CSVFile)
            End If
        Else
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        '------------------------------------------
        '書き込み処理

        'ファイル番号
        FileNum = FreeFile()
        'ファイルオープン
        FileOpen(FileNum, CSVFile, OpenMode.Append)

        Dim kakikomip As String

        ' With row headers shown, the header line starts with an empty cell for the row-header
        ' column and each data line starts with that row's header, and SHsum_row cuts both axes.
        ' Example: 5 columns, 10 rows and SHsum_row 2 write columns 0 to 3 and rows 0 to 8; with
        ' SHsum_row 1 all 5 columns and 10 rows are written.
        If queryDGV.RowHeadersVisible = True Then

            '列項目
            kakikomip = ","
            For iCol = 0 To queryDGV.ColumnCount - SHsum_row
                ' The last column written gets no trailing comma.
                If iCol = queryDGV.ColumnCount - SHsum_row Then

                    kakikomip = kakikomip & Usefle.ClearKaigyouEnd(queryDGV.Columns(iCol).HeaderCell.Value)

                Else

                    kakikomip = kakikomip & Usefle.ClearKaigyouEnd(queryDGV.Columns(iCol).HeaderCell.Value) & ","

                End If
            Next
            PrintLine(FileNum, kakikomip)

            '加算行
            For iRow = 0 To queryDGV.RowCount - SHsum_row
                ' Concatenating with & turns a Nothing row-header value into an empty first field
                ' rather than raising an error.
                kakikomip = ""
                '行項目
                kakikomip = kakikomip & queryDGV.Rows(iRow).HeaderCell.Value & ","
                '各項目値
                For iCol = 0 To queryDGV.ColumnCount - SHsum_row
                    If iCol = queryDGV.ColumnCount - SHsum_row Then

                        kakikomip = kakikomip & Usefle.ClearKaigyouEnd(queryDGV.Item(iCol, iRow).Value)

                    Else

                        kakikomip = kakikomip & Usefle.ClearKaigyouEnd(queryDGV.Item(iCol, iRow).Value) & ","

                    End If
                Next

                PrintLine(FileNum, kakikomip)
            Next

        Else
            ' Without row headers every column is written, titled from HeaderText, but rows are
            ' still cut by SHsum_row, so SHsum_row 2 drops only the last row.
            kakikomip = ""
            '列項目
            For iCol = 0 To queryDGV.ColumnCount - 1
                If iCol = queryDGV.ColumnCount - 1 Then

                    kakikomip = kakikomip & Usefle.ClearKaigyouEnd(queryDGV.Columns(iCol).HeaderText)

                Else

                    kakikomip = kakikomip & Usefle.ClearKaigyouEnd(queryDGV.Columns(iCol).HeaderText) & ","

                End If
            Next
            PrintLine(FileNum, kakikomip)

            '加算行
            For iRow = 0 To queryDGV.RowCount - SHsum_row
                kakikomip = ""
                '各項目値
                For iCol = 0 To queryDGV.ColumnCount - 1
                    If iCol = queryDGV.ColumnCount - 1 Then

                        kakikomip = kakikomip & Usefle.ClearKaigyouEnd(queryDGV.Item(iCol, iRow).Value)

                    Else

                        kakikomip = kakikomip & Usefle.ClearKaigyouEnd(queryDGV.Item(iCol, iRow).Value) & ","

                    End If
                Next

                PrintLine(FileNum, kakikomip)
            Next

        End If

        FileClose(FileNum)

        Cursor.Current = Cursors.Default
        MsgBox("出力が終了しました。")

        Exit Sub
L0:
        ' If the error came before FreeFile, for example from Kill, FileNum is still 0 and no file
        ' is closed; the message is built from the error number.
        If FileNum <> 0 Then FileClose(FileNum)
        Cursor.Current = Cursors.Default
        MessageBox.Show(ErrorToString(Err.Number))
    End Sub

    '閉じるボタン（終了）
    Private Sub closeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeB.Click
        Me.Close()
    End Sub

    Private Sub insuRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles moSyaRB.CheckedChanged, moKokuRB.CheckedChanged, moGaiRB.CheckedChanged, moZihiRB.CheckedChanged

    End Sub

    Private Sub insuRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles moSyaRB.Click, moKokuRB.Click, moGaiRB.Click, moZihiRB.Click
        ' The category comes from the clicked button's Name: moSyaRB 1, moKokuRB 2, moGaiRB 3,
        ' moZihiRB 4. A control whose name matches no Case leaves the category unchanged.
        Select Case CType(sender, RadioButton).Name
            Case "moSyaRB"
                Idata_kind(0) = 1
            Case "moKokuRB"
                Idata_kind(0) = 2
            Case "moGaiRB"
                Idata_kind(0) = 3
            Case "moZihiRB"
                Idata_kind(0) = 4

        End Select

        ' Setting moSimpleRB.Checked in code raises no Click, so formRB_Click does not run and the
        ' variant is set here directly; simple is the default when neither format button is
        ' checked.
        If moSimpleRB.Checked = True Then
            Idata_kind(1) = 1
        ElseIf moDetailsRB.Checked = True Then
            Idata_kind(1) = 2

        Else
            Idata_kind(1) = 1
            moSimpleRB.Checked = True
        End If

        ' MonthClear(1) keeps the insurance and format buttons and clears the cross-tab buttons.
        ' Every query group and condition is cleared, but the combo lists are kept; formGB is then
        ' enabled for the format choice.
        MonthClear(1) '月次クリア

        QueryClear(0, False) 'クエリークリア

        ApplyClear() '詳細条件クリア

        formGB.Enabled = True

    End Sub

    Private Sub formRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles moSimpleRB.Click, moDetailsRB.Click
        ' Variant 1 or 2 becomes the 0 or 1 that practiceB_Click passes to SeikyuSyaho,
        ' SeikyuKokuho or SeikyuGai.
        Select Case CType(sender, RadioButton).Name
            Case "moSimpleRB"
                Idata_kind(1) = 1
            Case "moDetailsRB"
                Idata_kind(1) = 2

        End Select
    End Sub

    '月次RB Click
    Private Sub moCuRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles moCuPointRB.Click, moCuFutanRB.Click, moHoPointRB.Click
        ' Cross-tab categories 11 to 13 take no variant, so slot 1 is set to 0. MonthClear(2)
        ' keeps these three buttons and clears the insurance and format buttons, disabling formGB.
        Select Case CType(sender, RadioButton).Name
            Case "moCuPointRB"
                Idata_kind(0) = 11
            Case "moCuFutanRB"
                Idata_kind(0) = 12
            Case "moHoPointRB"
                Idata_kind(0) = 13
        End Select
        Idata_kind(1) = 0

        MonthClear(2) '月次クリア

        QueryClear(0, False) 'クエリークリア

        ApplyClear() '詳細条件クリア

    End Sub

    Private Sub quCustCO0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quCustCO0.Click
        ' Setting Checked in code raises no Click, so queryRB_Click is called directly to record
        ' the category and enable the panel as a real click would; the other three combo handlers
        ' do the same for their groups.
        quCustRB.Checked = True
        queryRB_Click(quCustRB, New EventArgs)
    End Sub

    Private Sub quDoctCO0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quDoctCO0.Click
        quDoctRB.Checked = True
        queryRB_Click(quDoctRB, New EventArgs)
    End Sub

    Private Sub quHospCO0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quHospCO0.Click
        quHospRB.Checked = True
        queryRB_Click(quHospRB, New EventArgs)
    End Sub

    Private Sub quDrugCO0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quDrugCO0.Click
        quDrugRB.Checked = True
        queryRB_Click(quDrugRB, New EventArgs)
    End Sub

    '対象Click
    Private Sub queryRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quCustRB.CheckedChanged, quDoctRB.CheckedChanged, quHospRB.CheckedChanged, quDrugRB.CheckedChanged

    End Sub

    Private Sub queryRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quCustRB.Click, quDoctRB.Click, quHospRB.Click, quDrugRB.Click
        ' Each target sets category 21 to 24, clears the other three query groups (text only,
        ' lists kept), enables its own panel and pre-selects its first option as variant 1.
        ' Example: quDoctRB gives {22, 1}, so the run calls DoctHosp_Cust(con, 1).
        Select Case CType(sender, RadioButton).Name
            Case "quCustRB"
                Idata_kind(0) = 21
                QueryClear(1, False) 'クエリークリア
                quCustpa.Enabled = True
                quCustRekiRB.Checked = True

                Idata_kind(1) = 1
            Case "quDoctRB"
                Idata_kind(0) = 22
                QueryClear(2, False) 'クエリークリア
                quDoctpa.Enabled = True
                quDoctCustRB.Checked = True

                Idata_kind(1) = 1
            Case "quHospRB"
                Idata_kind(0) = 23
                QueryClear(3, False) 'クエリークリア
                quHospPA.Enabled = True
                quHospCustRB.Checked = True
                Idata_kind(1) = 1
            Case "quDrugRB"
                Idata_kind(0) = 24
                QueryClear(4, False) 'クエリークリア
                quDrugPA.Enabled = True
                quDrugCustRB.Checked = True
                Idata_kind(1) = 1
        End Select

        ' Clearing every month choice leaves only this target query selected when the run button
        ' dispatches on Idata_kind.
        MonthClear(0) '月次クリア

        ApplyClear() '詳細条件クリア
    End Sub

    Private Sub quCustRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quCustRekiRB.Click, quCustFutanRB.Click, quCustNenRB.Click
        ' Only the variant changes and the category from queryRB_Click stays. Variants 1, 2 and 3
        ' run Cust_Yakureki, Cust_Riyou and Cust_RiyouYear under category 21.
        Select Case CType(sender, RadioButton).Name
            Case "quCustRekiRB"
                Idata_kind(1) = 1
            Case "quCustFutanRB"
                Idata_kind(1) = 2
            Case "quCustNenRB"
                Idata_kind(1) = 3
        End Select
    End Sub

    Private Sub quDoctRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quDoctCustRB.Click, quDoctDrugRB.Click
        ' Under category 22, variant 1 runs DoctHosp_Cust and 2 runs DoctHosp_Drug, both with
        ' argument 1.
        Select Case CType(sender, RadioButton).Name
            Case "quDoctCustRB"
                Idata_kind(1) = 1
            Case "quDoctDrugRB"
                Idata_kind(1) = 2
        End Select
    End Sub

    Private Sub quHospRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quHospCustRB.Click, quHospDrugRB.Click
        ' Under category 23 the same two routines run with argument 2.
        Select Case CType(sender, RadioButton).Name
            Case "quHospCustRB"
                Idata_kind(1) = 1
            Case "quHospDrugRB"
                Idata_kind(1) = 2

        End Select
    End Sub

    Private Sub quDrugRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles quDrugCustRB.Click, quDrugDoctRB.Click, quDrugHospRB.Click
        ' Under category 24, variants 1 to 3 run Drug_Cust, Drug_Doct and Drug_Hosp.
        Select Case CType(sender, RadioButton).Name
            Case "quDrugCustRB"
                Idata_kind(1) = 1
            Case "quDrugDoctRB"
                Idata_kind(1) = 2
            Case "quDrugHospRB"
                Idata_kind(1) = 3

        End Select
    End Sub

    '参照期間内各表示RadioButtonChanged
    Private Sub deCustRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deCustRB.CheckedChanged
        ' 参照期間内の点数付き薬歴を表示
        If mainB.Igrade > 3 Then
            ' The panel is toggled only when mainB.Igrade is above 3; at lower grades this handler
            ' leaves its visibility as it is.
            If deCustRB.Checked = True Then
                details_custPA.Visible = True
            Else
                details_custPA.Visible = False
            End If
        End If
    End Sub


End Class
