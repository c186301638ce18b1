' Fills DataGridView controls with history records from the considerations table, and holds the
' fonts shared across screens. HyouziRekiDaHy and HyouziStockRekiDaHy turn a period code or month
' count, two optional phone-ID filters and a sort code into a SELECT. They then pass the prepared
' command to a grid-filling routine picked by a display-type code; GridShowReki1DaHy is the filler
' for types 1 and 3. That filler looks up the medical institution for each record by HO_telID and,
' for type 1, also the drug lines. It writes one grid row per line plus a final totals row.
' Srow_ID is erased by the builders and refilled row by row, so after a fill its index i holds the
' CO_ID of grid row i.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic

Imports System.Data.OleDb

Partial Module DataHyouziB

    ''' <summary>
    ''' Maps each filled grid row to the CO_ID of the record it came from, with the same index as
    ''' the row; the totals row has no entry, and a fill that writes no data rows leaves it erased.
    ''' </summary>
    Public Srow_ID() As String
    Public ScustF_data(,) As String
    ''' <summary>
    ''' Holds three fonts at indices 0 to 2, which IndiFontYomi fills from I_li_fontsize,
    ''' I_co_fontsize and I_gr_fontsize in that order; they stay Nothing until that routine runs.
    ''' </summary>
    Public indicateFont(2) As System.Drawing.Font '表示用フォント(1:処方日付,2:一覧)
    ''' <summary>
    ''' These fixed fonts are sized in pixels through GraphicsUnit.Pixel, unlike the indicateFont
    ''' entries, which use the Font constructor's default unit of points.
    ''' </summary>
    Public Font8 As New Font("ＭＳ ゴシック", 8, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)
    Public Font9 As New Font("ＭＳ ゴシック", 9, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)
    Public Font10 As New Font("ＭＳ ゴシック", 10, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)
    Public Font11 As New Font("ＭＳ ゴシック", 11, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)
    Public Font12 As New Font("ＭＳ ゴシック", 12, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)
    Public Font13 As New Font("ＭＳ ゴシック", 13, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)
    Public Font14 As New Font("ＭＳ ゴシック", 14, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)
    Public Font15 As New Font("ＭＳ ゴシック", 15, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Pixel)

    ''' <summary>
    ''' Bold set matching the regular sizes 8 to 15, plus an extra size of 20.
    ''' </summary>
    Public FontBold8 As New Font("ＭＳ ゴシック", 8, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Public FontBold9 As New Font("ＭＳ ゴシック", 9, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Public FontBold10 As New Font("ＭＳ ゴシック", 10, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Public FontBold11 As New Font("ＭＳ ゴシック", 11, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Public FontBold12 As New Font("ＭＳ ゴシック", 12, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Public FontBold13 As New Font("ＭＳ ゴシック", 13, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Public FontBold14 As New Font("ＭＳ ゴシック", 14, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Public FontBold15 As New Font("ＭＳ ゴシック", 15, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
    Public FontBold20 As New Font("ＭＳ ゴシック", 20, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Pixel)

    ''' <summary>
    ''' Builds indicateFont from the three configured sizes and writes any clamped value back to its
    ''' shared variable.
    ''' </summary>
    Sub IndiFontYomi()
        ' Any size below 8, including an unset 0, is raised to 8 so that no font is created too
        ' small to read; for example, a stored 5 becomes 8.
        If I_li_fontsize < 8 Then I_li_fontsize = 8
        If I_co_fontsize < 8 Then I_co_fontsize = 8
        If I_gr_fontsize < 8 Then I_gr_fontsize = 8

        indicateFont(0) = New System.Drawing.Font("ＭＳ ゴシック", I_li_fontsize)
        indicateFont(1) = New System.Drawing.Font("ＭＳ ゴシック", I_co_fontsize)
        indicateFont(2) = New System.Drawing.Font("ＭＳ ゴシック", I_gr_fontsize)
    End Sub

    '*******************************************************
    '     選択されたデータを表示（保険証）
    '*******************************************************
    Public Sub ShowInsuranceDaHy()

        ' VisibleFalseFormDaHy runs before the form load. Its loop over the open forms compares
        ' names but changes nothing.
        Call VisibleFalseFormDaHy()

        IformShow = 21

        '=================================
        'フォームロード
        If FormLoad("InsuranceF") = False Then InsuranceF.Show()

        'フォーカスを移す
        Call InsuranceF.BringToFront()
        '=================================

    End Sub

    Public Sub VisibleFalseFormDaHy()

        Dim i As Integer

        For i = 0 To Application.OpenForms.Count - 1
            If Application.OpenForms.Item(i).Name = "mainF" Then
            End If
            If Application.OpenForms.Item(i).Name = "InsuranceF" Then
            End If
        Next

    End Sub

    '***************************************************************************
    '     絞り込み条件の一覧
    '     引き数　
    '***************************************************************************
    Public Sub EditFlexgridDaHy(ByRef MSFlexGrid As System.Windows.Forms.Control, ByRef Edit As System.Windows.Forms.Control, ByRef KeyAscii As Integer)

    End Sub

    '***************************************************************************
    '     選択されたデータを表示　処方
    '     引き数　
    '***************************************************************************
    Public Sub GridShowPresDataDaHy(ByRef ObjDGV As DataGridView, ByVal Bflug As Boolean)

    End Sub

    '---------------------------------------------------------
    '      調剤絞込み条件で履歴を表示
    '---------------------------------------------------------
    Public Function HyouziStockRekiDaHy(ByRef yr_hsrCON As OleDbConnection, ByRef dr_hsrCON As OleDbConnection, ByRef st_hsrCON As OleDbConnection, ByRef ObjDGV As DataGridView, ByVal Ihyouzi_suu As Integer, ByVal Imonth As Integer, ByVal Isort As Integer, ByVal Sdata1 As String, ByVal Sdata2 As String) As Boolean

        ' Owns this command and disposes of it in Finally; the connections are only borrowed from
        ' the caller.
        Dim yr_hsrCMD As New OleDb.OleDbCommand
        ' Wjoken(0) holds the date condition, (1) the phone-ID condition, (2) the two joined, and
        ' (3) the ORDER BY clause. Each starts empty because it is a new local array.
        Dim Wjoken(3) As String

        '2009/06/16 ADD START (BUG-00050)
        HyouziStockRekiDaHy = False
        '2009/06/16 ADD E N D (BUG-00050)

        Try
            yr_hsrCMD.Connection = yr_hsrCON

            ' Clears the row-to-ID map before the next fill, so IDs from an earlier display cannot
            ' line up with new rows.
            Erase Srow_ID
            '条件
            If Imonth = 0 Then
                ' A month count of zero means a lookup of one record: Sdata1 is matched against
                ' CO_ID, and the phone filters and sort code are ignored.
                yr_hsrCMD.CommandText = "SELECT CO_ID,CO_consdate,HO_telID" & _
                                        " FROM considerations WHERE CO_ID='" & Replace(Sdata1, "'", "''") & "'"
            Else
                ' CO_consdate is compared as text, so the cutoff has to use the same yyyy/MM/dd
                ' layout for string order to match date order. For example, Imonth = 3 keeps dates
                ' after the day three months before today.
                Wjoken(0) = " CO_consdate>'" & Format(DateAdd(DateInterval.Month, -Imonth, Now()), "yyyy/MM/dd") & "'"
                ' Sdata1 filters on IC_custTelID and Sdata2 on HO_telID; both apply when both are
                ' given. Doubling each single quote keeps a value such as O'K inside its literal
                ' as O''K.
                If Len(Sdata1) > 0 And Len(Sdata2) = 0 Then
                    Wjoken(1) = " IC_custTelID='" & Replace(Sdata1, "'", "''") & "'"
                ElseIf Len(Sdata1) = 0 And Len(Sdata2) > 0 Then
                    Wjoken(1) = " HO_telID='" & Replace(Sdata2, "'", "''") & "'"
                ElseIf Len(Sdata1) > 0 And Len(Sdata2) > 0 Then
                    Wjoken(1) = " IC_custTelID='" & Replace(Sdata1, "'", "''") & "'" & _
                                " AND HO_telID='" & Replace(Sdata2, "'", "''") & "'"
                End If
                ' Puts AND between the two conditions only when both exist. Otherwise plain
                ' concatenation gives whichever one is present.
                If Len(Wjoken(0)) > 1 And Len(Wjoken(1)) > 0 Then
                    Wjoken(2) = Wjoken(0) & " AND" & Wjoken(1)
                Else
                    Wjoken(2) = Wjoken(0) & Wjoken(1)
                End If
                ' Sort code 1 gives oldest first and 2 gives newest first. Any other value leaves
                ' Wjoken(3) empty, so no ORDER BY is added.
                If Isort = 1 Then
                    Wjoken(3) = " ORDER BY CO_consdate ASC"
                ElseIf Isort = 2 Then
                    Wjoken(3) = " ORDER BY CO_consdate DESC"
                End If
                ' Wjoken(0) is always set in this branch, so the WHERE form is the one used here.
                If Len(Wjoken(2)) > 0 Then
                    yr_hsrCMD.CommandText = "SELECT CO_ID,CO_consdate,HO_telID" & _
                                            " FROM considerations WHERE" & Wjoken(2) & Wjoken(3)
                Else
                    yr_hsrCMD.CommandText = "SELECT CO_ID,CO_consdate,HO_telID" & _
                                            " FROM considerations " & Wjoken(3)
                End If
            End If

            ' The result of the downstream filler decides the return value. If it returns False,
            ' the function exits with False, which was already assigned above.
            If GridShowStockRekiDaHy(yr_hsrCON, yr_hsrCMD, dr_hsrCON, st_hsrCON, ObjDGV, Ihyouzi_suu) = False Then Exit Function

            '2009/06/16 ADD START (BUG-00050)
            HyouziStockRekiDaHy = True
            '2009/06/16 ADD E N D (BUG-00050)

        Catch ex As Exception
        Finally
            ' Any exception ends up here after the empty Catch, so callers see only False and get
            ' no message.
            If Not yr_hsrCMD Is Nothing Then yr_hsrCMD.Dispose()
        End Try
    End Function

    '***************************************************************************
    '     選択されたデータを表示　履歴からの呼出は選択剤形から外す
    '     引き数　
    '***************************************************************************
    Public Function HyouziRekiDaHy(ByRef yr_hrCON As OleDbConnection, ByRef dr_hrCON As OleDbConnection, ByRef ObjDGV As DataGridView, ByVal Ihyouzi_suu As Integer, ByVal Iprop As Integer, ByVal Ichoice As Integer, ByVal Isort As Integer, ByVal Sdata1 As String, ByVal Sdata2 As String) As Boolean

        ' Owns this command for the query and disposes of it in Finally.
        Dim yr_hrCMD As New OleDb.OleDbCommand
        Dim Wjoken(3) As String
        Dim i As Integer

        '20050805
        HyouziRekiDaHy = False

        ' Resets all four condition parts explicitly so that the checks on empty strings below
        ' work from a known state.
        Try
            yr_hrCMD.Connection = yr_hrCON
            For i = 0 To 3
                Wjoken(i) = ""
            Next i

            ' The grid stays hidden from here until the fill finishes, so partly filled rows are
            ' never drawn. If an error occurs, the grid is left hidden.
            Erase Srow_ID

            'グリッドを隠す
            ObjDGV.Visible = False

            '条件
            If Ichoice = 1 Then '今日まで
                ' Period codes: 1 matches today's date exactly, 2 the current year and month by
                ' the first 7 characters, and 3 the current year by the first 4. For example, a
                ' yyyy/MM/dd value compared on its first 7 characters matches by year and month.
                Wjoken(0) = " CO_consdate='" & Format(Now, "yyyy/MM/dd") & "'"
            ElseIf Ichoice = 2 Then '今月まで
                Wjoken(0) = " left(CO_consdate,7)='" & Left(Format(Now, "yyyy/MM/dd"), 7) & "'"
            ElseIf Ichoice = 3 Then '今年まで
                Wjoken(0) = " left(CO_consdate,4)='" & Left(Format(Now, "yyyy/MM/dd"), 4) & "'"
            ElseIf Ichoice = 4 Then '1年分
                ' Codes 4 to 6 keep dates after the same day 1, 3 or 5 years ago. Any other code,
                ' including 0, applies no date limit.
                Wjoken(0) = " CO_consdate>'" & Format(DateAdd(DateInterval.Year, -1, Now()), "yyyy/MM/dd") & "'"
            ElseIf Ichoice = 5 Then '3年分
                Wjoken(0) = " CO_consdate>'" & Format(DateAdd(DateInterval.Year, -3, Now()), "yyyy/MM/dd") & "'"
            ElseIf Ichoice = 6 Then '5年分
                Wjoken(0) = " CO_consdate>'" & Format(DateAdd(DateInterval.Year, -5, Now()), "yyyy/MM/dd") & "'"
            Else '全て
                Wjoken(0) = ""
            End If
            ' Sdata1 filters on IC_custTelID and Sdata2 on HO_telID, with single quotes doubled.
            ' When both are empty, Wjoken(1) stays empty.
            If Len(Sdata1) > 0 And Len(Sdata2) = 0 Then
                Wjoken(1) = " IC_custTelID='" & Replace(Sdata1, "'", "''") & "'"
            ElseIf Len(Sdata1) = 0 And Len(Sdata2) > 0 Then
                Wjoken(1) = " HO_telID='" & Replace(Sdata2, "'", "''") & "'"
            ElseIf Len(Sdata1) > 0 And Len(Sdata2) > 0 Then
                Wjoken(1) = " IC_custTelID='" & Replace(Sdata1, "'", "''") & "'" & _
                            " AND HO_telID='" & Replace(Sdata2, "'", "''") & "'"
            End If
            ' AND is inserted only when both the date and the phone conditions exist. If only one
            ' is present, it is used alone; if neither is, Wjoken(2) is empty.
            If Len(Wjoken(0)) > 1 And Len(Wjoken(1)) > 0 Then
                Wjoken(2) = Wjoken(0) & " AND" & Wjoken(1)
            Else
                Wjoken(2) = Wjoken(0) & Wjoken(1)
            End If
            If Isort = 1 Then
                Wjoken(3) = " ORDER BY CO_consdate ASC"
            ElseIf Isort = 2 Then
                Wjoken(3) = " ORDER BY CO_consdate DESC"
            End If
            ' Display types below 10 select a fixed column list, while type 10 and above select
            ' every column. In that case the WHERE keyword is added only when a condition exists.
            If Iprop < 10 Then
                If Len(Wjoken(2)) > 0 Then
                    ' The joined conditions and the ORDER BY are passed together to ConsSQL as a
                    ' single argument, along with the column list and 3.
                    yr_hrCMD.CommandText = ConsSQL("CO_ID,CO_consdate,CO_add,CO_point,CO_hutan_wari,CO_except,CO_bear,HO_telID", Wjoken(2) & Wjoken(3), 3)
                Else
                    yr_hrCMD.CommandText = "SELECT CO_ID,CO_consdate,CO_add,CO_point,CO_hutan_wari,CO_except,CO_bear,HO_telID" & _
                                          " FROM considerations " & Wjoken(3)
                End If
            Else
                yr_hrCMD.CommandText = "SELECT * FROM considerations" & _
                                      IIf(Len(Wjoken(2)) > 0, " WHERE" & Wjoken(2), "") & Wjoken(3)
            End If
            'オートサイズ行を禁止
            ObjDGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            ' Types 1 and 3 go to GridShowReki1DaHy, types 2, 4 and 5 to GridShowReki2DaHy, and
            ' type 10 to GridShowRekiTaToDaHy. Any other value fills nothing but still shows the
            ' grid and returns True.
            Select Case Iprop
                Case 1, 3
                    Call GridShowReki1DaHy(yr_hrCON, yr_hrCMD, dr_hrCON, ObjDGV, Ihyouzi_suu, Iprop)
                Case 2, 4, 5
                    Call GridShowReki2DaHy(yr_hrCON, yr_hrCMD, dr_hrCON, ObjDGV, Ihyouzi_suu, Iprop)
                Case 10
                    Call GridShowRekiTaToDaHy(yr_hrCON, yr_hrCMD, dr_hrCON, ObjDGV, Ihyouzi_suu, Iprop)
            End Select
            'オートサイズ行を許可
            ObjDGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells

            ' This line is reached only when the query and the fill succeed.
            ObjDGV.Visible = True

            HyouziRekiDaHy = True

        Catch ex As Exception

            ' Errors from the filler, which GridShowReki1DaHy rethrows, land here as a message
            ' box, and the function returns False.
            MsgBox(ErrorToString(Err.Number))

        Finally
            If Not yr_hrCMD Is Nothing Then yr_hrCMD.Dispose()
        End Try
    End Function

    '***************************************************************************
    '     選択されたデータを表示　履歴からの呼出
    '     引き数　
    '***************************************************************************
    Public Sub GridShowReki1DaHy(ByRef yr_gsr1CON As OleDbConnection, ByRef yr_gsr1CMD As OleDbCommand, ByRef dr_gsr1CON As OleDbConnection, ByRef ObjDGV As DataGridView, ByVal Ihyouzi_suu As Integer, ByVal Iprop As Integer)

        Dim i As Integer
        Dim RCount_Max As Integer
        Dim Rrow As Integer
        ' These four totals add up the record amounts once per matched institution row, not once
        ' per drug row. They feed the totals row.
        Dim Ttanka As Long
        Dim Tohutanwari As Long
        Dim Thutangaku As Long
        Dim Tseikyuu As Long
        Dim yr_gsr1RDR As OleDbDataReader

        Dim yr_ho_gsr1CMD As New OleDb.OleDbCommand
        Dim Yr_ho_gsr1RDR As OleDbDataReader
        Dim dr_gsr1CMD As New OleDb.OleDbCommand
        Dim dr_gsr1RDR As OleDbDataReader


        Try

            With ObjDGV
                ' Turns off row autosizing during the fill when Bmain_winsize is False and turns
                ' it back on at the end, so rows are not re-measured as each cell is set.
                If Bmain_winsize = False Then
                    .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
                End If

                .Refresh()
                .ClearSelection()

                ' Setting the column count to 0 and the row count to 1 throws away the columns and
                ' rows from an earlier fill before the new layout is built.
                .ColumnCount = 0
                .RowCount = 1
                .AutoGenerateColumns = False        '自動的に列を生成しない
                .AllowUserToResizeColumns = False   '列幅ユーザー調整不可
                .AllowUserToResizeRows = False      '列高さユーザー調整不可
                .AllowUserToAddRows = False         '行ユーザー追加不可
                .AllowUserToDeleteRows = False      '行ユーザー削除不可
                .AllowUserToOrderColumns = False    '列順変更不可
                .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing    '列見出高さ調整不可
                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(255, 150, 255, 150)
                .RowHeadersVisible = False          '行見出し列非表示
                .ColumnCount = 14
                ' Allocates a fixed 6250 rows up front so that cells can be set by index. Data
                ' rows plus the totals row must fit within that limit, and the count is cut down
                ' to the rows actually used at the end.
                .RowCount = 6250
                ''----------------
                ''DGV編集不可属性
                For i = 0 To .ColumnCount - 1
                    .Columns(i).ReadOnly = True
                    .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable

                Next
                ''----------------

                If Iprop = 1 Then
                    ' Widths are shares of the grid width in units of 1/120. For example, a grid
                    ' 1200 pixels wide makes column 0 1200 * 12 / 120 = 120 pixels. The shares for
                    ' type 1 add up to 116.5/120.
                    .Columns(0).Width = .Width * 12 / 120
                    .Columns(1).Width = .Width * 9 / 120
                    .Columns(2).Width = .Width * 11 / 120
                    .Columns(3).Width = .Width * 8 / 120
                    .Columns(4).Width = .Width * 10 / 120
                    .Columns(5).Width = .Width * 6 / 120
                    .Columns(6).Width = .Width * 6 / 120
                    .Columns(7).Width = .Width * 5 / 120
                    .Columns(8).Width = .Width * 7 / 120
                    .Columns(9).Width = .Width * 4.5 / 120
                    .Columns(10).Width = .Width * 5 / 120
                    .Columns(11).Width = .Width * 20 / 120
                    .Columns(12).Width = .Width * 7 / 120
                    .Columns(13).Width = .Width * 6 / 120
                ElseIf Iprop = 3 Then
                    ' Type 3 hides the doctor and all drug-line columns by giving them zero width,
                    ' leaving eight visible columns.
                    .Columns(0).Width = .Width * 5 / 120
                    .Columns(1).Width = .Width * 10 / 120
                    .Columns(2).Width = .Width * 30 / 120
                    .Columns(3).Width = 0
                    .Columns(4).Width = .Width * 20 / 120
                    .Columns(5).Width = .Width * 12 / 120
                    .Columns(6).Width = .Width * 12 / 120
                    .Columns(7).Width = .Width * 12 / 120
                    .Columns(8).Width = .Width * 12 / 120
                    .Columns(9).Width = 0
                    .Columns(10).Width = 0
                    .Columns(11).Width = 0
                    .Columns(12).Width = 0
                    .Columns(13).Width = 0
                End If
                ' Centres the header text of columns 0 to 12; column 13 keeps its default header
                ' alignment.
                For i = 0 To 12
                    .Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Next

                ''見出し
                .Columns(0).HeaderText = "入力日時"
                .Columns(1).HeaderText = "調剤日"
                .Columns(2).HeaderText = "医療機関名"
                .Columns(3).HeaderText = "医師名"
                .Columns(4).HeaderText = "薬学管理"
                .Columns(5).HeaderText = "総点数"
                .Columns(6).HeaderText = "負担金"
                .Columns(7).HeaderText = "保険外"
                .Columns(8).HeaderText = "請求金額"
                .Columns(9).HeaderText = "数量"
                .Columns(10).HeaderText = "剤型"
                .Columns(11).HeaderText = "処方薬名"
                .Columns(12).HeaderText = "加算"
                .Columns(13).HeaderText = "薬価"

                ' Amount columns 5 to 9 and the price column 13 are right-aligned so that digits
                ' line up; all other columns are left-aligned.
                For i = 0 To 13
                    Select Case i
                        Case 5, 6, 7, 8, 9
                            .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case 13
                            .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        Case Else
                            .Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    End Select
                Next

                Rrow = 0
                ' Runs the query that the caller built. The command's connection was set by the
                ' caller.
                yr_gsr1RDR = yr_gsr1CMD.ExecuteReader
                While yr_gsr1RDR.Read

                    ' Counts each record read and stops once Ihyouzi_suu records have been
                    ' handled. For example, a limit of 50 stops at the 51st read, and a limit of 0
                    ' shows only the totals row.
                    RCount_Max = RCount_Max + 1
                    'データを読み込む個数を指定する
                    If RCount_Max > Ihyouzi_suu Then
                        Exit While
                    End If
                    '医療機関検索
                    yr_ho_gsr1CMD.Connection = yr_gsr1CON
                    ' Looks up the institution for the record's HO_telID. A record whose lookup
                    ' returns no row adds neither a grid row nor anything to the totals.
                    yr_ho_gsr1CMD.CommandText = HospSQL("HO_medical", yr_gsr1RDR("HO_telID"), 1)
                    Yr_ho_gsr1RDR = yr_ho_gsr1CMD.ExecuteReader

                    ' Everything below runs once per institution row returned, so both the grid
                    ' rows and the totals are added again for each match.
                    While Yr_ho_gsr1RDR.Read
                        Tseikyuu = Tseikyuu + CType(ValCheck(yr_gsr1RDR("CO_point")), Long)
                        Tohutanwari = Tohutanwari + CType(ValCheck(yr_gsr1RDR("CO_hutan_wari")), Long)
                        Thutangaku = Thutangaku + CType(ValCheck(yr_gsr1RDR("CO_except")), Long)
                        Ttanka = Ttanka + CType(ValCheck(yr_gsr1RDR("CO_bear")), Long)
                        If Iprop = 1 Then
                            ' The drug query runs on the same connection as the record and
                            ' institution readers, while still inside them. The separate drug
                            ' connection is used only by ConvDrugInsu.
                            dr_gsr1CMD.Connection = yr_gsr1CON
                            dr_gsr1CMD.CommandText = DrugConsSQL(StrCheck(yr_gsr1RDR("CO_ID")))
                            dr_gsr1RDR = dr_gsr1CMD.ExecuteReader
                            ' Type 1 writes one grid row per drug line and repeats the record's
                            ' fields on each one. A record with no drug lines adds no row but
                            ' still counts toward the totals.
                            While dr_gsr1RDR.Read
                                .Item(0, Rrow).Value = StrCheck(yr_gsr1RDR("CO_ID"))
                                .Item(1, Rrow).Value = StrCheck(yr_gsr1RDR("CO_consdate"))
                                .Item(2, Rrow).Value = StrCheck(Yr_ho_gsr1RDR("HO_medical"))
                                .Item(3, Rrow).Value = AcquNameInsu(StrCheck(dr_gsr1RDR("DO_name")))
                                .Item(4, Rrow).Value = ConvKanriReseInsu(StrCheck(yr_gsr1RDR("CO_add")), True)
                                .Item(5, Rrow).Value = Format(ValCheck(yr_gsr1RDR("CO_point")), "######0")
                                .Item(6, Rrow).Value = Format(ValCheck(yr_gsr1RDR("CO_hutan_wari")), "######0")
                                .Item(7, Rrow).Value = Format(ValCheck(yr_gsr1RDR("CO_except")), "######0")
                                .Item(8, Rrow).Value = Format(ValCheck(yr_gsr1RDR("CO_bear")), "######0")
                                .Item(9, Rrow).Value = Format(ValCheck(dr_gsr1RDR("CR_duringday")), "######0")
                                .Item(10, Rrow).Value = StrCheck(dr_gsr1RDR("CR_kata"))
                                .Item(11, Rrow).Value = ConvDrugInsu(dr_gsr1CON, StrCheck(dr_gsr1RDR("D_ID")), 1, False)
                                .Item(12, Rrow).Value = ConvKanriReseInsu(StrCheck(dr_gsr1RDR("CR_add")), True)
                                ' The #####.00 format always shows two decimals and drops a
                                ' leading zero, so 0.5 displays as .50. The ######0 format shows
                                ' at least one digit.
                                .Item(13, Rrow).Value = Format(ValCheck(dr_gsr1RDR("DR_yakka")), "#####.00")

                                For i = 0 To 13
                                    ' Shades rows by record number: red is 250 for odd records and
                                    ' 200 for even, and blue is 200, 225 or 250 for remainders 0,
                                    ' 1 and 2 mod 3. For example, record 1 gives (250,255,225) and
                                    ' record 2 gives (200,255,250).
                                    .Item(i, Rrow).Style.BackColor = Color.FromArgb(255, 200 + 50 * (RCount_Max Mod 2), 255, 200 + 25 * (RCount_Max Mod 3))
                                Next i

                                ' Grows the map by one slot per grid row, keeping earlier entries,
                                ' so Srow_ID(Rrow) always matches the row just written.
                                ReDim Preserve Srow_ID(Rrow)
                                Srow_ID(Rrow) = yr_gsr1RDR("CO_ID")

                                Rrow = Rrow + 1
                            End While
                            If dr_gsr1RDR.IsClosed = False Then dr_gsr1RDR.Close()
                        Else
                            ' Types other than 1 write a single summary row per record with the
                            ' drug columns left blank and no row shading.
                            .Item(0, Rrow).Value = StrCheck(yr_gsr1RDR("CO_ID"))
                            .Item(1, Rrow).Value = StrCheck(yr_gsr1RDR("CO_consdate"))
                            .Item(2, Rrow).Value = StrCheck(Yr_ho_gsr1RDR("HO_medical"))
                            .Item(3, Rrow).Value = ""
                            .Item(4, Rrow).Value = ConvKanriReseInsu(StrCheck(yr_gsr1RDR("CO_add")), True)
                            .Item(5, Rrow).Value = Format(ValCheck(yr_gsr1RDR("CO_point")), "######0")
                            .Item(6, Rrow).Value = Format(ValCheck(yr_gsr1RDR("CO_hutan_wari")), "######0")
                            .Item(7, Rrow).Value = Format(ValCheck(yr_gsr1RDR("CO_except")), "######0")
                            .Item(8, Rrow).Value = Format(ValCheck(yr_gsr1RDR("CO_bear")), "######0")
                            .Item(9, Rrow).Value = ""
                            .Item(10, Rrow).Value = ""
                            .Item(11, Rrow).Value = ""
                            .Item(12, Rrow).Value = ""
                            .Item(13, Rrow).Value = ""

                            ReDim Preserve Srow_ID(Rrow)
                            Srow_ID(Rrow) = yr_gsr1RDR("CO_ID")

                            Rrow = Rrow + 1
                        End If

                    End While
                    ' Each institution reader is closed before the next record so that a new
                    ' lookup can run on the connection.
                    If Yr_ho_gsr1RDR.IsClosed = False Then Yr_ho_gsr1RDR.Close()
                End While
                If yr_gsr1RDR.IsClosed = False Then yr_gsr1RDR.Close()

                ' The totals row follows the last data row. Columns 5 to 8 show the sums of
                ' CO_point, CO_hutan_wari, CO_except and CO_bear.
                .Item(0, Rrow).Value = " 合計 "
                .Item(1, Rrow).Value = ""
                .Item(2, Rrow).Value = ""
                .Item(3, Rrow).Value = ""
                .Item(4, Rrow).Value = ""
                .Item(5, Rrow).Value = Format(Tseikyuu, "######0")
                .Item(6, Rrow).Value = Format(Tohutanwari, "######0")
                .Item(7, Rrow).Value = Format(Thutangaku, "######0")
                .Item(8, Rrow).Value = Format(Ttanka, "######0")
                .Item(9, Rrow).Value = ""
                .Item(10, Rrow).Value = ""
                .Item(11, Rrow).Value = ""
                .Item(12, Rrow).Value = ""
                .Item(13, Rrow).Value = ""
                Rrow = Rrow + 1

                ' Cuts the 6250 preallocated rows down to the data rows plus the totals row.
                .RowCount = Rrow
                If Bmain_winsize = False Then
                    .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                End If
            End With

        Catch ex As Exception
            ' Rethrows the original exception so that the caller's handler reports it, while
            ' Finally still runs first.
            Throw
        Finally
            ' Readers are closed inside the loops, and any left open by an error are closed here.
            ' The commands are released here even after an error.
            If Not dr_gsr1RDR Is Nothing AndAlso dr_gsr1RDR.IsClosed = False Then dr_gsr1RDR.Close()
            ' Reader variables that were never assigned are still Nothing, so each one is checked
            ' for Nothing before IsClosed is read.
            If Not Yr_ho_gsr1RDR Is Nothing AndAlso Yr_ho_gsr1RDR.IsClosed = False Then Yr_ho_gsr1RDR.Close()
            If Not yr_gsr1RDR Is Nothing AndAlso yr_gsr1RDR.IsClosed = False Then yr_gsr1RDR.Close()
            If Not yr_ho_gsr1CMD Is Nothing Then yr_ho_gsr1CMD.Dispose()
            If Not dr_gsr1CMD Is Nothing Then dr_gsr1CMD.Dispose()
        End Try
    End Sub

End Module
