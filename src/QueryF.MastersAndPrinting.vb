' Fills the shared query grid with the hospitals, doctors, departments or DHDs table, prints
' whatever the grid holds, builds a HAVING clause for scoping grouped totals, and reloads customer
' details when a sort button is clicked. Each Master loader takes the caller's open connection and
' runs its SELECT twice: once to count records, and once to add rows while moving the progress
' bar. Each loader then writes a title into commentT. PrintQuery passes queryDGV to PrintQueryDGV,
' which draws that commentT text as the page title. It then hands the grid and the form's row,
' column and page counters to a PrintB table routine chosen by Idata_kind(0). The sort-button
' handler opens its own connection and closes it after DetailsCust returns.
Option Explicit On
Imports System.Data.OleDb
Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

#Region " Private 変数 "
    '------------------------------------------------------------------
    '------------------------------------------------------------------
#End Region

    ''' <summary>
    ''' Rebuilds queryDGV as an eight-column list of the hospitals table ordered by HO_furigana. The
    ''' connection passed in stays open; only the command is disposed here. Any runtime error after
    ''' On Error jumps to ErrEND, where the user picks Abort, Retry or Ignore.
    ''' </summary>
    Private Sub MasterHosp(ByRef yr_mhCON As OleDbConnection)
        '------------------------------------------------------------------------
        Dim yr_mhCOM As New OleDbCommand
        Dim yr_mhRED As OleDbDataReader
        Dim i_count As Integer 'No用　LOOPカウンタ
        ' Filled by the first, counting pass so the second pass can turn i_count into a fraction
        ' of the progress-bar width; with N records the bar reaches its end as i_count reaches N.
        Dim row_max As Integer 'ﾚｺｰﾄﾞ数算出後アルゴリズム変更
        On Error GoTo ErrEND
        '------------------------------------------------------------------------
        Cursor.Current = Cursors.WaitCursor
        '------------------------------------------------------------------------
        yr_mhCOM.Connection = yr_mhCON
        ' The grid is hidden from before the columns are rebuilt until every row is added or the
        ' load is aborted.
        With queryDGV
            .Refresh()
            .ClearSelection()
            Dim i As Integer
            ' Setting ColumnCount to 0 discards the previous master's columns and cells before the
            ' new layout is built on the same grid.
            .ColumnCount = 0
            .RowCount = 1
            '----------------------------------------------------------
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            ' With no blank new-row at the bottom, RowCount equals the number of loaded records,
            ' and PrintQueryDGV passes RowCount on as the row range to print.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            '----------------------------------------------------------
            .Visible = False
            '----------------------------------------------------------
            .ColumnCount = 8
            ' RowCount 0 leaves the eight new columns empty, so the first Rows.Add becomes row
            ' index 0.
            .RowCount = 0
            .Columns(0).HeaderText = "No"
            .Columns(1).HeaderText = "医療機関ID"
            .Columns(2).HeaderText = "医療機関名"
            .Columns(3).HeaderText = "ふりがな"
            .Columns(4).HeaderText = "住所"
            .Columns(5).HeaderText = "都道府県コード"
            .Columns(6).HeaderText = "点数表コード"
            .Columns(7).HeaderText = "医療機関コード"
            '----------------------------------------------------------
            .Columns(0).Name = "No"
            .Columns(1).Name = "医療機関ID"
            .Columns(2).Name = "医療機関名"
            .Columns(3).Name = "ふりがな"
            .Columns(4).Name = "住所"
            .Columns(5).Name = "都道府県コード"
            .Columns(6).Name = "点数表コード"
            .Columns(7).Name = "医療機関コード"
            '----------------------------------------------------------
            For i = 0 To .ColumnCount - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.Automatic
            Next i
            '----------------------------------------------------------
            Me.BGridColDel = True	'列ヘッダークリック対応
            '----------------------------------------------------------
            yr_mhCOM.CommandText = "SELECT * FROM hospitals ORDER BY HO_furigana"
            ' The first pass only counts records. The reader must be closed before the same
            ' command executes again, because an OleDb connection allows one open data reader at a
            ' time.
            yr_mhRED = yr_mhCOM.ExecuteReader
            If yr_mhRED.HasRows Then
                Do While yr_mhRED.Read
                    row_max = row_max + 1
                Loop
            End If
            If Not yr_mhRED.IsClosed Then
                yr_mhRED.Close()
            End If
            ' The second pass reruns the same SELECT and fills the grid. An empty table leaves
            ' only the headers and never shows the progress form.
            yr_mhRED = yr_mhCOM.ExecuteReader
            If yr_mhRED.HasRows Then
                progressF.Show()
                ' The bar starts fully off to the left and moves right by baseP.Width/row_max per
                ' record; with a width of 200 and 4 records, Left goes -150, -100, -50, 0.
                progressF.indicateP.Left = -progressF.baseP.Width
                Do While yr_mhRED.Read
                    ' The first cell is the 1-based load position, and the other seven are
                    ' StrCheck results in the same order as the headers set above; adding or
                    ' moving a field means changing both places.
                    .Rows.Add(i_count + 1, StrCheck(yr_mhRED.Item("HO_telID")), StrCheck(yr_mhRED.Item("HO_medical")), StrCheck(yr_mhRED.Item("HO_furigana")), StrCheck(yr_mhRED.Item("HO_address")), StrCheck(yr_mhRED.Item("HO_ken")), StrCheck(yr_mhRED.Item("HO_tensuu")), StrCheck(yr_mhRED.Item("HO_code")))
                    i_count = i_count + 1
                    progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width * i_count / row_max)
                    ' Lets the progress form repaint and other queued UI events run between rows,
                    ' since the load runs on the UI thread.
                    Application.DoEvents()
                Loop
            End If
            If Not yr_mhRED.IsClosed Then
                yr_mhRED.Close()
            End If
            '------------------------------------------------------
            .Visible = True
        End With
        ' This text is later drawn as the centred page title by PrintQueryDGV.
        Me.commentT.Text = "医療機関マスター"
        '-----------------------------------------------------------------
        If Not yr_mhCOM Is Nothing Then
            yr_mhCOM.Dispose()
        End If
        '-----------------------------------------------------------------
        progressF.Close()
        Cursor.Current = Cursors.Default
        '-----------------------------------------------------------------
        Exit Sub
' Reached from any failing statement. The progress form is closed only when FormLoad("progressF")
' returns True, and then the error number and text are shown.
ErrEND:
        '------------------------------------------------------------------------
        Dim yr_mhERR As Short
        '------------------------------------------------------------------------
        Cursor.Current = Cursors.Default
        If FormLoad("progressF") Then
            progressF.Close()
        End If
        ' Abort closes any open reader, shows the grid and leaves. Retry reruns the statement that
        ' failed. Ignore continues after it, so a failing Rows.Add skips that record while i_count
        ' still advances, leaving a gap in the No numbers.
        yr_mhERR = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        If yr_mhERR = MsgBoxResult.Abort Then	'中止
            If Not yr_mhRED Is Nothing AndAlso Not yr_mhRED.IsClosed Then yr_mhRED.Close()
            queryDGV.Visible = True
            Cursor.Current = Cursors.Default
            Exit Sub
        ElseIf yr_mhERR = MsgBoxResult.Retry Then '再試行
            Resume
        ElseIf yr_mhERR = MsgBoxResult.Ignore Then '無視
            Resume Next
        End If
    End Sub
    ''' <summary>
    ''' Same count-then-fill load as MasterHosp for the doctors table: four columns (No, doctor ID,
    ''' name, furigana) ordered by DO_furigana, with the same progress bar and error handling.
    ''' </summary>
    Private Sub MasterDoct(ByRef yr_mdCON As OleDbConnection)
        '------------------------------------------------------------------------
        Dim yr_mdCOM As New OleDbCommand
        Dim yr_mdRED As OleDbDataReader
        Dim i_count As Integer 'No用　LOOPカウンタ
        Dim row_max As Integer 'ﾚｺｰﾄﾞ数算出後アルゴリズム変更
        On Error GoTo ErrEND
        '------------------------------------------------------------------------
        Cursor.Current = Cursors.WaitCursor
        '------------------------------------------------------------------------
        yr_mdCOM.Connection = yr_mdCON
        With queryDGV
            .Refresh()
            .ClearSelection()
            Dim i As Integer
            .ColumnCount = 0
            .RowCount = 1
            '----------------------------------------------------------
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            '----------------------------------------------------------
            .Visible = False
            '----------------------------------------------------------
            .ColumnCount = 4
            .RowCount = 0
            .Columns(0).HeaderText = "No"
            .Columns(1).HeaderText = "医師ID"
            .Columns(2).HeaderText = "医師名"
            .Columns(3).HeaderText = "ふりがな"
            '----------------------------------------------------------
            .Columns(0).Name = "No"
            .Columns(1).Name = "医師ID"
            .Columns(2).Name = "医師名"
            .Columns(3).Name = "ふりがな"
            '----------------------------------------------------------
            For i = 0 To .ColumnCount - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.Automatic
            Next i
            '----------------------------------------------------------
            Me.BGridColDel = True	'列ヘッダークリック対応
            '----------------------------------------------------------
            yr_mdCOM.CommandText = "SELECT * FROM doctors ORDER BY DO_furigana"
            ' Counting pass; it is closed below before the filling pass reuses yr_mdCOM.
            yr_mdRED = yr_mdCOM.ExecuteReader
            If yr_mdRED.HasRows Then
                Do While yr_mdRED.Read
                    row_max = row_max + 1
                Loop
            End If
            If Not yr_mdRED.IsClosed Then
                yr_mdRED.Close()
            End If
            yr_mdRED = yr_mdCOM.ExecuteReader
            If yr_mdRED.HasRows Then
                progressF.Show()
                progressF.indicateP.Left = -progressF.baseP.Width
                Do While yr_mdRED.Read
                    ' All three doctor fields pass through StrCheck; the row order follows
                    ' DO_furigana.
                    .Rows.Add(i_count + 1, StrCheck(yr_mdRED.Item("DO_doctID")), StrCheck(yr_mdRED.Item("DO_name")), StrCheck(yr_mdRED.Item("DO_furigana")))
                    i_count = i_count + 1
                    progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width * i_count / row_max)
                    Application.DoEvents()
                Loop
            End If
            If Not yr_mdRED.IsClosed Then
                yr_mdRED.Close()
            End If
            '--------------------------------------------------
            .Visible = True
        End With
        ' Becomes the print title for this master.
        Me.commentT.Text = "医師マスター"
        '-----------------------------------------------------------------
        If Not yr_mdCOM Is Nothing Then
            yr_mdCOM.Dispose()
        End If
        '-----------------------------------------------------------------
        progressF.Close()
        Cursor.Current = Cursors.Default
        '-----------------------------------------------------------------
        Exit Sub
ErrEND:
        '------------------------------------------------------------------------
        Dim yr_mdERR As Short
        '------------------------------------------------------------------------
        Cursor.Current = Cursors.Default
        If FormLoad("progressF") Then
            progressF.Close()
        End If
        ' The same Abort, Retry and Ignore handling as in MasterHosp, closing the doctors reader
        ' on Abort.
        yr_mdERR = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        If yr_mdERR = MsgBoxResult.Abort Then	'中止
            If Not yr_mdRED Is Nothing AndAlso Not yr_mdRED.IsClosed Then yr_mdRED.Close()
            queryDGV.Visible = True
            Cursor.Current = Cursors.Default
            Exit Sub
        ElseIf yr_mdERR = MsgBoxResult.Retry Then '再試行
            Resume
        ElseIf yr_mdERR = MsgBoxResult.Ignore Then '無視
            Resume Next
        End If
    End Sub
    ''' <summary>
    ''' Loads the departments table into four columns ordered by DE_furigana, using the same two
    ''' passes, progress bar and error handling as the other master loaders.
    ''' </summary>
    Private Sub MasterDepa(ByRef yr_madCON As OleDbConnection)
        '------------------------------------------------------------------------
        Dim yr_madCOM As New OleDbCommand
        Dim yr_madRED As OleDbDataReader
        Dim i_count As Integer 'No用　LOOPカウンタ
        Dim row_max As Integer 'ﾚｺｰﾄﾞ数算出後アルゴリズム変更
        On Error GoTo ErrEND
        '------------------------------------------------------------------------
        Cursor.Current = Cursors.WaitCursor
        '------------------------------------------------------------------------
        yr_madCOM.Connection = yr_madCON
        With queryDGV
            .Refresh()
            .ClearSelection()
            Dim i As Integer
            .ColumnCount = 0
            .RowCount = 1
            '----------------------------------------------------------
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            '----------------------------------------------------------
            .Visible = False
            '----------------------------------------------------------
            .ColumnCount = 4
            .RowCount = 0
            .Columns(0).HeaderText = "No"
            .Columns(1).HeaderText = "科名ID"
            .Columns(2).HeaderText = "科名"
            .Columns(3).HeaderText = "ふりがな"
            '----------------------------------------------------------
            .Columns(0).Name = "No"
            .Columns(1).Name = "科名ID"
            .Columns(2).Name = "科名"
            .Columns(3).Name = "ふりがな"
            '----------------------------------------------------------
            For i = 0 To .ColumnCount - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.Automatic
            Next i
            '----------------------------------------------------------
            Me.BGridColDel = True	'列ヘッダークリック対応
            '----------------------------------------------------------
            yr_madCOM.CommandText = "SELECT * FROM departments ORDER BY DE_furigana"
            ' Counting pass for row_max; it is closed before the second ExecuteReader on the same
            ' command.
            yr_madRED = yr_madCOM.ExecuteReader
            If yr_madRED.HasRows Then
                Do While yr_madRED.Read
                    row_max = row_max + 1
                Loop
            End If
            If Not yr_madRED.IsClosed Then
                yr_madRED.Close()
            End If
            yr_madRED = yr_madCOM.ExecuteReader
            If yr_madRED.HasRows Then
                progressF.Show()
                progressF.indicateP.Left = -progressF.baseP.Width
                Do While yr_madRED.Read
                    ' DE_ID goes through ValCheck, while the name and furigana go through
                    ' StrCheck.
                    .Rows.Add(i_count + 1, ValCheck(yr_madRED.Item("DE_ID")), StrCheck(yr_madRED.Item("DE_name")), StrCheck(yr_madRED.Item("DE_furigana")))
                    i_count = i_count + 1
                    progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width * i_count / row_max)
                    Application.DoEvents()
                Loop
            End If
            If Not yr_madRED.IsClosed Then
                yr_madRED.Close()
            End If
            '-------------------------------------------
            .Visible = True
        End With
        ' Becomes the print title for this master.
        Me.commentT.Text = "科名マスター"
        '-----------------------------------------------------------------
        If Not yr_madCOM Is Nothing Then
            yr_madCOM.Dispose()
        End If
        '-----------------------------------------------------------------
        progressF.Close()
        Cursor.Current = Cursors.Default
        '-----------------------------------------------------------------
        Exit Sub
ErrEND:
        '------------------------------------------------------------------------
        Dim yr_madERR As Short
        '------------------------------------------------------------------------
        Cursor.Current = Cursors.Default
        If FormLoad("progressF") Then
            progressF.Close()
        End If
        yr_madERR = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        If yr_madERR = MsgBoxResult.Abort Then	'中止
            If Not yr_madRED Is Nothing AndAlso Not yr_madRED.IsClosed Then yr_madRED.Close()
            queryDGV.Visible = True
            Cursor.Current = Cursors.Default
            Exit Sub
        ElseIf yr_madERR = MsgBoxResult.Retry Then '再試行
            Resume
        ElseIf yr_madERR = MsgBoxResult.Ignore Then '無視
            Resume Next
        End If
    End Sub
    ''' <summary>
    ''' Loads the DHDs table ordered by DHD_ID into five columns. Three of them carry the same
    ''' header names as the ID columns of the doctors, hospitals and departments loaders, so rows
    ''' can be matched by eye across the masters.
    ''' </summary>
    Private Sub MasterJoin(ByRef yr_mjCON As OleDbConnection)
        '------------------------------------------------------------------------
        Dim yr_mjCOM As New OleDbCommand
        Dim yr_mjRED As OleDbDataReader
        Dim i_count As Integer 'No用　LOOPカウンタ
        Dim row_max As Integer 'ﾚｺｰﾄﾞ数算出後アルゴリズム変更
        On Error GoTo ErrEND
        '------------------------------------------------------------------------
        Cursor.Current = Cursors.WaitCursor
        '------------------------------------------------------------------------
        yr_mjCOM.Connection = yr_mjCON
        With queryDGV
            .Refresh()
            .ClearSelection()
            Dim i As Integer
            .ColumnCount = 0
            .RowCount = 1
            '----------------------------------------------------------
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            '----------------------------------------------------------
            .Visible = False
            '----------------------------------------------------------
            .ColumnCount = 5
            .RowCount = 0
            .Columns(0).HeaderText = "No"
            .Columns(1).HeaderText = "結合ID"
            .Columns(2).HeaderText = "医師ID"
            .Columns(3).HeaderText = "医療機関ID"
            .Columns(4).HeaderText = "科名ID"
            '----------------------------------------------------------
            .Columns(0).Name = "No"
            .Columns(1).Name = "結合ID"
            .Columns(2).Name = "医師ID"
            .Columns(3).Name = "医療機関ID"
            .Columns(4).Name = "科名ID"
            '----------------------------------------------------------
            For i = 0 To .ColumnCount - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.Automatic
            Next i
            '----------------------------------------------------------
            Me.BGridColDel = True	'列ヘッダークリック対応
            '----------------------------------------------------------
            yr_mjCOM.CommandText = "SELECT * FROM DHDs ORDER BY DHD_ID"
            ' Counting pass; with N link records the progress bar advances by baseP.Width/N per
            ' row in the filling pass.
            yr_mjRED = yr_mjCOM.ExecuteReader
            If yr_mjRED.HasRows Then
                Do While yr_mjRED.Read
                    row_max = row_max + 1
                Loop
            End If
            If Not yr_mjRED.IsClosed Then
                yr_mjRED.Close()
            End If
            yr_mjRED = yr_mjCOM.ExecuteReader
            If yr_mjRED.HasRows Then
                progressF.Show()
                progressF.indicateP.Left = -progressF.baseP.Width
                Do While yr_mjRED.Read
                    ' DHD_ID and DE_kID go through ValCheck and the doctor and hospital keys
                    ' through StrCheck. This is the same split as DE_ID in MasterDepa versus the
                    ' text IDs in MasterDoct and MasterHosp.
                    .Rows.Add(i_count + 1, ValCheck(yr_mjRED.Item("DHD_ID")), StrCheck(yr_mjRED.Item("DO_kID")), StrCheck(yr_mjRED.Item("HO_kID")), ValCheck(yr_mjRED.Item("DE_kID")))
                    i_count = i_count + 1
                    progressF.indicateP.Left = -progressF.baseP.Width + (progressF.baseP.Width * i_count / row_max)
                    Application.DoEvents()
                Loop
            End If
            If Not yr_mjRED.IsClosed Then
                yr_mjRED.Close()
            End If
            '---------------------------------------------
            .Visible = True
        End With
        ' Becomes the print title for this master.
        Me.commentT.Text = "結合マスター"
        '-----------------------------------------------------------------
        If Not yr_mjCOM Is Nothing Then
            yr_mjCOM.Dispose()
        End If
        '-----------------------------------------------------------------
        progressF.Close()
        Cursor.Current = Cursors.Default
        '-----------------------------------------------------------------
        Exit Sub
