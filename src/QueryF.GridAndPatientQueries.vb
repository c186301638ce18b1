' Builds the query results shown in queryDGV: a crosstab of drug totals per date for one patient,
' a patient's dispensing list with burden or point totals, and a list of patients for a chosen
' doctor or hospital. Each of the four query methods first checks that the selected name text is
' not blank, runs OleDb commands on the connection passed in, rebuilds the grid's columns and rows
' from scratch while it is hidden, fills it, and writes a caption into commentT. The two
' dispensing lists run their query twice, once to count rows for sizing the grid and once to fill
' it. The crosstab path calls SQL_GRID_SHOW and then QUERY_GRIDSHOW, which reads the shared Sdata
' array and moves a bar on progressF as it works.
Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    '```````````````````````````````````
    '*********************************
    '! 「DataGridView」にクエリ表示
    '*********************************
    '```````````````````````````````````
    Public Sub QUERY_GRIDSHOW(ByRef dr_dcCON As OleDb.OleDbConnection, ByVal Ihead_width As Integer, ByVal Icell_width As Integer)
        ' If a statement fails, it is skipped and execution goes on, so the grid is still made
        ' visible and progressF is still closed at the end even when a cell assignment fails.
        On Error Resume Next

        progressF.Show()
        ' Moves the indicator panel one full bar width to the left, so it starts hidden and slides
        ' right as CelNum grows.
        progressF.indicateP.Left = -progressF.baseP.Width

        Dim intcont, lengx, lengy, inti, temp As Integer
        Dim kensu As Integer
        Dim CelNum As Integer

        With queryDGV
            ' Sdata is read as a 2-D array whose index 0 in each dimension holds labels. Sdata(i,
            ' 0) for i ≥ 1 are column labels, Sdata(0, j) for j ≥ 1 are row labels, and Sdata(i,
            ' j) are the values, so lengx and lengy are the counts of data columns and data rows.
            lengx = UBound(Sdata, 1)
            lengy = UBound(Sdata, 2)
            ' Progress denominator: one step for each data row, one for each row total and one for
            ' each column total, plus the grid's row count before it is reset. For example, lengx
            ' 3, lengy 4 and a previous RowCount of 1 give 1+4+4+3 = 12.
            kensu = .RowCount + lengy + lengy + lengx

            .Refresh()
            .ClearSelection()              '選択解除

            '=== データグリッドビュー初期化 ===
            .ColumnCount = 0
            .RowCount = 1
            .EnableHeadersVisualStyles = False  'セルスタイルが適用されるようにする
            .ColumnHeadersVisible = True   '列見出し(タイトル)表示
            .RowHeadersVisible = True   '行見出し表示

            .AutoGenerateColumns = False   '手動設定
            .AllowUserToResizeColumns = False '幅調節の禁止
            .AllowUserToResizeRows = False '高さ調節の禁止
            .AllowUserToAddRows = False    'ユーザー行追加の禁止
            .AllowUserToDeleteRows = False '行削除の禁止
            .AllowUserToOrderColumns = False 'ユーザー列移動の禁止
            ' The grid stays hidden while cells are written so it does not repaint for each cell.
            ' It is shown again once the totals are in.
            .Visible = False

            ' One extra column and one extra row hold the 合計 totals, so lengx 3 and lengy 4 give a
            ' grid of 4 columns by 5 rows.
            .ColumnCount = lengx + 1
            .RowCount = lengy + 1

            .ColumnHeadersHeight = 25      '列の高さを設定
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing '高さ調節の禁止

            '列見出し初期化
            .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(255, 255, 0)
            .ColumnHeadersDefaultCellStyle.Font = DataHyouziB.Font12
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            '列幅等設定
            .RowHeadersWidth = CInt(.Width * Ihead_width / 100)
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing '幅調節の禁止
            .RowHeadersDefaultCellStyle.BackColor = Color.FromArgb(255, 255, 0)
            .RowHeadersDefaultCellStyle.Font = DataHyouziB.Font11
            .RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            For intcont = 0 To lengx
                .Columns(intcont).Width = CInt(.Width * Icell_width / 100)
                .Columns(intcont).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next

            '項目名設定
            For intcont = 1 To lengx
                ' The label at Sdata index i goes to grid column i-1, because the grid has no
                ' label column of its own. The row labels go into the row headers instead.
                .Columns(intcont - 1).HeaderText = InsuB.ConvDrugInsu(dr_dcCON, Usefle.StrCheck(Sdata(intcont, 0)), 1, False)
            Next
            .Columns(lengx).HeaderText = "合計"

            For intcont = 1 To lengy
                .Rows(intcont - 1).HeaderCell.Value = InsuB.ConvDrugInsu(dr_dcCON, Usefle.StrCheck(Sdata(0, intcont)), 1, False)
            Next
            .Rows(lengy).HeaderCell.Value = "合計"

            For intcont = 0 To .ColumnCount - 1
                .Columns(intcont).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            '項目名の横と合計の真横にデータ表示.....
            BGridColDel = False
            ' Values are shifted by one in both directions: Sdata(inti+1, intcont+1) lands in cell
            ' (inti, intcont), because index 0 of Sdata holds labels.
            For intcont = 0 To lengy - 1
                For inti = 0 To lengx - 1
                    queryDGV(inti, intcont).Value = Sdata(inti + 1, intcont + 1)
                Next
                CelNum += 1
                ' Moves the indicator right by its share of kensu. With width 200, kensu 12 and
                ' CelNum 3 it sits at -200 + 50 = -150. DoEvents lets progressF repaint during the
                ' loop.
                progressF.indicateP.Left = CInt(-progressF.baseP.Width + (progressF.baseP.Width * CelNum) / kensu) : Application.DoEvents()
            Next

            For intcont = 1 To lengy
                temp = 0
                For inti = 1 To lengx
                    ' Val turns empty or non-numeric text into 0, so such cells add nothing. CInt
                    ' rounds each value before it is added.
                    temp += CInt(Val(Sdata(inti, intcont)))
                Next
                ' The row total goes in the last column (index lengx), beside that row's values.
                queryDGV(lengx, intcont - 1).Value = Usefle.NumLen(CStr(temp), 12)
                CelNum += 1
                progressF.indicateP.Left = CInt(-progressF.baseP.Width + (progressF.baseP.Width * CelNum) / kensu) : Application.DoEvents()

            Next
            For inti = 1 To lengx
                temp = 0
                For intcont = 1 To lengy
                    temp += CInt(Val(Sdata(inti, intcont)))
                Next
                ' The column total goes in the last row (index lengy), under that column.
                queryDGV(inti - 1, lengy).Value = Usefle.NumLen(CStr(temp), 12)
                CelNum += 1
                progressF.indicateP.Left = CInt(-progressF.baseP.Width + (progressF.baseP.Width * CelNum) / kensu) : Application.DoEvents()
            Next
            .Visible = True
        End With
        progressF.Close()

    End Sub
    'QUERY_GRIDSHOW()
    '```````````````````````````````````
    '*********************************
    '!「薬歴」の為の照会
    '*********************************
    '```````````````````````````````````
    Private Sub Cust_Yakureki(ByRef yr_cyCON As OleDb.OleDbConnection, ByRef dr_cyCON As OleDb.OleDbConnection)
        Dim cust_telid As String = ""
        Dim ACd_yakureki As OleDb.OleDbCommand = New OleDb.OleDbCommand

        ' Any runtime error jumps to ErrorHandler, which closes progressF if it is open, restores
        ' the cursor and shows a message.
        On Error GoTo ErrorHandler
        If Trim(quCustCO0.Text) = "" Then
            MsgBox("患者名が選択されていません。")
            Exit Sub
        Else
            ACd_yakureki.Connection = yr_cyCON
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The first step turns the selected patient name into its IC_custTelID key, which the
            ' crosstab query filters on.
            ACd_yakureki.CommandText = "SELECT IC_custTelID FROM insu_custs WHERE IC_customer=?"
            ACd_yakureki.Parameters.AddWithValue("?", Trim(quCustCO0.Text))

            Dim AdRe_yakureki As OleDb.OleDbDataReader
            AdRe_yakureki = ACd_yakureki.ExecuteReader()

            If AdRe_yakureki.HasRows Then
                ' If several rows match the name, the last one read wins.
                While AdRe_yakureki.Read
                    cust_telid = CStr(AdRe_yakureki("IC_custTelID"))
                End While
            Else
                System.Windows.Forms.Cursor.Current = Cursors.Default
                MsgBox(InsuB.AcquNameInsu(quCustCO0.Text) & "様のレコードが見つかりません。")
                AdRe_yakureki.Close()
                ACd_yakureki.Dispose()
                Exit Sub
            End If
            ' The reader is closed before the same command is reused for the crosstab, because an
            ' OleDb connection allows only one open reader at a time.
            If AdRe_yakureki.IsClosed = False Then
                AdRe_yakureki.Close()
            End If


            commentT.Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & "の、" & InsuB.AcquNameInsu(quCustCO0.Text) & "様の薬歴"
            ' Stores the picked date range in the shared Dstart and Dend fields before the grid is
            ' built.
            Dstart = quDateFrontDTP.Value
            Dend = quDateBackDTP.Value

            ACd_yakureki.Parameters.Clear()
            ' This is an Access crosstab query. It returns one row per D_ID and one column per
            ' consultation date (CO_consdate), and each cell is the sum of CR_duringday. SdateSQL
            ' is added as a further WHERE condition after AND.
            ACd_yakureki.CommandText =
                "TRANSFORM SUM(CR_duringday) AS considerations " _
                & "SELECT D_ID FROM drug_regis INNER JOIN (cons_regis INNER JOIN considerations ON considerations.CO_ID=cons_regis.CO_ID) ON drug_regis.CR_ID=cons_regis.CR_ID" _
                & " WHERE IC_custTelID='" & cust_telid & "' AND " & SdateSQL & " GROUP BY D_ID ORDER BY D_ID PIVOT CO_consdate"

            ' CShort raises a type-mismatch error (13) when the month text is not numeric. The
            ' handler reports that error as an unrecognised date.
            SQL_GRID_SHOW(ACd_yakureki, CShort(date_monthCO.Text))

            ' Draws the result with the row headers at 15% and each value column at 7% of the grid
            ' width.
            Call QUERY_GRIDSHOW(dr_cyCON, 15, 7)

            System.Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If
