' Loads, lists and prints a customer's medication-history records and drives the buttons that move
' between the history-edit panel and the record-list panel. rsCustYakureki builds the SELECT on
' yakurekis that both the list grid and the print run use. HyouziCustYakuRecord matches each
' record with its dispensing date and hospital from a second connection. The handlers share the
' form state Icust_No, Scust_data and Ienabled. Row 1 of Scust_data and Ienabled is the working
' copy and row 0 a backup. Add, update and delete copy Ienabled(1) into Ienabled(0) before they
' change it, and cancel copies back from row 0.
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Printing

Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds insp_recordDGV as seven fixed, unsortable columns and fills one row per record, or
    ''' per matching consideration. yr_hcyrCON serves the considerations/hospitals lookup and
    ''' re_hcyrCON the yakurekis query, so the outer reader can stay open while the inner query
    ''' runs.
    ''' </summary>
    Private Sub HyouziCustYakuRecord(ByRef yr_hcyrCON As OleDbConnection, ByRef re_hcyrCON As OleDbConnection, ByVal ScustID As String)
        '顧客薬歴記録表示
        Dim re_hcyrCOM As New OleDbCommand
        Dim re_hcyrREC As OleDbDataReader
        Dim yr_hcyrCOM As New OleDbCommand
        Dim yr_hcyrREC As OleDbDataReader
        Dim Sdate As String
        Dim ISUU As Integer
        Dim Kasan As Integer
        Dim Ia As Integer
        Dim Iflug As Short

        With insp_recordDGV
            yr_hcyrCOM.Connection = yr_hcyrCON
            re_hcyrCOM.Connection = re_hcyrCON
            .Refresh()
            .ClearSelection()
            ' Setting ColumnCount to 0 drops the previous columns and their styles before the
            ' seven columns are created again below.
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

            ' Column 6 carries the record's YA_ID. insp_recordDGV_Click acts only when more than
            ' six columns exist.
            .ColumnCount = 7

            .RowCount = 0
            ' The grid stays hidden while rows are added and is shown again after both readers are
            ' closed.
            .Visible = False

            For ia = 0 To 4
                .Columns(ia).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Next
            ' Widths are percentages of the grid width. For a 1000-pixel grid the columns are 100,
            ' 110, 300, 180, 180 and 90. Column 6 holds YA_ID at the least width a column takes.
            .Columns(0).Width = .Width * 10 / 100
            .Columns(1).Width = .Width * 11 / 100
            .Columns(2).Width = .Width * 30 / 100
            .Columns(3).Width = .Width * 18 / 100
            .Columns(4).Width = .Width * 18 / 100
            .Columns(5).Width = .Width * 9 / 100
            .Columns(6).Width = .Columns(6).MinimumWidth

            .Columns(0).HeaderText = "項目"
            .Columns(1).HeaderText = "調剤日"
            .Columns(2).HeaderText = "医療機関名"
            .Columns(3).HeaderText = "記入者"
            .Columns(4).HeaderText = "記入日時"
            .Columns(5).HeaderText = "移動"
            .Columns(6).HeaderText = ""
            For ia = 0 To .ColumnCount - 1
                .Columns(ia).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ' Iflug 2 makes rsCustYakureki add a YA_head filter on the text of insp_headCO; an
            ' empty combo gives 1, which adds no filter.
            Iflug = 1
            If Len(insp_headCO.Text) > 0 Then
                Iflug = 2
            End If
            ' Mode 1 keeps only IDs without "_". Mode 2 takes all IDs. Mode 3 takes all IDs with
            ' YA_changes = '削除'. Any other value leaves CommandText unset.
            Select Case Iinspe_hyouzi
                Case 1
                    re_hcyrCOM.CommandText = rsCustYakureki("YA_ID,YA_yakuzaisi,YA_record_time,YA_head,YA_changes", ScustID, True, 2, 2, Iflug, 1, "")
                Case 2
                    re_hcyrCOM.CommandText = rsCustYakureki("YA_ID,YA_yakuzaisi,YA_record_time,YA_head,YA_changes", ScustID, True, 2, 1, Iflug, 1, "")
                Case 3
                    re_hcyrCOM.CommandText = rsCustYakureki("YA_ID,YA_yakuzaisi,YA_record_time,YA_head,YA_changes", ScustID, True, 2, 1, Iflug, 5, "")
            End Select
            re_hcyrREC = re_hcyrCOM.ExecuteReader
            If re_hcyrREC.HasRows = True Then
                While re_hcyrREC.Read = True
                    ISUU = ISUU + 1
                End While
            End If
            ' The reader must be closed before the same command runs ExecuteReader again just
            ' below.
            If re_hcyrREC.IsClosed = False Then re_hcyrREC.Close()

            re_hcyrREC = re_hcyrCOM.ExecuteReader
            If re_hcyrREC.HasRows = True Then
                While re_hcyrREC.Read = True
                    ' The key is the YA_ID passed through LeftStrS with "_", with single quotes
                    ' doubled so they cannot end the SQL literal.
                    yr_hcyrCOM.CommandText = "SELECT CO_consdate,HO_medical FROM considerations,hospitals WHERE " & _
                    "considerations.HO_telID=hospitals.HO_telID AND CO_ID='" & Replace(LeftStrS(StrCheck(re_hcyrREC.Item("YA_ID")), "_"), "'", "''") & "'"
                    ' Kasan is the row count before this record's rows are added, so the highlight
                    ' below colours only the rows this record produced.
                    Kasan = .RowCount
                    yr_hcyrREC = yr_hcyrCOM.ExecuteReader
                    ' Several matching considerations give one grid row each. No match still lists
                    ' the record, with blank date and hospital cells.
                    If yr_hcyrREC.HasRows = True Then
                        While yr_hcyrREC.Read = True
                            .Rows.Add(StrCheck(re_hcyrREC.Item("YA_head")), StrCheck(yr_hcyrREC.Item("CO_consdate")), StrCheck(yr_hcyrREC.Item("HO_medical")), StrCheck(re_hcyrREC.Item("YA_yakuzaisi")), StrCheck(re_hcyrREC.Item("YA_record_time")), StrCheck(re_hcyrREC.Item("YA_changes")), StrCheck(re_hcyrREC.Item("YA_ID")))
                        End While
                    Else
                        .Rows.Add(StrCheck(re_hcyrREC.Item("YA_head")), "", "", StrCheck(re_hcyrREC.Item("YA_yakuzaisi")), StrCheck(re_hcyrREC.Item("YA_record_time")), StrCheck(re_hcyrREC.Item("YA_changes")), StrCheck(re_hcyrREC.Item("YA_ID")))
                    End If
                    ' The inner reader is closed before the next outer row sets a new CommandText
                    ' on yr_hcyrCOM and executes it.
                    If yr_hcyrREC.IsClosed = False Then yr_hcyrREC.Close()
                    ' Only in mode 1 are rows of '再入力' records tinted light green in columns 0 to
                    ' 4; columns 5 and 6 keep their default colour.
                    If Iinspe_hyouzi = 1 Then
                        If StrCheck(re_hcyrREC.Item("YA_changes")) = "再入力" Then
                            For Ir As Integer = Kasan To .RowCount - 1
                                For ia = 0 To 4
                                    .Item(ia, Ir).Style.BackColor = Color.FromArgb(255, 220, 255, 220)
                                Next
                            Next
                        End If
                    End If
                End While
            End If
            If re_hcyrREC.IsClosed = False Then re_hcyrREC.Close()
            .Visible = True
        End With
        If re_hcyrCOM IsNot Nothing Then re_hcyrCOM.Dispose()
        If yr_hcyrCOM IsNot Nothing Then yr_hcyrCOM.Dispose()
    End Sub

    ''' <summary>
    ''' Rebuilds insp_logDGV from a reader the caller has already executed; the reader is read to
    ''' its end but not closed here. With Bclear True the grid is only emptied and the reader is not
    ''' touched.
    ''' </summary>
    Private Sub HyouziYakuHistory(ByRef re_hyhREA As OleDbDataReader, ByVal Bclear As Boolean)
        '顧客薬歴記録表示
        Dim ISUU As Integer
        Dim ia As Integer
        Dim Syaku_change As String

        With insp_logDGV
            .Refresh()
            .ClearSelection()
            .ColumnCount = 0
            .RowCount = 1
            .EnableHeadersVisualStyles = False
            ' Exits after the columns are removed, so a cleared grid shows nothing.
            If Bclear = True Then Exit Sub
            .ColumnHeadersVisible = True
            .RowHeadersVisible = False
            .AutoGenerateColumns = False
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False

            .ColumnCount = 7

            .RowCount = 0
            For ia = 0 To 4
                .Columns(ia).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Next
            ' Column 0 takes 8% and columns 1 to 5 take 18% each, 98% in all. Column 6 carries
            ' YA_ID at the least width a column takes.
            .Columns(0).Width = .Width * 8 / 100
            .Columns(1).Width = .Width * 18 / 100
            .Columns(2).Width = .Width * 18 / 100
            .Columns(3).Width = .Width * 18 / 100
            .Columns(4).Width = .Width * 18 / 100
            .Columns(5).Width = .Width * 18 / 100
            .Columns(6).Width = .Columns(6).MinimumWidth
            .Columns(0).HeaderText = "移動"
            .Columns(1).HeaderText = "記録日時"
            .Columns(2).HeaderText = "患者からの情報"
            .Columns(3).HeaderText = "情報に応じた事項"
            .Columns(4).HeaderText = "副作用や相互作用"
            .Columns(5).HeaderText = "服薬中の注意事項"
            For ia = 0 To .ColumnCount - 1
                .Columns(ia).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            If re_hyhREA.HasRows = True Then
                While re_hyhREA.Read = True
                    ' Column 0 shows YA_changes and the hidden-width column 6 keeps YA_ID, as in
                    ' insp_recordDGV.
                    .Rows.Add(StrCheck(re_hyhREA.Item("YA_changes")), StrCheck(re_hyhREA.Item("YA_record_time")), StrCheck(re_hyhREA.Item("YA_zyouhou")), StrCheck(re_hyhREA.Item("YA_gikou")), StrCheck(re_hyhREA.Item("YA_sougo")), StrCheck(re_hyhREA.Item("YA_tyuui")), StrCheck(re_hyhREA.Item("YA_ID")))
                End While
            End If
            ' The text columns can hold long or multi-line notes, so rows grow to fit all their
            ' cells.
            .AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
        End With
    End Sub

    Private Sub cust_nameCO1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insp_cust_nameCO1.Leave
        insp_cust_nameCO0.BringToFront()
    End Sub

    Private Sub yakurekiB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yakurekiB.Click
        yakurekiPA.BringToFront()
        ' ByakurekiPanel records which panel is in front. clearB_Click branches on it.
        ByakurekiPanel = True
        ' The edit panel's controls are enabled for the customer's current state, while
        ' recordB_Click always uses state 6.
        ENABLED_Control_Y(Ienabled(1, Icust_No))
    End Sub

    Private Sub recordB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles recordB.Click
        recordPA.BringToFront()
        ByakurekiPanel = False
        ENABLED_Control_Y(6)
    End Sub

    Private Sub SidouTitleT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SidouTitleT.TextChanged
        ' Above grade 3 and in state 2 the edit is undone by writing back the stored slot 29 text,
        ' and nothing else is recorded.
        If MainB.Igrade > 3 Then
            If Ienabled(1, Icust_No) = 2 Then
                SidouTitleT.Text = Scust_data(1, Icust_No, 29)
                Exit Sub
            End If
        End If
        ' Btext_change is only ever set here, never cleared. Once a non-blank title differs from
        ' the stored one, the customer stays marked as changed.
        If Btext_change(Icust_No) = False Then
            If Len(Trim(SidouTitleT.Text)) > 0 Then
                If Scust_data(1, Icust_No, 29) <> Trim(SidouTitleT.Text) Then Btext_change(Icust_No) = True
            End If
        End If
        ' The trimmed text is stored even when blank, so clearing the box empties slot 29 without
        ' marking a change.
        Scust_data(1, Icust_No, 29) = Trim(SidouTitleT.Text)
    End Sub

    Private Sub SidouContentsT_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SidouContentsT.DoubleClick
        ' Text shorter than 500 characters is appended: 499 goes in, 500 is refused with a
        ' message.
        If Len(IniB.Sreki_zyouhou) < 500 Then
            SidouContentsT.Text = SidouContentsT.Text & IniB.Sreki_zyouhou
            ' The buffer is emptied so a second double-click does not append the same text again.
            IniB.Sreki_zyouhou = ""
        Else
            MsgBox("選択した文字が、長すぎます。")
        End If
    End Sub

    Private Sub SidouContentsT_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SidouContentsT.MouseUp
        ' The box and its selection start and length are kept in MainB for use outside this form.
        MainB.OBtext = SidouContentsT
        MainB.ItextStart = SidouContentsT.SelectionStart
        MainB.ItextSel = SidouContentsT.SelectionLength
    End Sub


    Private Sub SidouContentsT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SidouContentsT.TextChanged
        If MainB.Igrade > 3 Then
            If Ienabled(1, Icust_No) = 2 Then
                ' Same guard as the title box, using slot 30 for the guidance contents.
                SidouContentsT.Text = Scust_data(1, Icust_No, 30)
                Exit Sub
            End If
        End If
        If Btext_change(Icust_No) = False Then
            If Len(Trim(SidouContentsT.Text)) > 0 Then
                If Scust_data(1, Icust_No, 30) <> Trim(SidouContentsT.Text) Then Btext_change(Icust_No) = True
            End If
        End If
        Scust_data(1, Icust_No, 30) = Trim(SidouContentsT.Text)
    End Sub

    Private Sub addB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addB.Click
        Dim tuiOpenCON As OleDbConnection
        Dim tuiNewCON As OleDbConnection
        Dim tuiRecordCON As OleDbConnection

        yakurekiPA.BringToFront()
        ByakurekiPanel = True
        ClearBox()
        ' The new ID has the form yyyy/MM/dd/HH/mmss, 18 characters. Its first 10 are the day that
        ' rsCustYakureki compares against the date range.
        Sadd_id = Format(Now, "yyyy/MM/dd/HH/mmss")
        ' The current state is kept in row 0 so cancelB_Click can restore it.
        Ienabled(0, Icust_No) = Ienabled(1, Icust_No)
        Scust_data(1, Icust_No, 25) = yakuzaisiCO.Text
        writerL.Text = Scust_data(1, Icust_No, 25)

        tuiOpenCON = MainB.OpenNewTyouzaiCON()
        tuiNewCON = MainB.OpenNewDrugCON()
        tuiRecordCON = MainB.OpenNewRekiCON()
        ' DATA_YOMI is called in mode 0 with the new ID. Each connection is opened for this call
        ' only and closed right after.
        Call DATA_YOMI(tuiOpenCON, tuiNewCON, tuiRecordCON, Sadd_id, insp_cust_nameCO0.Text, 0)
        Call MainB.CloseNewTyouzaiCON(tuiOpenCON)
        Call MainB.CloseNewDrugCON(tuiNewCON)
        Call MainB.CloseNewRekiCON(tuiRecordCON)
        headCO.Enabled = True
        headCO.Text = ""
        headCO.Focus()
    End Sub

    Private Sub cancelB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelB.Click
        ' State 4 is cancelled by a full reset of the customer slot and a return to state 7.
        If Ienabled(1, Icust_No) = 4 Then
            ALL_RESET(Icust_No)
            ClearBox()
            ENABLED_Control_SQL(1)
            ENABLED_Control_Y(7)

        Else
            ' The 38 working slots, 0 to 37, are copied back from the backup row, undoing every
            ' edit since the backup.
            For ia As Integer = 0 To 37
                Scust_data(1, Icust_No, ia) = Scust_data(0, Icust_No, ia)
            Next
            Ienabled(1, Icust_No) = Ienabled(0, Icust_No)
            ClearBox()
            DATA_HYOUZI()
            ENABLED_Control_Y(Ienabled(1, Icust_No))
            headCO.Enabled = False
            ' Bpaint is raised before Refresh so the paper panel repaints the restored data.
            Bpaint = True
            paperP.Refresh()
        End If
    End Sub

    Private Sub deleteB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteB.Click
        If IniB.Breki_electron = True Then
            If IniB.Breki_access = True Then
                '自分の薬歴か？
                If writerL.Text = IniB.Sreki_entry_n(VDbasB.Ireki_entry_No - 1) Then
                Else
                    MsgBox("この薬歴文書は、" & writerL.Text & "様により作成されております。" & _
                            vbCrLf & "アクセス権がありません。")
                    Exit Sub
                End If
            End If
        End If


        ' The old state is saved first; ENABLED_Control_Y(5) runs while Ienabled(1) still holds
        ' it, and only then does the state become 5.
        Ienabled(0, Icust_No) = Ienabled(1, Icust_No)
        ENABLED_Control_Y(5)
        Ienabled(1, Icust_No) = 5
    End Sub

    Private Sub updateB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updateB.Click
        If IniB.Breki_electron = True Then
            If IniB.Breki_access = True Then
                '自分の薬歴か？
                If writerL.Text = IniB.Sreki_entry_n(VDbasB.Ireki_entry_No - 1) Then
                Else
                    MsgBox("この薬歴文書は、" & writerL.Text & "様により作成されております。" & _
                            vbCrLf & "アクセス権がありません。")
                    Exit Sub
                End If
            End If
        End If

        Ienabled(0, Icust_No) = Ienabled(1, Icust_No)
        ' The writer shown becomes the pharmacist now chosen in yakuzaisiCO before the update
        ' state 3 is set.
        Scust_data(1, Icust_No, 25) = yakuzaisiCO.Text
        writerL.Text = Scust_data(1, Icust_No, 25)
        ENABLED_Control_Y(3)
        Ienabled(1, Icust_No) = 3
    End Sub

    Private Sub yakuzaisiCO_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yakuzaisiCO.SelectionChangeCommitted
        ' An empty selection leaves the stored writer in slot 25 unchanged.
        If Len(yakuzaisiCO.Text) > 0 Then
            Scust_data(1, Icust_No, 25) = yakuzaisiCO.Text
        End If
    End Sub

    Private Sub insp_recordDGV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles insp_recordDGV.Click
        Dim record_cliCON As OleDbConnection
        ' The guard skips clicks on an empty grid or one not built with its YA_ID column.
        If insp_recordDGV.ColumnCount > 6 And insp_recordDGV.RowCount > 0 Then

            record_cliCON = MainB.OpenNewRekiCON()
            ClickRecordDGV(record_cliCON)
            Call MainB.CloseNewRekiCON(record_cliCON)
        End If
    End Sub

    Private Sub logDGV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles insp_logDGV.Click

    End Sub

    Private Sub insp_choiceB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insp_choiceB.Click
        Dim tuiOpenCON As OleDbConnection
        Dim tuiNewCON As OleDbConnection
        Dim tuiRecordCON As OleDbConnection

        tuiOpenCON = MainB.OpenNewTyouzaiCON()
        tuiNewCON = MainB.OpenNewDrugCON()
        tuiRecordCON = MainB.OpenNewRekiCON()
        ' The record in Syaku_ID is loaded in mode 2 and shown before the connections close.
        Call DATA_YOMI(tuiOpenCON, tuiNewCON, tuiRecordCON, Syaku_ID, insp_cust_nameCO0.Text, 2)
        Call DATA_HYOUZI()
        Call MainB.CloseNewTyouzaiCON(tuiOpenCON)
        Call MainB.CloseNewDrugCON(tuiNewCON)
        Call MainB.CloseNewRekiCON(tuiRecordCON)
        ' A loaded ID that contains "_" puts the form in state 8.
        If InStr(Scust_data(1, Icust_No, 0), "_") > 0 Then
            ENABLED_Control_Y(8)
            Ienabled(1, Icust_No) = 8
        End If
    End Sub

    Private Sub clearB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles clearB.Click
        ' On the edit panel only the current customer is reset. On the list panel the selected IDs
        ' and the grid are cleared.
        If ByakurekiPanel = True Then
            ALL_RESET(Icust_No)
            DATA_HYOUZI()
        Else
            Syaku_ID = ""
            ScustY_ID = ""
            Sadd_id = ""
            ENABLED_Control_SQL(0)
            ENABLED_Control_Y(6)
            ClearDVG()
        End If
    End Sub

    Private Sub inspectB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles inspectB.Click
        Dim ISUU As Integer
        Dim rsyakuCOM As OleDbCommand = Nothing
        Dim tuiCON As OleDbConnection = Nothing
        Dim yakureks_reader As OleDbDataReader = Nothing
        Dim I_old_kazu As Integer
        Dim ERROR_TOK As Short 'エラートラップ⇒


        Try
            '選択薬歴	
            '設定
            Cursor.Current = Cursors.WaitCursor
            tuiCON = MainB.OpenNewRekiCON()
            rsyakuCOM = New OleDbCommand
            rsyakuCOM.Connection = tuiCON
            Erase Iinspe_iti
            Erase Iinspe_kaigyou
            Erase Sinspe_ID
            BtimeAllFlug = False
            I_old_kazu = Icust_No
            ' Slot 10 serves as the scratch customer while printing. Its 38 working fields are
            ' blanked here, and Finally restores the saved index.
            Icust_No = 10
            If Iinspe_hyouzi > 1 Then Bchange_pri = True
            '薬歴読み込み 
            For ia As Integer = 0 To 37
                Scust_data(1, 10, ia) = ""
            Next
            ' Val of non-numeric text gives 0. Iinspe_iti then gets one element, index 0 to the
            ' print count.
            Iinspe_pr_suu = Val(insp_numberCO.Text)
            Iinspe_count = 0
            ReDim Iinspe_iti(Iinspe_pr_suu)
            yakurekiPA.BringToFront()
            ByakurekiPanel = True
            Dim Iflug As Short
            Iflug = 1
            If Len(insp_headCO.Text) > 0 Then
                Iflug = 2
            End If
            Select Case Iinspe_hyouzi
                Case 1
                    ' Syaku_ID is the start ID. When it is longer than 15 characters, the list
                    ' starts at that record and runs in the direction chosen by insp_upRB.
                    Sinspect = rsCustYakureki("YA_ID,YA_yakuzaisi,YA_record_time,YA_head,YA_changes", ScustY_ID, True, 2, 2, Iflug, 1, Syaku_ID)

                Case 2
                    Sinspect = rsCustYakureki("YA_ID,YA_yakuzaisi,YA_record_time,YA_head,YA_changes", ScustY_ID, True, 2, 1, Iflug, 1, Syaku_ID)

                Case 3
                    Sinspect = rsCustYakureki("YA_ID,YA_yakuzaisi,YA_record_time,YA_head,YA_changes", ScustY_ID, True, 2, 1, Iflug, 5, Syaku_ID)
            End Select
            rsyakuCOM.CommandText = Sinspect
            yakureks_reader = rsyakuCOM.ExecuteReader
            If yakureks_reader.HasRows = True Then
                ISUU = 0
                While yakureks_reader.Read = True
                    ' The ID array grows by one element per row, so after n rows it holds indices
                    ' 0 to n-1.
                    ReDim Preserve Sinspe_ID(ISUU)
                    Sinspe_ID(ISUU) = StrCheck(yakureks_reader.Item("YA_ID"))
                    ISUU = ISUU + 1
                End While
            End If
            If yakureks_reader.IsClosed = False Then yakureks_reader.Close()
            Iinspe_ID = 0
            If ISUU > 0 Then
                ' Each pass resets the 500x800 white paper panel and forces a paint with Bpaint
                ' set. Iinspe_count does not change inside this loop.
                For Iselect As Integer = 0 To Sinspe_ID.GetUpperBound(0)
                    SIend_iti = 0
                    paperP.Top = 0
                    paperP.Left = 0
                    paperP.Width = 500
                    paperP.Height = 800
                    paperP.BackColor = Color.FromArgb(255, 255, 255, 255)
                    BtimeFlug = False
                    Application.DoEvents()
                    Bpic_print_flug = False
                    Bpaint = True
                    paperP.Refresh()
                    Application.DoEvents()
                    ' The loop stops once Iinspe_count passes the last ID index or reaches the
                    ' print count. With 5 IDs and a count of 3 it stops at 3. A count of 0 gives 0
                    ' > -1, so it stops after the first pass.
                    If Iinspe_count > Sinspe_ID.GetUpperBound(0) Then
                        Bpaint = False
                        Exit For
                    End If
                    If Iinspe_count > Iinspe_pr_suu - 1 Then
                        Bpaint = False
                        Exit For
                    End If
                Next
            End If
            Iinspe_ID = 0
            If ISUU > 0 Then
                Iinspe_count = 0
                ' Above grade 1 printer entry 4 is selected, and grade 4 also sets that entry's
                ' paper source before printing starts with the count reset to 0.
                If MainB.Igrade > 1 And 1 = 1 Then 調剤支援v12.PrintB.SetPrinterPrint(IniB.Spr_name(4))
                If MainB.Igrade = 4 Then 調剤支援v12.PrintB.SetPaperSourcePrint(IniB.Ipr_PaperSource(4))
                YakurekiHandlerPrint(MainB.PrinDocu, True, False)
            End If
            '終了処理
        Catch ex As Exception
        Finally
            ' Exceptions are caught with no further handling. Finally still closes the reader,
            ' disposes the command, closes the connection and restores the list panel, Icust_No
            ' and the cursor.
            If yakureks_reader IsNot Nothing AndAlso yakureks_reader.IsClosed = False Then yakureks_reader.Close()
            If rsyakuCOM IsNot Nothing Then rsyakuCOM.Dispose()
            If tuiCON IsNot Nothing Then tuiCON.Close()

            Bchange_pri = False

            recordPA.BringToFront()
            ByakurekiPanel = False
            Icust_No = I_old_kazu

            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Private Sub insp_showB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insp_showB.Click
        Dim tuiOpenCON As OleDbConnection
        Dim tuiRecordCON As OleDbConnection

        tuiOpenCON = MainB.OpenNewTyouzaiCON()
        tuiRecordCON = MainB.OpenNewRekiCON()
        ' The dispensing connection serves the considerations/hospitals lookups and the history
        ' connection serves yakurekis.
        Call HyouziCustYakuRecord(tuiOpenCON, tuiRecordCON, ScustY_ID)

        Call MainB.CloseNewTyouzaiCON(tuiOpenCON)
        Call MainB.CloseNewRekiCON(tuiRecordCON)

        ENABLED_Control_Y(9)
        ENABLED_Control_SQL(2)
    End Sub

    ''' <summary>
    ''' Builds the SELECT on yakurekis. Each flag adds one condition, joined with " AND". A flag
    ''' with no matching case adds nothing, because Len of an unset string is 0. Example: customer
    ''' X, mode 1, no head, insp_upRB unchecked gives WHERE YA_custTelID='X' AND
    ''' INSTR(YA_ID,'_')&lt;1, then the 10-character date range, then ORDER BY YA_ID DESC.
    ''' </summary>
    Private Function rsCustYakureki(ByVal Sfilde As String, ByVal Sid As String, ByVal Bdate As Boolean,
            ByVal Iflug As Integer, ByVal Iflug1 As Integer, ByVal Iflug2 As Integer, ByVal Iflug3 As Integer, ByVal Sstart_id As String) As String
        Dim RStext As String
        Dim WE(2) As String
        Dim Sstart_order As String
        Dim search As String = ""
        Dim SearchSort As String
        Dim Sorder_field As String
        Dim Srec_date As String
        Sorder_field = ""
        Sstart_order = ""
        SearchSort = ""
        Srec_date = ""

        ' Iflug chooses the ID condition: 2 matches the customer, 3 one record, and 4 the first 18
        ' characters, the length of an ID made by addB_Click.
        Select Case Iflug
            Case 1
                'ID検索なし
                search = ""
            Case 2
                'ID検索依頼のみ
                search = " YA_custTelID='" & Replace(Sid, "'", "''") & "'"
            Case 3
                search = " YA_ID='" & Replace(Sid, "'", "''") & "'"
            Case 4
                'IDの頭18文字（処方箋内の項目検索）
                search = " LEFT(YA_ID,18)='" & Replace(Sid, "'", "''") & "'"
        End Select
        If Len(search) > 0 Then
            SearchSort = search
        End If

        ' Iflug1 filters on whether YA_ID contains "_": 2 keeps IDs without it and 3 keeps IDs
        ' with it.
        Select Case Iflug1

            Case 1
                WE(0) = ""
            Case 2
                WE(0) = " INSTR(YA_ID,'_')<1"
            Case 3
                WE(0) = " INSTR(YA_ID,'_')>0"
        End Select

        If Len(WE(0)) > 0 Then
            If Len(SearchSort) > 0 Then
                SearchSort = SearchSort & " AND" & WE(0)
            Else
                SearchSort = WE(0)
            End If
        End If
        Select Case Iflug2
            Case 1
                WE(1) = ""
            Case 2
                ' Iflug2 2 reads insp_headCO directly, so the head filter always follows the
                ' combo's current text.
                WE(1) = " YA_head='" & Replace(insp_headCO.Text, "'", "''") & "'"
            Case 3
        End Select

        If Len(WE(1)) > 0 Then
            If Len(SearchSort) > 0 Then
                SearchSort = SearchSort & " AND" & WE(1)
            Else
                SearchSort = WE(1)
            End If
        End If
        Select Case Iflug3
            Case 1
                WE(2) = ""
            Case 2
                WE(2) = " YA_changes='新規'"
            Case 3
                WE(2) = " YA_changes='再入力'"
            Case 4
                WE(2) = " YA_changes='変更'"
            Case 5
                WE(2) = " YA_changes='削除'"
        End Select

        If Len(WE(2)) > 0 Then
            If Len(SearchSort) > 0 Then
                SearchSort = SearchSort & " AND" & WE(2)
            Else
                SearchSort = WE(2)
            End If
        End If

        ' Comparing the first 10 characters of YA_ID works as a date range because the zero-padded
        ' yyyy/MM/dd text sorts in date order.
        Srec_date = " LEFT(YA_ID,10)>='" & Format(inspDateFrontDTP.Value, "yyyy/MM/dd") & "' AND LEFT(YA_ID,10)<='" & Format(inspDateBackDTP.Value, "yyyy/MM/dd") & "'"

        ' The range is appended after " AND". Every caller shown passes Iflug 2 with Bdate True,
        ' so a condition always comes before it.
        If Bdate = True Then
            SearchSort = SearchSort & " AND" & Srec_date
        End If
        ' Only the 18-character prefix search orders by record time; every other mode orders by
        ' YA_ID, which starts with the timestamp.
        If Iflug = 4 Then
            Sorder_field = "YA_record_time"
        Else
            Sorder_field = "YA_ID"
        End If

        ' A start ID bounds the list on the side it runs from: YA_ID >= start going up, YA_ID <=
        ' start going down.
        If Len(Sstart_id) > 15 Then
            If insp_upRB.Checked = True Then
                Sstart_order = " AND YA_ID>='" & Replace(Sstart_id, "'", "''") & "' ORDER BY " & Sorder_field & " ASC"
            Else
                Sstart_order = " AND YA_ID<='" & Replace(Sstart_id, "'", "''") & "' ORDER BY " & Sorder_field & " DESC"
            End If
        Else
            If insp_upRB.Checked = True Then
                Sstart_order = " ORDER BY " & Sorder_field & " ASC"
            Else
                Sstart_order = " ORDER BY " & Sorder_field & " DESC"
            End If
        End If

        If Len(SearchSort) > 0 Then
            RStext = "SELECT " & Sfilde & " FROM yakurekis WHERE " & SearchSort & Sstart_order
        Else
            RStext = "SELECT " & Sfilde & " FROM yakurekis " & Sstart_order
        End If
        rsCustYakureki = RStext
    End Function
End Class
