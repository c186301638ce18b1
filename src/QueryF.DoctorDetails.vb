' Builds a per-doctor summary in queryDGV from the OleDb connection passed in. For each doctor it
' counts distinct consideration IDs and distinct (CO_ID, CR_dhdID, CR_presdate) combinations, and
' also the subsets whose CR_add contains '430004270'. The doctor query runs twice: the first pass
' counts its rows for the progress bar, and the second drives the loop. For each doctor, four
' parameterised queries run and their rows are counted one reader at a time, all sharing the same
' optional date condition from SdateSQL. Running totals feed a final total row, and errors go to
' ErrHand, where the user picks abort, retry or skip.
Imports System.Data.OleDb

Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    '医師に関する調査
    Private Sub DetailsDoct(ByRef yr_dedCON As OleDbConnection)
        '-------------------------------------------------------------------
        '医師に関する調査 V9.1.0
        '医師別　処方箋発行枚数　ともかく考慮箋単位で集計する
        '2010.06.15
        '-------------------------------------------------------------------
        Dim Wi As Integer
        Dim Wj As Integer
        ' WSU1 to WSU4 hold the current doctor's four counts, are reset before each query, and
        ' fill columns 3, 4, 6 and 7 in that order.
        Dim WSU1 As Integer '受付数
        Dim WSU2 As Integer '後発含受付数
        Dim WSU3 As Integer '処方箋枚数
        Dim WSU4 As Integer '後発含枚数
        ' F_row is the number of rows the doctor query returns, counted in a first pass and used
        ' as the progress bar divisor.
        Dim F_row As Integer
        Dim Su_Ttl(1) As Integer
        Dim Su_Ttl2(1) As Integer
        ' Su_Ttl3(0) to Su_Ttl3(3) accumulate WSU1 to WSU4 over every doctor processed and feed
        ' the total row.
        Dim Su_Ttl3(3) As Integer
        ' adoCom lists doctors; reOne and reTwo count distinct consideration IDs, adoComOne and
        ' adoComTwo count distinct ID, DHD and prescription-date combinations, the second of each
        ' pair restricted to CR_add containing '430004270'.
        Dim adoCom As New OleDbCommand
        Dim adoComOne As New OleDbCommand
        Dim adoComTwo As New OleDbCommand
        ' Readers are declared at method level so ErrHand can close whichever are still open when
        ' Abort is chosen.
        Dim adoCom_Read As OleDbDataReader
        Dim adoCom_Read_One As OleDbDataReader
        Dim adoCom_Read_Two As OleDbDataReader
        Dim adoCom_Read_Three As OleDbDataReader
        Dim adoCom_Read_Four As OleDbDataReader
        Dim reOne As New OleDbCommand
        Dim reTwo As New OleDbCommand

        ' Because Resume and Resume Next return into this body, loop state held in the locals
        ' survives a Retry or Ignore.
        On Error GoTo ErrHand

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        With queryDGV
            .Refresh()
            .ClearSelection()
            .ColumnCount = 0
            .RowCount = 1
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AutoGenerateColumns = False 'グリッドの列自動追加決定
            .AllowUserToResizeColumns = False 'ユーザーは列の幅を変えられない
            .AllowUserToResizeRows = False 'ユーザーは行の高さを変えられない
            .AllowUserToAddRows = False 'ユーザーは行を追加できない
            .AllowUserToDeleteRows = False
            ' The grid stays hidden while it is filled and is shown again at the end or on Abort.
            .Visible = False
            ' All five commands share yr_dedCON, which must already be open since nothing here
            ' opens it.
            adoCom.Connection = yr_dedCON
            reOne.Connection = yr_dedCON
            reTwo.Connection = yr_dedCON
            adoComOne.Connection = yr_dedCON
            adoComTwo.Connection = yr_dedCON


            '列数を設定する
            .ColumnCount = 9

            .RowCount = 0

            ' Widths are percentages of the grid width totalling 89 percent; for a 1000-pixel
            ' grid, column 0 gets 70 and column 1 gets 200.
            .Columns(0).Width = .Width * 7 / 100 '№
            .Columns(1).Width = .Width * 20 / 100
            .Columns(2).Width = .Width * 12 / 100
            .Columns(3).Width = .Width * 9 / 100
            .Columns(4).Width = .Width * 9 / 100
            .Columns(5).Width = .Width * 7 / 100
            .Columns(6).Width = .Width * 9 / 100
            .Columns(7).Width = .Width * 9 / 100
            .Columns(8).Width = .Width * 7 / 100

            '行列の見出しを設定する
            .Columns(0).HeaderText = "No"
            .Columns(1).HeaderText = "医師名"
            .Columns(2).HeaderText = "診療科"
            .Columns(3).HeaderText = "受付数"
            .Columns(4).HeaderText = "後発含受付数"
            .Columns(5).HeaderText = "後発割合"
            .Columns(6).HeaderText = "処方箋枚数"
            .Columns(7).HeaderText = "後発含枚数"
            .Columns(8).HeaderText = "後発割合"
            ' SsumRow records the indices of the four count columns; the percentage columns 5 and
            ' 8 are left out.
            SsumRow = "3,4,6,7"

            .Columns(0).Name = "No"
            .Columns(1).Name = "医師名"
            .Columns(2).Name = "診療科"
            .Columns(3).Name = "受付数"
            .Columns(4).Name = "後発含受付数"
            .Columns(5).Name = "後発割合"
            .Columns(6).Name = "処方箋枚数"
            .Columns(7).Name = "後発含枚数"
            .Columns(8).Name = "後発割合"

            '文字位置
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            For Wi = 1 To 2
                .Columns(Wi).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Next
            For Wi = 3 To 8
                .Columns(Wi).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next

            For Wi = 0 To .ColumnCount - 1
                .Columns(Wi).SortMode = DataGridViewColumnSortMode.Automatic
            Next

            BGridColDel = True

            ' With no SdateSQL every query covers all dates; otherwise the condition is prefixed
            ' with AND so it can follow the join conditions.
            If SdateSQL = "" Then
                SQL_Date = ""
            Else
                SQL_Date = "AND " & SdateSQL
            End If

            ' One row per doctor ID, name, reading and department name, ordered by DO_furigana; a
            ' doctor with two department names appears twice, each row getting the same counts
            ' because the per-doctor queries filter only on DO_kID.
            adoCom.CommandText = "SELECT DISTINCT DO_doctID,DO_name,DO_furigana,DE_name FROM considerations,cons_regis,DHDs,doctors,departments " _
                            & "WHERE considerations.CO_ID=cons_regis.CO_ID AND DE_kID=DE_ID AND CR_dhdID=DHD_ID AND DO_doctID=DO_kID " _
                            & SQL_Date _
                            & " GROUP BY DO_doctID,DO_name,DO_furigana,DE_name ORDER BY DO_furigana ASC"
            ' This execution only counts rows into F_row; the same command is executed again below
            ' to read them.
            adoCom_Read = adoCom.ExecuteReader
            If adoCom_Read.HasRows = True Then
                While adoCom_Read.Read = True
                    F_row = F_row + 1
                End While
            End If
            If adoCom_Read.IsClosed = False Then
                adoCom_Read.Close()
            End If

            Dim row_cou As Integer

            adoCom_Read = adoCom.ExecuteReader

            If adoCom_Read.HasRows = True Then

                progressF.Show()
                ' The indicator starts shifted left by the full width of baseP and moves right as
                ' doctors are processed.
                progressF.indicateP.Left = -1 * progressF.baseP.Width

                While adoCom_Read.Read = True
                    'SQLステートメントを作成
                    reOne.CommandText = "SELECT DISTINCT considerations.CO_ID FROM considerations,cons_regis,DHDs " _
                                & "WHERE CR_dhdID=DHD_ID AND DO_kID=? AND considerations.CO_ID=cons_regis.CO_ID " _
                                & SQL_Date _
                                & " GROUP BY considerations.CO_ID"
                    ' OleDb binds ? placeholders by position, so the name is ignored; clearing
                    ' keeps exactly one parameter on the reused command.
                    reOne.Parameters.Clear()
                    reOne.Parameters.AddWithValue("@DO_kID", CStr(adoCom_Read.Item("DO_doctID")))
                    reTwo.CommandText = "SELECT DISTINCT considerations.CO_ID FROM considerations,cons_regis,DHDs " _
                                & "WHERE CR_dhdID=DHD_ID AND DO_kID=? AND INSTR(CR_add,'430004270')>0 AND considerations.CO_ID=cons_regis.CO_ID " _
                                & SQL_Date _
                                & " GROUP BY considerations.CO_ID"
                    reTwo.Parameters.Clear()
                    reTwo.Parameters.AddWithValue("@DO_kID", CStr(adoCom_Read.Item("DO_doctID")))
                    adoComOne.CommandText = "SELECT DISTINCT cons_regis.CO_ID,CR_dhdID,CR_presdate FROM considerations,cons_regis,DHDs " _
                                & "WHERE CR_dhdID=DHD_ID AND DO_kID=? AND considerations.CO_ID=cons_regis.CO_ID " _
                                & SQL_Date _
                                & " GROUP BY cons_regis.CO_ID,CR_dhdID,CR_presdate"
                    adoComOne.Parameters.Clear()
                    adoComOne.Parameters.AddWithValue("@DO_kID", CStr(adoCom_Read.Item("DO_doctID")))
                    adoComTwo.CommandText = "SELECT DISTINCT cons_regis.CO_ID,CR_dhdID,CR_presdate FROM considerations,cons_regis,DHDs " _
                                & "WHERE CR_dhdID=DHD_ID AND DO_kID=? AND INSTR(CR_add,'430004270')>0 AND considerations.CO_ID=cons_regis.CO_ID " _
                                & SQL_Date _
                                & " GROUP BY cons_regis.CO_ID,CR_dhdID,CR_presdate"
                    adoComTwo.Parameters.Clear()
                    adoComTwo.Parameters.AddWithValue("@DO_kID", CStr(adoCom_Read.Item("DO_doctID")))
                    WSU1 = 0
                    ' Every row is read, so each count equals the number of distinct keys
                    ' returned; no rows leaves it at 0.
                    adoCom_Read_One = reOne.ExecuteReader
                    If adoCom_Read_One.HasRows() Then
                        While adoCom_Read_One.Read()
                            WSU1 = WSU1 + 1
                        End While
                    End If
                    ' Each reader is closed before the next command executes, so at most one inner
                    ' reader is open beside adoCom_Read.
                    If adoCom_Read_One.IsClosed = False Then
                        adoCom_Read_One.Close()
                    End If

                    WSU2 = 0
                    adoCom_Read_Two = reTwo.ExecuteReader
                    If adoCom_Read_Two.HasRows = True Then
                        While adoCom_Read_Two.Read = True
                            WSU2 = WSU2 + 1
                        End While
                    End If
                    If adoCom_Read_Two.IsClosed = False Then
                        adoCom_Read_Two.Close()
                    End If

                    WSU3 = 0
                    adoCom_Read_Three = adoComOne.ExecuteReader
                    If adoCom_Read_Three.HasRows = True Then
                        While adoCom_Read_Three.Read = True
                            WSU3 = WSU3 + 1
                        End While
                    End If
                    If adoCom_Read_Three.IsClosed = False Then
                        adoCom_Read_Three.Close()
                    End If

                    WSU4 = 0
                    adoCom_Read_Four = adoComTwo.ExecuteReader
                    If adoCom_Read_Four.HasRows = True Then
                        While adoCom_Read_Four.Read = True
                            WSU4 = WSU4 + 1
                        End While
                    End If
                    If adoCom_Read_Four.IsClosed = False Then
                        adoCom_Read_Four.Close()
                    End If

                    ' A doctor with no consideration IDs gets no grid row, but row_cou still
                    ' advances, so the No column can skip numbers.
                    If WSU1 > 0 Then

                        ' Percentages use floating division, are rounded by "##0" and turned back
                        ' into numbers by CDbl; WSU1 = 7 and WSU2 = 3 give 42.857, shown as 43.
                        .Rows.Add(row_cou + 1, _
                             adoCom_Read.Item("DO_name"), _
                             Usefle.StrCheck(adoCom_Read.Item("DE_name")), _
                             WSU1, _
                             WSU2, _
                             CDbl(Format(WSU2 / WSU1 * 100, "##0")), _
                             WSU3, _
                             WSU4, _
                             CDbl(Format(WSU4 / WSU3 * 100, "##0")))
                    End If


                    ' Totals are added whether or not a row was shown.
                    Su_Ttl3(0) = Su_Ttl3(0) + WSU1
                    Su_Ttl3(1) = Su_Ttl3(1) + WSU2
                    Su_Ttl3(2) = Su_Ttl3(2) + WSU3
                    Su_Ttl3(3) = Su_Ttl3(3) + WSU4

                    row_cou = row_cou + 1
                    ' For baseP 200 pixels wide and F_row = 4, after the first doctor Left is -200
                    ' + 200 * 1 / 4 = -150, and after the last it is 0.
                    progressF.indicateP.Left = (-1 * progressF.baseP.Width) + ((progressF.baseP.Width * row_cou) / F_row)

                    ' DoEvents lets the progress form repaint inside the loop, which also lets
                    ' other UI events run before it ends.
                    System.Windows.Forms.Application.DoEvents()


                    ' With mainB.NoPrivate set, the loop stops after ten doctors, including ones
                    ' skipped for zero WSU1, and the total row covers only those.
                    If mainB.NoPrivate And row_cou > 9 Then
                        MsgBox("デモ版のため、表示は１０行までです。")
                        Exit While
                    End If
                End While
            End If

            If adoCom_Read.IsClosed = False Then
                adoCom_Read.Close()
            End If

            ' The label sits in the department column; "#,###,###" has no 0 placeholder, so a zero
            ' total shows blank, and a percentage is blank when its divisor is zero, otherwise two
            ' decimals, e.g. 3 of 7 gives "42.86".
            .Rows.Add("", "", _
                         "   合    計", _
                         Format(Su_Ttl3(0), "#,###,###"), _
                         Format(Su_Ttl3(1), "#,###,###"), _
                         If(Su_Ttl3(0) = 0, "", Format(Su_Ttl3(1) / Su_Ttl3(0) * 100, "##0.00")), _
                         Format(Su_Ttl3(2), "#,###,###"), _
                         Format(Su_Ttl3(3), "#,###,###"), _
                         If(Su_Ttl3(2) = 0, "", Format(Su_Ttl3(3) / Su_Ttl3(2) * 100, "##0.00")))

            ' The caption is built from the two date pickers rather than from SdateSQL.
            commentT.Text = Format(quDateFrontDTP.Value, "") & "～" & Format(quDateBackDTP.Value, "") & "　医師に関する調剤集計表"
            ' IflexRow holds the index of the total row, the last row added.
            IflexRow = .RowCount - 1

            progressF.Close()
            If Not adoCom Is Nothing Then
                adoCom.Dispose()
            End If
            If Not reOne Is Nothing Then
                reOne.Dispose()
            End If
            If Not reTwo Is Nothing Then
                reTwo.Dispose()
            End If
            If Not adoComOne Is Nothing Then
                adoComOne.Dispose()
            End If
            If Not adoComTwo Is Nothing Then
                adoComTwo.Dispose()
            End If

            .Visible = True
        End With
        Cursor.Current = System.Windows.Forms.Cursors.Default

        Exit Sub

