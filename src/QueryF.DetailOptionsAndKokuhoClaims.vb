' Radio-button and checkbox handlers turn the user's choice of detail, indicator, master and scope
' options into the shared Idata_kind pair and the kaisuuCH filter flag, and reset the query
' whenever the data kind changes. DateChange narrows the two date pickers to the earliest and
' latest consultation date found for a given year, month or day. CommboSet turns those pickers
' into the shared SdateSQL range and refills the customer, doctor, hospital and drug combo lists.
' SeikyuKokuho then uses SdateSQL, through SQL_Date, to list claims per insurer code in a
' nine-column grid and add a grand-total row. When SdateSQL is empty, no date condition is added.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' calculateL and calculate_zaiL are shown only when the drug detail is picked and Igrade is
    ''' above 3. For every other button, or a lower grade, they are hidden.
    ''' </summary>
    Private Sub detailsRB_Click(sender As Object, e As EventArgs) Handles deDrugRB.Click, deHospRB.Click, deDoctRB.Click, deCustRB.Click
        If CType(sender, RadioButton).Name = "deDrugRB" And Igrade > 3 Then
            calculateL.Visible = True
            calculate_zaiL.Visible = True
        Else
            calculateL.Visible = False
            calculate_zaiL.Visible = False
        End If

        ' Every indicator is unchecked first, so that only the button pre-checked in the case
        ' below stays selected.
        indiPubRB.Checked = False
        indiKouhatuRB.Checked = False
        indiSimilitRB.Checked = False
        indiCustRB.Checked = False
        ' Idata_kind(0) records the detail kind (31 to 34). Idata_kind(1) starts with the value
        ' indicateRB_Click gives the pre-checked indicator: 1 for indiPubRB and 2 for
        ' indiKouhatuRB. The drug case checks no indicator and sets 2.
        Select Case CType(sender, RadioButton).Name
            Case "deCustRB" ' 2011/12/5 追加
                Idata_kind(0) = 31
                indicateGB.Enabled = True
                indiPubRB.Enabled = True
                indiKouhatuRB.Enabled = True
                indiSimilitRB.Enabled = False
                indiCustRB.Enabled = False
                scopeGB.Enabled = True
                indiPubRB.Checked = True
                Idata_kind(1) = 1
            Case "deDoctRB"
                Idata_kind(0) = 32
                indicateGB.Enabled = False
                scopeGB.Enabled = False
                indiKouhatuRB.Enabled = True
                indiKouhatuRB.Checked = True
                Idata_kind(1) = 2
            Case "deHospRB"
                Idata_kind(0) = 33
                indicateGB.Enabled = True
                indiPubRB.Enabled = True
                indiKouhatuRB.Enabled = True
                indiSimilitRB.Enabled = False
                indiCustRB.Enabled = False
                scopeGB.Enabled = True
                indiPubRB.Checked = True
                Idata_kind(1) = 1
            Case "deDrugRB"
                Idata_kind(0) = 34
                indicateGB.Enabled = True
                indiPubRB.Enabled = False
                indiKouhatuRB.Enabled = False
                indiSimilitRB.Enabled = True
                indiCustRB.Enabled = True
                scopeGB.Enabled = False
                Idata_kind(1) = 2
        End Select
        ' Any earlier query and month selection is reset after the kind changes.
        QueryClear(0, False)
        MonthClear(0)
    End Sub
    ''' <summary>
    ''' The codes 1 to 4 match the defaults that detailsRB_Click writes into Idata_kind(1).
    ''' </summary>
    Private Sub indicateRB_Click(sender As Object, e As EventArgs) Handles indiKouhatuRB.Click, indiPubRB.Click, indiSimilitRB.Click, indiCustRB.Click
        Select Case CType(sender, RadioButton).Name
            Case "indiPubRB"
                Idata_kind(1) = 1
            Case "indiKouhatuRB"
                Idata_kind(1) = 2
            Case "indiSimilitRB"
                Idata_kind(1) = 3
            Case "indiCustRB"
                Idata_kind(1) = 4
        End Select
    End Sub
    Private Sub scopeRB_Click(sender As Object, e As EventArgs) Handles scTensuuRB.Click, scYakuzaiRB.Click, scFutanRB.Click

        ' The unit label follows the scope kind. Both point-based kinds show 点 (points) and the
        ' charge kind shows 円 (yen).
        Select Case CType(sender, RadioButton).Name
            Case "scTensuuRB"
                scopeL.Text = "点"
            Case "scFutanRB"
                scopeL.Text = "円"
            Case "scYakuzaiRB"
                scopeL.Text = "点"
        End Select
        ' The unit change goes through ScopeChanged, so kaisuuCH is rechecked every time the scope
        ' kind changes.
        ScopeChanged()
    End Sub
    Private Sub scAboveRB_Click(sender As Object, e As EventArgs) Handles scBelowRB.Click, scAboveRB.Click
        ScopeChanged()
    End Sub
    ''' <summary>
    ''' Every master button sets Idata_kind(0) to 41. Only Idata_kind(1), from 1 to 5, tells the
    ''' buttons apart.
    ''' </summary>
    Private Sub masterRB_Click(sender As Object, e As EventArgs) Handles maCustRB.Click, maHospRB.Click, maDepaRB.Click, maDoctRB.Click, maJoinRB.Click
        Idata_kind(0) = 41
        Select Case CType(sender, RadioButton).Name
            Case "maCustRB"
                Idata_kind(1) = 1
            Case "maHospRB"
                Idata_kind(1) = 2
            Case "maDoctRB"
                Idata_kind(1) = 3
            Case "maDepaRB"
                Idata_kind(1) = 4
            Case "maJoinRB"
                Idata_kind(1) = 5
        End Select
        QueryClear(0, False)
        MonthClear(0)
    End Sub
    ''' <summary>
    ''' Each edit of the threshold reruns ScopeChanged, so kaisuuCH turns itself on or off as the
    ''' user types.
    ''' </summary>
    Private Sub scopeT_TextChanged(sender As Object, e As EventArgs) Handles scopeT.TextChanged
        ScopeChanged()
    End Sub
    Private Sub kaisuuCH_Click(sender As Object, e As EventArgs) Handles kaisuuCH.Click
        ' A tick is kept only if the scope inputs are complete, because ScopeChanged clears it
        ' again otherwise. Unticking clears every scope input. Blanking scopeT then fires
        ' TextChanged, and ScopeChanged leaves the box unticked.
        If kaisuuCH.Checked Then
            ScopeChanged()
        Else
            scTensuuRB.Checked = False
            scFutanRB.Checked = False
            scYakuzaiRB.Checked = False
            scopeT.Text = ""
            scAboveRB.Checked = False
            scBelowRB.Checked = False
        End If
    End Sub
    Private Sub ScopeChanged()
        ' Three things are needed: a positive numeric threshold, a scope kind and a direction. For
        ' example, scopeT "150" with scTensuuRB and scAboveRB selected ticks the box. "abc" gives
        ' Val 0 and unticks it.
        If Val(scopeT.Text) > 0 And (scTensuuRB.Checked Or scFutanRB.Checked Or scYakuzaiRB.Checked) And (scAboveRB.Checked Or scBelowRB.Checked) Then
            kaisuuCH.Checked = True
        Else
            kaisuuCH.Checked = False
        End If

    End Sub
    ''' <summary>
    ''' Success returns True. A failure or no match returns False, the default.
    ''' </summary>
    Private Function DateChange(ByRef yr_dcCON As OleDb.OleDbConnection, ByVal Syear As String, ByVal Smonth As String, ByVal Sday As String) As Boolean
        On Error GoTo DateChangeErr
        Dim yr_dcCMD As New OleDbCommand

        yr_dcCMD.Connection = yr_dcCON

        Dim min_date2 As String
        Dim yr_dcDR As OleDbDataReader

        ' The date parts narrow the match to a whole date, its first 7 characters or its first 4.
        ' This relies on CO_consdate being text in yyyy/MM/dd form, so month and day must come in
        ' zero-padded. For example, "2011" and "12" with an empty day compare left(CO_consdate,7)
        ' against "2011/12".
        If Syear <> "" And Smonth <> "" And Sday <> "" Then
            yr_dcCMD.CommandText = "SELECT MIN(CO_consdate) AS min_date, MAX(CO_consdate) AS max_date FROM considerations WHERE CO_consdate = ?"
            yr_dcCMD.Parameters.AddWithValue("@consdate", Syear & "/" & Smonth & "/" & Sday)
        ElseIf Syear <> "" And Smonth <> "" And Sday = "" Then
            yr_dcCMD.CommandText = "SELECT MIN(CO_consdate) AS min_date, MAX(CO_consdate) AS max_date FROM considerations WHERE left(CO_consdate,7) = ?"
            yr_dcCMD.Parameters.AddWithValue("@consdate", Syear & "/" & Smonth)
        ElseIf Syear <> "" And Smonth = "" And Sday = "" Then
            yr_dcCMD.CommandText = "SELECT MIN(CO_consdate) AS min_date, MAX(CO_consdate) AS max_date FROM considerations WHERE left(CO_consdate,4) = ?"
            yr_dcCMD.Parameters.AddWithValue("@consdate", Syear)
        End If
        yr_dcDR = yr_dcCMD.ExecuteReader

        ' MIN/MAX always returns one row. A date with no matches therefore shows up as empty min
        ' and max values rather than as no rows.
        If yr_dcDR.HasRows = True Then
            While yr_dcDR.Read
                '日付チェック　2004./03/20
                If StrCheck(yr_dcDR("min_date")) <> "" And StrCheck(yr_dcDR("max_date")) <> "" Then
                    min_date2 = yr_dcDR("min_date")
                    ' Both pickers are set from the same single row, giving an inclusive range
                    ' from the first to the last consultation date found.
                    quDateFrontDTP.Value = yr_dcDR("min_date") 'データリーダーで1回でできた。
                    quDateBackDTP.Value = yr_dcDR("max_date")
                Else
                    MsgBox("該当する調剤が見つかりません。")
                    If yr_dcDR.IsClosed = False Then yr_dcDR.Close()
                    If yr_dcCMD IsNot Nothing Then yr_dcCMD.Dispose()
                    Exit Function
                End If
            End While
        End If
        If yr_dcDR.IsClosed = False Then yr_dcDR.Close()
        If yr_dcCMD IsNot Nothing Then yr_dcCMD.Dispose()

        DateChange = True

        Exit Function