ErrorHandler:
        If Usefle.FormLoad("progressF") Then
            progressF.Close()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Error 13 is the VB type-mismatch error, raised by the date or number conversions of the
        ' picker and combo values.
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
        Else
            MsgBox(ErrorToString())
        End If

    End Sub
    'Cust_Yakureki()
    '```````````````````````````````````
    '*********************************
    '「利用明細表」の為の照会
    '*********************************
    '```````````````````````````````````
    Private Sub Cust_Riyou(ByRef yr_crCON As OleDb.OleDbConnection)
        If Trim(quCustCO0.Text) = "" Then
            MsgBox("患者名が選択されていません。")
            Exit Sub
        Else
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Dim intcont, intcont2, SumPoint As Integer
            Dim ACd_riyou As OleDb.OleDbCommand = New OleDb.OleDbCommand

            ACd_riyou.Connection = yr_crCON
            ' SdateSQL comes before the patient condition, so it gets a trailing AND only when it
            ' is not empty.
            If SdateSQL = "" Then
                SQL_Date = ""
            Else
                SQL_Date = SdateSQL & " AND "
            End If

            ACd_riyou.CommandText =
                "SELECT CO_consdate,HO_medical,CO_bear" &
                " FROM hospitals INNER JOIN considerations ON considerations.HO_telID=hospitals.HO_telID" &
                " WHERE " & SQL_Date & "IC_custTelID=(SELECT IC_custTelID FROM insu_custs WHERE IC_customer=?)" &
                " ORDER BY CO_consdate"
            ACd_riyou.Parameters.AddWithValue("?", Trim(quCustCO0.Text))

            Dim ADre_riyou As OleDb.OleDbDataReader = ACd_riyou.ExecuteReader()
            ' This first pass only counts rows to size the grid. The same command is run again
            ' below to fill it.
            If ADre_riyou.HasRows Then
                While ADre_riyou.Read
                    intcont2 += 1
                End While
            Else
                MsgBox(InsuB.AcquNameInsu(Trim(quCustCO0.Text)) & "様の調剤が見つかりません。")
            End If
            If ADre_riyou.IsClosed = False Then
                ADre_riyou.Close()
            End If

            With queryDGV
                .Refresh()
                .ClearSelection()              '選択解除

                .ColumnCount = 0
                .RowCount = 1
                .EnableHeadersVisualStyles = False  'セルスタイルが適用されるようにする
                .ColumnHeadersVisible = True   '列見出し(タイトル)表示
                .RowHeadersVisible = False   '行見出し表示

                .AutoGenerateColumns = False   '手動設定
                .AllowUserToResizeColumns = False '幅調節の禁止
                .AllowUserToResizeRows = False '高さ調節の禁止
                .AllowUserToAddRows = False    'ユーザー行追加の禁止
                .AllowUserToDeleteRows = False '行削除の禁止
                .AllowUserToOrderColumns = False 'ユーザー列移動の禁止
                .Visible = False

                .ColumnCount = 3
                ' Setting RowCount to 0 first drops the old rows, and the one extra row holds the
                ' total. With 5 records the grid gets 6 rows.
                .RowCount = 0
                .RowCount = intcont2 + 1

                ' Column widths are fixed shares of the grid width: 15%, 35% and 15% for the date,
                ' the institution and the burden.
                .Columns(0).Width = CInt(.Width * 15 / 100)
                .Columns(1).Width = CInt(.Width * 35 / 100)
                .Columns(2).Width = CInt(.Width * 15 / 100)
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .ColumnHeadersHeight = 25      '列の高さを設定
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing '高さ調節の禁止
                .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(255, 255, 0)
                .ColumnHeadersDefaultCellStyle.Font = DataHyouziB.Font12
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns(0).HeaderText = "調剤日"
                .Columns(1).HeaderText = "医療機関名"
                .Columns(2).HeaderText = "負担金"

                For intcont = 0 To .ColumnCount - 1
                    .Columns(intcont).SortMode = DataGridViewColumnSortMode.NotSortable
                Next

                BGridColDel = False
                intcont = 0

                ' The same command is run a second time, now to fill the rows counted above.
                ADre_riyou = ACd_riyou.ExecuteReader()
                If ADre_riyou.HasRows Then
                    While ADre_riyou.Read
                        queryDGV(0, intcont).Value = Format(CDate(Usefle.StrCheck(ADre_riyou("CO_consdate"))), "MM月dd日")
                        queryDGV(1, intcont).Value = Usefle.StrCheck(ADre_riyou("HO_medical"))
                        queryDGV(2, intcont).Value = Usefle.ValCheck(ADre_riyou("CO_bear"))

                        ' The sum is taken from the cell just written, so it adds the value that
                        ' ValCheck produced for CO_bear.
                        SumPoint = CInt(SumPoint + Val(queryDGV(2, intcont).Value))

                        '次の行へ
                        intcont += 1
                        ' In the demo build (NoPrivate) the loop stops once intcont passes 10,
                        ' which is after the eleventh row has been written. The rows below it stay
                        ' blank.
                        If NoPrivate And intcont > 10 Then
                            MsgBox("デモ版のため、表示は１０行までです。")
                            Exit While
                        End If
                    End While
                End If
                If ADre_riyou.IsClosed = False Then
                    ADre_riyou.Close()
                End If
                ' The total always goes into the last row. With no records the grid has a single
                ' row, which then shows 合計 and 0.
                queryDGV(1, .RowCount - 1).Value = "合計"
                queryDGV(2, queryDGV.RowCount - 1).Value = CStr(SumPoint)
                .Visible = True
            End With
            If ACd_riyou IsNot Nothing Then ACd_riyou.Dispose()


            commentT.Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & "の、" & InsuB.AcquNameInsu(Trim(quCustCO0.Text)) & "様の利用明細表"
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If
    End Sub
    'Cust_Riyou()
    '```````````````````````````````````
    '*********************************
    '「１年間の利用明細表」の為の照会
    '*********************************
    '```````````````````````````````````
    Private Sub Cust_RiyouYear(ByRef yr_cryCON As OleDb.OleDbConnection)
        If Trim(quCustCO0.Text) = "" Then
            MsgBox("患者名が選択されていません。")
        Else
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Dim intcont, NomCnt, HspNomCnt, SumPoint As Integer
            Dim ACd_ryCust As OleDb.OleDbCommand = New OleDb.OleDbCommand

            ' This caption is set here and then replaced at the end by the date-range caption.
            commentT.Text = InsuB.AcquNameInsu(Trim(quCustCO0.Text)) & "様の１年間の御利用明細書"

            ACd_ryCust.Connection = yr_cryCON

            ACd_ryCust.CommandText =
                "SELECT CO_consdate,HO_medical,CO_point" &
                " FROM hospitals INNER JOIN considerations ON considerations.HO_telID=hospitals.HO_telID" &
                " WHERE DatePart(""yyyy"", CO_consdate) = ? AND  IC_custTelID=(SELECT IC_custTelID FROM insu_custs WHERE IC_customer=?)" &
                " ORDER BY CO_consdate"
            ' OleDb parameters are matched by position, so the year must be added before the name
            ' to fill the two ? placeholders in order.
            ACd_ryCust.Parameters.AddWithValue("?", date_yearCO.Text)
            ACd_ryCust.Parameters.AddWithValue("?", Trim(quCustCO0.Text))

            Dim ADrd_ryCust As OleDb.OleDbDataReader = ACd_ryCust.ExecuteReader()
            If ADrd_ryCust.HasRows Then
                While ADrd_ryCust.Read
                    NomCnt += 1
                End While
            Else
                MsgBox(InsuB.AcquNameInsu(Trim(quCustCO0.Text)) & "様の１年間の調剤が見つかりません。")
            End If
            If ADrd_ryCust.IsClosed = False Then
                ADrd_ryCust.Close()
            End If

            With queryDGV
                .Refresh()
                .ClearSelection()              '選択解除

                .ColumnCount = 0
                .RowCount = 1
                .EnableHeadersVisualStyles = False  'セルスタイルが適用されるようにする
                .ColumnHeadersVisible = True   '列見出し(タイトル)表示
                .RowHeadersVisible = False   '行見出し表示

                .AutoGenerateColumns = False   '手動設定
                .AllowUserToResizeColumns = False '幅調節の禁止
                .AllowUserToResizeRows = False '高さ調節の禁止
                .AllowUserToAddRows = False    'ユーザー行追加の禁止
                .AllowUserToDeleteRows = False '行削除の禁止
                .AllowUserToOrderColumns = False 'ユーザー列移動の禁止
                .Visible = False

                .ColumnCount = 3
                .RowCount = 0
                ' HspNomCnt stays 0 in this method, so the grid gets NomCnt+1 rows when records
                ' exist and 2 rows when there are none. The total always goes in the last row.
                If NomCnt > HspNomCnt Then
                    .RowCount = NomCnt + 1
                Else
                    .RowCount = HspNomCnt + 2
                End If

                .Columns(0).Width = CInt(.Width * 15 / 100)
                .Columns(1).Width = CInt(.Width * 35 / 100)
                .Columns(2).Width = CInt(.Width * 15 / 100)
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .ColumnHeadersHeight = 25      '列の高さを設定
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing '高さ調節の禁止
                .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(255, 255, 0)
                .ColumnHeadersDefaultCellStyle.Font = DataHyouziB.Font12
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .Columns(0).HeaderText = "調剤日"
                .Columns(1).HeaderText = "医療機関名"
                .Columns(2).HeaderText = "点数"

                For intcont = 0 To .ColumnCount - 1
                    .Columns(intcont).SortMode = DataGridViewColumnSortMode.NotSortable
                Next

                BGridColDel = False
                intcont = 0
                ' The same command is run a second time to fill the rows counted by the first
                ' pass.
                ADrd_ryCust = ACd_ryCust.ExecuteReader()
                If ADrd_ryCust.HasRows Then
                    While ADrd_ryCust.Read
                        queryDGV(0, intcont).Value = Format(CDate(Usefle.StrCheck(ADrd_ryCust("CO_consdate"))), "MM月dd日")
                        queryDGV(1, intcont).Value = Usefle.StrCheck(ADrd_ryCust("HO_medical"))
                        queryDGV(2, intcont).Value = Usefle.ValCheck(ADrd_ryCust("CO_point"))
                        SumPoint = CInt(SumPoint + Val(queryDGV(2, intcont).Value))
                        '次の行へ
                        intcont += 1
                        ' Same demo limit as in Cust_Riyou: writing stops after the eleventh row.
                        If NoPrivate AndAlso intcont > 10 Then
                            MsgBox("デモ版のため、表示は１０行までです。")
                            Exit While
                        End If
                    End While
                End If
                If ADrd_ryCust.IsClosed = False Then
                    ADrd_ryCust.Close()
                End If

                ' The total of the CO_point values goes in the last row, below any blank rows left
                ' by the demo limit.
                queryDGV(1, .RowCount - 1).Value = "合計"
                queryDGV(2, .RowCount - 1).Value = CStr(SumPoint)

                .Visible = True
            End With
            If ACd_ryCust IsNot Nothing Then ACd_ryCust.Dispose()

            commentT.Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & "の、" & InsuB.AcquNameInsu(Trim(quCustCO0.Text)) & "様の点数"

            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If

    End Sub
    'Cust_RiyouYear()
    '```````````````````````````````````
    '*********************************
    '「Doctor・Hospital」の為の照会
    '*********************************
    '```````````````````````````````````
    Private Sub DoctHosp_Cust(ByRef yr_dcCON As OleDb.OleDbConnection, ByVal SHflug As Integer)
        Dim intcont As Integer
        Dim AcD_doctCust As OleDb.OleDbCommand = New OleDb.OleDbCommand

        On Error GoTo ErrorHandler
        ' When SHflug is 1, the query uses the doctor name from quDoctCO0. Any other value makes
        ' it use the institution name from quHospCO0.
        If SHflug = 1 Then
            If Trim(quDoctCO0.Text) = "" Then
                MsgBox("医師名が選択されていません。")
                Exit Sub
            End If
        Else
            If Trim(quHospCO0.Text) = "" Then
                MsgBox("医療機関名が選択されていません。")
                Exit Sub
            End If
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor 'クリックしても円が表示されない。
        AcD_doctCust.Connection = yr_dcCON
        Dim ADrd_doctCust As OleDb.OleDbDataReader

        With queryDGV
            .Refresh()
            .ClearSelection()              '選択解除

            '=== データグリッドビュー初期化 ===
            .ColumnCount = 0                    '列数
            .RowCount = 1                       '行数
            .EnableHeadersVisualStyles = False  'セルスタイルが適用されるようにする
            .ColumnHeadersVisible = True        '列見出し(タイトル)表示
            .RowHeadersVisible = False          '行見出し表示

            .AutoGenerateColumns = False        '手動設定
            .AllowUserToResizeColumns = False   '幅調節の禁止
            .AllowUserToResizeRows = False      '高さ調節の禁止
            .AllowUserToAddRows = False         'ユーザー行追加の禁止
            .AllowUserToDeleteRows = False      '行削除の禁止
            .AllowUserToOrderColumns = False    'ユーザー列移動の禁止
            .Visible = False

            .ColumnCount = 5
            ' Unlike the other lists, the rows are not counted first. The grid starts empty and
            ' grows with Rows.Add.
            .RowCount = 0

            '列幅等設定
            .Columns(0).Width = CInt(.Width * 11 / 100)
            .Columns(1).Width = CInt(.Width * 11 / 100)
            .Columns(2).Width = CInt(.Width * 4 / 100)
            .Columns(3).Width = CInt(.Width * 12 / 100)
            .Columns(4).Width = CInt(.Width * 5 / 100)
            '`````````````````````````````````````````````````````````

            .Columns(0).HeaderText = "    T   E   L"
            .Columns(1).HeaderText = " 　患　者　名"
            .Columns(2).HeaderText = "性別"
            .Columns(3).HeaderText = "  生 年 月 日"
            .Columns(4).HeaderText = "受付"
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            For intcont = 0 To .ColumnCount - 1
                .Columns(intcont).SortMode = DataGridViewColumnSortMode.NotSortable
            Next


            '---------------------------------------------

            BGridColDel = False
            ' Here SdateSQL follows the earlier conditions, so it gets AND in front of it rather
            ' than after it.
            If SdateSQL = "" Then
                SQL_Date = ""
            Else
                SQL_Date = "AND " & SdateSQL
            End If
            '
            If SHflug = 1 Then
                ' For each patient, counts the consultations whose CO_ID has a cons_regis row
                ' linked through DHDs to a doctor with the chosen name. Results are sorted by the
                ' furigana reading.
                AcD_doctCust.CommandText =
                "SELECT DISTINCT IC_furigana,insu_custs.IC_custTelID,IC_customer,IC_distinction,IC_birthdate,COUNT(considerations.CO_ID) AS CO_count" _
                & " FROM considerations,insu_custs" _
                & " WHERE considerations.IC_custTelID=insu_custs.IC_custTelID" _
                & " AND considerations.CO_ID = ANY (SELECT CO_ID FROM cons_regis,doctors,DHDs WHERE doctors.DO_doctID=DHDs.DO_kID AND DHDs.DHD_ID=cons_regis.CR_dhdID AND DO_name=?) " _
                & SQL_Date _
                & " GROUP BY IC_furigana,insu_custs.IC_custTelID,IC_customer,IC_distinction,IC_birthdate" _
                & " ORDER BY IC_furigana ASC"
                AcD_doctCust.Parameters.AddWithValue("?", Trim(quDoctCO0.Text))
            Else
                ' The hospital branch joins considerations to hospitals directly and counts each
                ' patient's consultations at the chosen institution.
                AcD_doctCust.CommandText =
                "SELECT DISTINCT IC_furigana,insu_custs.IC_custTelID,IC_customer,IC_distinction,IC_birthdate,COUNT(considerations.CO_ID) AS CO_count" _
                & " FROM considerations,insu_custs,hospitals" _
                & " WHERE considerations.IC_custTelID=insu_custs.IC_custTelID" _
                & " AND considerations.HO_telID=hospitals.HO_telID" _
                & " AND hospitals.HO_medical=?" _
                & SQL_Date _
                & " GROUP BY IC_furigana,insu_custs.IC_custTelID,IC_customer,IC_distinction,IC_birthdate" _
                & " ORDER BY IC_furigana ASC"
                AcD_doctCust.Parameters.AddWithValue("?", Trim(quHospCO0.Text))
            End If
            '
            ADrd_doctCust = AcD_doctCust.ExecuteReader()
            If ADrd_doctCust.HasRows Then
                While ADrd_doctCust.Read
                    ' Values are added in column order: the phone number formatted by ConvTelInsu,
                    ' the name, the sex from ConvSeibetuMG, the birth date as yyyy年MM月dd日, and the
                    ' consultation count.
                    .Rows.Add(InsuB.ConvTelInsu(CStr(ADrd_doctCust("IC_custTelID"))), CStr(ADrd_doctCust("IC_customer")), MG_reseB7.ConvSeibetuMG(False, CStr(ADrd_doctCust("IC_distinction"))), Format(CDate(ADrd_doctCust("IC_birthdate")), "yyyy年MM月dd日"), CStr(ADrd_doctCust("CO_count")))
                End While
            End If
            If ADrd_doctCust.IsClosed = False Then
                ADrd_doctCust.Close()
            End If
            If AcD_doctCust IsNot Nothing Then AcD_doctCust.Dispose()

            .Visible = True
        End With

        If SHflug = 1 Then
            commentT.Text = Format(quDateFrontDTP.Value) & "～" & Format(quDateBackDTP.Value) & "の、" & Trim(quDoctCO0.Text) & "医師が処方した患者表"
        Else
            commentT.Text = Format(quDateFrontDTP.Value) & "～" & Format(quDateBackDTP.Value) & "の、" & Trim(quHospCO0.Text) & "からの患者表"
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        If Usefle.FormLoad("progressF") Then
            progressF.Close()
        End If
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Dim msgboxvalue As Integer
        ' Abort shows the hidden grid again and leaves the method. Retry runs the failing
        ' statement again. Ignore carries on after it.
        msgboxvalue = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), vbAbortRetryIgnore))
        Select Case msgboxvalue
            Case vbAbort
                System.Windows.Forms.Cursor.Current = Cursors.Default
                queryDGV.Visible = True
                Exit Sub
            Case vbRetry
                ' Resume runs the statement that raised the error again, so an error that keeps
                ' happening brings the dialog back until the user chooses Abort or Ignore.
                Resume
            Case vbIgnore
                Resume Next
        End Select
    End Sub
    'DoctHosp_Cust()

End Class