' The cursor is reset first so the prompt is not shown under the wait cursor.
ErrHand:
        Cursor.Current = System.Windows.Forms.Cursors.Default
        If Usefle.FormLoad("progressF") Then
            progressF.Close()
        End If

        Dim Wint As Integer

        ' Retry runs the failing statement again. Ignore continues with the statement after it.
        ' Abort leaves the progress form closed.
        Wint = CShort(MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        ' MsgBox returns the button pressed as a MsgBoxResult, narrowed through CShort into Wint.
        Select Case Wint
            Case MsgBoxResult.Abort
                Cursor.Current = System.Windows.Forms.Cursors.Default
                ' Each reader is closed only if it was ever assigned and is still open, since an
                ' error can occur before any exists.
                If Not adoCom_Read Is Nothing AndAlso Not adoCom_Read.IsClosed Then adoCom_Read.Close()
                If Not adoCom_Read_One Is Nothing AndAlso Not adoCom_Read_One.IsClosed Then adoCom_Read_One.Close()
                If Not adoCom_Read_Two Is Nothing AndAlso Not adoCom_Read_Two.IsClosed Then adoCom_Read_Two.Close()
                If Not adoCom_Read_Three Is Nothing AndAlso Not adoCom_Read_Three.IsClosed Then adoCom_Read_Three.Close()
                If Not adoCom_Read_Four Is Nothing AndAlso Not adoCom_Read_Four.IsClosed Then adoCom_Read_Four.Close()
                ' No Nothing checks are needed because each command is created with New at its
                ' declaration and never reassigned.
                adoCom.Dispose()
                reOne.Dispose()
                reTwo.Dispose()
                adoComOne.Dispose()
                adoComTwo.Dispose()
                ' Abort shows the grid with whatever rows were added before the error.
                queryDGV.Visible = True
                Exit Sub
            Case MsgBoxResult.Retry
                '       再実行
                Resume
            Case MsgBoxResult.Ignore
                '       無視し処理続行
                Resume Next
        End Select
    End Sub

End Class
