' Builds an on-screen claim summary in queryDGV for receipts whose RE_ID contains 'S', made of
' per-patient rows, group totals and higher totals. The insurer part reads grouping codes line by
' line from syaho.dat and queries the patients for each code. For each patient it looks up the
' insurance name and rate and folds the figures into nested accumulators: SumG per group, SumK per
' subtotal run, SumA per total run and SumT for the grand total. Marker lines "sk" and "gk" in the
' file decide where subtotals and totals print, so line order in the file shapes the report. Three
' KOUHI_SEIKYU sections then add into SumA, followed by the final totals and a separate list of
' receipts numbered 10000, with a progress form advanced throughout.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class QueryF
    Inherits System.Windows.Forms.Form
    
    '----------------------------------------------------------------------------------------------------
    'yr_ssCON：ＳＳへのコネクション
    'Index    ＝1:SSの調剤報酬請求書形式/2:SSの請求書その２
    '----------------------------------------------------------------------------------------------------
    Private Sub SeikyuSyaho(ByRef yr_ssCON As OleDbConnection, ByVal Index As Integer)
        ' f stays 0 until a file number is taken, and the Abort branch uses that to decide whether
        ' a file must be closed.
        Dim i, f, Err1 As Integer
        ' Each five-slot array matches grid columns 4–8 (count, reception, drug points, points,
        ' charge in yen): ReSum holds one patient, SumG one group, SumK a subtotal run, SumA a
        ' total run and SumT the grand total.
        Dim SumG(4) As Integer, ReSum(4) As Integer, SumA(4) As Integer, SumT(4) As Integer
        Dim SumK(4) As Integer
        Dim yy As Integer
        Dim w As String
        Dim data(1) As String
        Dim wfp As String = ""
        Dim wname As String = ""
        Dim wrate As String = ""
        On Error GoTo ERR_SYORI
        Cursor.Current = Cursors.WaitCursor
        Dim InsuranceDR As OleDbDataReader
        Dim KanaCMD As New OleDbCommand
        KanaCMD.Connection = yr_ssCON
        Dim insuranceCMD As New OleDbCommand 'インシュランス用OleDbCommand
        insuranceCMD.Connection = yr_ssCON
        ' Denominator for the progress bar: each line read from syaho.dat moves it one 130th of
        ' its width, and the three public-expense sections set it to 115, 125 and 130 of 130.
        Dim TargetCount As Integer = 130
        Dim SyahoDR As OleDbDataReader
        With queryDGV
            .Refresh()
            .ClearSelection()
            ' Dropping to zero columns first discards columns and styles left from a previous
            ' query; they are recreated by the later ColumnCount = 9.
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
            ' Hidden while rows are added and shown at the end or on Abort.
            .Visible = False
            .ColumnHeadersHeight = 25
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 0)
            .ColumnHeadersDefaultCellStyle.Font = DataHyouziB.Font12
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .ColumnCount = 9
            .RowCount = 0
            For i = 0 To .ColumnCount - 1
                .Columns(i).ReadOnly = True
            Next
            .ColumnCount = 9
            .RowCount = 0

            ' Widths are percentages of the grid width summing to 96.5%, and with Option Strict
            ' Off each Double result is converted to an Integer width, e.g. a 1000-pixel grid
            ' gives 130, 90, 40, 320, 50, 50, 95, 95, 95.
            .Columns(0).Width = .Width * 13.0# / 100 '患者名
            .Columns(1).Width = .Width * 9.0# / 100 '保険者番号
            .Columns(2).Width = .Width * 4.0# / 100 '負担割合
            .Columns(3).Width = .Width * 32.0# / 100 '医療機関
            .Columns(4).Width = .Width * 5.0# / 100 '件数
            .Columns(5).Width = .Width * 5.0# / 100 '日数
            .Columns(6).Width = .Width * 9.5 / 100 '薬剤費
            .Columns(7).Width = .Width * 9.5 / 100 '患者負担
            .Columns(8).Width = .Width * 9.5 / 100 '一部負担金
            '
            If Index = 1 Then '帳票タイプ
                .Columns(0).HeaderText = "患者名"
                .Columns(1).HeaderText = "番号"
                .Columns(2).HeaderText = "負担"
                .Columns(3).HeaderText = "医療機関"
            End If
            '
            .Columns(4).HeaderText = "件数"
            .Columns(5).HeaderText = "受付"
            .Columns(6).HeaderText = "薬剤(点) "
            .Columns(7).HeaderText = "点数(点) "
            .Columns(8).HeaderText = "負担金(円)"
            '
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            For i = 0 To .ColumnCount - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With

        BGridColDel = False '印刷プレビューで列削除しない
        ' SQL_Date is appended right after the 'S' filter in each patient query, so it needs the
        ' leading AND; an empty SdateSQL adds no date condition.
        If SdateSQL = "" Then SQL_Date = "" Else SQL_Date = "AND " & SdateSQL
        ' Dir$ returns an empty string when syaho.dat is absent, which skips the whole insurer
        ' part; the public-expense sections and the RE_No 10000 list still run.
        If Dir$(mainB.sApplication & "\Code\syaho.dat") <> "" Then
            progressF.Show()
            ' The indicator starts one full width left of its base panel and slides right,
            ' reaching Left = 0 at 130 of 130; e.g. a 260-wide panel after 13 lines sits at -260 +
            ' 260 * 13 / 130 = -234.
            progressF.indicateP.Left = -progressF.baseP.Width
            f = FreeFile()
            FileOpen(f, (mainB.sApplication & "\Code\syaho.dat"), OpenMode.Input) '検茶書用コードの取得
            Do While Not EOF(f)
                w = LineInput(f)
                ' data(0) is the code that drives the query and the "sk"/"gk" markers, data(1) the
                ' label printed on total rows.
                data(0) = SeekStrRight(w, ",", 1)
                data(1) = SeekStrRight(w, ",", 7)
                ' Val reads leading digits only, so "sk" and "gk" give 0 and pass this check,
                ' while "47" ends the loop.
                If Val(data(0)) > 46 Then
                    Exit Do ' 保険者名ソート、・・・読込みレコードから先は読まない
                End If
                ' A query runs only when the code differs from the previous line's, so consecutive
                ' lines with the same code are handled once; since wfp starts empty, a first line
                ' with an empty code runs nothing.
                If data(0) <> wfp Then
                    wfp = data(0)
                    '
                    With KanaCMD
                        ' Lists distinct patient rows for this receipt number whose RE_recerve is
                        ' not '1' and whose RE_ID contains 'S', in furigana order; the code goes
                        ' through Val, so marker lines such as "sk" query RE_No 0.
                        .CommandText = "" &
                                       "SELECT DISTINCT IC_customer,CO_insu,CO_kind,HO_medical,recepts.RE_ID,IC_furigana " &
                                       "FROM considerations,insu_custs,hospitals,recepts " &
                                       "WHERE considerations.RE_ID=recepts.RE_ID AND " &
                                       "considerations.HO_telID=hospitals.HO_telID AND " &
                                       "considerations.IC_custTelID=insu_custs.IC_custTelID AND " &
                                       "RE_recerve<>'1' AND " &
                                       "recepts.RE_No=" & Val(data(0)) & " AND " &
                                       "instr(recepts.RE_ID,'S')>0 " &
                                       SQL_Date &
                                       " ORDER BY IC_furigana ASC"
                        SyahoDR = .ExecuteReader
                    End With
                    ' A code with no matching patients adds no patient rows and no group total
                    ' row, and no accumulator is called for it.
                    If SyahoDR.HasRows Then
                        Do While SyahoDR.Read
                            With insuranceCMD
                                .CommandText = "SELECT * FROM insurances WHERE IN_ID=" & SyahoDR("CO_insu")
                                InsuranceDR = .ExecuteReader
                            End With
                            ' If several insurance rows match, the last one read wins; no match
                            ' shows a blank name and rate.
                            If InsuranceDR.HasRows Then
                                Do While InsuranceDR.Read
                                    wname = StrCheck(InsuranceDR("IN_insurance"))
                                    wrate = Format(InsuranceDR("IN_rate"), "")
                                Loop
                            Else
                                wname = ""
                                wrate = ""
                            End If
                            If InsuranceDR.IsClosed = False Then InsuranceDR.Close()

                            ' The detail row and the SumG call below both read ReSum(0)–ReSum(4)
                            ' after this call, so it must come first.
                            SeikyuB.SumHokenReseSeik(yr_ssCON, SyahoDR, ReSum(0), ReSum(1), ReSum(2), ReSum(3), ReSum(4))

                            If Index = 1 Then
                                ' "#,###,###" groups thousands and prints nothing for zero, e.g.
                                ' 1234567 becomes "1,234,567" and 0 an empty cell; count and
                                ' reception are shown unformatted.
                                queryDGV.Rows.Add(SyahoDR("IC_customer"), wname, wrate, SyahoDR("HO_medical"), ReSum(0), ReSum(1), Format(ReSum(2), "#,###,###"), Format(ReSum(3), "#,###,###"), Format(ReSum(4), "#,###,###"))
                            End If

                            SeikyuB.RuisekiKeisanSeik(SumG(0), SumG(1), SumG(2), SumG(3), SumG(4), ReSum(0), ReSum(1), ReSum(2), ReSum(3), ReSum(4), 1)
                        Loop
                        ' The group total row is now the last row, which is why the styling loops
                        ' below address it through RowCount - 1.
                        queryDGV.Rows.Add("", "", "", data(1) & "　　計", SumG(0), SumG(1), Format(SumG(2), "#,###,###"), Format(SumG(3), "#,###,###"), IIf(SumG(4) > 0, Format(SumG(4), "#,###,###"), ""))
                        ' SumK and SumA must read SumG before the following call passes SumG zeros
                        ' with flag 0, the same call shape used wherever a total has just been
                        ' used; reordering these three calls changes what the subtotals receive.
                        SeikyuB.RuisekiKeisanSeik(SumK(0), SumK(1), SumK(2), SumK(3), SumK(4), SumG(0), SumG(1), SumG(2), SumG(3), SumG(4), 1)
                        SeikyuB.RuisekiKeisanSeik(SumA(0), SumA(1), SumA(2), SumA(3), SumA(4), SumG(0), SumG(1), SumG(2), SumG(3), SumG(4), 1)
                        SeikyuB.RuisekiKeisanSeik(SumG(0), SumG(1), SumG(2), SumG(3), SumG(4), 0, 0, 0, 0, 0, 0)

                        ' 公費併用行の処理
                        If InStr(data(1), "公費併用", vbBinaryCompare) > 0 Then
                            For i = 0 To 8
                                queryDGV(i, queryDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 230, 255, 180)
                                queryDGV(i, queryDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 20, 20, 150)
                                queryDGV(i, queryDGV.RowCount - 1).Style.Font = DataHyouziB.FontBold12
                                queryDGV(i, queryDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Next
                            SeikyuB.RuisekiKeisanSeik(SumK(0), SumK(1), SumK(2), SumK(3), SumK(4), 0, 0, 0, 0, 0, 0)
                        Else
                            For i = 0 To 8
                                queryDGV(i, queryDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 255, 255, 200)
                                queryDGV(i, queryDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 50, 50, 100)
                                queryDGV(i, queryDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Next
                        End If

                    End If
                    If SyahoDR.IsClosed = False Then SyahoDR.Close()
                    ' 保険者計
                    If wfp = "sk" Then
                        If SumK(1) > 0 Then
                            queryDGV.Rows.Add("", "", "", data(1) & "　小 計", SumK(0), SumK(1), Format(SumK(2), "#,###,###"), Format(SumK(3), "#,###,###"), IIf(SumK(4) > 0, Format(SumK(4), "#,###,###"), ""))
                            For i = 0 To 8
                                queryDGV(i, queryDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 230, 255, 180)
                                queryDGV(i, queryDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 20, 20, 150)
                                queryDGV(i, queryDGV.RowCount - 1).Style.Font = DataHyouziB.FontBold12
                                queryDGV(i, queryDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Next
                        End If
                        SeikyuB.RuisekiKeisanSeik(SumK(0), SumK(1), SumK(2), SumK(3), SumK(4), 0, 0, 0, 0, 0, 0)
                    End If
                    ' A "gk" line does the same with SumA and also folds SumA into SumT, so SumT
                    ' receives only totals printed at "gk" markers.
                    If wfp = "gk" Then
                        If SumA(1) > 0 Then
                            queryDGV.Rows.Add("", "", "", data(1) & "　合 計", SumA(0), SumA(1), Format(SumA(2), "#,###,###"), Format(SumA(3), "#,###,###"), IIf(SumA(4) > 0, Format(SumA(4), "#,###,###"), ""))
                            SeikyuB.RuisekiKeisanSeik(SumT(0), SumT(1), SumT(2), SumT(3), SumT(4), SumA(0), SumA(1), SumA(2), SumA(3), SumA(4), 1)
                            For i = 0 To 8
                                queryDGV(i, queryDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 200, 220, 100)
                                queryDGV(i, queryDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 0, 0, 255)
                                queryDGV(i, queryDGV.RowCount - 1).Style.Font = DataHyouziB.FontBold12
                                queryDGV(i, queryDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Next
                        End If
                        SeikyuB.RuisekiKeisanSeik(SumA(0), SumA(1), SumA(2), SumA(3), SumA(4), 0, 0, 0, 0, 0, 0)
                    End If
                    If SyahoDR IsNot Nothing Then SyahoDR.Close()
                End If
                ' Counted for every line read, including repeated codes that ran no query, so the
                ' bar tracks file lines rather than queries.
                yy = yy + 1
                progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width) * yy / TargetCount
                ' Lets the progress form repaint while the loop runs on the UI thread.
                System.Windows.Forms.Application.DoEvents()
            Loop
            FileClose(f)
        End If
        ' SumA gets the zero call before the public-expense sections add into it, so insurer
        ' figures after the last "gk" marker are not carried into the public-expense total.
        SeikyuB.RuisekiKeisanSeik(SumA(0), SumA(1), SumA(2), SumA(3), SumA(4), 0, 0, 0, 0, 0, 0)

        SQL_Hoken = "AND instr(recepts.RE_ID,'S')>0 "
        ' Each KOUHI_SEIKYU call uses kouhi_s.dat and the same 'S' filter, and the code then reads
        ' the section totals from SumK(0)–SumK(4); only the numeric arguments differ between the
        ' three sections. A row prints only when the points column is above zero, but the section
        ' is added to SumA either way.
        KOUHI_SEIKYU(yr_ssCON, "kouhi_s.dat", True, Index, SQL_Hoken, 1, 0, 0, 2, 3, 4, 5, 0, SumK(0), SumK(1), SumK(2), SumK(3), SumK(4))
        If SumK(3) > 0 Then
            queryDGV.Rows.Add("", "", "", "公費と医保の併用　　計", SumK(0), SumK(1), Format(SumK(2), "#,###,###"), Format(SumK(3), "#,###,###"), IIf(SumK(4) > 0, Format(SumK(4), "#,###,###"), ""))
            For i = 0 To 8
                queryDGV(i, queryDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 230, 255, 180)
                queryDGV(i, queryDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 20, 20, 150)
                queryDGV(i, queryDGV.RowCount - 1).Style.Font = DataHyouziB.FontBold12
                queryDGV(i, queryDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End If
        SeikyuB.RuisekiKeisanSeik(SumA(0), SumA(1), SumA(2), SumA(3), SumA(4), SumK(0), SumK(1), SumK(2), SumK(3), SumK(4), 1)
        yy = yy + 1
        ' From here the bar is set to fixed fractions; yy is still counted but no longer drives
        ' it.
        progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width) * 115 / TargetCount
        System.Windows.Forms.Application.DoEvents()
        '
        '
        SQL_Hoken = "AND instr(recepts.RE_ID,'S')>0 "
        ' Second section, labelled 公費と公費の併用, with its own argument set.
        KOUHI_SEIKYU(yr_ssCON, "kouhi_s.dat", True, Index, SQL_Hoken, 2, 2, 2, 2, 3, 4, 5, 0, SumK(0), SumK(1), SumK(2), SumK(3), SumK(4))
        If SumK(3) > 0 Then
            queryDGV.Rows.Add("", "", "", "公費と公費の併用　　計", SumK(0), SumK(1), Format(SumK(2), "#,###,###"), Format(SumK(3), "#,###,###"), IIf(SumK(4) > 0, Format(SumK(4), "#,###,###"), ""))
            For i = 0 To 8
                queryDGV(i, queryDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 230, 255, 180)
                queryDGV(i, queryDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 20, 20, 150)
                queryDGV(i, queryDGV.RowCount - 1).Style.Font = DataHyouziB.FontBold12
                queryDGV(i, queryDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End If
        SeikyuB.RuisekiKeisanSeik(SumA(0), SumA(1), SumA(2), SumA(3), SumA(4), SumK(0), SumK(1), SumK(2), SumK(3), SumK(4), 1)
        yy = yy + 1
        progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width) * 125 / TargetCount
        System.Windows.Forms.Application.DoEvents()
        '
        SQL_Hoken = "AND instr(recepts.RE_ID,'S')>0 "
        ' Third section, labelled 公費単独.
        KOUHI_SEIKYU(yr_ssCON, "kouhi_s.dat", True, Index, SQL_Hoken, 2, 0, 0, 1, 0, 0, 0, 0, SumK(0), SumK(1), SumK(2), SumK(3), SumK(4))
        If SumK(3) > 0 Then
            queryDGV.Rows.Add("", "", "", "公費単独　　計", SumK(0), SumK(1), Format(SumK(2), "#,###,###"), Format(SumK(3), "#,###,###"), IIf(SumK(4) > 0, Format(SumK(4), "#,###,###"), ""))
            For i = 0 To 8
                queryDGV(i, queryDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 230, 255, 180)
                queryDGV(i, queryDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 20, 20, 150)
                queryDGV(i, queryDGV.RowCount - 1).Style.Font = DataHyouziB.FontBold12
                queryDGV(i, queryDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End If
        SeikyuB.RuisekiKeisanSeik(SumA(0), SumA(1), SumA(2), SumA(3), SumA(4), SumK(0), SumK(1), SumK(2), SumK(3), SumK(4), 1)
        yy = yy + 1
        progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width) * 130 / TargetCount
        System.Windows.Forms.Application.DoEvents()
        '
        '
        If SumA(3) > 0 Then
            queryDGV.Rows.Add("", "", "", "公費負担　合 計", SumA(0), SumA(1), Format(SumA(2), "#,###,###"), Format(SumA(3), "#,###,###"), IIf(SumA(4) > 0, Format(SumA(4), "#,###,###"), ""))
            ' Only the count goes into SumT from the public-expense sections, matching the grand
            ' total's label: e.g. SumT(0) = 100 from insurer totals plus SumA(0) = 20 shows 120,
            ' while the other columns stay insurer-only.
            SumT(0) += SumA(0)
            For i = 0 To 8
                queryDGV(i, queryDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 200, 220, 100)
                queryDGV(i, queryDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 0, 0, 255)
                queryDGV(i, queryDGV.RowCount - 1).Style.Font = DataHyouziB.FontBold12
                queryDGV(i, queryDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End If
        '
        If SumT(3) > 0 Then
            ' The grand total prints only when its points column is above zero.
            queryDGV.Rows.Add("", "", "", "(件数以外は医保分のみ)　総 計", SumT(0), SumT(1), Format(SumT(2), "#,###,###"), Format(SumT(3), "#,###,###"), IIf(SumT(4) > 0, Format(SumT(4), "#,###,###"), ""))
            For i = 0 To 8
                queryDGV(i, queryDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 100, 255, 220)
                queryDGV(i, queryDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 100, 0, 100)
                queryDGV(i, queryDGV.RowCount - 1).Style.Font = DataHyouziB.FontBold12
                queryDGV(i, queryDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End If
        '１０万行の保険者番号異常を上のSQL_SEIKYUサブのなかに入れず、こちらで処理することにした。・・・クランケトークと違う
        With KanaCMD
            ' Receipts numbered 10000 are listed separately; the file loop stops at codes above
            ' 46, so it never queries this number. These rows appear for every Index value, keep
            ' default styling and add to no total.
            .CommandText = "" &
                            "SELECT DISTINCT IC_customer,CO_insu,CO_kind,HO_medical,recepts.RE_ID,IC_furigana " &
                            "FROM considerations,insu_custs,hospitals,recepts " &
                            "WHERE considerations.RE_ID=recepts.RE_ID AND " &
                            "considerations.HO_telID=hospitals.HO_telID AND " &
                            "considerations.IC_custTelID=insu_custs.IC_custTelID AND " &
                            "RE_recerve<>'1' AND " &
                            "recepts.RE_No=" & 10000 & " AND " &
                            "instr(recepts.RE_ID,'S')>0 " &
                            SQL_Date &
                            " ORDER BY IC_furigana ASC"
            SyahoDR = .ExecuteReader()
        End With
        If SyahoDR.HasRows Then
            ' A blank spacer and a heading row are added only when such receipts exist.
            queryDGV.Rows.Add("", "", "", "", "", "", "", "", "")
            queryDGV.Rows.Add("", "", "", "保険者番号不適合", "", "", "", "", "")
            Do While SyahoDR.Read
                With insuranceCMD
                    .CommandText = "SELECT * FROM insurances WHERE IN_ID=" & SyahoDR("CO_insu")
                    InsuranceDR = .ExecuteReader()
                End With
                If InsuranceDR.HasRows Then
                    Do While InsuranceDR.Read
                        wname = StrCheck(InsuranceDR("IN_insurance"))
                        wrate = Format(InsuranceDR("IN_rate"), "")
                    Loop
                Else
                    wname = ""
                    wrate = ""
                End If
                If InsuranceDR.IsClosed = False Then InsuranceDR.Close()

                SeikyuB.SumHokenReseSeik(yr_ssCON, SyahoDR, ReSum(0), ReSum(1), ReSum(2), ReSum(3), ReSum(4))

                queryDGV.Rows.Add(SyahoDR("IC_customer"), wname, wrate, SyahoDR("HO_medical"), ReSum(0), ReSum(1), Format(ReSum(2), "#,###,###"), Format(ReSum(3), "#,###,###"), Format(ReSum(4), "#,###,###"))
            Loop
        End If
        If SyahoDR.IsClosed = False Then SyahoDR.Close()
        '
        queryDGV.Visible = True

        ' The heading joins the two date pickers' values with the report title.
        commentT.Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & "　社保、調剤報酬請求"
        If KanaCMD IsNot Nothing Then KanaCMD.Dispose()
        If insuranceCMD IsNot Nothing Then insuranceCMD.Dispose()

        progressF.Close()
        Cursor.Current = Cursors.Default

        Exit Sub

ERR_SYORI:
        Cursor.Current = Cursors.Default
        ' FormLoad is checked because the error can come before the progress form is shown or
        ' after it has been closed.
        If FormLoad("progressF") = True Then progressF.Close()

        ' Abort releases the file, readers and commands opened so far and shows the grid with
        ' whatever rows were added; Retry runs the failing statement again; Ignore continues with
        ' the statement after it.
        Err1 = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case Err1
            Case MsgBoxResult.Abort
                If f <> 0 Then FileClose(f)
                If InsuranceDR IsNot Nothing AndAlso InsuranceDR.IsClosed = False Then InsuranceDR.Close()
                If SyahoDR IsNot Nothing AndAlso SyahoDR.IsClosed = False Then SyahoDR.Close()
                If KanaCMD IsNot Nothing Then KanaCMD.Dispose()
                If insuranceCMD IsNot Nothing Then insuranceCMD.Dispose()
                Cursor.Current = Cursors.Default
                queryDGV.Visible = True
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

End Class
