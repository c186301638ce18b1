' Saves, updates or discards the medication-history slot on screen, keeps the slot's fields in
' step with their controls, and lets the user find a customer and open that customer's past
' records. Edits from the combo and text arrays go into Scust_data(1, Icust_No, n).
' save_clearB_Click then writes that slot through AddOkY and UpdateOkY on freshly opened
' connections, optionally repeats the same calls on mirror .mdb files in Smirror_folder, and
' resets the slot. For lookup, pressing Enter in insp_cust_nameCO0 fills insp_cust_nameCO1 with
' matches. A single match or a committed pick goes to ClickCustRekiNameCO, which resolves the ID
' and bounds the date pickers, and ClickRecordDGV then loads the row chosen in the grid.
Option Strict Off

Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 32 is stamped first, so it stays set even when the user cancels or the item check
    ''' fails. With Igrade above 3 the action follows Ienabled; otherwise it follows the text in
    ''' column 37. Every cancel path leaves by Exit Sub before ALL_RESET, so the screen keeps its
    ''' data. A value that matches no Case skips the database but still falls through to the reset.
    ''' </summary>
    Private Sub save_clearB_Click(sender As Object, e As EventArgs) Handles save_clearB.Click
        Scust_data(1, Icust_No, 32) = Format(Now, "yyyy/MM/dd/HH/mm")
        If Igrade > 3 Then
            ' Len returns 0 for both an empty string and Nothing, so either one blocks the save
            ' and re-enables headCO so the item can be entered.
            If Len(Scust_data(1, Icust_No, 33)) < 1 Then
                MsgBox("「項目」が入力されていません。　「項目」を入力してください。")
                headCO.Enabled = True
                Exit Sub
            Else
                Select Case Ienabled(1, Icust_No)
                    Case 1
                        ' Anything other than an explicit No proceeds.
                        If MsgBox(Scust_data(1, Icust_No, 1) & "様の薬歴を保存して、画面から消去しますか?", MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                            Dim Zy_saveCON As OleDb.OleDbConnection = OpenNewTyouzaiCON()
                            Dim Re_saveCON As OleDb.OleDbConnection = OpenNewRekiCON()
                            ' The marker is written into the slot before AddOkY is called, so it
                            ' is already in place when the slot is saved.
                            Scust_data(1, Icust_No, 34) = "新規"
                            Dim AddOk As Boolean = AddOkY(Zy_saveCON, Re_saveCON, Icust_No, Trim(Scust_data(1, Icust_No, 0)))
                            If AddOk Then
                                MsgBox("データベースに保存しました。")
                                ' The mirror is written only after the main save succeeds, and the
                                ' mirror AddOkY result is not checked.
                                If Bmirror Then
                                    ' Both mirror files must exist, because AddOkY needs one
                                    ' connection to each of them. If either is missing, the
                                    ' warning below is shown instead.
                                    If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") AndAlso My.Computer.FileSystem.FileExists(Smirror_folder & "yakuDB.mdb") Then
                                        Dim Zy_saveCON5 As New OleDb.OleDbConnection : Zy_saveCON5.ConnectionString = ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "") : Zy_saveCON5.Open()
                                        Dim Re_saveCON5 As New OleDb.OleDbConnection : Re_saveCON5.ConnectionString = ReadConnectDbMain(Smirror_folder & "yakuDB.mdb", "") : Re_saveCON5.Open()
                                        AddOkY(Zy_saveCON5, Re_saveCON5, Icust_No, Trim(Scust_data(1, Icust_No, 0)))
                                        If Not Re_saveCON5 Is Nothing Then Re_saveCON5.Close()
                                        If Not Zy_saveCON5 Is Nothing Then Zy_saveCON5.Close()
                                    Else
                                        ' DefaultButton2 makes No the default answer. Answering
                                        ' Yes sets Bmirror_msg, and because AndAlso tests it
                                        ' first, later mirror warnings in every branch stop
                                        ' appearing.
                                        If Not Bmirror_msg AndAlso MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                            Bmirror_msg = True
                                        End If
                                    End If
                                End If
                            End If
                            ' The main connections are closed whether or not the save succeeded.
                            CloseNewTyouzaiCON(Zy_saveCON)
                            CloseNewRekiCON(Re_saveCON)
                        Else : Exit Sub
                        End If
                    ' The stored record is passed through UpdateOkY with False on the main
                    ' database and then the mirror. After that, the slot is marked 再入力 and added
                    ' again through AddOkY. Unlike Case 1, no confirmation message follows.
                    Case 3
                        If MsgBox(Scust_data(1, Icust_No, 1) & "様の薬歴を更新して、画面から消去しますか?", MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                                Dim Zy_updateCON As OleDb.OleDbConnection = OpenNewTyouzaiCON()
                                Dim Re_updateCON As OleDb.OleDbConnection = OpenNewRekiCON()
                                ' The UpdateOkY result is ignored, so the AddOkY step below runs
                                ' even if the update did nothing.
                                UpdateOkY(Re_updateCON, Icust_No, False)
                                If Bmirror Then
                                    ' Only yakuDB.mdb is needed here, since UpdateOkY takes just
                                    ' the history connection.
                                    If My.Computer.FileSystem.FileExists(Smirror_folder & "yakuDB.mdb") Then
                                        Dim Re_updateCON5 As New OleDb.OleDbConnection : Re_updateCON5.ConnectionString = ReadConnectDbMain(Smirror_folder & "yakuDB.mdb", "") : Re_updateCON5.Open()
                                        UpdateOkY(Re_updateCON5, Icust_No, False)
                                        If Not Re_updateCON5 Is Nothing Then Re_updateCON5.Close()
                                    Else
                                        If Not Bmirror_msg AndAlso MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                            Bmirror_msg = True
                                        End If
                                    End If
                                End If
                                Scust_data(1, Icust_No, 34) = "再入力"
                                If AddOkY(Zy_updateCON, Re_updateCON, Icust_No, Trim(Scust_data(1, Icust_No, 0))) Then
                                    If Bmirror Then
                                        If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") AndAlso My.Computer.FileSystem.FileExists(Smirror_folder & "yakuDB.mdb") Then
                                            Dim Zy_updateCON5 As New OleDb.OleDbConnection : Zy_updateCON5.ConnectionString = ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "") : Zy_updateCON5.Open()
                                            Dim Re_updateCON5 As New OleDb.OleDbConnection : Re_updateCON5.ConnectionString = ReadConnectDbMain(Smirror_folder & "yakuDB.mdb", "") : Re_updateCON5.Open()
                                            AddOkY(Zy_updateCON5, Re_updateCON5, Icust_No, Trim(Scust_data(1, Icust_No, 0)))
                                            If Not Re_updateCON5 Is Nothing Then Re_updateCON5.Close()
                                            If Not Zy_updateCON5 Is Nothing Then Zy_updateCON5.Close()
                                        Else
                                            If Not Bmirror_msg AndAlso MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                                Bmirror_msg = True
                                            End If
                                        End If
                                    End If
                                End If
                                CloseNewTyouzaiCON(Zy_updateCON)
                                CloseNewRekiCON(Re_updateCON)
                        Else : Exit Sub
                        End If
                    ' Follows the same steps as Case 1: mark the slot 新規, add it to the main
                    ' database, and then to the mirror if that save succeeded.
                    Case 4
                        If MsgBox(Scust_data(1, Icust_No, 1) & "様の薬歴を保存して、画面から消去しますか?", MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                            Dim Zy_saveCON2 As OleDb.OleDbConnection = OpenNewTyouzaiCON()
                            Dim Re_saveCON2 As OleDb.OleDbConnection = OpenNewRekiCON()
                            Scust_data(1, Icust_No, 34) = "新規"
                            Dim AddOk As Boolean = AddOkY(Zy_saveCON2, Re_saveCON2, Icust_No, Trim(Scust_data(1, Icust_No, 0)))
                            If AddOk Then
                                MsgBox("データベースに保存しました。")
                                If Bmirror Then
                                    If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") AndAlso My.Computer.FileSystem.FileExists(Smirror_folder & "yakuDB.mdb") Then
                                        Dim Zy_saveCON5 As New OleDb.OleDbConnection : Zy_saveCON5.ConnectionString = ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "") : Zy_saveCON5.Open()
                                        Dim Re_saveCON5 As New OleDb.OleDbConnection : Re_saveCON5.ConnectionString = ReadConnectDbMain(Smirror_folder & "yakuDB.mdb", "") : Re_saveCON5.Open()
                                        AddOkY(Zy_saveCON5, Re_saveCON5, Icust_No, Trim(Scust_data(1, Icust_No, 0)))
                                        If Not Re_saveCON5 Is Nothing Then Re_saveCON5.Close()
                                        If Not Zy_saveCON5 Is Nothing Then Zy_saveCON5.Close()
                                    Else
                                        If Not Bmirror_msg AndAlso MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                            Bmirror_msg = True
                                        End If
                                    End If
                                End If
                            End If
                            CloseNewTyouzaiCON(Zy_saveCON2)
                            CloseNewRekiCON(Re_saveCON2)
                        Else : Exit Sub
                        End If
                    ' Only UpdateOkY with False runs here, so only the history connection is
                    ' opened. A No answer exits at once, leaving the slot on screen.
                    Case 5
                        If MsgBox(Scust_data(1, Icust_No, 1) & "様の薬歴を削除して、画面から消去しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                        Dim Re_updateCON As OleDb.OleDbConnection = OpenNewRekiCON()
                        UpdateOkY(Re_updateCON, Icust_No, False)
                        If Bmirror Then
                            If My.Computer.FileSystem.FileExists(Smirror_folder & "yakuDB.mdb") Then
                                Dim Re_updateCON5 As New OleDb.OleDbConnection : Re_updateCON5.ConnectionString = ReadConnectDbMain(Smirror_folder & "yakuDB.mdb", "") : Re_updateCON5.Open()
                                UpdateOkY(Re_updateCON5, Icust_No, False)
                                If Not Re_updateCON5 Is Nothing Then Re_updateCON5.Close()
                            Else
                                If Not Bmirror_msg AndAlso MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                    Bmirror_msg = True
                                End If
                            End If
                        End If
                        CloseNewRekiCON(Re_updateCON)
                End Select
            End If
        Else
            ' At Igrade 3 or lower, no mirror is written, and the yakuzaisiCO text is copied into
            ' column 25 before saving. Any text in column 37 other than New or Record skips
            ' straight to the reset.
            Select Case Scust_data(1, Icust_No, 37)
                Case "New"
                    If MsgBox(Scust_data(1, Icust_No, 1) & "様の薬歴を保存して、画面から消去しますか?", MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                        Dim Zy_saveCON2 As OleDb.OleDbConnection = OpenNewTyouzaiCON()
                        Dim Re_saveCON2 As OleDb.OleDbConnection = OpenNewRekiCON()
                        Scust_data(1, Icust_No, 25) = yakuzaisiCO.Text
                        Scust_data(1, Icust_No, 34) = "新規"
                        Dim AddOk As Boolean = AddOkY(Zy_saveCON2, Re_saveCON2, Icust_No, Trim(Scust_data(1, Icust_No, 0)))
                        If AddOk Then MsgBox("データベースに保存しました。")
                        CloseNewTyouzaiCON(Zy_saveCON2)
                        CloseNewRekiCON(Re_saveCON2)
                    Else : Exit Sub
                    End If
                Case "Record"
                    If MsgBox(Scust_data(1, Icust_No, 1) & "様の薬歴を更新して、画面から消去しますか?", MsgBoxStyle.YesNo) <> MsgBoxResult.No Then
                            Dim Re_updateCON As OleDb.OleDbConnection = OpenNewRekiCON()
                            Scust_data(1, Icust_No, 25) = yakuzaisiCO.Text : Scust_data(1, Icust_No, 34) = "更新"
                            ' This is the only call that passes True to UpdateOkY; every other
                            ' path passes False.
                            UpdateOkY(Re_updateCON, Icust_No, True)
                            CloseNewRekiCON(Re_updateCON)
                    Else : Exit Sub
                    End If
            End Select
        End If

        ' The slot is cleared and the display refreshed only after a completed path, because every
        ' cancel has already exited.
        ALL_RESET(Icust_No)
        DATA_HYOUZI()
        GuideIndicateGu("PrDiIn", 1)
    End Sub

    ''' <summary>
    ''' Controls 0 to 8 map to columns I+11 and controls 9 and above map to I+26; for example,
    ''' control 2 maps to column 13 and control 9 to column 35. When Igrade is above 3 and Ienabled
    ''' is 2, the copy runs the other way: the control is reset to the stored value, so the change
    ''' does not stick.
    ''' </summary>
    Private Sub yakuCO_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim Sender_Index As Integer = GetIndex(sender, yakuCO)
        Dim I As Integer = Sender_Index
        If I > 8 Then
            If Igrade > 3 AndAlso Ienabled(1, Icust_No) = 2 Then yakuCO(I).Text = Scust_data(1, Icust_No, I + 26) Else Scust_data(1, Icust_No, I + 26) = yakuCO(I).Text
        Else
            If Igrade > 3 AndAlso Ienabled(1, Icust_No) = 2 Then yakuCO(I).Text = Scust_data(1, Icust_No, I + 11) Else Scust_data(1, Icust_No, I + 11) = yakuCO(I).Text
        End If
    End Sub
    ''' <summary>
    ''' Both branches do the same thing. Btext_change is raised once, when editing is allowed
    ''' (Igrade below 4 or Ienabled not 2) and the clicked combo holds text; it is never lowered
    ''' here.
    ''' </summary>
    Private Sub yakuCO_Click(sender As Object, e As EventArgs)
        Dim Sender_Index As Integer = GetIndex(sender, yakuCO)
        Dim I As Integer = Sender_Index
        If I > 8 Then
            If Igrade < 4 Or Ienabled(1, Icust_No) <> 2 Then
                If Btext_change(Icust_No) = False AndAlso Len(yakuCO(I).Text) > 0 Then Btext_change(Icust_No) = True
            End If
        Else
            If Igrade < 4 Or Ienabled(1, Icust_No) <> 2 Then
                If Btext_change(Icust_No) = False AndAlso Len(yakuCO(I).Text) > 0 Then Btext_change(Icust_No) = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The control index is used directly as the column. Empty text is not copied, so clearing a
    ''' box leaves the earlier value in Scust_data.
    ''' </summary>
    Private Sub yakuT_TextChanged(sender As Object, e As EventArgs)
        Dim Sender_Index As Integer = GetIndex(sender, yakuT)
        Dim I As Integer = Sender_Index
        If Len(yakuT(I).Text) > 0 Then Scust_data(1, Icust_No, I) = yakuT(I).Text
    End Sub

    Private Sub zyouhouC_Click(sender As Object, e As EventArgs) Handles zyouhouC.Click
        ' The form is shown before it is filled. The slot number chooses which per-slot drug array
        ' is passed, and an Icust_No outside 0 to 9 shows the form with nothing loaded.
        DX_zyouhouF.Show()
        Dim Zy_dataCON As OleDb.OleDbConnection = OpenNewDrugCON()
        Select Case Icust_No
            Case 0 : DX_zyouhouF.ZYOUHOU_HYOUZI(Zy_dataCON, Sdrug_data_0, 2)
            Case 1 : DX_zyouhouF.ZYOUHOU_HYOUZI(Zy_dataCON, Sdrug_data_1, 2)
            Case 2 : DX_zyouhouF.ZYOUHOU_HYOUZI(Zy_dataCON, Sdrug_data_2, 2)
            Case 3 : DX_zyouhouF.ZYOUHOU_HYOUZI(Zy_dataCON, Sdrug_data_3, 2)
            Case 4 : DX_zyouhouF.ZYOUHOU_HYOUZI(Zy_dataCON, Sdrug_data_4, 2)
            Case 5 : DX_zyouhouF.ZYOUHOU_HYOUZI(Zy_dataCON, Sdrug_data_5, 2)
            Case 6 : DX_zyouhouF.ZYOUHOU_HYOUZI(Zy_dataCON, Sdrug_data_6, 2)
            Case 7 : DX_zyouhouF.ZYOUHOU_HYOUZI(Zy_dataCON, Sdrug_data_7, 2)
            Case 8 : DX_zyouhouF.ZYOUHOU_HYOUZI(Zy_dataCON, Sdrug_data_8, 2)
            Case 9 : DX_zyouhouF.ZYOUHOU_HYOUZI(Zy_dataCON, Sdrug_data_9, 2)
        End Select
        CloseNewDrugCON(Zy_dataCON)
        ' Text targeting is pointed at sidouT(0), with ItextStart set to its current length so
        ' that later insertions go after the existing text.
        OBtext = sidouT(0) : ItextStart = Len(sidouT(0).Text) : ItextSel = 0
    End Sub

    Private Sub cust_nameCO_Enter(sender As Object, e As EventArgs) Handles insp_cust_nameCO0.Enter, insp_cust_nameCO1.Enter
        Dim SendCO As ComboBox = sender
        SelCtlCo(SendCO)
    End Sub
    ''' <summary>
    ''' On Enter, the normalised text picks a search mode for SetCustComboDaHy. A date is tested
    ''' first (mode 3), then a number (mode 2), then text that KanaChoice returns at unchanged
    ''' length, which is converted by ChrCndK (mode 4). Anything else uses mode 5. Results always go
    ''' into insp_cust_nameCO1.
    ''' </summary>
    Private Sub cust_nameCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles insp_cust_nameCO0.KeyPress, insp_cust_nameCO1.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Dim SendCO As ComboBox = sender
        If KeyAscii = 13 Then
            ' Setting the key to 0 makes the handler mark the event Handled, so the Enter key is
            ' swallowed instead of reaching the combo.
            KeyAscii = 0
            Dim Chk_cust_data As String = ChrCndA(Trim(SendCO.Text))
            If IsDate(Chk_cust_data) Then
                SetCustComboDaHy(insp_cust_nameCO1, False, True, Bitti_combo, 3, Chk_cust_data, 0)
            ElseIf IsNumeric(Chk_cust_data) Then
                SetCustComboDaHy(insp_cust_nameCO1, False, True, Bitti_combo, 2, Chk_cust_data, 0)
            ElseIf Len(KanaChoice(Chk_cust_data)) = Len(Chk_cust_data) Then
                Chk_cust_data = ChrCndK(Chk_cust_data)
                SetCustComboDaHy(insp_cust_nameCO1, False, True, Bitti_combo, 4, Chk_cust_data, 0)
            Else
                SetCustComboDaHy(insp_cust_nameCO1, False, True, Bitti_combo, 5, Chk_cust_data, 0)
            End If
            ' The match count decides what happens: none shows 該当者なし, one loads that customer at
            ' once, and several bring the list combo forward so the user can choose.
            If insp_cust_nameCO1.Items.Count = 0 Then
                insp_cust_nameCO0.Text = "該当者なし"
                insp_cust_nameCO0.Focus()
            ElseIf insp_cust_nameCO1.Items.Count = 1 Then
                Dim Zy_ClickCON As OleDb.OleDbConnection = OpenNewTyouzaiCON()
                Dim Re_ClickCON As OleDb.OleDbConnection = OpenNewRekiCON()
                insp_cust_nameCO0.Text = insp_cust_nameCO1.Items(0)
                ' SelectedIndex is set to 0 because ClickCustRekiNameCO exits early when nothing
                ' is selected.
                insp_cust_nameCO1.SelectedIndex = 0
                ClickCustRekiNameCO(Zy_ClickCON, Re_ClickCON, insp_cust_nameCO1)
                CloseNewTyouzaiCON(Zy_ClickCON)
                CloseNewRekiCON(Re_ClickCON)
            ElseIf insp_cust_nameCO1.Items.Count > 1 Then
                insp_cust_nameCO0.Text = ""
                insp_cust_nameCO1.BringToFront() : insp_cust_nameCO1.Focus()
            End If
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' A committed pick in either combo loads that customer on connections opened just for this
    ''' call.
    ''' </summary>
    Private Sub cust_nameCO_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles insp_cust_nameCO0.SelectionChangeCommitted, insp_cust_nameCO1.SelectionChangeCommitted
        Dim SendCO As ComboBox = sender
        Dim Zy_ClickCON As OleDb.OleDbConnection = OpenNewTyouzaiCON()
        Dim Re_ClickCON As OleDb.OleDbConnection = OpenNewRekiCON()
        ClickCustRekiNameCO(Zy_ClickCON, Re_ClickCON, SendCO)
        CloseNewTyouzaiCON(Zy_ClickCON)
        CloseNewRekiCON(Re_ClickCON)
    End Sub

    ''' <summary>
    ''' The selected name is copied into insp_cust_nameCO0 and used to look up the customer ID into
    ''' ScustY_ID. The earliest and latest YA_ID for that ID then set the range and values of both
    ''' date pickers. After that, controls are switched to states 1 and 7, the grid is cleared, and
    ''' the match list is emptied.
    ''' </summary>
    Private Sub ClickCustRekiNameCO(ByRef yr_ccncCON As OleDb.OleDbConnection, ByRef re_ccncCON As OleDb.OleDbConnection, ByRef objCO As ComboBox)
        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor
        Dim ANS As Short

        Dim yr_ccncCMD As New OleDb.OleDbCommand() : yr_ccncCMD.Connection = yr_ccncCON
        Dim re_ccncCMD As New OleDb.OleDbCommand() : re_ccncCMD.Connection = re_ccncCON
        insp_cust_nameCO0.BringToFront()
        ' Without a selection there is nothing to look up.
        If objCO.SelectedIndex > -1 Then insp_cust_nameCO0.Text = objCO.Items(objCO.SelectedIndex) Else Exit Sub
        yr_ccncCMD.CommandText = SdataCustSQL("IC_custTelID", Trim(insp_cust_nameCO0.Text), 2)
        yr_ccncCMD.Parameters.AddWithValue("?", Trim(insp_cust_nameCO0.Text))
        Dim yr_ccncREADER As OleDb.OleDbDataReader = yr_ccncCMD.ExecuteReader
        If yr_ccncREADER.HasRows Then
            ' If several rows match, the loop leaves the last row's ID in ScustY_ID.
            While yr_ccncREADER.Read
                ScustY_ID = StrCheck(yr_ccncREADER.Item("IC_custTelID"))
            End While
        Else
            MsgBox(insp_cust_nameCO0.Text & "様の IDが得られませんでした。")
            ' ScustY_ID is cleared so that no earlier customer's ID stays behind.
            ScustY_ID = "" : Exit Sub
        End If
        If yr_ccncREADER.IsClosed = False Then yr_ccncREADER.Close()
        ' An aggregate with no GROUP BY returns one row even when nothing matches, with null
        ' values. That is why the Len test on both values, not HasRows, is what detects that there
        ' is no history.
        re_ccncCMD.CommandText = "SELECT MIN(YA_ID) AS min_date,MAX(YA_ID) AS max_date FROM yakurekis WHERE YA_custTelID=?"
        re_ccncCMD.Parameters.AddWithValue("@YA_custTelID", If(ScustY_ID, ""))

        Dim re_ccncREADER As OleDb.OleDbDataReader = re_ccncCMD.ExecuteReader
        If re_ccncREADER.HasRows Then
            While re_ccncREADER.Read
                If Len(StrCheck(re_ccncREADER.Item("min_date"))) > 0 And Len(StrCheck(re_ccncREADER.Item("max_date"))) > 0 Then
                    ' The first 10 characters of each YA_ID are read as a date. DateTimePicker
                    ' throws if MinDate would pass MaxDate, so when the new earliest date is later
                    ' than the current MaxDate, MaxDate is raised first. For example, if the
                    ' pickers end earlier than the history begins, setting MinDate first would
                    ' throw.
                    If inspDateFrontDTP.MaxDate < CDate(Strings.Left(StrCheck(re_ccncREADER.Item("min_date")), 10)) Then
                        inspDateFrontDTP.MaxDate = CDate(Strings.Left(StrCheck(re_ccncREADER.Item("max_date")), 10))
                        inspDateBackDTP.MaxDate = CDate(Strings.Left(StrCheck(re_ccncREADER.Item("max_date")), 10))
                        inspDateFrontDTP.MinDate = CDate(Strings.Left(StrCheck(re_ccncREADER.Item("min_date")), 10))
                        inspDateBackDTP.MinDate = CDate(Strings.Left(StrCheck(re_ccncREADER.Item("min_date")), 10))
                    Else
                        inspDateFrontDTP.MinDate = CDate(Strings.Left(StrCheck(re_ccncREADER.Item("min_date")), 10))
                        inspDateBackDTP.MinDate = CDate(Strings.Left(StrCheck(re_ccncREADER.Item("min_date")), 10))
                        inspDateFrontDTP.MaxDate = CDate(Strings.Left(StrCheck(re_ccncREADER.Item("max_date")), 10))
                        inspDateBackDTP.MaxDate = CDate(Strings.Left(StrCheck(re_ccncREADER.Item("max_date")), 10))
                    End If
                    ' The values are set only after the range, so each one falls inside the new
                    ' bounds.
                    inspDateFrontDTP.Value = CDate(Strings.Left(StrCheck(re_ccncREADER.Item("min_date")), 10))
                    inspDateBackDTP.Value = CDate(Strings.Left(StrCheck(re_ccncREADER.Item("max_date")), 10))
                Else : MsgBox("参照できる薬歴データはありません。")
                End If
            End While
        Else : MsgBox("参照できる薬歴データはありません。")
        End If

        If re_ccncREADER.IsClosed = False Then re_ccncREADER.Close()
        ENABLED_Control_SQL(1)
        ENABLED_Control_Y(7)
        ClearDVG()

        If insp_cust_nameCO1.Items.Count > 0 Then insp_cust_nameCO1.Items.Clear()
        If Not yr_ccncCMD Is Nothing Then yr_ccncCMD.Dispose() : If Not re_ccncCMD Is Nothing Then re_ccncCMD.Dispose()
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ' Abort restores the cursor and leaves the method, Retry re-runs the failing statement,
        ' and Ignore resumes at the statement after it.
        ANS = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case ANS
            Case vbAbort : Cursor.Current = Cursors.Default
            Case vbRetry : Resume
            Case vbIgnore : Resume Next
        End Select
    End Sub

    ''' <summary>
    ''' Column 6 of the current grid row supplies the ID, which is also kept in Syaku_ID. The query
    ''' returns every row whose YA_ID starts with that value, compared on 18 characters, newest
    ''' first. An ID of more than 15 characters switches the controls to state 3.
    ''' </summary>
    Private Sub ClickRecordDGV(ByRef re_crdCON As OleDb.OleDbConnection)
        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor
        Dim ANS As Short, find_count As Integer

        Dim re_crdCMD As New OleDb.OleDbCommand() : re_crdCMD.Connection = re_crdCON
        Dim sp_ID As String = insp_recordDGV.Item(6, insp_recordDGV.CurrentCell.RowIndex).Value
        Syaku_ID = sp_ID
        If Len(Syaku_ID) > 15 Then
            ENABLED_Control_SQL(3)
        End If

        ' Because the comparison uses LEFT(YA_ID,18), only an sp_ID of 18 characters can match,
        ' and it picks up every row sharing that prefix.
        re_crdCMD.CommandText = "SELECT * FROM yakurekis WHERE LEFT(YA_ID,18)=? ORDER BY YA_record_time DESC"
        re_crdCMD.Parameters.AddWithValue("@YA_ID", If(sp_ID, ""))
        find_count = 0
        Dim re_crdREADER As OleDb.OleDbDataReader = re_crdCMD.ExecuteReader
        If re_crdREADER.HasRows Then
            ' A data reader exposes no row count, so the rows are counted by reading them all. The
            ' command is then run again so that HyouziYakuHistory receives a reader starting at
            ' the first row.
            While re_crdREADER.Read : find_count += 1 : End While
        End If
        If re_crdREADER.IsClosed = False Then re_crdREADER.Close()
        re_crdREADER = re_crdCMD.ExecuteReader
        If re_crdREADER.HasRows Then
            ' With more than one matching row, False is passed and insp_log_updateB is enabled;
            ' with a single row, True is passed and the button is disabled.
            If find_count > 1 Then
                HyouziYakuHistory(re_crdREADER, False)
                insp_log_updateB.Enabled = True
            Else
                HyouziYakuHistory(re_crdREADER, True)
                insp_log_updateB.Enabled = False
            End If
        End If
        If re_crdREADER.IsClosed = False Then re_crdREADER.Close()
        If Not re_crdCMD Is Nothing Then re_crdCMD.Dispose()
        ' The controls are switched to state 9 only after the history has been shown.
        ENABLED_Control_Y(9)
        Cursor.Current = Cursors.Default
        Exit Sub
ErrorHandler:
        ANS = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case ANS
            Case vbAbort : Cursor.Current = Cursors.Default
            Case vbRetry : Resume
            Case vbIgnore : Resume Next
        End Select
    End Sub

End Class