DateChangeErr:

        If FormLoad("progressF") Then progressF.Close()

        ' Error 13 is the VB type-mismatch error. Here it reports a date the program could not
        ' read.
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
        Else
            MsgBox(ErrorToString)
        End If

        ' The reader and command are released and the function returns False after a message.
        If yr_dcDR IsNot Nothing AndAlso yr_dcDR.IsClosed = False Then yr_dcDR.Close()
        If yr_dcCMD IsNot Nothing Then yr_dcCMD.Dispose()
        Exit Function

    End Function


    ''' <summary>
    ''' Each list is filled from distinct rows inside the picker range. Rows are ordered by their
    ''' furigana column, but only the name column is added to the list.
    ''' </summary>
    Private Function CommboSet(ByRef yr_csCON As OleDb.OleDbConnection, ByRef dr_csCON As OleDb.OleDbConnection, ByVal Dstart As Date, ByVal Dend As Date) As Boolean
        On Error GoTo CommboSetErr
        Dim yr_csCMD As New OleDbCommand
        Dim yr_csDR As OleDbDataReader
        Dim drugTMP As String
        yr_csCMD.Connection = yr_csCON

        ' SdateSQL is a form-wide field. SeikyuKokuho reads it later, so this range also limits
        ' the claim listing.
        SdateSQL = "CO_consdate>='" & Format(quDateFrontDTP.Value, "yyyy/MM/dd") & "' AND CO_consdate<='" & Format(quDateBackDTP.Value, "yyyy/MM/dd") & "'"
        If SdateSQL = "" Then
            SQL_Date = ""
        Else
            SQL_Date = "AND " & SdateSQL
        End If
        yr_csCMD.CommandText = "SELECT DISTINCT IC_furigana,IC_customer FROM considerations,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID " & SQL_Date & " ORDER BY IC_furigana ASC"
        quCustCO0.Items.Clear()
        yr_csDR = yr_csCMD.ExecuteReader
        If yr_csDR.HasRows = True Then
            While yr_csDR.Read
                quCustCO0.Items.Add(yr_csDR("IC_customer"))
            End While
        Else
            MsgBox("該当する調剤が見つかりません。")
            If yr_csDR.IsClosed = False Then yr_csDR.Close()
            If yr_csCMD IsNot Nothing Then yr_csCMD.Dispose()
            Exit Function
        End If
        If yr_csDR.IsClosed = False Then yr_csDR.Close()
        ' Doctors are reached through cons_regis and DHDs, because considerations has no direct
        ' doctor key.
        yr_csCMD.CommandText = "SELECT DISTINCT DO_furigana,DO_name FROM considerations,cons_regis,doctors,DHDs WHERE considerations.CO_ID=cons_regis.CO_ID AND doctors.DO_doctID=DHDs.DO_kID AND DHDs.DHD_ID=cons_regis.CR_dhdID " & SQL_Date & " ORDER BY DO_furigana ASC"
        quDoctCO0.Items.Clear()
        yr_csDR = yr_csCMD.ExecuteReader
        If yr_csDR.HasRows = True Then
            While yr_csDR.Read
                quDoctCO0.Items.Add(yr_csDR("DO_name"))
            End While
        End If
        If yr_csDR.IsClosed = False Then yr_csDR.Close()
        yr_csCMD.CommandText = "SELECT DISTINCT HO_furigana,HO_medical FROM considerations,hospitals WHERE considerations.HO_telID=hospitals.HO_telID " & SQL_Date & " ORDER BY HO_furigana ASC"
        quHospCO0.Items.Clear()
        yr_csDR = yr_csCMD.ExecuteReader
        If yr_csDR.HasRows = True Then
            While yr_csDR.Read
                quHospCO0.Items.Add(yr_csDR("HO_medical"))
            End While
        End If
        If yr_csDR.IsClosed = False Then yr_csDR.Close()

        yr_csCMD.CommandText = "SELECT DISTINCT D_ID FROM considerations,cons_regis,drug_regis WHERE considerations.CO_ID=cons_regis.CO_ID AND drug_regis.CR_ID=cons_regis.CR_ID " & SQL_Date & " ORDER BY D_ID ASC"
        quDrugCO0.Items.Clear()
        yr_csDR = yr_csCMD.ExecuteReader
        If yr_csDR.HasRows = True Then
            While yr_csDR.Read
                ' Each drug ID is turned into display text by ConvDrugInsu on the second
                ' connection. The same connection then serves every row.
                drugTMP = ConvDrugInsu(dr_csCON, yr_csDR("D_ID"), 1, False)
                quDrugCO0.Items.Add(drugTMP)

            End While
        End If
        If yr_csDR.IsClosed = False Then yr_csDR.Close()
        If yr_csCMD IsNot Nothing Then yr_csCMD.Dispose()

        CommboSet = True

        Exit Function

