' Builds a dispensing summary per patient in queryDGV from the considerations, insu_custs and
' hospitals tables, in one of two column layouts chosen by Iflug. A single grouped query is read
' twice. The first pass counts its rows for the progress bar and the second pass fills the grid.
' For each grouped row, small parameterised sub-queries count matching kouhi1s/kouhi2s rows, or
' CO_IDs whose CO_bas_add contains given codes, and every figure is added into CO_Total for a
' closing totals row. Date and scope filters come from SdateSQL and ScopeSQL(), and any runtime
' error goes to an Abort/Retry/Ignore handler.
Imports System.Convert
Imports System.Data.OleDb

Partial Public Class QueryF
    Inherits Form

    ''' <summary>
    ''' Iflug 1 gives 16 columns ending in kouhi1s/kouhi2s counts and point sums. Iflug 2 gives 15
    ''' columns ending in counts of CO_IDs by CO_bas_add code. Isort 1 groups by patient and
    ''' hospital ordered by IC_furigana, and Isort 2 groups and orders by CO_ID as well. Any other
    ''' Iflug leaves the grid with no columns, so the first Columns(0) access raises an error into
    ''' ErrorHandler. Any other Isort leaves the main command without text, so its ExecuteReader
    ''' fails the same way. yr_decCON must already be open, because every command runs on it.
    ''' </summary>
    Private Sub DetailsCust(ByRef yr_decCON As OleDbConnection, ByVal Iflug As Integer, ByVal Isort As Integer)

        Dim Cust_sql As OleDbCommand
        Dim Cust_DR As OleDbDataReader
        Dim II, StarC, SumC As Integer
        Dim BaseFVCsql, PaFVCsql, CO_IDsql As OleDbCommand
        Dim BaseFVCdr, PaFVCdr, CO_IDdr As OleDbDataReader
        Dim ArripointC, KokuhifutanC, NofutanC As Integer
        Dim T510_1S, T510_2S, NormalC As Integer
        Dim GCOIDsql As OleDbCommand
        Dim GCOIDdr As OleDbDataReader
        Dim Kubunsql, Cleansql As OleDbCommand

        ' Index 0 of BCO_C and ACO_c holds the kouhi1s row count and K1_point sum for the current
        ' grouped row, and index 1 holds the same for kouhi2s. The meaning of each CO_Total slot
        ' depends on the layout: layout 1 uses slots 0 to 8 and layout 2 uses 0 to 10.
        Dim BCO_C(), ACO_c(), CO_Total() As Integer
        GCOIDsql = New OleDbCommand
        Cust_sql = New OleDbCommand
        BaseFVCsql = New OleDbCommand
        PaFVCsql = New OleDbCommand
        CO_IDsql = New OleDbCommand
        Kubunsql = New OleDbCommand
        Cleansql = New OleDbCommand
        ACO_c = New Integer(1) {}
        BCO_C = New Integer(1) {}
        CO_Total = New Integer(10) {}

        ' From here on, any runtime error jumps to ErrorHandler, where the user picks Abort, Retry
        ' or Ignore. This includes a failed query, a DBNull birth date reaching CDate, or a bad
        ' column index.
        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor

        With queryDGV
            .Refresh()
            .ClearSelection()
            ' Setting ColumnCount to 0 removes every column of the previous layout before the new
            ' column count is applied below.
            .ColumnCount = 0
            .RowCount = 1

            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False

            .AutoGenerateColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False

            If Iflug = 1 Then
                .ColumnCount = 16
            ElseIf Iflug = 2 Then
                .ColumnCount = 15
            End If
            ' Rows are cleared only after the new column count exists, so the grid starts empty
            ' for the rows added below.
            .RowCount = 0

            ' Widths are shares of the grid width in 120ths, converted to whole pixels on
            ' assignment. With a 1200-pixel grid, column 0 gets 1200*4/120 = 40 and column 1 gets
            ' 85. In both layouts the shares add up to 116.8 of 120.
            .Columns(0).Width = .Width * 4 / 120
            .Columns(1).Width = .Width * 8.5 / 120
            .Columns(2).Width = .Width * 10 / 120
            .Columns(3).Width = .Width * 10 / 120
            .Columns(4).Width = .Width * 2.3 / 120
            .Columns(5).Width = .Width * 11 / 120
            .Columns(6).Width = .Width * 17 / 120

            .Columns(0).HeaderText = "No"
            .Columns(1).HeaderText = "T   E   L"
            .Columns(2).HeaderText = "患　者　名"
            .Columns(3).HeaderText = "フリガナ"
            .Columns(4).HeaderText = "性別"
            .Columns(5).HeaderText = "生 年 月 日"
            .Columns(6).HeaderText = "医　療　機　関"

            .Columns(0).Name = "No"
            .Columns(1).Name = "T   E   L"
            .Columns(2).Name = "患　者　名"
            .Columns(3).Name = "フリガナ"
            .Columns(4).Name = "性別"
            .Columns(5).Name = "生 年 月 日"
            .Columns(6).Name = "医　療　機　関"

            If Iflug = 1 Then
                .Columns(7).Width = .Width * 4 / 120
                .Columns(8).Width = .Width * 7 / 120
                .Columns(9).Width = .Width * 7 / 120
                .Columns(10).Width = .Width * 7 / 120
                .Columns(11).Width = .Width * 7 / 120
                .Columns(12).Width = .Width * 4 / 120
                .Columns(13).Width = .Width * 7 / 120
                .Columns(14).Width = .Width * 4 / 120
                .Columns(15).Width = .Width * 7 / 120
                .Columns(7).HeaderText = "受付"
                .Columns(8).HeaderText = " 薬剤(点)"
                .Columns(9).HeaderText = " 点数(点)"
                .Columns(10).HeaderText = "保外(円)"
                .Columns(11).HeaderText = "負担(円)"
                .Columns(12).HeaderText = "公1受"
                .Columns(13).HeaderText = "公1点"
                .Columns(14).HeaderText = "公2受"
                .Columns(15).HeaderText = "公2点"

                ' SsumRow is a class field holding a comma-separated list of column indexes, here
                ' 7 through 15. Layout 2 sets its own list below.
                SsumRow = "7,8,9,10,11,12,13,14,15"

                .Columns(7).Name = "受付"
                .Columns(8).Name = " 薬剤(点)"
                .Columns(9).Name = " 点数(点)"
                .Columns(10).Name = "保外(円)"
                .Columns(11).Name = "負担(円)"
                .Columns(12).Name = "公1受"
                .Columns(13).Name = "公1点"
                .Columns(14).Name = "公2受"
                .Columns(15).Name = "公2点"

                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                For II = 1 To 6
                    .Columns(II).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Next
                For II = 7 To 15
                    .Columns(II).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next

                For II = 0 To 11
                    .Columns(II).SortMode = DataGridViewColumnSortMode.Automatic
                Next

            ElseIf Iflug = 2 Then

                .Columns(7).Width = .Width * 8 / 120
                .Columns(8).Width = .Width * 8 / 120
                .Columns(9).Width = .Width * 6 / 120
                .Columns(10).Width = .Width * 6 / 120
                .Columns(11).Width = .Width * 7 / 120
                .Columns(12).Width = .Width * 6 / 120
                .Columns(13).Width = .Width * 6 / 120
                .Columns(14).Width = .Width * 7 / 120

                .Columns(7).HeaderText = " 点数(点)"
                .Columns(8).HeaderText = "負担(円)"
                .Columns(9).HeaderText = "受付数"
                .Columns(10).HeaderText = "時間外加算"
                .Columns(11).HeaderText = "休日加算"
                .Columns(12).HeaderText = "深夜加算"
                .Columns(13).HeaderText = "夜間休日等"
                .Columns(14).HeaderText = "時間外差引"

                ' Layout 2 lists indexes 7, 8, 9, 11, 12 and 13, leaving 10 and 14 out of SsumRow.
                SsumRow = "7,8,9,11,12,13"

                .Columns(7).Name = " 点数(点)"
                .Columns(8).Name = "負担(円)"
                .Columns(9).Name = "受付数"
                .Columns(10).Name = "時間外加算"
                .Columns(11).Name = "休日加算"
                .Columns(12).Name = "深夜加算"
                .Columns(13).Name = "夜間休日等"
                .Columns(14).Name = "時間外差引"

                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                For II = 1 To 6
                    .Columns(II).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Next
                For II = 7 To 14
                    .Columns(II).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next

                For II = 0 To .Columns.Count - 1
                    .Columns(II).SortMode = DataGridViewColumnSortMode.Automatic
                Next
            End If

            BGridColDel = True

            ' The grid stays hidden while rows are added. It is made visible again at the end, and
            ' also on the Abort path of ErrorHandler.
            .Visible = False

        Cust_sql.Connection = yr_decCON
        BaseFVCsql.Connection = yr_decCON
        PaFVCsql.Connection = yr_decCON
        CO_IDsql.Connection = yr_decCON
        GCOIDsql.Connection = yr_decCON
        Cleansql.Connection = yr_decCON
        Kubunsql.Connection = yr_decCON

        ' SdateSQL is a bare condition, so "AND " is prefixed here. The same SQL_Date text is
        ' appended to the main query and to every sub-query below, which keeps all figures inside
        ' one date range.
        If SdateSQL = "" Then
            SQL_Date = ""
        Else
            SQL_Date = "AND " & SdateSQL
        End If

        Dim ScopeSQLstr As String
        ' ScopeSQL() is called a second time to get its value. Its text lands between GROUP BY and
        ' ORDER BY, so it must be a clause valid in that position, or nothing.
        If ScopeSQL() = "" Then
            ScopeSQLstr = ""
        Else
            ScopeSQLstr = ScopeSQL()
        End If

        ' CO_count is the number of considerations rows in each group, and Yaku_sum, Point_sum,
        ' Except_sum and Bear_sum are plain column sums. Every selected column that is not an
        ' aggregate also appears in GROUP BY, which the SQL aggregation requires.
        If Isort = 1 Then
            Cust_sql.CommandText = "SELECT DISTINCT IC_furigana,insu_custs.IC_custTelID,IC_customer,HO_medical,considerations.HO_telID,IC_distinction,IC_birthdate,COUNT(considerations.CO_ID) AS CO_count,SUM(CO_yakuzai) AS Yaku_sum,SUM(CO_point) AS Point_sum,SUM(CO_except) AS Except_sum,SUM(CO_bear) AS Bear_sum FROM considerations,insu_custs,hospitals WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.HO_telID=hospitals.HO_telID " & SQL_Date & " GROUP BY IC_furigana,insu_custs.IC_custTelID,IC_customer,HO_medical,considerations.HO_telID,IC_distinction,IC_birthdate " & ScopeSQLstr & " ORDER BY IC_furigana ASC"
        ElseIf Isort = 2 Then
            ' Adding CO_ID to the grouping splits each patient and hospital into one row per
            ' CO_ID. The sub-queries below then also match on that CO_ID.
            Cust_sql.CommandText = "SELECT DISTINCT considerations.CO_ID,IC_furigana,insu_custs.IC_custTelID,IC_customer,HO_medical,considerations.HO_telID,IC_distinction,IC_birthdate,COUNT(considerations.CO_ID) AS CO_count,SUM(CO_yakuzai) AS Yaku_sum,SUM(CO_point) AS Point_sum,SUM(CO_except) AS Except_sum,SUM(CO_bear) AS Bear_sum FROM considerations,insu_custs,hospitals WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.HO_telID=hospitals.HO_telID " & SQL_Date & " GROUP BY considerations.CO_ID,IC_furigana,insu_custs.IC_custTelID,IC_customer,HO_medical,considerations.HO_telID,IC_distinction,IC_birthdate " & ScopeSQLstr & " ORDER BY considerations.CO_ID ASC"
        End If

        If Iflug = 1 Then

            ' The same command runs twice. This first pass only counts the groups into SumC so the
            ' progress bar can show a fraction. The reader is closed before the second
            ' ExecuteReader re-runs the query to fill the grid.
            Cust_DR = Cust_sql.ExecuteReader

            If Cust_DR.HasRows Then
                Do While Cust_DR.Read
                    SumC = SumC + 1
                Loop
            End If
            If Cust_DR.IsClosed = False Then Cust_DR.Close()

            Cust_DR = Cust_sql.ExecuteReader

            If Cust_DR.HasRows Then

                progressF.Show()
                ' The indicator panel starts one base width to the left, fully outside its base
                ' panel, and slides right as rows are processed.
                progressF.indicateP.Left = 0 - progressF.baseP.Width

                Do While Cust_DR.Read

                    ' The command text is rebuilt for each grouped row because the CO_ID clause
                    ' and SQL_Date are spliced in. OleDb binds ? placeholders by position, so
                    ' parameters must be added in placeholder order: customer, hospital, then
                    ' CO_ID only when Isort is 2.
                    BaseFVCsql.CommandText = "SELECT K1_point FROM considerations,kouhi1s WHERE considerations.IC_custTelID=? AND considerations.HO_telID=? AND considerations.CO_ID=kouhi1s.CO_ID " & If(Isort = 2, "AND considerations.CO_ID=? ", "") & SQL_Date
                    BaseFVCsql.Parameters.Clear()
                    BaseFVCsql.Parameters.AddWithValue("IC_custTelID", CStr(Cust_DR("IC_custTelID")))
                    BaseFVCsql.Parameters.AddWithValue("HO_telID", CStr(Cust_DR("HO_telID")))
                    If Isort = 2 Then BaseFVCsql.Parameters.AddWithValue("CO_ID", Cust_DR("CO_ID"))
                    ' The counters are reset for each grouped row. BCO_C(0) ends as the number of
                    ' matching kouhi1s rows and ACO_c(0) as their K1_point total; for example, two
                    ' rows with K1_point 120 and 80 give 2 and 200.
                    BCO_C(0) = 0 : ACO_c(0) = 0

                    BaseFVCdr = BaseFVCsql.ExecuteReader
                    If BaseFVCdr.HasRows Then
                        Do While BaseFVCdr.Read
                            BCO_C(0) = BCO_C(0) + 1
                            ACO_c(0) = ACO_c(0) + ToInt32(ValCheck(BaseFVCdr("K1_point")))
                        Loop
                    End If
                    If BaseFVCdr.IsClosed = False Then BaseFVCdr.Close()

                    PaFVCsql.CommandText = "SELECT K2_point FROM considerations,kouhi2s WHERE considerations.IC_custTelID=? AND considerations.HO_telID=? AND considerations.CO_ID=kouhi2s.CO_ID " & If(Isort = 2, "AND considerations.CO_ID=? ", "") & SQL_Date
                    PaFVCsql.Parameters.Clear()
                    PaFVCsql.Parameters.AddWithValue("IC_custTelID", CStr(Cust_DR("IC_custTelID")))
                    PaFVCsql.Parameters.AddWithValue("HO_telID", CStr(Cust_DR("HO_telID")))
                    If Isort = 2 Then PaFVCsql.Parameters.AddWithValue("CO_ID", Cust_DR("CO_ID"))
                    BCO_C(1) = 0 : ACO_c(1) = 0
                    PaFVCdr = PaFVCsql.ExecuteReader
                    If PaFVCdr.HasRows Then
                        Do While PaFVCdr.Read
                            BCO_C(1) = BCO_C(1) + 1
                            ACO_c(1) = ACO_c(1) + ToInt32(ValCheck(PaFVCdr("K2_point")))
                        Loop
                    End If
                    If PaFVCdr.IsClosed = False Then PaFVCdr.Close()

                    ' The presence of kouhi1s rows decides all four trailing columns. When there
                    ' are none, the kouhi2s count and sum are also shown blank, although they
                    ' still go into CO_Total(7) and CO_Total(8).
                    If BCO_C(0) > 0 Then

                        .Rows.Add(({StarC + 1, ConvTelInsu(CStr(Cust_DR("IC_custTelID"))), Cust_DR("IC_customer"), Cust_DR("IC_furigana"), ConvSeibetuMG(False, CStr(Cust_DR("IC_distinction"))), Format(CDate(Cust_DR("IC_birthdate")), "yyyy年MM月dd日"), Cust_DR("HO_medical"), Cust_DR("CO_count"), Cust_DR("Yaku_sum"), Cust_DR("Point_sum"), Cust_DR("Except_sum"), Cust_DR("Bear_sum"), Format((BCO_C(0)), ""), Format((ACO_c(0)), ""), Format((BCO_C(1)), ""), Format((ACO_c(1)), "")}))

                    Else

                        .Rows.Add(({StarC + 1, ConvTelInsu(CStr(Cust_DR("IC_custTelID"))), Cust_DR("IC_customer"), Cust_DR("IC_furigana"), ConvSeibetuMG(False, CStr(Cust_DR("IC_distinction"))), Format(CDate(Cust_DR("IC_birthdate")), "yyyy年MM月dd日"), Cust_DR("HO_medical"), Cust_DR("CO_count"), Cust_DR("Yaku_sum"), Cust_DR("Point_sum"), Cust_DR("Except_sum"), Cust_DR("Bear_sum"), "", "", "", ""}))

                    End If

                    ' Totals are accumulated for each grouped row. Each reader value passes
                    ' through ValCheck and ToInt32, so it must convert to a 32-bit integer or the
                    ' error handler runs.
                    CO_Total(0) = CO_Total(0) + ToInt32(ValCheck(Cust_DR("CO_count")))
                    CO_Total(1) = CO_Total(1) + ToInt32(ValCheck(Cust_DR("Yaku_sum")))
                    CO_Total(2) = CO_Total(2) + ToInt32(ValCheck(Cust_DR("Point_sum")))
                    CO_Total(3) = CO_Total(3) + ToInt32(ValCheck(Cust_DR("Except_sum")))
                    CO_Total(4) = CO_Total(4) + ToInt32(ValCheck(Cust_DR("Bear_sum")))
                    CO_Total(5) = CO_Total(5) + BCO_C(0)
                    CO_Total(6) = CO_Total(6) + ACO_c(0)
                    CO_Total(7) = CO_Total(7) + BCO_C(1)
                    CO_Total(8) = CO_Total(8) + ACO_c(1)

                    StarC = StarC + 1

                    ' The indicator shows StarC out of SumC. With a 200-pixel base and SumC 4,
                    ' Left after the first row is -200 + 200*1/4 = -150, reaching 0 at the last
                    ' row. DoEvents lets the form repaint between rows, and this division is
                    ' reached only inside the HasRows branch, where SumC is at least 1.
                    progressF.indicateP.Left = CInt(0 - progressF.baseP.Width + (progressF.baseP.Width * StarC) / SumC)
                    Application.DoEvents()

                    ' When NoPrivate is True, the loop stops after the tenth row with a message,
                    ' and the totals row that follows covers only those ten rows.
                    If NoPrivate = True Then
                        If StarC > 9 Then
                            MsgBox("デモ版のため、表示は１０行までです。")
                            Exit Do
                        End If
                    End If

                Loop

            End If
            If Cust_DR.IsClosed = False Then Cust_DR.Close()

            ' The totals row is always appended, even when no group matched. "#,###,###" inserts
            ' group separators, so 1234567 shows as 1,234,567, and count columns 12 to 15 stay
            ' blank when their total is 0.
            .Rows.Add({"", "", "", "", "", "", "   合    計", CO_Total(0), Format(CO_Total(1), "#,###,###"), Format(CO_Total(2), "#,###,###"), Format(CO_Total(3), "#,###,###"), Format(CO_Total(4), "#,###,###"), IIf((CO_Total(5) > 0), CO_Total(5), ""), IIf((CO_Total(6) > 0), Format(CO_Total(6), "#,###,###"), ""), IIf((CO_Total(7) > 0), CO_Total(7), ""), IIf((CO_Total(8) > 0), Format(CO_Total(8), "#,###,###"), "")})

        ElseIf Iflug = 2 Then

            ' Layout 2 uses the same two-pass read: first count the groups into SumC, then re-run
            ' the query to fill the grid.
            Cust_DR = Cust_sql.ExecuteReader

            If Cust_DR.HasRows Then
                Do While Cust_DR.Read
                    SumC = SumC + 1
                Loop
            End If
            If Cust_DR.IsClosed = False Then Cust_DR.Close()

            Cust_DR = Cust_sql.ExecuteReader

            If Cust_DR.HasRows Then

                progressF.Show()
                progressF.indicateP.Left = 0 - progressF.baseP.Width

                Do While Cust_DR.Read

                    ' ArripointC counts the distinct CO_IDs of this group that have at least one
                    ' cons_regis row. The four queries after it count CO_IDs by CO_bas_add
                    ' content, without the cons_regis join.
                    CO_IDsql.CommandText = "SELECT DISTINCT considerations.CO_ID FROM considerations,cons_regis WHERE considerations.IC_custTelID=? AND considerations.HO_telID=? AND considerations.CO_ID=cons_regis.CO_ID " & If(Isort = 2, "AND considerations.CO_ID=? ", "") & SQL_Date & " GROUP BY considerations.CO_ID"
                    CO_IDsql.Parameters.Clear()
                    CO_IDsql.Parameters.AddWithValue("IC_custTelID", CStr(Cust_DR("IC_custTelID")))
                    CO_IDsql.Parameters.AddWithValue("HO_telID", CStr(Cust_DR("HO_telID")))
                    If Isort = 2 Then CO_IDsql.Parameters.AddWithValue("CO_ID", Cust_DR("CO_ID"))
                    ArripointC = 0

                    CO_IDdr = CO_IDsql.ExecuteReader
                    If CO_IDdr.HasRows Then
                        Do While CO_IDdr.Read
                            ArripointC = ArripointC + 1
                        Loop
                    End If
                    If CO_IDdr.IsClosed = False Then CO_IDdr.Close()

                    ' INSTR(...)>0 matches a code anywhere in CO_bas_add, and this query accepts
                    ' either of two codes, so a CO_ID containing both counts once toward NofutanC.
                    ' GCOIDsql is reused by the next three queries, so its text and parameters are
                    ' replaced each time and each reader is closed before the command runs again.
                    GCOIDsql.CommandText = "SELECT DISTINCT CO_ID FROM considerations WHERE IC_custTelID=? AND HO_telID=? AND (INSTR(CO_bas_add,'450000470')>0 OR INSTR(CO_bas_add,'450000770')>0) " & If(Isort = 2, "AND CO_ID=? ", "") & SQL_Date & " GROUP BY CO_ID"
                    GCOIDsql.Parameters.Clear()
                    GCOIDsql.Parameters.AddWithValue("IC_custTelID", CStr(Cust_DR("IC_custTelID")))
                    GCOIDsql.Parameters.AddWithValue("HO_telID", CStr(Cust_DR("HO_telID")))
                    If Isort = 2 Then GCOIDsql.Parameters.AddWithValue("CO_ID", Cust_DR("CO_ID"))
                    NofutanC = 0

                    GCOIDdr = GCOIDsql.ExecuteReader
                    If GCOIDdr.HasRows Then
                        Do While GCOIDdr.Read
                            NofutanC = NofutanC + 1
                        Loop
                    End If
                    If GCOIDdr.IsClosed = False Then GCOIDdr.Close()

                    ' Same pattern for a single code, counted into KokuhifutanC. The next two
                    ' queries fill T510_1S and T510_2S the same way.
                    GCOIDsql.CommandText = "SELECT DISTINCT CO_ID FROM considerations WHERE IC_custTelID=? AND HO_telID=? AND INSTR(CO_bas_add,'450000570')>0 " & If(Isort = 2, "AND CO_ID=? ", "") & SQL_Date & " GROUP BY CO_ID"
                    GCOIDsql.Parameters.Clear()
                    GCOIDsql.Parameters.AddWithValue("IC_custTelID", CStr(Cust_DR("IC_custTelID")))
                    GCOIDsql.Parameters.AddWithValue("HO_telID", CStr(Cust_DR("HO_telID")))
                    If Isort = 2 Then GCOIDsql.Parameters.AddWithValue("CO_ID", Cust_DR("CO_ID"))
                    KokuhifutanC = 0

                    GCOIDdr = GCOIDsql.ExecuteReader
                    If GCOIDdr.HasRows Then
                        Do While GCOIDdr.Read
                            KokuhifutanC = KokuhifutanC + 1
                        Loop
                    End If
                    If GCOIDdr.IsClosed = False Then GCOIDdr.Close()

                    GCOIDsql.CommandText = "SELECT DISTINCT CO_ID FROM considerations WHERE IC_custTelID=? AND HO_telID=? AND INSTR(CO_bas_add,'450000670')>0 " & If(Isort = 2, "AND CO_ID=? ", "") & SQL_Date & " GROUP BY CO_ID"
                    GCOIDsql.Parameters.Clear()
                    GCOIDsql.Parameters.AddWithValue("IC_custTelID", CStr(Cust_DR("IC_custTelID")))
                    GCOIDsql.Parameters.AddWithValue("HO_telID", CStr(Cust_DR("HO_telID")))
                    If Isort = 2 Then GCOIDsql.Parameters.AddWithValue("CO_ID", Cust_DR("CO_ID"))
                    T510_1S = 0

                    GCOIDdr = GCOIDsql.ExecuteReader
                    If GCOIDdr.HasRows Then
                        Do While GCOIDdr.Read
                            T510_1S = T510_1S + 1
                        Loop
                    End If
                    If GCOIDdr.IsClosed = False Then GCOIDdr.Close()

                    GCOIDsql.CommandText = "SELECT DISTINCT CO_ID FROM considerations WHERE IC_custTelID=? AND HO_telID=? AND INSTR(CO_bas_add,'450000870')>0 " & If(Isort = 2, "AND CO_ID=? ", "") & SQL_Date & " GROUP BY CO_ID"
                    GCOIDsql.Parameters.Clear()
                    GCOIDsql.Parameters.AddWithValue("IC_custTelID", CStr(Cust_DR("IC_custTelID")))
                    GCOIDsql.Parameters.AddWithValue("HO_telID", CStr(Cust_DR("HO_telID")))
                    If Isort = 2 Then GCOIDsql.Parameters.AddWithValue("CO_ID", Cust_DR("CO_ID"))
                    T510_2S = 0

                    GCOIDdr = GCOIDsql.ExecuteReader
                    If GCOIDdr.HasRows Then
                        Do While GCOIDdr.Read
                            T510_2S = T510_2S + 1
                        Loop
                    End If
                    If GCOIDdr.IsClosed = False Then GCOIDdr.Close()

                    ' NormalC is what remains after subtracting the four code counts: 5 CO_IDs
                    ' with 1, 1, 0 and 1 flagged give 5-1-1-0-1 = 2. A CO_ID matching codes from
                    ' more than one query is subtracted more than once. Flagged CO_IDs are also
                    ' not limited to those with cons_regis rows, so the result is not bounded
                    ' below by zero.
                    NormalC = ArripointC - NofutanC - KokuhifutanC - T510_1S - T510_2S

                    ' A grid row is added only when the group has CO_IDs linked to cons_regis. The
                    ' totals below and the StarC numbering advance for every group either way.
                    If ArripointC > 0 Then

                        .Rows.Add(({StarC + 1, ConvTelInsu(CStr(Cust_DR("IC_custTelID"))), Cust_DR("IC_customer"), Cust_DR("IC_furigana"), ConvSeibetuMG(False, CStr(Cust_DR("IC_distinction"))), Format(CDate(Cust_DR("IC_birthdate")), "yyyy年MM月dd日"), Cust_DR("HO_medical"), Cust_DR("Point_sum"), Cust_DR("Bear_sum"), ArripointC, NofutanC, KokuhifutanC, T510_1S, T510_2S, NormalC}))

                    End If

                    ' Slots 0 to 4 hold the same reader sums as layout 1. Slots 5 to 10 hold the
                    ' layout-2 counts in the order of grid columns 9 to 14.
                    CO_Total(0) = CO_Total(0) + ToInt32(ValCheck(Cust_DR("CO_count")))
                    CO_Total(1) = CO_Total(1) + ToInt32(ValCheck(Cust_DR("Yaku_sum")))
                    CO_Total(2) = CO_Total(2) + ToInt32(ValCheck(Cust_DR("Point_sum")))
                    CO_Total(3) = CO_Total(3) + ToInt32(ValCheck(Cust_DR("Except_sum")))
                    CO_Total(4) = CO_Total(4) + ToInt32(ValCheck(Cust_DR("Bear_sum")))
                    CO_Total(5) = CO_Total(5) + ArripointC
                    CO_Total(6) = CO_Total(6) + NofutanC
                    CO_Total(7) = CO_Total(7) + KokuhifutanC
                    CO_Total(8) = CO_Total(8) + T510_1S
                    CO_Total(9) = CO_Total(9) + T510_2S
                    CO_Total(10) = CO_Total(10) + NormalC

                    StarC = StarC + 1

                    progressF.indicateP.Left = CInt(0 - progressF.baseP.Width + (progressF.baseP.Width * StarC) / SumC)
                    Application.DoEvents()

                    If NoPrivate = True Then
                        If StarC > 9 Then
                            MsgBox("デモ版のため、表示は１０行までです。")
                            Exit Do
                        End If
                    End If

                Loop

            End If
            If Cust_DR.IsClosed = False Then Cust_DR.Close()

            ' The totals row places CO_Total(2) and CO_Total(4) under the points and burden
            ' columns, then slots 5 to 10 under the count columns.
            .Rows.Add({"", "", "", "", "", "", "   合    計", Format(CO_Total(2), "#,###,###"), Format(CO_Total(4), "#,###,###"), Format(CO_Total(5), "#,###,###"), Format(CO_Total(6), "#,###,###"), Format(CO_Total(7), "#,###,###"), Format(CO_Total(8), "#,###,###"), Format(CO_Total(9), "#,###,###"), Format(CO_Total(10), "#,###,###"), ""})

        End If

        ' IflexRow becomes the index of the last row, which is the totals row just added.
        IflexRow = .RowCount - 1

        ' On the normal path the commands are disposed here. Each reader was already closed right
        ' after use above.
        If Cust_sql IsNot Nothing Then Cust_sql.Dispose()
        If BaseFVCsql IsNot Nothing Then BaseFVCsql.Dispose()
        If PaFVCsql IsNot Nothing Then PaFVCsql.Dispose()
        If CO_IDsql IsNot Nothing Then CO_IDsql.Dispose()
        If GCOIDsql IsNot Nothing Then GCOIDsql.Dispose()
        If Cleansql IsNot Nothing Then Cleansql.Dispose()
        If Kubunsql IsNot Nothing Then Kubunsql.Dispose()

            .Visible = True
        End With

        ' The caption joins the values of quDateFrontDTP and quDateBackDTP around "～" ahead of the
        ' title text.
        commentT.Text = Format(quDateFrontDTP.Value, "") & "～" & Format(quDateBackDTP.Value, "") & "　患者に関する調剤集計表"

        progressF.Close()

        Cursor.Current = Cursors.Default

        Exit Sub
