Option Strict On
Option Explicit On

Imports System.Data.OleDb
Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the IDs that rsCustYakureki finds for Syaku_ID in print work slot 10, then prints
    ''' them with YakurekiHandlerPrint. Icust_No is switched to 10 for the run, and Finally puts it
    ''' back whatever happens.
    ''' </summary>
    Private Sub insp_log_updateB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insp_log_updateB.Click
        Dim Slin As Integer
        Dim Irec_count As Integer = 0
        Dim Ireki_Cust_No As Integer
        Dim Scon As OleDbConnection = Nothing
        Dim Scom As OleDbCommand = Nothing
        Dim rs As OleDbDataReader = Nothing
        Try

            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Scon = mainB.OpenNewRekiCON
            Scom = New OleDbCommand
            Scom.Connection = Scon

            '保存したstringを配列として消去する
            '印刷全体を左右する部分　どこから行とか、ページをといとったもの
            Iinspe_iti = Nothing                '現在の書き込み行位置を抑制
            Iinspe_kaigyou = Nothing
            Sinspe_ID = Nothing

            BtimeAllFlug = False                              '処方表示を通しにする
            Ireki_Cust_No = Icust_No
            Icust_No = 10
            Bchange_pri = True
            For Slin = 0 To 37
                Scust_data(1, 10, Slin) = ""               '履歴欄を初期化                
            Next Slin
            ' Val turns the combo text into the entry limit. Text "10" gives 10, and non-numeric
            ' text gives 0, which ends the layout loop on its first pass.
            Iinspe_pr_suu = CInt(Val(insp_numberCO.Text))
            Iinspe_count = 0
            ' ReDim gives Iinspe_pr_suu + 1 zeroed positions, 0 to 10 for a limit of 10.
            ' INSPECT_PRINT_Pri reads Iinspe_iti(Iinspe_count) and ends a page when the next
            ' position is 0.
            ReDim Iinspe_iti(Iinspe_pr_suu)                     '現在の書き込み行位置を抑制
            yakurekiPA.BringToFront() '履歴を画面上部に
            ByakurekiPanel = True
            Scom.CommandText = rsCustYakureki("YA_ID,YA_yakuzaisi,YA_record_time," & _
                      "YA_head,YA_changes", Syaku_ID, False, 4, 1, 1, 1, "")
            rs = Scom.ExecuteReader
            If rs.HasRows Then
                While rs.Read
                    ' ReDim Preserve grows the ID array by one per row, so after three rows
                    ' Sinspe_ID holds indexes 0 to 2 and Irec_count is 3.
                    ReDim Preserve Sinspe_ID(Irec_count)
                    Sinspe_ID(Irec_count) = StrCheck(rs.Item("YA_ID"))
                    Irec_count += 1
                End While
            End If
            If rs.IsClosed = False Then rs.Close()
            Iinspe_ID = 0
            ' With no rows Sinspe_ID stays Nothing, so both the layout loop and the print are
            ' skipped.
            If Irec_count > 0 Then
                For Slin = 0 To Sinspe_ID.GetUpperBound(0)
                    SIend_iti = 0
                    paperP.Top = 0
                    paperP.Left = 0
                    paperP.Width = 500 : paperP.Height = 800
                    paperP.BackColor = Color.FromArgb(255, 255, 255, 255)
                    BtimeFlug = False

                    ' The flags are set before Refresh so the paint of paperP sees Bpaint True and
                    ' Bpic_print_flug False. DoEvents on each side lets pending messages run.
                    Windows.Forms.Application.DoEvents()
                    Bpic_print_flug = False                     '印刷させない
                    Bpaint = True
                    paperP.Refresh()
                    Windows.Forms.Application.DoEvents()

                    ' Nothing in this loop changes Iinspe_count, so the exit depends on the value
                    ' left after the repaint. It stops once the count passes the last ID index or
                    ' reaches Iinspe_pr_suu, and clears Bpaint.
                    If Iinspe_count > Sinspe_ID.GetUpperBound(0) _
                            OrElse
                            Iinspe_count > (Iinspe_pr_suu - 1) Then
                        Bpaint = False
                        Exit For
                    End If
                Next Slin
            End If
            ' Iinspe_ID and Iinspe_count go back to 0 so INSPECT_PRINT_Pri starts at the first ID
            ' and the first position.
            Iinspe_ID = 0
            If Irec_count > 0 Then
                Iinspe_count = 0
                ' A grade above 1 picks the printer stored at index 4, and only grade 4 also sets
                ' its paper source.
                If mainB.Igrade > 1 Then 調剤支援v12.PrintB.SetPrinterPrint(IniB.Spr_name(4))
                If mainB.Igrade = 4 Then 調剤支援v12.PrintB.SetPaperSourcePrint(IniB.Ipr_PaperSource(4))

                ' This handler passes True as the second argument and insp_printB_Click passes
                ' False. The rest of the print setup is the same.
                YakurekiHandlerPrint(mainB.PrinDocu, True, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Cleanup runs on success and after a shown error message. The reader, command and
            ' connection are released, the flags are cleared, and recordPA comes back in front.
            If Not rs Is Nothing AndAlso rs.IsClosed = False Then rs.Close()
            If Not Scom Is Nothing Then Scom.Dispose()
            If Not Scon Is Nothing Then Scon.Close()
            Bchange_pri = False
            recordPA.BringToFront()
            ByakurekiPanel = False
            Icust_No = Ireki_Cust_No
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same layout-then-print sequence as insp_log_updateB_Click. Here the query comes
    ''' from ScustY_ID and the option chosen by the radio buttons, and Finally also calls ClearBox.
    ''' </summary>
    Private Sub insp_printB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insp_printB.Click
        Dim Slin As Integer
        Dim Irec_count As Integer = 0
        Dim Ireki_Cust_No As Integer
        Dim Scur_nen_custY As Short
        Dim Scon As OleDbConnection = Nothing
        Dim Scom As OleDbCommand = Nothing
        Dim rs As OleDbDataReader = Nothing
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Scon = mainB.OpenNewRekiCON
            Scom = New OleDbCommand
            Scom.Connection = Scon

            '保存したstringを配列として消去する
            '印刷全体を左右する部分　どこから行とか、ページをといとったもの
            Iinspe_iti = Nothing                '現在の書き込み行位置を抑制
            Iinspe_kaigyou = Nothing
            Sinspe_ID = Nothing

            BtimeAllFlug = False                              '処方表示を通しにする
            Ireki_Cust_No = Icust_No
            Icust_No = 10
            ' Bchange_pri is raised only for options 2 and 3. Option 1 leaves it as it was until
            ' Finally sets it False.
            If Iinspe_hyouzi > 1 Then Bchange_pri = True
            For Slin = 0 To 37
                Scust_data(1, 10, Slin) = ""               '履歴欄を初期化                
            Next Slin
            Iinspe_pr_suu = CInt(Val(insp_numberCO.Text))
            Iinspe_count = 0
            ReDim Iinspe_iti(Iinspe_pr_suu)                     '現在の書き込み行位置を抑制
            yakurekiPA.BringToFront() '履歴を画面上部に
            ByakurekiPanel = True
            ' A non-empty insp_headCO text switches this query argument from 1 to 2. The blank
            ' item added at load gives 1.
            Scur_nen_custY = 1
            If Len(insp_headCO.Text) > 0 Then Scur_nen_custY = 2
            ' Options 1 and 2 differ only in the fifth argument (2 or 1), and option 3 differs
            ' from 2 only in the seventh (5 instead of 1). Any other Iinspe_hyouzi leaves Sinspect
            ' with its previous query.
            Select Case Iinspe_hyouzi
                Case 1
                    Sinspect = rsCustYakureki("YA_ID,YA_yakuzaisi,YA_record_time," & _
                                "YA_head,YA_changes", ScustY_ID,
                                True, 2, 2, Scur_nen_custY, 1, Syaku_ID)
                Case 2
                    Sinspect = rsCustYakureki("YA_ID,YA_yakuzaisi,YA_record_time," & _
                               "YA_head,YA_changes", ScustY_ID,
                               True, 2, 1, Scur_nen_custY, 1, Syaku_ID)
                Case 3
                    Sinspect = rsCustYakureki("YA_ID,YA_yakuzaisi,YA_record_time," & _
                             "YA_head,YA_changes", ScustY_ID,
                             True, 2, 1, Scur_nen_custY, 5, Syaku_ID)
            End Select

            Scom.CommandText = Sinspect
            rs = Scom.ExecuteReader
            If rs.HasRows Then
                While rs.Read
                    ReDim Preserve Sinspe_ID(Irec_count)
                    Sinspe_ID(Irec_count) = StrCheck(rs.Item("YA_ID"))
                    Irec_count += 1
                End While
            End If
            If rs.IsClosed = False Then rs.Close()
            Iinspe_ID = 0
            If Irec_count > 0 Then
                For Slin = 0 To Sinspe_ID.GetUpperBound(0)
                    SIend_iti = 0
                    paperP.Top = 0
                    paperP.Left = 0
                    paperP.Width = 500 : paperP.Height = 800
                    paperP.BackColor = Color.FromArgb(255, 255, 255, 255)
                    BtimeFlug = False

                    Windows.Forms.Application.DoEvents()
                    Bpic_print_flug = False                     '印刷させない
                    Bpaint = True
                    paperP.Refresh()
                    Windows.Forms.Application.DoEvents()

                    If Iinspe_count > Sinspe_ID.GetUpperBound(0) _
                            OrElse
                            Iinspe_count > (Iinspe_pr_suu - 1) Then
                        Bpaint = False
                        Exit For
                    End If
                Next Slin
            End If
            Iinspe_ID = 0
            If Irec_count > 0 Then
                Iinspe_count = 0
                If mainB.Igrade > 1 Then 調剤支援v12.PrintB.SetPrinterPrint(IniB.Spr_name(4))
                If mainB.Igrade = 4 Then 調剤支援v12.PrintB.SetPaperSourcePrint(IniB.Ipr_PaperSource(4))
                YakurekiHandlerPrint(mainB.PrinDocu, False, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not rs Is Nothing AndAlso rs.IsClosed = False Then rs.Close()
            If Not Scom Is Nothing Then Scom.Dispose()
            If Not Scon Is Nothing Then Scon.Close()
            Bchange_pri = False
            recordPA.BringToFront()
            ByakurekiPanel = False
            ' ClearBox runs only in this handler's cleanup, not in insp_log_updateB_Click.
            ClearBox()
            Icust_No = Ireki_Cust_No
            Windows.Forms.Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' One handler serves all three radio buttons. Iinspe_hyouzi stays unchanged when none is
    ''' checked, as happens while one is being unchecked before another is checked.
    ''' </summary>
    Private Sub insp_rekiRB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles insp_delRB.CheckedChanged, insp_rekiRB.CheckedChanged, insp_allRB.CheckedChanged
        If insp_rekiRB.Checked = True Then
            Iinspe_hyouzi = 1
        ElseIf insp_allRB.Checked = True Then
            Iinspe_hyouzi = 2
        ElseIf insp_delRB.Checked = True Then
            Iinspe_hyouzi = 3
        End If
    End Sub

    Private Sub headCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles headCO.SelectionChangeCommitted
        ' The selected item is copied into Text first, so field 33 gets the committed choice.
        If headCO.SelectedIndex > -1 Then headCO.Text = CStr(headCO.Items(headCO.SelectedIndex))
        Scust_data(1, Icust_No, 33) = headCO.Text
        ' Row 1 always takes the new heading, but row 0 is filled only while empty, so it keeps
        ' the first heading chosen.
        If Len(Scust_data(0, Icust_No, 33)) <= 0 Then Scust_data(0, Icust_No, 33) = headCO.Text
    End Sub

    Private Sub taPassB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles taPassB.Click
        Dim Sstr As String
        Sstr = ""
        ' Builds one message from the administrator and database passwords in IniB, then adds one
        ' line per entry name with the password at the same index.
        Sstr = Sstr & "管理者パスワード・・・" & IniB.Sreki_admini_p & vbCrLf & vbCrLf
        Sstr = Sstr & "データベースパスワード・・・" & IniB.Sreki_db_p & vbCrLf & vbCrLf
        ' The entry lines are skipped when the name array is Nothing. Sreki_entry_p must have at
        ' least as many elements as Sreki_entry_n.
        If Not IniB.Sreki_entry_n Is Nothing Then
            Dim w As Integer
            For w = 0 To UBound(IniB.Sreki_entry_n)
                Sstr = Sstr & IniB.Sreki_entry_n(w) & "・・・" & IniB.Sreki_entry_p(w) & vbCrLf
            Next
        End If
        MsgBox("パスワード" & vbCrLf & vbCrLf & Sstr)
    End Sub

End Class