CommboSetErr:
        If FormLoad("progressF") Then progressF.Close()

        ' After the message, Resume Next continues with the statement after the one that failed.
        ' The remaining lists are still attempted.
        MsgBox(ErrorToString())

        Resume Next

    End Function
    ''' <summary>
    ''' Grid columns 0 to 3 get their headers only when Index is 1, and Index is also passed on to
    ''' each KOKUHO_SEIKYU call.
    ''' </summary>
    Private Sub SeikyuKokuho(ByRef yr_skCON As OleDb.OleDbConnection, ByVal Index As Integer)
        Dim yr_skCMD As OleDbCommand
        Dim yr_skDR As OleDbDataReader
        Dim ii, progressCnt As Integer
        Dim kokuho As Integer = 0
        Dim k_maxleng As Integer = 0
        Dim kokuho_leng() As String = {""}
        Dim lengCnt As Integer
        Dim found As Boolean
        Dim Stemp As String = ""
        Dim hasPrev As Boolean

        On Error GoTo SeikyuKokuhoErr
        yr_skCMD = New OleDbCommand
        yr_skCMD.Connection = yr_skCON
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' k_maxleng is passed unchanged to every KOKUHO_SEIKYU call.
        k_maxleng = 62

        ' The five totals read by the grand-total row are zeroed first, so values from an earlier
        ' run are not carried over.
        For ii = 0 To 4
            Lsum_soukei(ii) = 0
        Next

        With queryDGV
            .Refresh()
            .ClearSelection()
            ' Dropping all columns and rows before rebuilding nine read-only, unsortable columns
            ' clears any earlier result layout.
            .ColumnCount = 0
            .RowCount = 1
            .EnableHeadersVisualStyles = False
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .Visible = False
            .ColumnHeadersHeight = 25
            .ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(255, 255, 0)
            .ColumnHeadersDefaultCellStyle.Font = DataHyouziB.Font12
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .ColumnCount = 9
            .RowCount = 0
            For ii = 0 To .ColumnCount - 1
                .Columns(ii).ReadOnly = True
            Next
            ' Widths are percentages of the grid width and add up to 96.5%. On a 1000-pixel grid
            ' they come to 130, 90, 40, 320, 50, 50, 95, 95 and 95.
            .Columns(0).Width = CType(.Width * 13 / 100, Integer)
            .Columns(1).Width = CType(.Width * 9 / 100, Integer)
            .Columns(2).Width = CType(.Width * 4 / 100, Integer)
            .Columns(3).Width = CType(.Width * 32 / 100, Integer)
            .Columns(4).Width = CType(.Width * 5 / 100, Integer)
            .Columns(5).Width = CType(.Width * 5 / 100, Integer)
            .Columns(6).Width = CType(.Width * 9.5 / 100, Integer)
            .Columns(7).Width = CType(.Width * 9.5 / 100, Integer)
            .Columns(8).Width = CType(.Width * 9.5 / 100, Integer)
            If Index = 1 Then
                .Columns(0).HeaderText = "患者名"
                .Columns(1).HeaderText = "番号"
                .Columns(2).HeaderText = "負担"
                .Columns(3).HeaderText = "医療機関"
            End If
            .Columns(4).HeaderText = "件数"
            .Columns(5).HeaderText = "受付"
            .Columns(6).HeaderText = "薬剤(点) "
            .Columns(7).HeaderText = "点数(点) "
            .Columns(8).HeaderText = "負担金(円)"
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            For ii = 0 To .ColumnCount - 1
                .Columns(ii).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            BGridColDel = False
        End With

        If SdateSQL = "" Then
            SQL_Date = ""
        Else
            SQL_Date = "AND " & SdateSQL
        End If

        ' The query returns distinct insurer codes for receipts whose ID contains K and whose
        ' RE_recerve is not '1', within the date range. The same command text runs three times:
        ' once to count, then in two processing passes.
        yr_skCMD.CommandText = "SELECT DISTINCT IN_insurance FROM considerations,insurances,insu_custs,recepts WHERE considerations.RE_ID=recepts.RE_ID AND considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.CO_insu=insurances.IN_ID AND RE_recerve<>'1' AND instr(recepts.RE_ID,'K')>0 " & SQL_Date & " ORDER BY IN_insurance ASC"
        yr_skDR = yr_skCMD.ExecuteReader
        If yr_skDR.HasRows = True Then
            While yr_skDR.Read
                kokuho += 1
            End While
        End If
        If yr_skDR.IsClosed = False Then yr_skDR.Close()
        ' The counting pass sets kokuho, which is passed to every KOKUHO_SEIKYU call along with
        ' progressCnt. When no code is found, only the grid headers are shown.
        If kokuho > 0 Then
            progressF.Show()
            progressF.indicateP.Left = -progressF.baseP.Width
            hasPrev = False
            yr_skDR = yr_skCMD.ExecuteReader
            If yr_skDR.HasRows = True Then
                While yr_skDR.Read
                    '診療を挟む件数をカウント

                    If hasPrev Then
                        ' And binds tighter than Or here. KenBetuSum gets the previous code when
                        ' the group changes. Six-digit codes are grouped by their first two digits
                        ' and 8-digit codes starting with 39 by their first four. For example,
                        ' "010001" followed by "020003" calls KenBetuSum("010001") before "020003"
                        ' is handled.
                        If Len(yr_skDR("IN_insurance")) = 6 And Strings.Left(yr_skDR("IN_insurance"), 2) <> Strings.Left(Stemp, 2) Or Len(yr_skDR("IN_insurance")) = 8 And Strings.Left(yr_skDR("IN_insurance"), 2) = "39" And Strings.Left(yr_skDR("IN_insurance"), 4) <> Strings.Left(Stemp, 4) Then
                            KenBetuSum(Stemp)
                        End If
                    End If
                    '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
                    '特殊な保険制度以外の処理
                    '%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
                    If Len(yr_skDR("IN_insurance")) = 6 Or Len(yr_skDR("IN_insurance")) = 8 And Strings.Left(yr_skDR("IN_insurance"), 2) = "39" Then
                        '変数に保険者名を代入
                        ReDim Preserve kokuho_leng(lengCnt)
                        ' Only 6-digit codes and 8-digit codes starting with 39 reach this point.
                        ' Each is saved in kokuho_leng, which grows one slot at a time, so the
                        ' second pass can tell which codes were already handled.
                        kokuho_leng(lengCnt) = yr_skDR("IN_insurance")
                        lengCnt += 1
                        KOKUHO_SEIKYU(yr_skCON, yr_skDR("IN_insurance"), Index, SQL_Date, progressCnt, kokuho, k_maxleng)
                        '保険者名を上書き
                        Stemp = yr_skDR("IN_insurance")
                        hasPrev = True
                    End If
                End While
                ' After the loop, the group of the last code handled is closed with one more
                ' KenBetuSum call.
                KenBetuSum(Stemp)
            End If
            If yr_skDR.IsClosed = False Then yr_skDR.Close()

            '国保統合
            yr_skDR = yr_skCMD.ExecuteReader
            If yr_skDR.HasRows = True Then
                While yr_skDR.Read
                    ' In the second pass, 8-digit codes not starting with 39 are checked by their
                    ' last six digits. For example, "67010001" is skipped if "010001" was handled
                    ' in the first pass, and is processed on its own otherwise.
                    If Len(yr_skDR("IN_insurance")) = 8 And Strings.Left(yr_skDR("IN_insurance"), 2) <> "39" Then
                        found = False
                        For ii = 0 To UBound(kokuho_leng)
                            If Mid(yr_skDR("IN_insurance"), 3) = kokuho_leng(ii) Then
                                found = True
                                Exit For
                            End If
                        Next
                        '統合処理
                        If Not found Then
                            KOKUHO_SEIKYU(yr_skCON, yr_skDR("IN_insurance"), Index, SQL_Date, progressCnt, kokuho, k_maxleng)
                        End If
                    End If
                End While
            End If
            If yr_skDR.IsClosed = False Then yr_skDR.Close()
        End If

        ' The total row is added only when the points total in Lsum_soukei(3) is positive. The
        ' charge column stays blank unless its total is positive. The "#,###,###" format turns
        ' 1234567 into "1,234,567".
        If Lsum_soukei(3) > 0 Then
            With queryDGV.Rows
                .Add("", "", "", "(件数以外は医保分のみ)　総合計", Lsum_soukei(0), Lsum_soukei(1), Format(Lsum_soukei(2), "#,###,###"), Format(Lsum_soukei(3), "#,###,###"), IIf(Lsum_soukei(4) > 0, Format(Lsum_soukei(4), "#,###,###"), ""))

                For ii = 0 To 8
                    queryDGV(ii, queryDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 0, 0, 50)
                    queryDGV(ii, queryDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 250, 200, 0)
                    queryDGV(ii, queryDGV.RowCount - 1).Style.Font = DataHyouziB.FontBold12
                    queryDGV(ii, queryDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                Next
            End With
        End If
        Application.DoEvents()
        ' Columns 4 to 8 of the last row are set to left alignment here. This overrides the right
        ' alignment that the total row, when present, received above.
        If queryDGV.RowCount > 0 Then
            For ii = 4 To 8
                queryDGV(ii, queryDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            Next
        End If
        queryDGV.Visible = True
        commentT.Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & "　" & "国保、調剤報酬請求"
        progressF.Close()

        If yr_skCMD IsNot Nothing Then yr_skCMD.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

SeikyuKokuhoErr:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If FormLoad("progressF") Then progressF.Close()
        ' MsgBox returns 3, 4 or 5 for Abort, Retry and Ignore. Retry runs the failing statement
        ' again. Ignore continues with the statement after it.
        Select Case MsgBox(CType(Err.Number, String) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
            Case 3 'Abort
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                If yr_skDR IsNot Nothing AndAlso yr_skDR.IsClosed = False Then yr_skDR.Close()
                If yr_skCMD IsNot Nothing Then yr_skCMD.Dispose()
                queryDGV.Visible = True
                Exit Sub
            Case 4 'Retry
                Resume
            Case 5 'Ignore

                Resume Next
        End Select
    End Sub
End Class