ErrEND:
        '------------------------------------------------------------------------
        Dim yr_mjERR As Short
        '------------------------------------------------------------------------
        Cursor.Current = Cursors.Default
        If FormLoad("progressF") Then
            progressF.Close()
        End If
        yr_mjERR = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        If yr_mjERR = MsgBoxResult.Abort Then	'中止
            If Not yr_mjRED Is Nothing AndAlso Not yr_mjRED.IsClosed Then yr_mjRED.Close()
            queryDGV.Visible = True
            Cursor.Current = Cursors.Default
            Exit Sub
        ElseIf yr_mjERR = MsgBoxResult.Retry Then '再試行
            Resume
        ElseIf yr_mjERR = MsgBoxResult.Ignore Then '無視
            Resume Next
        End If
    End Sub

    ''' <summary>
    ''' PrintPage handler: prints whatever queryDGV holds inside the area from (10,10) to (199,277)
    ''' in millimetres, with scale factor 1 and unit code 2.
    ''' </summary>
    Private Sub PrintQuery(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        Me.PrintQueryDGV(e, Me.queryDGV, 10, 10, 199, 277, 1, 2)
    End Sub
    ''' <summary>
    ''' Draws commentT as a bold title centred at the top edge, then hands the grid to a PrintB
    ''' table routine that starts 15 units below the top. Every edge, the line height and the font
    ''' size are multiplied by SIbairitu, so a value of 2 doubles the whole layout.
    ''' </summary>
    Private Sub PrintQueryDGV(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef ObjG As DataGridView, ByVal SItopX As Single, ByVal SItopY As Single, ByVal SIendX As Single, ByVal SIendY As Single, ByVal SIbairitu As Single, ByVal SHscale As Integer)
        Dim fontq As New Font("ＭＳ Ｐゴシック", 11 * SIbairitu)
        '------------------------------------------------------------------------
        Dim KoteiB As New SolidBrush(Color.FromArgb(255, 0, 0, 0))
        '------------------------------------------------------------------------
        Dim FormX As Single
        Dim FormY As Single
        '------------------------------------------------------------------------
        Dim PrintFontLen As New PrintFontLen
        ' FontYomi is given the scale before anything is drawn on this page.
        Call 調剤支援v12.PrintB.FontYomi(SIbairitu)
        '------------------------------------------------------------------------
        Dim X_po As Single
        Dim Y_Po As Single
        Dim Strings As String
        '------------------------------------------------------------------------
        Dim Rc As Single
        Dim Ryou As Single
        Dim Rkei As Single
        With e.Graphics
            ' Rc and Ryou are twips per device pixel (1440 twips to the inch), for example 15 at
            ' 96 dpi.
            Rc = 1440 / .DpiX
            Ryou = 1440 / .DpiY
            Select Case SHscale
                Case 2  'mm
                    .PageUnit = GraphicsUnit.Millimeter
                ' Unit code 3 divides the four edges by those factors and keeps the current
                ' PageUnit; at 96 dpi an edge of 150 becomes 10. Codes other than 2 and 3 use the
                ' edges unchanged.
                Case 3 'inch
                    SItopX = SItopX / Rc
                    SItopY = SItopY / Ryou
                    SIendX = SIendX / Rc
                    SIendY = SIendY / Ryou
            End Select
            FormX = SItopX
            FormY = SItopY
            '------------------------------------------------------------------------
            'ページタイトル'
            '------------------------------------------------------------------------
            fontq = New Font("ＭＳ Ｐゴシック", CInt(11 * SIbairitu), FontStyle.Bold)
            '--------------------------------------------------------------------
            Strings = Me.commentT.Text
            ' The title font size is rounded to whole points (SIbairitu 1.3 gives CInt(14.3) =
            ' 14). CenterX gets the scaled left and right edges to centre the text between them.
            X_po = 調剤支援v12.PrintB.CenterX(e, Strings, fontq, SItopX * SIbairitu, SIendX * SIbairitu)
            ' The title's top is rounded to a whole page unit after scaling.
            Y_Po = CInt(FormY * SIbairitu)
            .DrawString(Strings, fontq, KoteiB, X_po, Y_Po)
            '------------------------------------------------------------------------
            'dataGridView
            '------------------------------------------------------------------------
        End With
        ' Idata_kind(0) picks the table routine. Above 40, rows run to index RowCount-1. Between
        ' 10 and 20 (exclusive), the XY variant gets the column and row counts, the column
        ' counters and the extra values 50 and 11, and its result is stored in Rkei. Any other
        ' kind, including exactly 10, 20 and 40, uses RowCount as the end. The form's row and page
        ' counters are handed over on each page.
        If Me.Idata_kind(0) > 40 Then
            If 調剤支援v12.PrintB.PrintDataGridViewSetHirei(e, ObjG, Irow_count, Ipage_count, Irow_No, DOcolSum, 0.1, 10 * SIbairitu, SItopX * SIbairitu, (SItopY + 15) * SIbairitu, SIendX * SIbairitu, SIendY * SIbairitu, 0, 0, ObjG.ColumnCount - 1, ObjG.RowCount - 1, 0.5 * SIbairitu, 2, 2, True, "", True, False, False) Then
            End If
        ElseIf Me.Idata_kind(0) > 10 And Me.Idata_kind(0) < 20 Then
            Rkei = 調剤支援v12.PrintB.PrintDataGridViewSetHireiXY(e, ObjG, Irow_count, Icol_count, Irow_No, Icol_No, Ipage_count, 50, 11, 2, 2, 0.1, 10 * SIbairitu, SItopX * SIbairitu, (SItopY + 15) * SIbairitu, SIendX * SIbairitu, SIendY * SIbairitu, 0, 0, ObjG.ColumnCount, ObjG.RowCount, 0.5 * SIbairitu, 2, 2, True)
        Else
            調剤支援v12.PrintB.PrintDataGridViewSetHirei(e, ObjG, Irow_count, Ipage_count, Irow_No, DOcolSum, 0.1, 10 * SIbairitu, SItopX * SIbairitu, (SItopY + 15) * SIbairitu, SIendX * SIbairitu, SIendY * SIbairitu, 0, 0, ObjG.ColumnCount - 1, ObjG.RowCount, 0.5 * SIbairitu, 2, 2, True, "", True, False, True)
        End If
    End Sub
#Region " ScopeSQL 患者にスコープする "
    ''' <summary>
    ''' Returns a HAVING clause on the sum of CO_point, CO_bear or CO_yakuzai, or "" when no limit
    ''' applies. Val reads only the leading number of scopeT, so blank or non-numeric text and
    ''' values below 1 give "", as does an unchecked kaisuuCH. For example, "1500" with scTensuuRB
    ''' and scAboveRB gives HAVING SUM(CO_point)&gt;=1500.
    ''' </summary>
    Private Function ScopeSQL() As String
        '------------------------------------------------------
        ScopeSQL = ""
        If Val(Me.scopeT.Text) < 1 Then
            Exit Function
        End If
        If Me.kaisuuCH.CheckState = CheckState.Unchecked Then
            Exit Function
        End If
        ' Val always reads a period as the decimal point, and the invariant culture writes it back
        ' the same way, so 2.5 reaches the SQL text as "2.5" whatever the system locale.
        Dim scopeV As String = Val(Me.scopeT.Text).ToString(System.Globalization.CultureInfo.InvariantCulture)

        ' If no field button, or neither the above nor the below button, is checked, the result
        ' stays "".
        If Me.scTensuuRB.Checked = True Then
            If Me.scAboveRB.Checked = True Then
                ScopeSQL = "HAVING SUM(CO_point)>=" & scopeV
            ElseIf Me.scBelowRB.Checked = True Then
                ScopeSQL = "HAVING SUM(CO_point)<=" & scopeV
            End If
        ElseIf Me.scFutanRB.Checked = True Then
            If Me.scAboveRB.Checked = True Then
                ScopeSQL = "HAVING SUM(CO_bear)>=" & scopeV
            ElseIf Me.scBelowRB.Checked = True Then
                ScopeSQL = "HAVING SUM(CO_bear)<=" & scopeV
            End If
        ElseIf Me.scYakuzaiRB.Checked = True Then
            If Me.scAboveRB.Checked = True Then
                ScopeSQL = "HAVING SUM(CO_yakuzai)>=" & scopeV
            ElseIf Me.scBelowRB.Checked = True Then
                ScopeSQL = "HAVING SUM(CO_yakuzai)<=" & scopeV
            End If
        End If
    End Function
#End Region
    ''' <summary>
    ''' Handles clicks on both customer-detail sort buttons. It opens a fresh connection, reloads
    ''' the details through DetailsCust and then closes that connection, so DetailsCust must finish
    ''' its work with it before returning.
    ''' </summary>
    Private Sub deCuSortRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deCuInpRB.Click, deCuFriRB.Click
        Dim conDec As OleDbConnection
        conDec = mainB.OpenNewTyouzaiCON
        '----------------------------------
        Select Case CType(sender, RadioButton).Name
            Case "deCuFriRB"
                ' SHsum_row is set to 2 before DetailsCust runs, in both branches.
                SHsum_row = 2
                Select Case Idata_kind(1)
                    Case 1
                        DetailsCust(conDec, 1, 1)
                    Case 2
                        DetailsCust(conDec, 2, 1)
                End Select

            Case "deCuInpRB"
                SHsum_row = 2
                Select Case Idata_kind(1)
                    Case 1
                        DetailsCust(conDec, 1, 2)
                    Case 2
                        DetailsCust(conDec, 2, 2)
                End Select

        End Select
        '----------------------------------
        mainB.CloseNewTyouzaiCON(conDec)
    End Sub
End Class
