' Fills the query grid with the hospitals that prescribed a chosen drug, and handles the grid's
' mouse, edit and sort events. Drug_Hosp rebuilds queryDGV as a two-column list from an OleDb
' query and writes a caption built from the date pickers. Mouse-down sets Bkouhatu for checkbox
' columns 14 and 15, the dirty-state handler commits the check at once, and CellValueChanged then
' recalculates the row and the totals kept in the last row. Right-clicking a header removes a
' column and renumbers the comma-separated column list in SsumRow through ReplaceSumItem.
' SortCompare keeps the row at IflexRow below all others, and the handlers share Idata_kind,
' Igrade, Bkouhatu, SsumRow and IflexRow.
Imports System.Data.OleDb
Partial Public Class QueryF 'クエリーforｍ
    Inherits System.Windows.Forms.Form

    '列の入力タイプを保持

    'スクロールバーの調整用
    '個別の医薬品フォームによって内容が変わる部分（ストプロ、SELECT部分）（診療科が医薬品届出フォームと違う）
    Private Sub Drug_Hosp(ByRef yr_dhCON As OleDbConnection, ByRef dr_dhCON As OleDbConnection)
        ' Rebuilds queryDGV as a list of hospital name and phone ID for the drug chosen in
        ' quDrugCO0. It reads from yr_dhCON, while dr_dhCON is used only to turn the drug name
        ' into its ID. An empty drug name stops with a message before the grid is touched.
        Dim drDRUG0 As OleDbDataReader              '医薬品名リーダー0
        Dim cmdB As New OleDbCommand
        Dim rtn As Short
        Dim queD As Integer

        ' Any runtime error jumps to ErrHand, which offers abort, retry or ignore for the failing
        ' statement.
        On Error GoTo ErrHand
        If Trim(quDrugCO0.Text) = "" Then
            MsgBox("医薬品名が選択されていません。")
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        With queryDGV
            .Refresh()                          '表示の更新
            .ClearSelection()                   '列選択カーソルの消去
            ' Setting ColumnCount to 0 drops every column left by an earlier query before the new
            ' layout is built.
            .ColumnCount = 0
            .RowCount = 1                       '行の初期化
            .EnableHeadersVisualStyles = False  '各列ヘッダーのスタイルを個別設定
            .ColumnHeadersVisible = True        '列ヘッダーを表示する
            .RowHeadersVisible = False          '行ヘッダーを表示しない
            .AutoGenerateColumns = False        '列を自動生成しない場合はFalse
            .AllowUserToResizeColumns = False   '列の大きさを変えられるか
            .AllowUserToResizeRows = False      '行の大きさを変えられるか
            .AllowUserToAddRows = False         '行を追加できるか
            .AllowUserToDeleteRows = False      '行の削除
            .AllowUserToOrderColumns = False    '列の入替ができるか
            ' The grid stays hidden while rows are added. It is shown again after the reader
            ' closes, or in the Abort branch on error.
            .Visible = False

            .ColumnCount = 2                    '列数
            .RowCount = 0

            '共通診療名
            For queD = 0 To 1
                .Columns(queD).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Next

            ' Widths are shares of the grid's current width, so a grid 800 pixels wide gives 320
            ' and 160.
            .Columns(0).Width = CInt(.Width * 40 / 100)    '幅の変更
            .Columns(1).Width = CInt(.Width * 20 / 100)    '幅の変更

            .Columns(0).HeaderText = " 医療機関名"
            .Columns(1).HeaderText = "T   E   L"

            For queD = 0 To .ColumnCount - 1
                .Columns(queD).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            BGridColDel = False
            ' SdateSQL holds an optional extra condition that is appended after the drug test with
            ' a leading AND. When it is empty, the subquery filters by drug alone.
            If SdateSQL = "" Then
                SQL_Date = ""
            Else
                SQL_Date = "AND " + SdateSQL
            End If
            cmdB.Connection = yr_dhCON
            ' OleDb binds parameters by position, so this single value fills the one ? in the text
            ' below whatever its name. The value is what ConvDrugInsu returns for the selected
            ' drug name.
            cmdB.Parameters.AddWithValue("@D_ID", ConvDrugInsu(dr_dhCON, quDrugCO0.Text, 0, False))
            ' The subquery collects each distinct hospital phone ID linked to the drug through
            ' considerations, cons_regis and drug_regis. The outer query returns those hospitals
            ' ordered by HO_furigana ascending.
            cmdB.CommandText = "SELECT HO_telID,HO_medical FROM hospitals" + _
                                " WHERE hospitals.HO_telID= ANY" + _
                                 " (SELECT DISTINCT considerations.HO_telID" + _
                                 " FROM considerations,cons_regis,drug_regis" + _
                                " WHERE considerations.CO_ID=cons_regis.CO_ID" + _
                                " AND drug_regis.CR_ID=cons_regis.CR_ID" + _
                                " AND D_ID=? " + SQL_Date + ")" + _
                                " ORDER BY HO_furigana ASC"

            drDRUG0 = cmdB.ExecuteReader
            If drDRUG0.HasRows Then
                While drDRUG0.Read
                    ' The name goes into the first column and the phone ID into the second, the
                    ' reverse of the select order.
                    .Rows.Add(New Object() {drDRUG0.Item("HO_medical"), drDRUG0.Item("HO_telID")})
                End While
            End If
            If Not drDRUG0.IsClosed Then    '（注:必須）
                drDRUG0.Close()
            End If
            If Not cmdB Is Nothing Then     'オブジェクトの解放
                cmdB.Dispose()
            End If

            .Visible = True
        End With

        With commentT
            .Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & _
                    "の、" & Trim(Me.quDrugCO0.Text) & "を処方した、医療機関"
        End With
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub
ErrHand:
        If FormLoad("progressF") = True Then        '進行状況バーの表示
            progressF.Close()
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Abort closes the reader only if it was opened, since an error before ExecuteReader
        ' leaves it Nothing. Retry re-runs the failing statement through Resume, and Ignore
        ' continues with the next one.
        rtn = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case rtn
            Case MsgBoxResult.Abort
                If Not drDRUG0 Is Nothing AndAlso Not drDRUG0.IsClosed Then drDRUG0.Close()
                cmdB.Dispose()
                queryDGV.Visible = True
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

    ''' <summary>
    ''' Mouse-down only prepares state for the mouse-up and value-changed handlers.
    ''' </summary>
    Private Sub queryDGV_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles queryDGV.CellMouseDown
        ' And binds tighter than OrElse, so the test on Idata_kind(1) applies only to kind 21,
        ' while kinds 11, 12 and 13 match on their own. In these modes, a press at column -1 (the
        ' row-header position) turns off multi-select.
        If Idata_kind(0) = 11 OrElse Idata_kind(0) = 12 OrElse Idata_kind(0) = 13 OrElse Idata_kind(0) = 21 And Idata_kind(1) = 1 Then
            If e.ColumnIndex = -1 Then
                queryDGV.MultiSelect = False
            End If
        End If
        ' Bkouhatu arms queryDGV_CellValueChanged, which returns at once unless this flag was set
        ' by a press on column 14 or 15 in mode 34/3.
        If Idata_kind(0) = 34 And Idata_kind(1) = 3 And (e.ColumnIndex = 14 Or e.ColumnIndex = 15) Then     'レセ電チェックのマウスダウン用
            Bkouhatu = True
        End If
    End Sub

    ''' <summary>
    ''' A right-click on a column header asks to delete that column. It then renumbers SsumRow, a
    ''' comma-separated list of 1-based column numbers.
    ''' </summary>
    Private Sub queryDGV_CellMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles queryDGV.CellMouseUp
        Dim queryD As Integer
        Dim BKeyF As Boolean
        Dim IintD As Integer = 0
        Dim SstrC As String = ""
        Dim SstrK As String = ""
        Dim SstrS As String = ""
        Dim IposD As Integer = 0

        Try
            'ストライク関係は通らず終わり
            If Idata_kind(0) = 11 OrElse Idata_kind(0) = 12 OrElse Idata_kind(0) = 13 OrElse Idata_kind(0) = 21 And Idata_kind(1) = 1 Then Exit Sub
            If Idata_kind(0) < 30 Then Exit Sub

            With queryDGV
                If e.Button = Windows.Forms.MouseButtons.Right And e.RowIndex = -1 Then
                    'column削除「キャンセル」時の処理
                    If MsgBox(CStr(.Columns(e.ColumnIndex).HeaderCell.Value) & " 列を削除しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        ' Columns.Remove with a string removes by column name, so this depends on
                        ' the header text matching the column's Name.
                        .Columns.Remove(CStr(.Columns(e.ColumnIndex).HeaderCell.Value))

                        ' Each list item is compared with the numbers 1 to ColumnCount+1.
                        ' ColumnCount is already one less after the removal, so the +1 still
                        ' reaches the former last column. IposD is the item's 1-based position,
                        ' which is passed to ReplaceSumItem.
                        If Len(SsumRow) > 0 Then
                            SstrS = SsumRow
                            Do Until SstrS = ""
                                IposD = IposD + 1
                                If InStr(SstrS, ",") > 0 Then
                                    SstrC = SeekStrLeft(SstrS, ",", 1)
                                    SstrS = Mid(SstrS, InStr(SstrS, ",") + 1)
                                Else
                                    SstrC = SstrS
                                    SstrS = ""
                                End If
                                For queryD = 1 To .ColumnCount + 1     '一部の列検索
                                    SstrK = Format(queryD, "")
                                    '合計行の更新
                                    If SstrK = SstrC Then
                                        ' Example: SsumRow is "3,5" and column index 2 is removed
                                        ' from six columns, so the removed number is 3 and five
                                        ' columns remain. Item 3 equals the removed number, has no
                                        ' earlier match and is not 6, so it becomes 2. Item 5 is
                                        ' above 3 and becomes 4, giving "2,4" with IintD at 2.
                                        If queryD > e.ColumnIndex + 1 Then
                                            SsumRow = ReplaceSumItem(SsumRow, IposD, Format(queryD - 1, ""))
                                        ElseIf queryD = e.ColumnIndex + 1 Then
                                            ' An item equal to the removed number is blanked if a
                                            ' match was already counted, or if it was the old last
                                            ' column. The decrement cancels the increment below,
                                            ' so blanked items are not counted.
                                            If BKeyF = True Then
                                                SsumRow = ReplaceSumItem(SsumRow, IposD, "")
                                                IintD = IintD - 1
                                            ElseIf queryD = .ColumnCount + 1 Then
                                                SsumRow = ReplaceSumItem(SsumRow, IposD, "")
                                                IintD = IintD - 1
                                            Else
                                                SsumRow = ReplaceSumItem(SsumRow, IposD, Format(queryD - 1, ""))
                                            End If
                                        End If
                                        BKeyF = True
                                        IintD = IintD + 1
                                    End If
                                Next
                            Loop
                            ' If fewer than two items survive, the whole list is cleared.
                            If IintD < 2 Then SsumRow = ""
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
            ' Any error here, including a position past the end of the list in ReplaceSumItem,
            ' ends in a message box.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Splits on commas, overwrites the item at 1-based IposR and joins again, so "3,5" with
    ''' position 2 and "4" gives "3,4". A position past the item count throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Function ReplaceSumItem(ByVal SlistR As String, ByVal IposR As Integer, ByVal SnewR As String) As String
        Dim SitemR() As String = SlistR.Split(","c)
        SitemR(IposR - 1) = SnewR
        Return String.Join(",", SitemR)
    End Function

    ''' <summary>
    ''' Recalculates one row's unit values in columns 11 to 13 and the totals in the grid's last row
    ''' when a checkbox in column 14 or 15 changes, then refreshes the two percentage labels. It
    ''' runs only after mouse-down has set Bkouhatu, and only when Igrade is 4 or higher.
    ''' </summary>
    Private Sub queryDGV_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles queryDGV.CellValueChanged
        If Bkouhatu = False Then Exit Sub
        Dim Dtensu As Double            '点数
        Dim DtensuZ As Double           '後発割(後有)
        Dim DtensuC As Double           '調剤点数
        Dim ZaikaiUnit As Double
        Dim SumZ As Double
        Dim SumC As Double
        Dim SinputUnit As Integer       '単位

        If Igrade >= 4 Then
            If e.RowIndex < 0 Then Exit Sub
            If e.ColumnIndex < 14 Then Exit Sub

            Dtensu = 0                          '初期変数
            DtensuZ = 0                         '初期変数
            DtensuC = 0                         '初期変数
            SinputUnit = 0

            ' The flag is cleared first so that the writes to columns 11 to 13 below, which raise
            ' this event again, return at once.
            Bkouhatu = False
            If e.ColumnIndex = 14 Or e.ColumnIndex = 15 Then

                ' Column 6 holds the quantity. A blank, zero or negative value is treated as 1, so
                ' the divisions below never divide by zero.
                SinputUnit = CInt(Val(queryDGV(6, e.RowIndex).Value))
                If SinputUnit < 1 Then SinputUnit = 1

                ' Totals are read from the last row, adjusted by this row's change, and written
                ' back after the branch.
                ZaikaiUnit = queryDGV(11, queryDGV.RowCount - 1).Value
                SumZ = queryDGV(12, queryDGV.RowCount - 1).Value
                SumC = queryDGV(13, queryDGV.RowCount - 1).Value
                If e.ColumnIndex = 14 Then
                    ' Example: 300 points in column 8 with a quantity of 3 gives 100 per unit.
                    Dtensu = Val(queryDGV(8, e.RowIndex).Value) / SinputUnit       '単位点数=点数/数量
                    Dim cnB As OleDbConnection = mainB.OpenNewDrugCON()
                    ' A new drug connection is opened for this check and closed right after. The
                    ' row counts toward SumZ only when BoolKouhatuInsu returns True for the name
                    ' in column 1.
                    If BoolKouhatuInsu(cnB, queryDGV(1, e.RowIndex).Value, 2) = True Then           '行毎の薬品名で調べる
                        DtensuZ = Val(queryDGV(8, e.RowIndex).Value) / SinputUnit      '単位後発割(後有)=点数/数量
                    Else
                        DtensuZ = 0
                    End If
                    Call mainB.CloseNewDrugCON(cnB)
                    If Val(queryDGV(9, e.RowIndex).Value) > 0 Then    '制加額がある時
                        DtensuC = Val(queryDGV(9, e.RowIndex).Value) / SinputUnit      '単位調剤点数=制加額/数量
                    Else
                        DtensuC = 0
                    End If

                    ' When checked, the row cells get values rounded by Format to two decimals
                    ' (100/3 shows 33.33), while the totals take the unrounded values. Unchecking
                    ' zeroes the cells and subtracts the same amounts.
                    If BoolCheck(queryDGV(e.ColumnIndex, e.RowIndex).Value) = True Then
                        'チェックされた時の処理
                        '；小数点以下２桁の実数を求める
                        queryDGV(11, e.RowIndex).Value = CDbl(Format(Dtensu, "#####.00"))
                        queryDGV(12, e.RowIndex).Value = CDbl(Format(DtensuZ, "#####.00"))
                        queryDGV(13, e.RowIndex).Value = CDbl(Format(DtensuC, "#####.00"))

                        ZaikaiUnit += Dtensu
                        SumZ += DtensuZ
                        SumC += DtensuC
                    Else
                        'チェックでない時の処理
                        queryDGV(11, e.RowIndex).Value = 0.0
                        queryDGV(12, e.RowIndex).Value = 0.0
                        queryDGV(13, e.RowIndex).Value = 0.0
                        ZaikaiUnit -= Dtensu
                        SumZ -= DtensuZ
                        SumC -= DtensuC
                    End If
                ElseIf e.ColumnIndex = 15 Then
                    ' Column 15 writes the unit points to columns 11 and 12 whatever its state.
                    ' Its check changes only column 13 and SumC.
                    Dtensu = Val(queryDGV(8, e.RowIndex).Value) / SinputUnit       '単位点数=点数/数量
                    queryDGV(11, e.RowIndex).Value = CDbl(Format(Dtensu, "#####.00"))
                    queryDGV(12, e.RowIndex).Value = CDbl(Format(Dtensu, "#####.00"))

                    If BoolCheck(queryDGV(e.ColumnIndex, e.RowIndex).Value) = True Then
                        queryDGV(13, e.RowIndex).Value = CDbl(Format(Dtensu, "#####.00"))
                        SumC = SumC + Dtensu
                    Else
                        queryDGV(13, e.RowIndex).Value = 0.0
                        SumC = SumC - Dtensu
                    End If
                End If

                queryDGV(11, queryDGV.RowCount - 1).Value = ZaikaiUnit
                queryDGV(12, queryDGV.RowCount - 1).Value = SumZ
                queryDGV(13, queryDGV.RowCount - 1).Value = SumC
                ' Example: SumZ 30 and ZaikaiUnit 120 give 25.00 %. A zero divisor, as with nothing
                ' ticked, gives 0, as DetailsDrug shows it.
                calculateL.Text = "カットオフ値" & Format(If(ZaikaiUnit > 0, SumZ / ZaikaiUnit * 100, 0) _
                                        , "###.00") & " %"
                ' Example: SumC 15 and SumZ 30 give 50.00 %, and a SumZ of zero shows 0.
                calculate_zaiL.Text = "後発割(後有)" & Format(If(SumZ > 0, SumC / SumZ * 100, 0) _
                                        , "###.00") & " %"
            End If
        End If
    End Sub
    '高発医薬品検索時のみdatagridviewのチェックボックス
    Private Sub queryDGV_CurrentCellDirtyStateChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles queryDGV.CurrentCellDirtyStateChanged
        ' A checkbox edit is normally committed only when the cell is left. Committing at once for
        ' columns 14 and 15 makes CellValueChanged fire on each click. Like the value handler,
        ' this is limited to Igrade 4 or higher.
        If Igrade < 4 Then Exit Sub
        If queryDGV.CurrentCellAddress.X = 14 Or _
            queryDGV.CurrentCellAddress.X = 15 Then

            If queryDGV.IsCurrentCellDirty Then
                queryDGV.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Custom comparison for the grid's sort, which keeps the row numbered IflexRow at the bottom.
    ''' </summary>
    Private Sub queryDGV_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles queryDGV.SortCompare
        'フレックス用
        Dim SsortSU, SsortSS As Double
        Dim SsortVU, SsortVS As String
        Dim SsortBL As Boolean

        SsortSU = 0
        SsortSS = 0
        SsortVU = ""
        SsortVS = ""
        SsortBL = False

        ' When IflexRow is below 1 the event is left unhandled, and the grid sorts by its own
        ' rules.
        If IflexRow < 1 Then Exit Sub

        Try
            ' A numeric first value is read as a number, with a blank counted as 0. A non-numeric
            ' second value is then turned into its text length, so 10 against "abc" compares 10
            ' with 3.
            If IsNumeric(e.CellValue1) = True Then
                If Format(e.CellValue1, "") = "" Or e.CellValue1 Is Nothing Or IsDBNull(e.CellValue1) = True Then
                    SsortSU = 0
                Else
                    SsortSU = e.CellValue1
                End If
                SsortBL = True
            Else
                If e.CellValue1 Is Nothing Or IsDBNull(e.CellValue1) = True Then
                    SsortVU = ""
                Else
                    SsortVU = e.CellValue1.ToString
                End If
            End If
            If SsortBL = True Then
                If IsNumeric(e.CellValue2) = True Then
                    If Format(e.CellValue2, "") = "" Or e.CellValue2 Is Nothing Or IsDBNull(e.CellValue2) = True Then
                        SsortSS = 0
                    Else
                        SsortSS = e.CellValue2
                    End If
                Else
                    If Format(e.CellValue2, "") = "" Or e.CellValue2 Is Nothing Or IsDBNull(e.CellValue2) = True Then
                        SsortSS = 0
                    Else
                        SsortSS = Len(e.CellValue2)
                    End If
                End If
            Else
                ' A non-numeric first value keeps both values as text.
                If e.CellValue2 Is Nothing Or IsDBNull(e.CellValue2) = True Then
                    SsortVS = ""
                Else
                    SsortVS = e.CellValue2.ToString
                End If
                SsortBL = False
            End If

            queryDGV.SortedColumn.ValueType = GetType(Double)       'ソートは全て実数型

            ' A pair that includes the pinned row is marked handled, with the pinned row placed last.
            If e.RowIndex1 = IflexRow Or e.RowIndex2 = IflexRow Then
                If e.RowIndex1 = e.RowIndex2 Then
                    e.SortResult = 0
                ElseIf (e.RowIndex1 = IflexRow) = (queryDGV.SortOrder <> System.Windows.Forms.SortOrder.Descending) Then
                    e.SortResult = 1
                Else
                    e.SortResult = -1
                End If
                e.Handled = True
            Else
                If SsortBL = True Then
                    e.SortResult = CInt(SsortSU - SsortSS)
                End If
                ' Pairs that do not include the pinned row are left to the grid's own comparison.
                e.Handled = False
            End If

        Catch ex As Exception
            ' Any error leaves the pair unhandled, so the grid falls back to its default order.
            Exit Sub
        End Try
    End Sub
End Class
