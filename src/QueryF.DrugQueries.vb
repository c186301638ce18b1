' Builds three drug-related reports in the form's queryDGV grid, reading registration tables
' through one OleDb connection and DrugDatas, plus the drug-name conversions, through a second.
' Each procedure first checks that a combo box has a selection, then resets the grid to fixed,
' unsortable columns with the grid hidden. It turns the shared SdateSQL condition into SQL_Date,
' runs positional-parameter queries, adds one grid row per result and writes a caption into
' commentT. Every procedure uses the same On Error handler, which lets the user abort, retry the
' failing statement or skip it.
Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' SHflug 1 selects doctor mode, keyed on quDoctCO0; any other value selects hospital mode,
    ''' keyed on quHospCO0. For each distinct drug prescribed in that scope it totals quantity and
    ''' amount over the matching registration rows, adds one row per drug and ends with a
    ''' grand-total row.
    ''' </summary>
    Private Sub DoctHosp_Drug(ByRef yr_dhdCON As OleDb.OleDbConnection, ByRef dr_dhdCON As OleDb.OleDbConnection, SHflug As Integer)
        Dim DoHosCom As OleDb.OleDbCommand
        Dim cordoHosReader As OleDb.OleDbDataReader
        Dim QuerySelCom As OleDb.OleDbCommand
        Dim QuerySelreader As OleDb.OleDbDataReader
        Dim DrCom As OleDb.OleDbCommand
        Dim DrReader As OleDb.OleDbDataReader
        Dim I As Integer
        Dim ErrorNo As Short
        Dim suu As Single
        Dim uri1 As Double
        Dim gokeiuri As Double
        Dim gokeisuu As Double
        DoHosCom = New OleDb.OleDbCommand
        QuerySelCom = New OleDb.OleDbCommand
        DrCom = New OleDb.OleDbCommand

        ' From here on, any runtime error jumps to ErrorHandle.
        On Error GoTo ErrorHandle

        ' An empty selection returns before the wait cursor is set, leaving the grid and caption
        ' unchanged.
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
        '
        Cursor.Current = Cursors.WaitCursor
        'DataGridの初期設定
        With queryDGV
            .Refresh()
            .ClearSelection()
            ' Dropping to zero columns discards the previous report's columns and rows, so each
            ' report starts from an empty grid.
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
            .AllowUserToOrderColumns = False
            ' The grid stays hidden while it is rebuilt and filled, and is shown again after the
            ' total row has been added, or on Abort.
            .Visible = False

            ' The grid has eight columns: five left-aligned text columns, then three right-aligned
            ' numeric ones for price, quantity and amount.
            .ColumnCount = 8
            .RowCount = 0
            '
            For I = 0 To 4
                .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Next I
            For I = 5 To 7
                .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
            ' Widths are percentages of the grid width at build time. For example, a 1000-pixel
            ' grid gives column 0 200 pixels and column 1 50 pixels.
            .Columns(0).Width = Me.queryDGV.Width * 20 / 100
            .Columns(1).Width = Me.queryDGV.Width * 5 / 100
            .Columns(2).Width = Me.queryDGV.Width * 12 / 100
            .Columns(3).Width = Me.queryDGV.Width * 20 / 100
            .Columns(4).Width = Me.queryDGV.Width * 10 / 100
            .Columns(5).Width = Me.queryDGV.Width * 8 / 100
            .Columns(6).Width = Me.queryDGV.Width * 10 / 100
            .Columns(7).Width = Me.queryDGV.Width * 10 / 100
            '
            .Columns(0).HeaderText = "医薬品名"
            .Columns(1).HeaderText = "剤型"
            .Columns(2).HeaderText = "製薬会社"
            .Columns(3).HeaderText = "成分名"
            .Columns(4).HeaderText = "単位"
            .Columns(5).HeaderText = "薬価"
            .Columns(6).HeaderText = "使用数量"
            .Columns(7).HeaderText = "金額(円)"
            '
            Dim J As Int32
            For J = 0 To .ColumnCount - 1 Step 1
                .Columns(J).SortMode = DataGridViewColumnSortMode.NotSortable 'プログラムによる列の並び替えの禁止
            Next

            BGridColDel = False

            ' An empty SdateSQL means no date filtering. Otherwise it is prefixed with AND so it
            ' can be appended directly to each WHERE clause below.
            If SdateSQL = "" Then
                SQL_Date = ""
            Else
                SQL_Date = "AND " & SdateSQL
            End If
        End With
        ' Registration tables are read through yr_dhdCON and DrugDatas through dr_dhdCON, so both
        ' connections must already be open before ExecuteReader runs.
        DoHosCom.Connection = yr_dhdCON
        QuerySelCom.Connection = yr_dhdCON
        DrCom.Connection = dr_dhdCON
        '
        If SHflug = 1 Then
            ' DISTINCT yields one row per drug ID and doctor ID pair, sorted by D_ID. The doctor
            ' name is the only bound value.
            DoHosCom.CommandText = "SELECT DISTINCT D_ID,doctors.DO_doctID FROM considerations,cons_regis,doctors,drug_regis,DHDs WHERE doctors.DO_doctID=DHDs.DO_kID AND DHDs.DHD_ID=cons_regis.CR_dhdID AND DO_name=? AND considerations.CO_ID=cons_regis.CO_ID AND drug_regis.CR_ID=cons_regis.CR_ID " & SQL_Date & " ORDER BY D_ID ASC"
            ' OleDb binds each ? placeholder by position, not by name, so the parameter name is
            ' only a label.
            DoHosCom.Parameters.AddWithValue("@DO_name", Trim(quDoctCO0.Text))
        Else
            ' In hospital mode, considerations are joined to hospitals by HO_telID, so a drug
            ' appears once per matching telephone ID.
            DoHosCom.CommandText = "SELECT DISTINCT D_ID,hospitals.HO_telID FROM considerations,cons_regis,hospitals,drug_regis WHERE considerations.HO_telID=hospitals.HO_telID AND drug_regis.CR_ID=cons_regis.CR_ID AND hospitals.HO_medical=? AND considerations.CO_ID=cons_regis.CO_ID " & SQL_Date & " ORDER BY D_ID ASC"
            DoHosCom.Parameters.AddWithValue("@HO_medical", Trim(quHospCO0.Text))
        End If
        '
        cordoHosReader = DoHosCom.ExecuteReader()
        If cordoHosReader.HasRows Then
            Do While cordoHosReader.Read
                ' QuerySelCom is reused for every drug, so the previous iteration's parameters
                ' must be cleared before new ones are added.
                QuerySelCom.Parameters.Clear()
                If SHflug = 1 Then
                    '2015/01/15 DHD_ID =条件追加
                    QuerySelCom.CommandText = "SELECT CR_kata,CR_duringday,CR_nomikata,CR_kaisuu,DR_kosuu,DR_yakka FROM considerations,cons_regis,drug_regis,DHDs WHERE considerations.CO_ID=cons_regis.CO_ID AND drug_regis.CR_ID=cons_regis.CR_ID AND DHD_ID=CR_dhdID AND DO_kID=? AND D_ID=? " & SQL_Date
                    ' The doctor or hospital key is added before D_ID to match the placeholder
                    ' order in the command text.
                    QuerySelCom.Parameters.AddWithValue("@DO_kID", CStr(cordoHosReader("DO_doctID")))
                Else
                    QuerySelCom.CommandText = "SELECT CR_kata,CR_duringday,CR_nomikata,CR_kaisuu,DR_kosuu,DR_yakka FROM considerations,cons_regis,drug_regis WHERE considerations.CO_ID=cons_regis.CO_ID AND drug_regis.CR_ID=cons_regis.CR_ID AND considerations.HO_telID=? AND D_ID=? " & SQL_Date
                    QuerySelCom.Parameters.AddWithValue("@HO_telID", CStr(cordoHosReader("HO_telID")))
                End If
                ' Only the first nine characters of D_ID are bound, both here and in the DrugDatas
                ' lookup, so matching uses that prefix.
                QuerySelCom.Parameters.AddWithValue("@D_ID", Microsoft.VisualBasic.Left(cordoHosReader("D_ID"), 9))
                ' These totals are per drug. uri1 carries the grand total across all drugs.
                gokeisuu = 0
                gokeiuri = 0
                '
                QuerySelreader = QuerySelCom.ExecuteReader()
                If QuerySelreader.HasRows Then
                    Do While QuerySelreader.Read
                        ' For these oral forms, quantity is days × per-day count, e.g.
                        ' CR_duringday 14 and DR_kosuu 3 give 42. When DR_kosuu contains "S", the
                        ' quantity is instead derived from its split-dose text.
                        If Usefle.StrCheck(QuerySelreader("CR_kata")) = "内服" Or Usefle.StrCheck(QuerySelreader("CR_kata")) = "一包" Or Usefle.StrCheck(QuerySelreader("CR_kata")) = "湯" Or Usefle.StrCheck(QuerySelreader("CR_kata")) = "浸煎" Or Usefle.StrCheck(QuerySelreader("CR_kata")) = "屯服" Or Usefle.StrCheck(QuerySelreader("CR_kata")) = "内服_1" Then
                            If InStr(Usefle.StrCheck(QuerySelreader("DR_kosuu")), "S") > 0 Then 'ｿｳｻﾞｲ単位へ変更 2014/05/22
                                suu = InsuB.AcquTokusyuDrugSuuInsu(Usefle.StrCheck(QuerySelreader("DR_kosuu")))
                            Else   'S 以外
                                suu = Usefle.ValCheck(QuerySelreader("CR_duringday")) * Usefle.ValCheck(QuerySelreader("DR_kosuu"))
                            End If   'S  End
                        ElseIf Usefle.StrCheck(QuerySelreader("CR_kata")) = "外用" Or Usefle.StrCheck(QuerySelreader("CR_kata")) = "内滴" Or Usefle.StrCheck(QuerySelreader("CR_kata")) = "注射" Then
                            suu = Usefle.ValCheck(QuerySelreader("DR_kosuu"))
                        ElseIf Usefle.StrCheck(QuerySelreader("CR_kata")) = "材料" Then
                            suu = Usefle.ValCheck(QuerySelreader("CR_duringday"))
                        Else
                            ' Any other form counts as zero and shows a message naming the drug,
                            ' once per such row. The totals still continue.
                            suu = 0
                            MsgBox(InsuB.ConvDrugInsu(dr_dhdCON, cordoHosReader("D_ID"), 1, False) + "の集計値に、誤りがある可能性があります。")
                        End If
                        '
                        gokeisuu = gokeisuu + suu
                        ' The amount is the quantity times the row's own DR_yakka. For example, 42
                        ' units at 10.5 add 441 to gokeiuri and 42 to gokeisuu.
                        gokeiuri = gokeiuri + suu * Usefle.ValCheck(QuerySelreader("DR_yakka"))
                    Loop
                End If
                '
                If QuerySelreader.IsClosed = False Then
                    QuerySelreader.Close()
                End If
                '
                DrCom.Parameters.Clear()
                DrCom.CommandText = "SELECT * FROM DrugDatas WHERE D_ID=?"
                DrCom.Parameters.AddWithValue("@D_ID", Microsoft.VisualBasic.Left(cordoHosReader("D_ID"), 9))
                '
                DrReader = DrCom.ExecuteReader()
                If DrReader.HasRows Then
                    Do While DrReader.Read
                        ' The price shown comes from DrugDatas' D_yakka, not from the registration
                        ' rows. The "#####.00" pattern renders 1234.5 as 1234.50.
                        Me.queryDGV.Rows.Add(InsuB.ConvDrugInsu(dr_dhdCON, cordoHosReader("D_ID"), 1, False), ReseB.AcquZaikeiRese(DrReader("D_data"), ""), Usefle.StrCheck(DrReader("D_company")), Usefle.StrCheck(DrReader("I_name")), ReseB.ConvTaniRese(DrReader("D_tani")), Format(Usefle.ValCheck(DrReader("D_yakka")), "#####.00"), Format(gokeisuu, "#####.00"), Format(gokeiuri, "#######.00"))
                    Loop
                Else
                    ' With no DrugDatas match, only the converted name and the two totals are
                    ' filled, and the detail columns stay blank.
                    Me.queryDGV.Rows.Add(InsuB.ConvDrugInsu(dr_dhdCON, Microsoft.VisualBasic.Left(cordoHosReader("D_ID"), 9), 1, False), "", "", "", "", "", Format(gokeisuu, "#####.00"), Format(gokeiuri, "#######.00"))
                End If
                '
                If DrReader.IsClosed = False Then
                    DrReader.Close()
                End If
                '
                uri1 = uri1 + gokeiuri
            Loop
        End If

        If cordoHosReader.IsClosed = False Then
            cordoHosReader.Close()
        End If
        '
        Me.queryDGV.Rows.Add("", "", "", "", "", "", "合計", Format(uri1, "##,###,###.00"))
        Me.queryDGV.Visible = True
        '
        If Not DoHosCom Is Nothing Then
            DoHosCom.Dispose()
        End If
        '
        If Not QuerySelCom Is Nothing Then
            QuerySelCom.Dispose()
        End If

        If Not DrCom Is Nothing Then
            DrCom.Dispose()
        End If

        ' The caption combines the two date pickers with the selected name, and it is set only
        ' when the report completes.
        If SHflug = 1 Then
            Me.commentT.Text = Format(quDateFrontDTP.Value, "") & "～" & Format(quDateBackDTP.Value, "") & "の、" & Trim(quDoctCO0.Text) & "医師が処方した医薬品に関する集計表"
        Else
            Me.commentT.Text = Format(quDateFrontDTP.Value, "") & "～" & Format(quDateBackDTP.Value, "") & "の、" & Trim(quHospCO0.Text) & "で処方された医薬品に関する集計表"
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
' Any progressF window still open is closed before the error is reported.
ErrorHandle:
        If Usefle.FormLoad("progressF") = True Then
            progressF.Close()
        End If
        Cursor.Current = Cursors.Default
        ' The error number and its text are shown with Abort, Retry and Ignore buttons.
        ErrorNo = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case ErrorNo
            Case MsgBoxResult.Abort
                ' Abort closes whichever readers were opened and disposes the commands. It then
                ' shows the grid again, so a partly filled report stays visible.
                If Not QuerySelreader Is Nothing AndAlso Not QuerySelreader.IsClosed Then QuerySelreader.Close()
                If Not DrReader Is Nothing AndAlso Not DrReader.IsClosed Then DrReader.Close()
                If Not cordoHosReader Is Nothing AndAlso Not cordoHosReader.IsClosed Then cordoHosReader.Close()
                DoHosCom.Dispose()
                QuerySelCom.Dispose()
                DrCom.Dispose()
                Me.queryDGV.Visible = True
                Cursor.Current = Cursors.Default
                Exit Sub

            Case MsgBoxResult.Retry
                ' Retry re-runs the failing statement. Ignore continues with the statement after
                ' it, which can skip a single row.
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

    ''' <summary>
    ''' Lists every patient who received the drug selected in quDrugCO0, one row per patient, with
    ''' the number of matching considerations.
    ''' </summary>
    Private Sub Drug_Cust(ByRef yr_dcCON As OleDb.OleDbConnection, ByRef dr_dcCON As OleDb.OleDbConnection)
        Dim DrCustCom As OleDb.OleDbCommand
        Dim DrCustreader As OleDb.OleDbDataReader
        Dim I As Integer
        Dim ErrorNo As Short

        DrCustCom = New OleDb.OleDbCommand

        On Error GoTo ErrorHandle

        If Trim(quDrugCO0.Text) = "" Then
            MsgBox("医薬品名が選択されていません。")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        '
        DrCustCom.Connection = yr_dcCON

        With Me.queryDGV
            .Refresh()
            .ClearSelection()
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
            .AllowUserToOrderColumns = False
            .Visible = False

            ' The grid has five columns: four left-aligned text columns and a right-aligned count.
            .ColumnCount = 5
            .RowCount = 0

            For I = 0 To 3
                .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Next I
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(0).Width = .Width * 11 / 100
            .Columns(1).Width = .Width * 11 / 100
            .Columns(2).Width = .Width * 4 / 100
            .Columns(3).Width = .Width * 12 / 100
            .Columns(4).Width = .Width * 5 / 100
            .Columns(0).HeaderText = "T   E   L"
            .Columns(1).HeaderText = "患　者　名"
            .Columns(2).HeaderText = "性別"
            .Columns(3).HeaderText = "生 年 月 日"
            .Columns(4).HeaderText = "受付"
            '
            Dim J As Int32
            For J = 0 To .ColumnCount - 1 Step 1
                .Columns(J).SortMode = DataGridViewColumnSortMode.NotSortable 'プログラムによる列の並び替えの禁止
            Next
            BGridColDel = False


            If SdateSQL = "" Then
                SQL_Date = ""
            Else
                SQL_Date = "AND " & SdateSQL
            End If
            '
            DrCustCom.CommandText = "SELECT DISTINCT IC_furigana,insu_custs.IC_custTelID,IC_customer,IC_distinction,IC_birthdate,COUNT(considerations.CO_ID) AS CO_count FROM considerations,insu_custs WHERE considerations.IC_custTelID=insu_custs.IC_custTelID AND considerations.CO_ID = ANY (SELECT CO_ID FROM cons_regis,drug_regis WHERE drug_regis.CR_ID=cons_regis.CR_ID AND D_ID=?) " + SQL_Date + " GROUP BY IC_furigana,insu_custs.IC_custTelID,IC_customer,IC_distinction,IC_birthdate ORDER BY IC_furigana ASC"
            ' The combo text is converted through dr_dcCON, and the result is bound as the D_ID
            ' the subquery matches.
            DrCustCom.Parameters.AddWithValue("@D_ID", InsuB.ConvDrugInsu(dr_dcCON, quDrugCO0.Text, 0, False))
            '
            DrCustreader = DrCustCom.ExecuteReader()
            If DrCustreader.HasRows Then
                Do While DrCustreader.Read
                    ' CDate on a null birth date raises an error that routes to ErrorHandle, where
                    ' Ignore skips that patient's row.
                    Me.queryDGV.Rows.Add(InsuB.ConvTelInsu(DrCustreader("IC_custTelID")), DrCustreader("IC_customer"), MG_reseB7.ConvSeibetuMG(False, DrCustreader("IC_distinction")), Format(CDate(DrCustreader("IC_birthdate")), "yyyy年MM月dd日"), DrCustreader("CO_count"))
                Loop
            End If
            '
            If DrCustreader.IsClosed = False Then
                DrCustreader.Close()
            End If
            '
        End With
        '
        Me.queryDGV.Visible = True
        ' Here the date picker values are concatenated in their default string form, whereas
        ' DoctHosp_Drug passes them through Format.
        Me.commentT.Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & "の、" & Trim(quDrugCO0.Text) & "が処方された患者表"
        '
        If Not DrCustCom Is Nothing Then
            DrCustCom.Dispose()
        End If
        Cursor.Current = Cursors.Default
        Exit Sub
