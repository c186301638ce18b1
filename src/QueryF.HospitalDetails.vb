' Builds a per-institution dispensing report in the form's queryDGV grid from the considerations
' and hospitals tables, using one of two column layouts chosen by SHflug (1 or 2). Each layout
' runs one grouped query per institution twice: first only to count rows for the progress bar,
' then to read them, issuing per-institution sub-queries on the same connection and adding a grid
' row. The running totals in the nine-slot Sum array become a final totals row. The date filter
' from SdateSQL is applied to every query, while the ScopeSQL() clause is applied only to the main
' one. Form fields SsumRow, BGridColDel, IflexRow and commentT are set as side effects, and
' runtime errors go to a handler where the user can ignore, retry or abort.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 医療機関ごとの調剤割合
    ''' </summary>
    ''' <param name="SHflug">(SHflug)：１．医療機関集計，２．医師集計</param>
    Private Sub DetailsHosp(ByRef yr_dehCON As OleDbConnection, ByVal SHflug As Integer)
        ' mkHospRow counts rows read so far and, in the institution summary, also supplies the No
        ' column. HospRow is the total counted in the first pass.
        Dim mkHospRow As Integer = 0
        Dim HospRow As Integer = 0
        Dim i As Integer

        ' Slot 0 of KS1Count and KS1Sum holds the kouhi1s row count and K1_point total, and slot 1
        ' holds the kouhi2s values. Both are reset for each institution in layout 1.
        Dim KS1Count(1) As Integer
        ' Used in layout 2 only: KS2Count counts distinct CO_IDs whose cons_regis CR_add contains
        ' the fixed code, and KS2Sum counts distinct CO_ID/CR_dhdID/CR_presdate triples with that
        ' code.
        Dim KS2Count As Integer
        Dim KS1Sum(1) As Integer
        Dim KS2Sum As Integer

        ' Per-institution counts in layout 2. SanbunCount counts distinct CO_IDs that have
        ' cons_regis rows, and SheetCount counts distinct CO_ID/CR_dhdID/CR_presdate triples.
        Dim SanbunCount As Integer
        Dim SheetCount As Integer
        ' Slots 0-4 mean the same in both layouts. In layout 1, slots 5-8 hold the public-1 count
        ' and points and then the public-2 count and points. In layout 2, they hold receptions,
        ' code-matching receptions, sheets and code-matching sheets.
        Dim Sum(8) As Integer

        Dim YR_deh1CMD As New OleDbCommand ' CmdHosp1
        Dim Hosp1RD As OleDbDataReader

        Dim KouhiCMD As New OleDbCommand ' DetailsSHdh公1
        Dim KouhiRD As OleDbDataReader
        Dim Kouhi2CMD As New OleDbCommand ' DetailsSHdh公2
        Dim Kouhi2RD As OleDbDataReader

        Dim DrugCMD As New OleDbCommand ' DetailsSHdh後発
        Dim DrugRD As OleDbDataReader
        Dim DrugAdvanceCMD As New OleDbCommand ' DetailsSHdh後発advance
        Dim DrugAdvanceRD As OleDbDataReader

        Dim LKDateCMD As New OleDbCommand ' カルテ検索日
        Dim LKDateRD As OleDbDataReader

        Dim mkCMDadvance As New OleDbCommand ' 後発医薬品集計算定数(加算)
        Dim mkRDadvance As OleDbDataReader

        ' From here on, any runtime error jumps to zyoken_err, and the user's choice there decides
        ' whether execution resumes.
        On Error GoTo zyoken_err

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        With Me.queryDGV
            ' All seven commands share the caller's connection. Nothing here opens or closes it,
            ' so it must already be open before ExecuteReader runs.
            YR_deh1CMD.Connection = yr_dehCON
            KouhiCMD.Connection = yr_dehCON
            Kouhi2CMD.Connection = yr_dehCON
            LKDateCMD.Connection = yr_dehCON
            DrugAdvanceCMD.Connection = yr_dehCON
            DrugCMD.Connection = yr_dehCON
            mkCMDadvance.Connection = yr_dehCON

            ' タイトル
            .Refresh()
            .ClearSelection()
            ' Setting ColumnCount to 0 drops the previous report's columns, so each layout below
            ' starts from an empty grid.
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

            ' The grid stays hidden while it is filled. It is shown again at the end, or on the
            ' Abort path of the error handler.
            .Visible = False

            ' 列数（表示するカラム数）
            If SHflug = 1 Then
                .ColumnCount = 12
            ElseIf SHflug = 2 Then
                .ColumnCount = 11
            End If

            ' タイトル行の設定
            .RowCount = 0
            ' Widths are fractions of the grid width converted to Integer. For example, a width of
            ' 850 gives 850*5/100 = 42.5, which becomes 42 because VB rounds halves to the even
            ' integer.
            .Columns(0).Width = .Width * 5 / 100
            .Columns(1).Width = .Width * 16 / 100
            .Columns(2).Width = .Width * 11 / 100
            .Columns(0).HeaderText = "No"
            .Columns(1).HeaderText = "医療機関名"
            .Columns(2).HeaderText = "負担区分"
            .Columns(0).Name = "No"
            .Columns(1).Name = "医療機関名"
            .Columns(2).Name = "負担区分"

            If SHflug = 1 Then
                ' Including the three shared columns, the twelve widths of layout 1 add up to 91%
                ' of the grid width.
                .Columns(3).Width = .Width * 4 / 100
                .Columns(4).Width = .Width * 7 / 100
                .Columns(5).Width = .Width * 8 / 100
                .Columns(6).Width = .Width * 8 / 100
                .Columns(7).Width = .Width * 8 / 100
                .Columns(8).Width = .Width * 5 / 100
                .Columns(9).Width = .Width * 7 / 100
                .Columns(10).Width = .Width * 5 / 100
                .Columns(11).Width = .Width * 7 / 100
                ' タイトル行の設定
                .Columns(3).HeaderText = "受付"
                .Columns(4).HeaderText = "薬剤(点)"
                .Columns(5).HeaderText = "点数(点)"
                .Columns(6).HeaderText = "保外(円)"
                .Columns(7).HeaderText = "負担(円)"
                .Columns(8).HeaderText = "公1受"
                .Columns(9).HeaderText = "公1点"
                .Columns(10).HeaderText = "公2受"
                .Columns(11).HeaderText = "公2点"
                ' Stores the indexes of the numeric columns 3 through 11 as a comma-separated
                ' string in the form-level SsumRow.
                SsumRow = "3,4,5,6,7,8,9,10,11"
                .Columns(3).Name = "受付"
                .Columns(4).Name = "薬剤(点)"
                .Columns(5).Name = "点数(点)"
                .Columns(6).Name = "保外(円)"
                .Columns(7).Name = "負担(円)"
                .Columns(8).Name = "公1受"
                .Columns(9).Name = "公1点"
                .Columns(10).Name = "公2受"
                .Columns(11).Name = "公2点"
                '表示位置
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                For i = 1 To 2
                    .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Next
                For i = 3 To 11
                    .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next
            ElseIf SHflug = 2 Then
                ' The eleven widths of layout 2 add up to 87%. Columns 6, 7, 9 and 10 have blank
                ' header text, and only their Names say what they hold.
                .Columns(3).Width = .Width * 6 / 100
                .Columns(4).Width = .Width * 6 / 100
                .Columns(5).Width = .Width * 6 / 100
                .Columns(6).Width = .Width * 8 / 100
                .Columns(7).Width = .Width * 7 / 100
                .Columns(8).Width = .Width * 8 / 100
                .Columns(9).Width = .Width * 8 / 100
                .Columns(10).Width = .Width * 6 / 100
                ' タイトル行の設定
                .Columns(3).HeaderText = " 点数(点)"
                .Columns(4).HeaderText = "負担(円)"
                .Columns(5).HeaderText = "受付数"
                .Columns(6).HeaderText = ""
                .Columns(7).HeaderText = ""
                .Columns(8).HeaderText = "処方箋枚数"
                .Columns(9).HeaderText = ""
                .Columns(10).HeaderText = ""
                ' The two ratio columns, 7 and 10, are left out of this list, unlike the other
                ' numeric columns.
                SsumRow = "3,4,5,6,8,9"
                .Columns(3).Name = " 点数(点)"
                .Columns(4).Name = "負担(円)"
                .Columns(5).Name = "受付数"
                .Columns(6).Name = "後発含受付数"
                .Columns(7).Name = "後発割合"
                .Columns(8).Name = "処方箋枚数"
                .Columns(9).Name = "後発含枚数"
                .Columns(10).Name = "後発割合"
                '表示位置
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                For i = 1 To 2
                    .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Next
                For i = 3 To 10
                    .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Next
            End If

            Dim i1 As Integer = 0

            ' Because i1 is 0, every column, including No, gets automatic click-to-sort.
            For i = i1 To .ColumnCount - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.Automatic
            Next

            ' マウスイベントで列幅を変更するためのフラッグ
            BGridColDel = True

            ' An empty SdateSQL means no date filter. Otherwise the text is prefixed with AND,
            ' because it is appended after the join condition in each WHERE clause.
            If Me.SdateSQL = "" Then
                SQL_Date = ""
            Else
                SQL_Date = "AND " & SdateSQL
            End If
            ' HO_scopeSQLは式の中で自己代入できないので，一度受ける
            Dim ScopeSQLstr As String
            ' ScopeSQL() is evaluated up to twice. Its text is placed right after the GROUP BY
            ' list, so it has to be a clause that is valid in that position.
            If (ScopeSQL() = "") Then
                ScopeSQLstr = ""
            Else
                ScopeSQLstr = ScopeSQL()
            End If

            ' Returns one row per institution, keyed by furigana, HO_telID, name and division.
            ' Each row carries the count of consideration IDs and the sums of CO_yakuzai,
            ' CO_point, CO_except and CO_bear, ordered by furigana.
            YR_deh1CMD.CommandText = "SELECT DISTINCT HO_furigana,hospitals.HO_telID,HO_medical,HO_division," _
                                & "COUNT(considerations.CO_ID) AS CO_count," _
                                & "SUM(CO_yakuzai) AS Yaku_sum," _
                                & "SUM(CO_point) AS Point_sum," _
                                & "SUM(CO_except) AS Except_sum," _
                                & "SUM(CO_bear) AS Bear_sum " _
                                & "FROM considerations,hospitals WHERE considerations.HO_telID=hospitals.HO_telID " _
                                & SQL_Date & "GROUP BY HO_furigana,hospitals.HO_telID,HO_medical,HO_division " _
                                & ScopeSQLstr & " ORDER BY HO_furigana ASC"

            If SHflug = 1 Then
                ' The first pass only counts rows into HospRow, which becomes the progress bar
                ' divisor. The reader is then closed and the same command is executed again for
                ' the real pass.
                Hosp1RD = YR_deh1CMD.ExecuteReader
                If Hosp1RD.HasRows Then
                    While Hosp1RD.Read
                        HospRow = HospRow + 1
                    End While
                End If
                If Hosp1RD.IsClosed = False Then
                    Hosp1RD.Close()
                End If
                Hosp1RD = YR_deh1CMD.ExecuteReader
                If Hosp1RD.HasRows Then

                    progressF.Show()
                    ' Setting Left to minus the base width places the indicator fully to the left
                    ' of the base panel. Each processed row then slides it right by an equal
                    ' share.
                    progressF.indicateP.Left = -progressF.baseP.Width   ' プログレスバーをデータ処理前に、ゼロ位置に戻します

                    While Hosp1RD.Read

                        '公１のCOUNTをとる
                        KouhiCMD.CommandText = "SELECT K1_point FROM considerations,kouhi1s WHERE " _
                                            & "considerations.HO_telID=? AND " _
                                            & "considerations.CO_ID=kouhi1s.CO_ID " & SQL_Date
                        KouhiCMD.Parameters.Clear()
                        KouhiCMD.Parameters.AddWithValue("HO_telID", CStr(Hosp1RD("HO_telID")))

                        '公２のCOUNTをとる
                        Kouhi2CMD.CommandText = "SELECT K2_point FROM considerations,kouhi2s WHERE " _
                                            & "considerations.HO_telID=? AND " _
                                            & "considerations.CO_ID=kouhi2s.CO_ID " & SQL_Date
                        Kouhi2CMD.Parameters.Clear()
                        Kouhi2CMD.Parameters.AddWithValue("HO_telID", CStr(Hosp1RD("HO_telID")))

                        ' The counters are reset before each institution so that values from the
                        ' previous one do not carry into its row.
                        KS1Count(0) = 0
                        KS1Sum(0) = 0    '払い金額合計

                        KouhiRD = KouhiCMD.ExecuteReader
                        If KouhiRD.HasRows Then
                            ' Each matching kouhi1s row adds one to the count and its K1_point to
                            ' the total. If there are no matches, both stay 0.
                            While KouhiRD.Read
                                KS1Count(0) += 1
                                KS1Sum(0) = KS1Sum(0) + CInt(Usefle.ValCheck(KouhiRD("K1_point")))    '得点も第2欄に合計する
                            End While
                        End If

                        If KouhiRD.IsClosed = False Then
                            KouhiRD.Close()
                        End If

                        KS1Count(1) = 0
                        KS1Sum(1) = 0    '払い金額合計

                        Kouhi2RD = Kouhi2CMD.ExecuteReader
                        If Kouhi2RD.HasRows Then
                            While Kouhi2RD.Read
                                KS1Count(1) += 1
                                KS1Sum(1) = KS1Sum(1) + CInt(Usefle.ValCheck(Kouhi2RD("K2_point")))  '得点も第2欄に合計する
                            End While
                        End If

                        If Kouhi2RD.IsClosed = False Then
                            Kouhi2RD.Close()
                        End If

                        '表示
                        If KS1Count(0) > 0 Then
                            ' The No cell is mkHospRow+1, which counts every institution read, so
                            ' the numbers run 1, 2, 3 in read order. The division text goes
                            ' through Val, so non-numeric text becomes 0.
                            .Rows.Add(mkHospRow + 1, Hosp1RD("HO_medical"), InsuB.AcquHospKubunInsu(Val(Usefle.StrCheck(Hosp1RD("HO_division")))), Hosp1RD("CO_count"),
                                       Hosp1RD("Yaku_sum"), Hosp1RD("Point_sum"), Hosp1RD("Except_sum"), Hosp1RD("Bear_sum"),
                                       Format(KS1Count(0), ""), Format(KS1Sum(0), ""), Format(KS1Count(1), ""), Format(KS1Sum(1), ""))
                        Else
                            .Rows.Add(mkHospRow + 1, Hosp1RD("HO_medical"), InsuB.AcquHospKubunInsu(Val(Usefle.StrCheck(Hosp1RD("HO_division")))), Hosp1RD("CO_count"),
                                       Hosp1RD("Yaku_sum"), Hosp1RD("Point_sum"), Hosp1RD("Except_sum"), Hosp1RD("Bear_sum"),
                                        "", "", "", "")
                        End If

                        '領収書枚数
                        Sum(0) = Sum(0) + CInt(Usefle.ValCheck(Hosp1RD("CO_count")))   ' 0
                        '費用額
                        Sum(1) = Sum(1) + CInt(Usefle.ValCheck(Hosp1RD("Yaku_sum")))   '1
                        '点数
                        Sum(2) = Sum(2) + CInt(Usefle.ValCheck(Hosp1RD("Point_sum")))     '2
                        '保険外
                        Sum(3) = Sum(3) + CInt(Usefle.ValCheck(Hosp1RD("Except_sum")))  '3
                        '負担金額
                        Sum(4) = Sum(4) + CInt(Usefle.ValCheck(Hosp1RD("Bear_sum")))    '4

                        ' Slots 5-8 add the per-institution public counts and points computed just
                        ' above, whether or not their cells were displayed.
                        Sum(5) = Sum(5) + KS1Count(0)   '公費1負担分1件目  5
                        Sum(6) = Sum(6) + KS1Sum(0)     '公費1負担分1点数  6

                        Sum(7) = Sum(7) + KS1Count(1)   '公費1負担分2件目  7
                        Sum(8) = Sum(8) + KS1Sum(1)     '公費1負担分2点数  8

                        mkHospRow = mkHospRow + 1   '行カウント
                        ' For example, with a base width of 300 and HospRow 4, the indicator moves
                        ' to -225 after the first row and to 0 after the last. HospRow is at least
                        ' 1 here because the first pass saw rows.
                        progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width * mkHospRow / HospRow)
                        Application.DoEvents()   ' プログレスバー更新
                        ' The check runs after the counter is incremented, so when mainB.NoPrivate
                        ' is True the loop stops right after the 10th row. The totals row then
                        ' covers only those 10 rows.
                        If mainB.NoPrivate = True And mkHospRow > 9 Then
                            MsgBox("デモ版のため、表示は１０行までです。")
                            Exit While
                        End If

                    End While ' UntilアダプタRowまで

                End If

                If Hosp1RD.IsClosed = False Then
                    Hosp1RD.Close()
                End If

                '合計行表示
                .Rows.Add("", "", "   合    計", Sum(0), Format(Sum(1), "#,###,###"), Format(Sum(2), "#,###,###"), Format(Sum(3), "#,###,###"),
                                                Format(Sum(4), "#,###,###"), IIf(Sum(5) > 0, Sum(5), ""),
                                                IIf(Sum(6) > 0, Format(Sum(6), "#,###,###"), ""),
                                                IIf(Sum(7) > 0, Sum(7), ""), IIf(Sum(8) > 0, Format(Sum(8), "#,###,###"), ""))

                ' Sets the caption to the two picker dates joined by a wave dash, followed by the
                ' report title.
                commentT.Text = Format(quDateFrontDTP.Value, "") & "～" & Format(quDateBackDTP.Value, "") & "　" & "医療機関に関する調剤集計表"
                progressF.Close()

                ' 医師
            ElseIf SHflug = 2 Then

                ' Uses the same two-pass pattern as layout 1: count rows for the progress bar,
                ' close the reader, then re-execute for the real pass.
                Hosp1RD = YR_deh1CMD.ExecuteReader
                If Hosp1RD.HasRows Then
                    While Hosp1RD.Read
                        HospRow = HospRow + 1
                    End While
                End If
                If Hosp1RD.IsClosed = False Then
                    Hosp1RD.Close()
                End If
                Hosp1RD = YR_deh1CMD.ExecuteReader
                If Hosp1RD.HasRows Then

                    progressF.Show()
                    progressF.indicateP.Left = -progressF.baseP.Width   ' プログレスバーをデータ処理前に、ゼロ位置に戻します

                    While Hosp1RD.Read

                        ' Counts the distinct CO_IDs of this institution that have at least one
                        ' cons_regis row within the date filter. Each returned row is one
                        ' reception.
                        LKDateCMD.CommandText = "SELECT DISTINCT considerations.CO_ID FROM considerations,cons_regis WHERE " _
                               & "considerations.HO_telID=? AND " _
                               & "considerations.CO_ID=cons_regis.CO_ID " & SQL_Date _
                               & " GROUP BY considerations.CO_ID"
                        LKDateCMD.Parameters.Clear()
                        LKDateCMD.Parameters.AddWithValue("HO_telID", CStr(Hosp1RD("HO_telID")))

                        ' Runs the same reception query restricted to cons_regis rows whose CR_add
                        ' text contains the fixed code, found with INSTR.
                        DrugAdvanceCMD.CommandText = "SELECT DISTINCT considerations.CO_ID FROM considerations,cons_regis WHERE " _
                               & "considerations.HO_telID=? " _
                               & "AND INSTR(CR_add,'430004270')>0 " _
                               & "AND considerations.CO_ID=cons_regis.CO_ID " & SQL_Date _
                               & " GROUP BY considerations.CO_ID"
                        DrugAdvanceCMD.Parameters.Clear()
                        DrugAdvanceCMD.Parameters.AddWithValue("HO_telID", CStr(Hosp1RD("HO_telID")))

                        ' Returns one row per distinct CO_ID, CR_dhdID and CR_presdate
                        ' combination, so a reception with several such combinations counts
                        ' several times.
                        DrugCMD.CommandText = "SELECT DISTINCT cons_regis.CO_ID,CR_dhdID,CR_presdate FROM considerations,cons_regis WHERE " _
                                            & "considerations.HO_telID=? AND " _
                                            & "considerations.CO_ID=cons_regis.CO_ID " & SQL_Date _
                                            & " GROUP BY cons_regis.CO_ID,CR_dhdID,CR_presdate"
                        DrugCMD.Parameters.Clear()
                        DrugCMD.Parameters.AddWithValue("HO_telID", CStr(Hosp1RD("HO_telID")))

                        ' Runs the same combination query restricted to cons_regis rows whose
                        ' CR_add contains the fixed code.
                        mkCMDadvance.CommandText = "SELECT DISTINCT cons_regis.CO_ID,CR_dhdID,CR_presdate FROM considerations,cons_regis WHERE " _
                                            & "considerations.HO_telID=? " _
                                            & "AND INSTR(CR_add,'430004270')>0 " _
                                            & "AND considerations.CO_ID=cons_regis.CO_ID " & SQL_Date _
                                            & " GROUP BY cons_regis.CO_ID,CR_dhdID,CR_presdate"
                        mkCMDadvance.Parameters.Clear()
                        mkCMDadvance.Parameters.AddWithValue("HO_telID", CStr(Hosp1RD("HO_telID")))

                        ' 受付数
                        SanbunCount = 0
                        ' Each count is obtained by reading the rows one by one and incrementing.
                        ' Each reader is closed before the next command runs.
                        LKDateRD = LKDateCMD.ExecuteReader
                        If LKDateRD.HasRows Then
                            While LKDateRD.Read
                                SanbunCount = SanbunCount + 1
                            End While
                        End If
                        If LKDateRD.IsClosed = False Then
                            LKDateRD.Close()
                        End If

                        ' 後発医薬品
                        KS2Count = 0
                        DrugAdvanceRD = DrugAdvanceCMD.ExecuteReader
                        If DrugAdvanceRD.HasRows Then
                            While DrugAdvanceRD.Read
                                KS2Count = KS2Count + 1
                            End While
                        End If
                        If DrugAdvanceRD.IsClosed = False Then
                            DrugAdvanceRD.Close()
                        End If

                        ' 処方箋枚数
                        SheetCount = 0
                        DrugRD = DrugCMD.ExecuteReader
                        If DrugRD.HasRows Then
                            While DrugRD.Read
                                SheetCount = SheetCount + 1
                            End While
                        End If
                        If DrugRD.IsClosed = False Then
                            DrugRD.Close()
                        End If

                        KS2Sum = 0    '枚数

                        mkRDadvance = mkCMDadvance.ExecuteReader
                        If mkRDadvance.HasRows Then
                            While mkRDadvance.Read
                                KS2Sum = KS2Sum + 1
                            End While
                        End If
                        If mkRDadvance.IsClosed = False Then
                            mkRDadvance.Close()
                        End If

                        ' A row is added only when the institution has receptions. The No cell
                        ' uses RowCount+1, so numbering stays consecutive when institutions are
                        ' skipped. For example, 3 code-matching receptions out of 7 give 42.857,
                        ' which is shown as 43.
                        If SanbunCount > 0 Then
                            .Rows.Add(.RowCount + 1, Hosp1RD("HO_medical"), InsuB.AcquHospKubunInsu(Val(Usefle.StrCheck(Hosp1RD("HO_division")))), Hosp1RD("Point_sum"), Hosp1RD("Bear_sum"),
                             SanbunCount, KS2Count, CDbl(Format(KS2Count / SanbunCount * 100, "##0")), SheetCount, KS2Sum, CDbl(Format(KS2Sum / SheetCount * 100, "##0")))
                        End If
                        '領収書枚数
                        Sum(0) = Sum(0) + CInt(Usefle.ValCheck(Hosp1RD("CO_count")))   ' 0
                        '費用額
                        Sum(1) = Sum(1) + CInt(Usefle.ValCheck(Hosp1RD("Yaku_sum")))   '1
                        '点数
                        Sum(2) = Sum(2) + CInt(Usefle.ValCheck(Hosp1RD("Point_sum")))     '2
                        '保険外
                        Sum(3) = Sum(3) + CInt(Usefle.ValCheck(Hosp1RD("Except_sum")))  '3
                        '負担金額
                        Sum(4) = Sum(4) + CInt(Usefle.ValCheck(Hosp1RD("Bear_sum")))    '4
                        '調剤受付数
                        Sum(5) = Sum(5) + SanbunCount    '調剤受付数 5
                        ' 後発品含有受付数
                        Sum(6) = Sum(6) + KS2Count     '6

                        ' 処方箋枚数
                        Sum(7) = Sum(7) + SheetCount    '処方箋枚数 7
                        ' 後発品含有枚数
                        Sum(8) = Sum(8) + KS2Sum     '8

                        ' In this layout, mkHospRow only drives the progress bar and the row
                        ' limit. It does not feed the No column.
                        mkHospRow = mkHospRow + 1   '行カウント
                        progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width * mkHospRow / HospRow)
                        Application.DoEvents()   ' プログレスバー更新
                        If mainB.NoPrivate = True And mkHospRow > 9 Then
                            MsgBox("デモ版のため、表示は１０行までです。")
                            Exit While
                        End If

                    End While ' UntilアダプタRowまで

                End If

                If Hosp1RD.IsClosed = False Then
                    Hosp1RD.Close()
                End If

                '合計行表示
                .Rows.Add("", "", "   合    計", Format(Sum(2), "#,###,###"), Format(Sum(4), "#,###,###"),
                          Format(Sum(5), "#,###,###"), Format(Sum(6), "#,###,###"), If(Sum(5) > 0, Format(Sum(6) / Sum(5) * 100, "##0.00"), ""),
                          Format(Sum(7), "#,###,###"), Format(Sum(8), "#,###,###"), If(Sum(7) > 0, Format(Sum(8) / Sum(7) * 100, "##0.00"), ""))

                commentT.Text = Format(quDateFrontDTP.Value, "") & "～" & Format(quDateBackDTP.Value, "") & "　" & "医師に関する調剤集計表"
                progressF.Close()

            End If

            ' IflexRow receives the index of the last row, which is the totals row just added.
            IflexRow = .RowCount - 1
            .Visible = True

        End With

        ' The commands are disposed once the grid is filled. Every reader was already closed on
        ' the normal path.
        If Not (YR_deh1CMD Is Nothing) Then
            YR_deh1CMD.Dispose()
        End If

        If Not (KouhiCMD Is Nothing) Then
            KouhiCMD.Dispose()
        End If

        If Not (Kouhi2CMD Is Nothing) Then
            Kouhi2CMD.Dispose()
        End If

        If Not (LKDateCMD Is Nothing) Then
            LKDateCMD.Dispose()
        End If

        If Not (DrugAdvanceCMD Is Nothing) Then
            DrugAdvanceCMD.Dispose()
        End If

        If Not (DrugCMD Is Nothing) Then
            DrugCMD.Dispose()
        End If

        If Not (mkCMDadvance Is Nothing) Then
            mkCMDadvance.Dispose()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