' Shared error path. The cursor is reset, the progress form is closed only if FormLoad reports it
' open, and the error number and message are offered with Abort, Retry and Ignore.
ErrorHandler:
        Cursor.Current = Cursors.Default
        If FormLoad("progressF") = True Then
            progressF.Close()
        End If

        ' The dialog result passes through CShort into an Integer and is compared with vbAbort,
        ' vbRetry and vbIgnore.
        Dim errRC As Integer = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        Select Case errRC
            Case vbAbort
                ' Abort closes every reader still open, disposes all commands, shows the grid
                ' again and leaves. Rows already added remain in the grid.
                Cursor.Current = Cursors.Default
                If Cust_DR IsNot Nothing AndAlso Cust_DR.IsClosed = False Then Cust_DR.Close()
                If BaseFVCdr IsNot Nothing AndAlso BaseFVCdr.IsClosed = False Then BaseFVCdr.Close()
                If PaFVCdr IsNot Nothing AndAlso PaFVCdr.IsClosed = False Then PaFVCdr.Close()
                If CO_IDdr IsNot Nothing AndAlso CO_IDdr.IsClosed = False Then CO_IDdr.Close()
                If GCOIDdr IsNot Nothing AndAlso GCOIDdr.IsClosed = False Then GCOIDdr.Close()
                If Cust_sql IsNot Nothing Then Cust_sql.Dispose()
                If BaseFVCsql IsNot Nothing Then BaseFVCsql.Dispose()
                If PaFVCsql IsNot Nothing Then PaFVCsql.Dispose()
                If CO_IDsql IsNot Nothing Then CO_IDsql.Dispose()
                If GCOIDsql IsNot Nothing Then GCOIDsql.Dispose()
                If Cleansql IsNot Nothing Then Cleansql.Dispose()
                If Kubunsql IsNot Nothing Then Kubunsql.Dispose()
                queryDGV.Visible = True
                Exit Sub
            ' Retry re-runs the statement that failed, so an error that persists brings the dialog
            ' back each time.
            Case vbRetry
                Resume
            ' Ignore continues with the statement after the failing one, using whatever values
            ' were set before the failure.
            Case vbIgnore
                Resume Next
        End Select
    End Sub
End Class