' This uses the same Abort, Retry and Ignore handling, with a single reader and command to
' release.
ErrorHandle:
        If Usefle.FormLoad("progressF") = True Then
            progressF.Close()
        End If
        Cursor.Current = Cursors.Default
        ErrorNo = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case ErrorNo
            Case MsgBoxResult.Abort
                If Not DrCustreader Is Nothing AndAlso Not DrCustreader.IsClosed Then DrCustreader.Close()
                DrCustCom.Dispose()
                Me.queryDGV.Visible = True
                Cursor.Current = Cursors.Default
                Exit Sub

            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

    ''' <summary>
    ''' Lists the doctor, hospital, telephone ID and department for each DHDs link that has
    ''' registrations of the drug selected in quDrugCO0.
    ''' </summary>
    Private Sub Drug_Doct(ByRef yr_ddCON As OleDb.OleDbConnection, ByRef dr_ddCON As OleDb.OleDbConnection)
        Dim DrDoCom As OleDb.OleDbCommand
        Dim DrDoBReader As OleDb.OleDbDataReader
        Dim I As Integer
        Dim ErrorNo As Short

        DrDoCom = New OleDb.OleDbCommand

        On Error GoTo ErrorHandle

        If Trim(quDrugCO0.Text) = "" Then
            MsgBox("医薬品名が選択されていません。")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        With Me.queryDGV

            .Refresh()
            .ClearSelection()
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
            .AllowUserToOrderColumns = False
            .Visible = False
            .ColumnCount = 4
            .RowCount = 0

            For I = 0 To 3
                .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Next I
            .Columns(0).Width = .Width * 12 / 100
            .Columns(1).Width = .Width * 30 / 100
            .Columns(2).Width = .Width * 12 / 100
            .Columns(3).Width = .Width * 15 / 100
            .Columns(0).HeaderText = " 医師名 "
            .Columns(1).HeaderText = " 医療機関名"
            .Columns(2).HeaderText = "T   E   L"
            .Columns(3).HeaderText = " 科名"
            '
            Dim J As Int32
            For J = 0 To .ColumnCount - 1 Step 1
                .Columns(J).SortMode = DataGridViewColumnSortMode.NotSortable 'プログラムによる列の並び替えの禁止
            Next
            BGridColDel = False

            If SdateSQL = "" Then
                SQL_Date = ""
            Else
                SQL_Date = "AND " & SdateSQL
            End If
            '
            DrDoCom.Connection = yr_ddCON
            '
            DrDoCom.CommandText = "SELECT HO_telID,DO_name,HO_medical,DE_name FROM doctors,hospitals,departments,DHDs  WHERE DE_ID=DE_kID AND HO_telID=HO_kID AND DO_doctID=DO_kID AND DHD_ID= ANY (SELECT DISTINCT CR_dhdID FROM considerations,cons_regis,drug_regis WHERE considerations.CO_ID=cons_regis.CO_ID AND drug_regis.CR_ID=cons_regis.CR_ID AND D_ID=? " + SQL_Date + ") ORDER BY DO_furigana ASC"
            ' As in Drug_Cust, the combo text is converted through the second connection before
            ' being bound as D_ID.
            DrDoCom.Parameters.AddWithValue("@D_ID", InsuB.ConvDrugInsu(dr_ddCON, quDrugCO0.Text, 0, False))
            '
            DrDoBReader = DrDoCom.ExecuteReader()
            If DrDoBReader.HasRows Then
                Do While DrDoBReader.Read
                    ' Only the department name passes through StrCheck. The other three values go
                    ' into the grid as read.
                    Me.queryDGV.Rows.Add(DrDoBReader("DO_name"), DrDoBReader("HO_medical"), DrDoBReader("HO_telID"), Usefle.StrCheck(DrDoBReader("DE_name")))
                Loop
            End If

            If DrDoBReader.IsClosed = False Then
                DrDoBReader.Close()
            End If

            Me.queryDGV.Visible = True

        End With

        If Not DrDoCom Is Nothing Then
            DrDoCom.Dispose()
        End If

        Me.commentT.Text = quDateFrontDTP.Value & "～" & quDateBackDTP.Value & "の、" & Trim(quDrugCO0.Text) & "を処方した、医師と医療機関"
        Cursor.Current = Cursors.Default
        Exit Sub
' Abort closes the reader if it is open, disposes the command and shows the grid again.
ErrorHandle:
        If Usefle.FormLoad("progressF") = True Then
            progressF.Close()
        End If
        Cursor.Current = Cursors.Default
        ErrorNo = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case ErrorNo
            Case MsgBoxResult.Abort
                If Not DrDoBReader Is Nothing AndAlso Not DrDoBReader.IsClosed Then DrDoBReader.Close()
                DrDoCom.Dispose()
                Me.queryDGV.Visible = True
                Cursor.Current = Cursors.Default
                Exit Sub

            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub

End Class
