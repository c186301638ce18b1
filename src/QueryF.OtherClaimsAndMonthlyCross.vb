' Fills the shared queryDGV grid with reports read through OleDb. One is a per-patient breakdown
' of public-expense (公費) amounts, grouped under each public-expense entry. The other three are
' one-month crosstabs of points or patient payments by day. SeikyuGai walks InsuB.SKouhiData,
' queries patients and their considerations rows, and routes each matching public-expense slot
' through LoKeisan into at most two per-patient buckets before the totals go into a highlighted
' subtotal row. Each crosstab method builds an Access TRANSFORM…PIVOT query from the year and
' month combo boxes and hands it to SQL_GRID_SHOW, which copies the result into the shared Sdata
' array; it then calls QUERY_GRIDSHOW. Every report also rewrites commentT as its caption.
Imports System.Data
Imports System.Data.OleDb
Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    '定数派生部分****************************************************

    '値派生部分******************************************************

    '生成部分********************************************************

    '公費の集計の団体
    Private Sub SeikyuGai(ByRef yr_sgCON As OleDbConnection, ByVal Index As Integer)
        ' Index selects the detail level: with 1 the patient, number and recipient-number headers
        ' are set and one row per patient bucket is written; any other value writes only the
        ' subtotal rows. yr_sg3 lists patients, yr_sg1 reads each patient's considerations rows,
        ' and yr_sg2 is reused for the kouhi1s to kouhi4s lookups.
        Dim yr_sg1 As New OleDbCommand
        Dim dr_sg1 As OleDbDataReader
        Dim yr_sg2 As New OleDbCommand
        Dim dr_sg2 As OleDbDataReader
        Dim yr_sg3 As New OleDbCommand
        Dim dr_sg3 As OleDbDataReader

        Dim Ir As Integer
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim int_koufu As Integer
        Dim Icolumn As Integer
        Dim sgCount As Integer
        ' Sname and Iksuu hold the current patient's two buckets. Sname(J,0) is a public-expense
        ' number and Sname(J,1) the string shown under 受給者番号. Iksuu(J,0..4) are the amounts handed
        ' to RuisekiKeisanSeik, of which indexes 1 to 4 fill grid columns 4 to 7.
        Dim Sname(1, 1) As String
        Dim Iksuu(1, 4) As Integer
        Dim Iwrite(4) As Integer
        ' Iseik holds the subtotal for one SKouhiData entry, laid out like one row of Iksuu; it is
        ' reset when that entry's patient query returns rows.
        Dim Iseik(4) As Integer
        ' BoolConsLoPubInsu fills these for each considerations row. Element 0 is the number
        ' tested with Len and BoolKouhiDataInsu, and element 1 reaches Sname(J,1) through
        ' LoKeisan.
        Dim SlonoK1(1) As String
        Dim SlonoK2(1) As String
        Dim SlonoK3(1) As String
        Dim SlonoK4(1) As String
        Dim SlonoBK(1) As String

        ' Any runtime error jumps to ErrKekka, where the user chooses Abort, Retry or Ignore.
        On Error GoTo ErrKekka
        Cursor.Current = Cursors.WaitCursor

        'プログレスバー初期化**********************************************
        sgCount = UBound(InsuB.SKouhiData, 2) + 1

        With queryDGV

            'データグリッドセットアップ*****************************************
            'データグリッドの初期化
            .Refresh()
            .ClearSelection()
            ' Setting ColumnCount to 0 drops the columns of whatever report was shown before, so
            ' the layout below starts from nothing.
            .ColumnCount = 0
            .RowCount = 1

            .EnableHeadersVisualStyles = False      'データグリッドヘッダー着色
            .RowHeadersVisible = False              '行ヘッダー表示しない
            .AutoGenerateColumns = False            '行の自動作成を拒否
            .AllowUserToResizeColumns = False       'ユーザーによる幅の変更不可
            .AllowUserToResizeRows = False          'ユーザーによる列変更不可
            .AllowUserToAddRows = False             'ユーザーによる新規追加拒否
            .AllowUserToDeleteRows = False          'ユーザーによる列削除拒否
            .AllowUserToOrderColumns = False        'ユーザーによる列移動不可
            ' The grid stays hidden while rows are added and is shown again after the loop, or in
            ' the Abort branch.
            .Visible = False

            'ヘッダー
            .ColumnHeadersHeight = 25       'ヘッダーの高さ
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing  'ヘッダーの高さを変更する（DisableResizing）、変更できない（EnableResizing）
            .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(255, 255, 255, 0)
            .ColumnHeadersDefaultCellStyle.Font = DataHyouziB.Font12
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            '行のセットアップ
            .ColumnCount = 8
            .RowCount = 1
            ' ReadOnly is set while a placeholder row exists, then RowCount goes back to 0 so the
            ' report starts empty.
            For Icolumn = 0 To (.ColumnCount - 1)
                .Columns(Icolumn).ReadOnly = True   '読み込み専用化
            Next
            '行のセットアップ
            .ColumnCount = 8
            .RowCount = 0
            ' Widths are percentages of the grid width, 89% in total; with a 1000-pixel grid the
            ' columns come out as 120, 100, 100, 250 and four of 80.
            .Columns(0).Width = .Width * 12 / 100
            .Columns(1).Width = .Width * 10 / 100
            .Columns(2).Width = .Width * 10 / 100
            .Columns(3).Width = .Width * 25 / 100
            .Columns(4).Width = .Width * 8 / 100
            .Columns(5).Width = .Width * 8 / 100
            .Columns(6).Width = .Width * 8 / 100
            .Columns(7).Width = .Width * 8 / 100
            ' Only the detail layout titles the first three columns; in the subtotal-only layout
            ' they stay untitled and the subtotal rows leave them empty.
            If Index = 1 Then
                .Columns(0).HeaderText = "患者名"
                .Columns(1).HeaderText = "公費番号"
                .Columns(2).HeaderText = "受給者番号"
            End If
            .Columns(3).HeaderText = "公費名"
            .Columns(4).HeaderText = "受付"
            .Columns(5).HeaderText = "薬剤(点) "
            .Columns(6).HeaderText = "点数(点) "
            .Columns(7).HeaderText = "負担金(円)"
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            For Icolumn = 0 To (.ColumnCount - 1)
                .Columns(Icolumn).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            BGridColDel = False

            ' SQL_Date is appended after the join condition in both considerations queries, so a
            ' non-empty SdateSQL must be a condition that can follow AND; an empty one leaves the
            ' dates unrestricted.
            If SdateSQL = "" Then SQL_Date = "" Else SQL_Date = "AND " & SdateSQL

            'プログレスバー初期化****************************************************************
            progressF.Show()
            ' Placing indicateP one full bar-width to the left hides it; it slides right as
            ' entries are processed.
            progressF.indicateP.Left = -progressF.baseP.Width

            'コマンドセットアップ
            yr_sg3.Connection = yr_sgCON
            yr_sg1.Connection = yr_sgCON
            yr_sg2.Connection = yr_sgCON

            ' Each index of SKouhiData's second dimension is one public-expense entry: row 1 is
            ' its code, and row 16 is passed with it to BoolKouhiDataInsu. Only entries whose
            ' field 9 from AcquKouhiDataInsu is "1", "2" or "3" are reported; the others just
            ' advance the progress bar.
            For Ir = 0 To UBound(InsuB.SKouhiData, 2)
                If InsuB.AcquKouhiDataInsu(InsuB.SKouhiData(1, Ir), 9) = "3" Or InsuB.AcquKouhiDataInsu(InsuB.SKouhiData(1, Ir), 9) = "2" Or _
                        InsuB.AcquKouhiDataInsu(InsuB.SKouhiData(1, Ir), 9) = "1" Then

                    'コマンドセットアップ**************************************************************************************************
                    yr_sg3.CommandText = "SELECT DISTINCT insu_custs.IC_custTelID,IC_customer,IC_furigana" & _
                            " FROM considerations,insu_custs" & _
                            " WHERE considerations.IC_custTelID=insu_custs.IC_custTelID " & _
                            SQL_Date & " ORDER BY IC_furigana ASC"
                    ' The patient list does not depend on Ir, so the same patients are read again,
                    ' in furigana order, for every qualifying entry.
                    dr_sg3 = yr_sg3.ExecuteReader

                    If dr_sg3.HasRows Then

                        For I = 0 To 4
                            Iseik(I) = 0
                        Next

                        While dr_sg3.Read
                            ' Reads every considerations row of this patient under the same date
                            ' condition.
                            yr_sg1.CommandText = "SELECT * FROM considerations" & _
                                    " WHERE  IC_custTelID='" & _
                                    Usefle.StrCheck(dr_sg3.Item("IC_custTelID")) & "' " & _
                                    SQL_Date
                            dr_sg1 = yr_sg1.ExecuteReader

                            If dr_sg1.HasRows Then
                                ' Both buckets are cleared per patient, so each detail row covers
                                ' one patient and one public-expense number.
                                For J = 0 To 1
                                    Sname(J, 0) = ""
                                    Sname(J, 1) = ""
                                    For I = 0 To 4
                                        Iksuu(J, I) = 0
                                    Next
                                Next

                                'サブ**********************************************************
                                While dr_sg1.Read
                                    '薬局と病院
                                    If BoolConsLoPubInsu(yr_sgCON, dr_sg1.Item("CO_ID"), int_koufu, SlonoK1, SlonoK2, SlonoK3, SlonoK4, SlonoBK) = True Then
                                        ' BoolConsLoPubInsu fills five public-expense slots for
                                        ' this CO_ID. A slot counts only when its number is
                                        ' non-empty and BoolKouhiDataInsu matches it to the
                                        ' current entry. The first slot takes its amounts from the
                                        ' considerations row itself.
                                        If Len(SlonoK1(0)) > 0 Then
                                            If BoolKouhiDataInsu(SlonoK1(0), InsuB.SKouhiData(1, Ir), InsuB.SKouhiData(16, Ir)) = True Then

                                                LoKeisan(SlonoK1, Sname, Iksuu, ValCheck(dr_sg1.Item("CO_yakuzai")), ValCheck(dr_sg1.Item("CO_point")), ValCheck(dr_sg1.Item("CO_hutan_wari")))

                                            End If
                                        End If
                                        If Len(SlonoK2(0)) > 0 Then
                                            If BoolKouhiDataInsu(SlonoK2(0), InsuB.SKouhiData(1, Ir), InsuB.SKouhiData(16, Ir)) = True Then
                                                ' The second to fifth slots take their amounts from
                                                ' kouhi1s to kouhi4s respectively, matched on CO_ID;
                                                ' every matching row is added, so several rows for
                                                ' one CO_ID add up.
                                                yr_sg2.CommandText = "SELECT * FROM kouhi1s WHERE CO_ID = ?"
                                                ' Parameters are cleared because yr_sg2 is reused
                                                ' for each slot and each considerations row; without
                                                ' this the placeholder would gain extra values.
                                                yr_sg2.Parameters.Clear()
                                                yr_sg2.Parameters.AddWithValue("?", CStr(dr_sg1.Item("CO_ID")))
                                                dr_sg2 = yr_sg2.ExecuteReader

                                                If dr_sg2.HasRows Then
                                                    While dr_sg2.Read

                                                        LoKeisan(SlonoK2, Sname, Iksuu, ValCheck(dr_sg2.Item("K1_yakuzai")), _
                                                                ValCheck(dr_sg2.Item("K1_point")), ValCheck(dr_sg2.Item("K1_hutan_wari")))

                                                    End While
                                                End If
                                                ' The reader is closed before yr_sg2 is executed
                                                ' again for the next slot or row.
                                                If dr_sg2.IsClosed = False Then dr_sg2.Close()
                                            End If
                                        End If
                                        If Len(SlonoK3(0)) > 0 Then
                                            If BoolKouhiDataInsu(SlonoK3(0), InsuB.SKouhiData(1, Ir), InsuB.SKouhiData(16, Ir)) = True Then
                                                yr_sg2.CommandText = "SELECT * FROM kouhi2s WHERE CO_ID = ?"
                                                yr_sg2.Parameters.Clear()
                                                yr_sg2.Parameters.AddWithValue("?", CStr(dr_sg1.Item("CO_ID")))
                                                dr_sg2 = yr_sg2.ExecuteReader

                                                If dr_sg2.HasRows Then
                                                    While dr_sg2.Read

                                                        LoKeisan(SlonoK3, Sname, Iksuu, ValCheck(dr_sg2.Item("K2_yakuzai")), _
                                                                ValCheck(dr_sg2.Item("K2_point")), ValCheck(dr_sg2.Item("K2_hutan_wari")))

                                                    End While
                                                End If
                                                If dr_sg2.IsClosed = False Then dr_sg2.Close()
                                            End If
                                        End If
                                        If Len(SlonoK4(0)) > 0 Then
                                            If BoolKouhiDataInsu(SlonoK4(0), InsuB.SKouhiData(1, Ir), InsuB.SKouhiData(16, Ir)) = True Then
                                                yr_sg2.CommandText = "SELECT * FROM kouhi3s WHERE CO_ID = ?"
                                                yr_sg2.Parameters.Clear()
                                                yr_sg2.Parameters.AddWithValue("?", CStr(dr_sg1.Item("CO_ID")))
                                                dr_sg2 = yr_sg2.ExecuteReader

                                                If dr_sg2.HasRows Then
                                                    While dr_sg2.Read

                                                        LoKeisan(SlonoK4, Sname, Iksuu, ValCheck(dr_sg2.Item("K3_yakuzai")), _
                                                                ValCheck(dr_sg2.Item("K3_point")), ValCheck(dr_sg2.Item("K3_hutan_wari")))

                                                    End While
                                                End If
                                                If dr_sg2.IsClosed = False Then dr_sg2.Close()
                                            End If
                                        End If
                                        If Len(SlonoBK(0)) > 0 Then
                                            If BoolKouhiDataInsu(SlonoBK(0), InsuB.SKouhiData(1, Ir), InsuB.SKouhiData(16, Ir)) = True Then
                                                yr_sg2.CommandText = "SELECT * FROM kouhi4s WHERE CO_ID = ?"
                                                yr_sg2.Parameters.Clear()
                                                yr_sg2.Parameters.AddWithValue("?", CStr(dr_sg1.Item("CO_ID")))
                                                dr_sg2 = yr_sg2.ExecuteReader

                                                If dr_sg2.HasRows Then
                                                    While dr_sg2.Read

                                                        LoKeisan(SlonoBK, Sname, Iksuu, ValCheck(dr_sg2.Item("K4_yakuzai")), _
                                                                ValCheck(dr_sg2.Item("K4_point")), ValCheck(dr_sg2.Item("K4_hutan_wari")))

                                                    End While
                                                End If
                                                If dr_sg2.IsClosed = False Then dr_sg2.Close()
                                            End If
                                        End If
                                    End If
                                End While

                                ' A bucket with an empty number received nothing and yields no
                                ' row. A filled bucket is written only in detail mode but is added
                                ' into Iseik in both modes.
                                If Len(Sname(0, 0)) > 0 Then
                                    ' Column 4 shows Iksuu(0,1) as is; the other amounts use
                                    ' #,###,###, so 1234 prints as 1,234 and zero prints blank.
                                    If Index = 1 Then .Rows.Add(dr_sg3.Item("IC_customer"), Sname(0, 0), Sname(0, 1), "", Iksuu(0, 1), Format(Iksuu(0, 2), "#,###,###"), Format(Iksuu(0, 3), "#,###,###"), Format(Iksuu(0, 4), "#,###,###"))
                                    RuisekiKeisanSeik(Iseik(0), Iseik(1), Iseik(2), Iseik(3), Iseik(4), Iksuu(0, 0), Iksuu(0, 1), Iksuu(0, 2), Iksuu(0, 3), Iksuu(0, 4), 1)

                                End If

                                If Len(Sname(1, 0)) > 0 Then
                                    If Index = 1 Then .Rows.Add(dr_sg3.Item("IC_customer"), Sname(1, 0), Sname(1, 1), "", Iksuu(1, 1), Format(Iksuu(1, 2), "#,###,###"), Format(Iksuu(1, 3), "#,###,###"), Format(Iksuu(1, 4), "#,###,###"))
                                    RuisekiKeisanSeik(Iseik(0), Iseik(1), Iseik(2), Iseik(3), Iseik(4), Iksuu(1, 0), Iksuu(1, 1), Iksuu(1, 2), Iksuu(1, 3), Iksuu(1, 4), 1)

                                End If
                            End If

                            ' Closed per patient so yr_sg1 can be executed again for the next
                            ' patient.
                            If dr_sg1.IsClosed = False Then dr_sg1.Close()

                        End While

                        ' A subtotal row is added only when Iseik(1) is above zero. Its label is
                        ' field 2 of AcquKouhiDataInsu followed by 計, and column 7 is blanked
                        ' explicitly when Iseik(4) is not positive.
                        If Iseik(1) > 0 Then
                            .Rows.Add("", "", "", InsuB.AcquKouhiDataInsu(InsuB.SKouhiData(1, Ir), 2) & "　　計", Iseik(1), _
                                    Format(Iseik(2), "#,###,###"), Format(Iseik(3), "#,###,###"), _
                                    IIf(Iseik(4) > 0, Format(Iseik(4), "#,###,###"), ""))

                            ' All eight cells of the row just added, the last one, get the
                            ' highlight colours, bold font and right alignment.
                            For I = 0 To 7
                                queryDGV.Item(I, .RowCount - 1).Style.BackColor = Color.FromArgb(255, 230, 255, 230)
                                queryDGV.Item(I, .RowCount - 1).Style.ForeColor = Color.FromArgb(255, 20, 20, 150)
                                queryDGV.Item(I, .RowCount - 1).Style.Font = DataHyouziB.FontBold12
                                queryDGV.Item(I, .RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Next
                        End If
                    End If

                    If dr_sg3.IsClosed = False Then dr_sg3.Close()

                End If

                'プログレスバー進捗度*********************************************************************************
                K = K + 1
                ' K counts every SKouhiData entry, reported or not, so the bar reaches full width
                ' at the last one; with a 300-pixel bar and 4 entries, Left goes -225, -150, -75,
                ' 0.
                progressF.indicateP.Left = -progressF.baseP.Width + CInt(((progressF.baseP.Width * K) / sgCount))
                ' DoEvents lets the progress form repaint during the long loop.
                Application.DoEvents()

            Next Ir
            'コマンドオブジェクトの破棄
            If yr_sg3 IsNot Nothing Then yr_sg3.Dispose()
            If yr_sg1 IsNot Nothing Then yr_sg1.Dispose()
            If yr_sg2 IsNot Nothing Then yr_sg2.Dispose()

            'データグリッド設定後の操作
            .Visible = True

        End With

        ' The caption takes its range from the two date pickers, while the queries above filter
        ' only through SdateSQL.
        commentT.Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & "　保険請求外公費に関する明細表"

        'プログレスバークローズ
        progressF.Close()
        Cursor.Current = Cursors.Default

' Normal completion leaves here, so the handler below runs only after an error.
ExitKekka:
        Exit Sub
ErrKekka:
        Cursor.Current = Cursors.Default
        progressF.Close()
        ' Retry re-runs the failing statement and Ignore continues with the next one. Abort closes
        ' any open readers and disposes the commands, then leaves with the grid visible.
        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                If dr_sg2 IsNot Nothing AndAlso dr_sg2.IsClosed = False Then dr_sg2.Close()
                If dr_sg1 IsNot Nothing AndAlso dr_sg1.IsClosed = False Then dr_sg1.Close()
                If dr_sg3 IsNot Nothing AndAlso dr_sg3.IsClosed = False Then dr_sg3.Close()
                If yr_sg3 IsNot Nothing Then yr_sg3.Dispose()
                If yr_sg1 IsNot Nothing Then yr_sg1.Dispose()
                If yr_sg2 IsNot Nothing Then yr_sg2.Dispose()
                queryDGV.Visible = True
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub

    'Sloの1病院と2薬局の点数を加工する()**************************************************
    Private Sub LoKeisan(ByVal SloNo() As String, ByRef Spub(,) As String, ByRef Isuu(,) As Integer, _
            ByVal Iyaku As Integer, ByVal Ipoint As Integer, ByVal Ifutan As Integer)

        ' Adds one set of amounts to the current patient's bucket for SloNo(0). Bucket 0 is
        ' claimed by the first number seen, and a number matching neither bucket goes to bucket 1,
        ' overwriting the number held there. For example, numbers A, B, A put A in bucket 0 and B
        ' in bucket 1. Each call passes 0, 1 and the three amounts to RuisekiKeisanSeik.
        If Len(Spub(0, 0)) > 0 Then
            If Spub(0, 0) = SloNo(0) Then
                RuisekiKeisanSeik(Isuu(0, 0), Isuu(0, 1), Isuu(0, 2), Isuu(0, 3), Isuu(0, 4), 0, 1, Iyaku, Ipoint, Ifutan, 1)
            ElseIf Spub(1, 0) = SloNo(0) Then
                RuisekiKeisanSeik(Isuu(1, 0), Isuu(1, 1), Isuu(1, 2), Isuu(1, 3), Isuu(1, 4), 0, 1, Iyaku, Ipoint, Ifutan, 1)
            Else
                Spub(1, 0) = SloNo(0)
                Spub(1, 1) = SloNo(1)
                RuisekiKeisanSeik(Isuu(1, 0), Isuu(1, 1), Isuu(1, 2), Isuu(1, 3), Isuu(1, 4), 0, 1, Iyaku, Ipoint, Ifutan, 1)
            End If
        Else
            Spub(0, 0) = SloNo(0)
            Spub(0, 1) = SloNo(1)
            RuisekiKeisanSeik(Isuu(0, 0), Isuu(0, 1), Isuu(0, 2), Isuu(0, 3), Isuu(0, 4), 0, 1, Iyaku, Ipoint, Ifutan, 1)
        End If

    End Sub

    'クロス表　日別で一ヶ月の請求点数に分類する()*****************************************
    Private Sub CrossCuMonthPoint(ByRef yr_ccmpCON As OleDbConnection, ByRef dr_ccmpCON As OleDbConnection)
        ' Builds an Access crosstab of CO_point summed per patient and per day of the chosen
        ' month. PIVOT makes one column per day that has data, and rows follow furigana order even
        ' though only IC_customer is selected.
        Dim yr_ccmp1 As New OleDbCommand
        Dim strSQL As String

        ' Errors are skipped, including errors raised inside SQL_GRID_SHOW. A failed Fill leaves
        ' Sdata erased and a failed CInt leaves it as it was, and QUERY_GRIDSHOW still runs with it.
        On Error Resume Next

        ' Both the year and the month combo box must be non-blank; otherwise the method leaves
        ' before touching the cursor or the grid.
        If Trim(date_yearCO.Text) = "" Or Trim(date_monthCO.Text) = "" Then MsgBox("年月日が選択されていません。") : Exit Sub

        yr_ccmp1.Connection = yr_ccmpCON
        Cursor.Current = Cursors.WaitCursor

        'コマンドオブジェクトセットアップ**************************************************************************************
        strSQL = "TRANSFORM SUM(CO_point) AS considerations SELECT IC_customer FROM considerations INNER JOIN insu_custs" & _
                " ON insu_custs.IC_custTelID=considerations.IC_custTelID" & _
                " WHERE DatePart(""yyyy"", CO_consdate) = '" & Format(Val(date_yearCO.Text), "") & "'" & _
                " AND DatePart(""m"", CO_consdate) = '" & _
                Format(Val(date_monthCO.Text), "") & "' "
        ' IC_furigana is grouped on so the crosstab can be ordered by it. The year and month above
        ' were passed through Val and Format, so a month text of " 05" is written into the SQL as
        ' 5.
        strSQL = strSQL & "GROUP BY IC_customer,IC_furigana ORDER BY IC_furigana PIVOT DatePart(""d"", CO_consdate)"

        yr_ccmp1.CommandText = strSQL
        ' CInt of the month text is passed as Idate. SQL_GRID_SHOW fills Sdata, which
        ' QUERY_GRIDSHOW then puts on the grid with the arguments 15 and 7.
        SQL_GRID_SHOW(yr_ccmp1, CInt(date_monthCO.Text))
        QUERY_GRIDSHOW(dr_ccmpCON, 15, 7)

        If yr_ccmp1 IsNot Nothing Then yr_ccmp1.Dispose()

        ' The caption uses the date pickers, while the data comes from the year and month combo
        ' boxes.
        commentT.Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & "の、一月の、患者に対する調剤日別総点数"

        Cursor.Current = Cursors.Default

    End Sub

    'クロス表　日別で一ヶ月の患者負担合計に分類する()***********************************
    Private Sub CrossCuMonthBear(ByRef yr_ccmbCON As OleDbConnection, ByRef dr_ccmbCON As OleDbConnection)
        ' Same crosstab as CrossCuMonthPoint but summing CO_bear per patient and per day.
        Dim yr_ccmb1 As New OleDbCommand
        Dim strSQL As String

        On Error Resume Next

        If Trim(date_yearCO.Text) = "" Or Trim(date_monthCO.Text) = "" Then MsgBox("年月日が選択されていません。") : Exit Sub

        yr_ccmb1.Connection = yr_ccmbCON
        Cursor.Current = Cursors.WaitCursor

        'コマンドオブジェクトセットアップ******************************************************************************************
        strSQL = "TRANSFORM SUM(CO_bear) AS considerations SELECT IC_customer FROM considerations INNER JOIN insu_custs" & _
                " ON insu_custs.IC_custTelID=considerations.IC_custTelID" & _
                " WHERE DatePart(""yyyy"", CO_consdate) = '" & Format(Val(date_yearCO.Text), "") & "'" & _
                " AND DatePart(""m"", CO_consdate) = '" & _
                Format(Val(date_monthCO.Text), "") & "' "
        strSQL = strSQL & "GROUP BY IC_customer,IC_furigana ORDER BY IC_furigana PIVOT DatePart(""d"", CO_consdate)"

        yr_ccmb1.CommandText = strSQL

        SQL_GRID_SHOW(yr_ccmb1, CInt(date_monthCO.Text))
        QUERY_GRIDSHOW(dr_ccmbCON, 15, 7)

        If yr_ccmb1 IsNot Nothing Then yr_ccmb1.Dispose()

        ' Unlike the other two crosstabs, this caption uses the pickers' Text rather than Value,
        ' so the dates appear as the pickers display them.
        commentT.Text = quDateFrontDTP.Text & "～" & quDateBackDTP.Text & "の、一月の、患者に対する調剤日別総支払額"

        Cursor.Current = Cursors.Default

    End Sub

    'クロス表　日別で一ヶ月の請求点数に分類する(病院対象)***********************************
    Private Sub CrossHoMonthPoint(ByRef yr_chmpCON As OleDbConnection, ByRef dr_chmpCON As OleDbConnection)
        ' Crosstab of CO_point per hospital (HO_medical, joined on HO_telID) and per day, ordered
        ' by HO_furigana; considerations rows without a matching hospital are dropped by the INNER
        ' JOIN.
        Dim yr_chmp1 As New OleDbCommand
        Dim strSQL As String

        On Error Resume Next

        If Trim(date_yearCO.Text) = "" Or Trim(date_monthCO.Text) = "" Then MsgBox("年月日が選択されていません。") : Exit Sub

        yr_chmp1.Connection = yr_chmpCON
        Cursor.Current = Cursors.WaitCursor

        'コマンドオブジェクトセットアップ*********************************************************************************************
        strSQL = "TRANSFORM SUM(CO_point) AS considerations SELECT HO_medical FROM considerations" & _
                " INNER JOIN hospitals ON hospitals.HO_telID=considerations.HO_telID" & _
                " WHERE DatePart(""yyyy"", CO_consdate) = '" & Format(Val(date_yearCO.Text), "") & "'" & _
                " AND DatePart(""m"", CO_consdate) = '" & _
                Format(Val(date_monthCO.Text), "") & "' "
        strSQL = strSQL & "GROUP BY HO_medical,HO_furigana ORDER BY HO_furigana PIVOT DatePart(""d"", CO_consdate)"

        yr_chmp1.CommandText = strSQL
        SQL_GRID_SHOW(yr_chmp1, CInt(date_monthCO.Text))
        ' Called with 25 where the patient crosstabs pass 15; the other argument stays 7.
        QUERY_GRIDSHOW(dr_chmpCON, 25, 7)

        If yr_chmp1 IsNot Nothing Then yr_chmp1.Dispose()

        commentT.Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & "の、一月の、患者に対する調剤日別総点数"

        Cursor.Current = Cursors.Default

    End Sub

    'クロス表をレコードセットに入れてデーターグリッドに送る()*****************************
    'yr_sgsCMD:レコードセットをいれるコマンド, Idate:DataGridに違う背景色で表示する日付
    Public Sub SQL_GRID_SHOW(ByRef yr_sgsCMD As OleDbCommand, ByRef Idate As Integer)
        ' Runs the given command through a data adapter and copies the result into the shared
        ' two-dimensional Sdata. Its first index is the column and its second the row, with row 0
        ' holding headers. Sdata is erased first, so after an empty result and its message it
        ' stays erased.
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim L As Integer
        Dim yr_sgs1 As New OleDbDataAdapter(yr_sgsCMD)
        Dim yr_sgst As New DataSet
        Dim B_ta As DataTable

        Erase Sdata
        yr_sgs1.Fill(yr_sgst, "taDST")
        B_ta = yr_sgst.Tables("taDST")

        J = yr_sgst.Tables("taDST").Columns.Count
        K = yr_sgst.Tables("taDST").Rows.Count
        I = 0
        L = 0

        With B_ta
            If K > 0 Then
                ' Sized (J-1, K) so row 0 takes the captions and result rows 0 to K-1 go to 1 to
                ' K; a crosstab with a name column, day columns 3 and 17 and two patients gives
                ' Sdata(2, 2).
                ReDim Sdata(J - 1, K)

                '項目名セット
                For I = 0 To (J - 1)
                    If Not IsDBNull(.Columns(I).Caption) Then
                        ' Every caption gets " 日" appended, including the first, non-day column; a
                        ' pivot column named 3 becomes "3 日".
                        Sdata(I, 0) = .Columns(I).Caption & " 日"
                    Else
                        Sdata(I, 0) = ""
                    End If
                Next I

                For I = 0 To (K - 1)
                    For L = 0 To (J - 1)
                        If Not IsDBNull(.Rows(I)(L)) Then
                            ' DBNull cells, such as days with no record for that row, become empty
                            ' strings.
                            Sdata(L, I + 1) = .Rows(I)(L)
                        Else
                            Sdata(L, I + 1) = ""
                        End If
                    Next L
                Next I

            Else
                MsgBox("レコードがありません。")
                Exit Sub
            End If
        End With
    End Sub

End Class