zyoken_err:
        ' The handler resets the cursor, closes the progress form if it is loaded, and shows the
        ' error number and message with Abort, Retry and Ignore buttons.
        Dim LN As Integer
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        If Usefle.FormLoad("progressF") Then progressF.Close()
        LN = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case LN
            Case MsgBoxResult.Ignore
                ' Ignore continues with the statement after the one that failed. The failed step's
                ' value is skipped, and the row or count it would have produced may be incomplete.
                Resume Next
            Case MsgBoxResult.Retry
                ' Retry runs the failing statement again, for example re-executing a sub-query
                ' whose ExecuteReader raised the error.
                Resume
            Case MsgBoxResult.Abort
                ' Abort closes any reader still open, disposes all commands and makes the grid
                ' visible with whatever rows were added before the error. The Sub then ends.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                If KouhiRD IsNot Nothing AndAlso KouhiRD.IsClosed = False Then KouhiRD.Close()
                If Kouhi2RD IsNot Nothing AndAlso Kouhi2RD.IsClosed = False Then Kouhi2RD.Close()
                If LKDateRD IsNot Nothing AndAlso LKDateRD.IsClosed = False Then LKDateRD.Close()
                If DrugAdvanceRD IsNot Nothing AndAlso DrugAdvanceRD.IsClosed = False Then DrugAdvanceRD.Close()
                If DrugRD IsNot Nothing AndAlso DrugRD.IsClosed = False Then DrugRD.Close()
                If mkRDadvance IsNot Nothing AndAlso mkRDadvance.IsClosed = False Then mkRDadvance.Close()
                If Hosp1RD IsNot Nothing AndAlso Hosp1RD.IsClosed = False Then Hosp1RD.Close()
                YR_deh1CMD.Dispose()
                KouhiCMD.Dispose()
                Kouhi2CMD.Dispose()
                LKDateCMD.Dispose()
                DrugAdvanceCMD.Dispose()
                DrugCMD.Dispose()
                mkCMDadvance.Dispose()
                Me.queryDGV.Visible = True
        End Select

    End Sub


End Class
