' Maintains the phrase tables used to build dosage instructions, one category at a time. A subject
' button sets Isubject through EnebledC_2, loads the matching entries into youhouLI and shows the
' input panel that category needs. Picking a list entry sets Iindex and fills the fields. Add,
' Modify or Delete then sets Imode, locks the subject buttons and sets I_i_continue to 1. OK runs
' AddOk, UpdateOk or DeleteOk on the main database, and again on a mirror file when mirroring is
' on. The current subject button is then clicked again, which reloads the list and returns the
' form to browse state.
Option Strict Off
Option Explicit On
Public Class sentenceF
    Inherits System.Windows.Forms.Form
    '処理モード（０：修正、１：追加、２：削除）
    Dim I_i_continue As Integer
    ''' <summary>
    ''' ID of the selected row, copied from the DictionaryEntry value of the chosen list item. Every
    ''' path that changes subject or cancels sets it to 0, and updateC and deleteC refuse to start
    ''' while it is below 1. UpdateOk and DeleteOk append it to their WHERE clauses.
    ''' </summary>
    Dim Iindex As Integer
    ''' <summary>
    ''' Chooses what OK does: 0 runs UpdateOk, 1 runs AddOk and 2 runs DeleteOk. Load and Cancel put
    ''' it back to 0.
    ''' </summary>
    Dim Imode As Integer
    '種別
    Dim Isubject As Integer
    Dim Bunload_flug As Boolean

    '用法優先表示の為
    Dim Irese As Integer
    Dim Srese_mozi As String

    '-----------------------------------------------------------
    '　機能      :新規追加
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub addC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles addC.Click
        ' Add mode has no existing row, so Iindex is cleared. The list is disabled further down so
        ' that selecting an entry cannot refill the fields or change Iindex while the new entry is
        ' typed.
        Imode = 1 '追加モード
        Iindex = 0
        Me.Text = "追 加"
        ' Panel state 1 leaves only OK and Cancel usable. Panel state 21 disables every subject
        ' button, so Isubject stays fixed until OK or Cancel ends the edit.
        EnebledC_1(1)
        EnebledC_2(21)
        I_i_continue = 1

        youhouLI.Enabled = False

        ' ClearText also unchecks the three radio buttons. A symptom, action, prefix or suffix
        ' entry added with none of them chosen is therefore stored with AddOk's default flag 3.
        ClearText()

        If youhouT.Enabled = True Then
            youhouT.Focus()
        End If

    End Sub

    '-----------------------------------------------------------
    '　機能      :修正
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub updateC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles updateC.Click

        ' Modify needs a selected row. Iindex stays 0 until youhouLI_SelectedIndexChanged reads an
        ' item's value.
        If Iindex < 1 Then
            MsgBox("リストから選択して下さい。")
            Exit Sub
        End If

        ' Unlike add, this path does not clear the fields, so the values loaded from the selected
        ' entry are edited in place. The list stays enabled, so choosing another entry before OK
        ' reloads the fields and moves Iindex to that row.
        Imode = 0
        Me.Text = "修 正"
        EnebledC_1(1)
        EnebledC_2(21)
        I_i_continue = 1

        If youhouT.Enabled = True Then
            youhouT.Focus()
        End If

    End Sub

    '-----------------------------------------------------------
    '　機能      :削除
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub deleteC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles deleteC.Click

        ' Delete works on the row in Iindex, so an entry must have been chosen first.
        If Iindex < 1 Then
            MsgBox("リストから選択して下さい。")
            Exit Sub
        End If

        ' The loaded fields stay on screen so the user can see what will be removed. The list is
        ' disabled below so Iindex cannot move to another row before OK.
        Imode = 2
        Me.Text = "削 除"

        EnebledC_1(1)
        EnebledC_2(21)
        I_i_continue = 1

        youhouLI.Enabled = False

    End Sub

    '-----------------------------------------------------------
    '　機能      :ＯＫ
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub okC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles okC.Click
        ' Carries out the operation chosen by Imode on the main database, then repeats it on
        ' Youhou.mdb in the mirror folder when IniB.Bmirror is True. If the main call returns
        ' False, the handler restores the cursor, closes the connection and leaves edit mode
        ' active so the input can be corrected and OK pressed again.
        Dim you_okCON As OleDb.OleDbConnection

        ' Without a preceding Add, Modify or Delete, OK is ignored.
        If I_i_continue = 0 Then
            Exit Sub
        End If

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' This connection is used only for the main operation and is closed on every exit path
        ' below.
        you_okCON = OpenNewYouhouCON()

        Select Case Imode
            Case 0

                ' A failed main update ends here, before the mirror is opened, so the mirror is
                ' written only after the main database accepted the change. I_i_continue stays 1
                ' and edit mode remains.
                If UpdateOk(you_okCON) = False Then

                    System.Windows.Forms.Cursor.Current = Cursors.Default

                    Call CloseNewYouhouCON(you_okCON)
                    Exit Sub
                End If

                ' The mirror path is IniB.Smirror_folder with Youhou.mdb appended directly, so the
                ' folder setting must end with a path separator. The mirror call's return value is
                ' not checked, and any error box it raises is shown as a second message.
                If IniB.Bmirror = True Then
                    'ミラーDBにアクセス
                    If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Youhou.mdb") = True Then
                        ' The mirror connection is built from ReadConnectDbMain with the mirror
                        ' file path instead of OpenNewYouhouCON. It lives only for the one
                        ' repeated call and is closed right after it.
                        Dim you_okCON2 As New OleDb.OleDbConnection
                        you_okCON2.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Youhou.mdb", "")
                        you_okCON2.Open()

                        Call UpdateOk(you_okCON2)

                        If you_okCON2 IsNot Nothing Then
                            you_okCON2.Close()
                        End If

                    Else
                        ' Once the user answers Yes, Bmirror_msg stays True and later saves skip
                        ' this warning. No is the default button, so pressing Enter keeps the
                        ' warning.
                        If Bmirror_msg = False Then
                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                Bmirror_msg = True
                            End If
                        End If
                    End If

                End If

            Case 1

                ' A False result from AddOk can come from failed validation, a duplicate text or a
                ' database error. In each case the save ends with edit mode still active.
                If AddOk(you_okCON) = False Then

                    System.Windows.Forms.Cursor.Current = Cursors.Default

                    Call CloseNewYouhouCON(you_okCON)
                    Exit Sub
                End If

                If IniB.Bmirror = True Then
                    'ミラーDBにアクセス
                    If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Youhou.mdb") = True Then
                        Dim you_okCON2 As New OleDb.OleDbConnection
                        you_okCON2.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Youhou.mdb", "")
                        you_okCON2.Open()

                        ' AddOk runs its duplicate check again on the mirror. A text already
                        ' present there is not inserted a second time, and the resulting message
                        ' appears once more.
                        Call AddOk(you_okCON2)

                        If you_okCON2 IsNot Nothing Then
                            you_okCON2.Close()
                        End If

                    Else
                        If Bmirror_msg = False Then
                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                Bmirror_msg = True
                            End If
                        End If
                    End If

                End If

            Case 2
                ' DeleteOk returns False when the user declines the confirmation. The form then
                ' stays in delete mode with the same Iindex.
                If DeleteOk(you_okCON) = False Then

                    System.Windows.Forms.Cursor.Current = Cursors.Default

                    Call CloseNewYouhouCON(you_okCON)
                    Exit Sub
                End If

                If IniB.Bmirror = True Then
                    'ミラーDBにアクセス
                    If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Youhou.mdb") = True Then
                        Dim you_okCON2 As New OleDb.OleDbConnection
                        you_okCON2.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Youhou.mdb", "")
                        you_okCON2.Open()

                        ' With IniB.Bmsgbox True, DeleteOk asks for confirmation again for the
                        ' mirror. Answering No there leaves the mirror row in place even though
                        ' the main row was deleted.
                        Call DeleteOk(you_okCON2)

                        If you_okCON2 IsNot Nothing Then
                            you_okCON2.Close()
                        End If

                    Else
                        If Bmirror_msg = False Then
                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                Bmirror_msg = True
                            End If
                        End If
                    End If

                End If
        End Select

        ' Reached only after the main operation succeeded. The list is enabled again and
        ' I_i_continue cleared, so OK and the Enter-key chain stop acting until the next mode
        ' button.
        Call CloseNewYouhouCON(you_okCON)

        youhouLI.Enabled = True
        I_i_continue = 0

        ' Clicking the current subject button again reloads youhouLI from the database, clears the
        ' fields and resets both button panels to browse state. For example, after adding a
        ' symptom (Isubject 8), symptomC_Click runs and EnebledC_2(8) sets Isubject back to 8.
        Select Case (Isubject)
            Case 0
                Call nai_youhouC_Click(nai_youhouC, New System.EventArgs())
            Case 1
                Call youtaiC_Click(youtaiC, New System.EventArgs())
            Case 2
                Call buiC_Click(buiC, New System.EventArgs())
            Case 3
                Call ryouC_Click(ryouC, New System.EventArgs())
            Case 4
                Call kaisuuC_Click(kaisuuC, New System.EventArgs())
            Case 5
                Call youhouC_Click(youhouC, New System.EventArgs())
            Case 6
                Call sidouC_Click(sidouC, New System.EventArgs())
            Case 7
                Call kasanC_Click(kasanC, New System.EventArgs())
            Case 8
                Call symptomC_Click(symptomC, New System.EventArgs())
            Case 9
                Call actionC_Click(actionC, New System.EventArgs())
            Case 10
                Call prefixC_Click(prefixC, New System.EventArgs())
            Case 11
                Call suffixC_Click(suffixC, New System.EventArgs())
        End Select

        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    '-----------------------------------------------------------
    '　機能      :キャンセル
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub cancelC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cancelC.Click
        ' Returns to the same neutral state as form load. Panel state 3 turns off all five action
        ' buttons and panel state 20 turns on every subject button, so a subject must be chosen
        ' again. Isubject keeps its previous value and the list is emptied.
        Imode = 0
        Iindex = 0
        I_i_continue = 0
        Me.Text = "用法の編集"

        EnebledC_1(3)
        EnebledC_2(20)

        youhouLI.Enabled = True
        youhouLI.Items.Clear()

        ClearText()

    End Sub

    '-----------------------------------------------------------
    '　機能      :内服･用法に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub nai_youhouC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles nai_youhouC.Click
        ' Each subject handler uses On Error Resume Next, so a failing step such as the list load
        ' is skipped and the rest of the setup still runs.
        On Error Resume Next
        Iindex = 0
        Me.Text = "内服に関する処理"
        I_i_continue = 0

        ' Panel state 0 enables Add, Modify and Delete. Panel state 0 on the second panel sets
        ' Isubject to 0, disables this button, shows naifukuP, and shows englishT.
        EnebledC_1(0)
        EnebledC_2(0)

        ClearText()
        ' If codeCH was checked, unchecking it raises codeCH_CheckStateChanged, which fills the
        ' list once before the call at the end of this handler fills it again with the same
        ' arguments.
        codeCH.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' The MaxLength values cap input for this category: 25 for the text, 5 for the sort order,
        ' 3 for the code and 100 for the English text. Each subject handler sets its own limits.
        Me.youhouT.MaxLength = 25
        Me.sortT.MaxLength = 5
        Me.codeT.MaxLength = 3
        Me.englishT.MaxLength = 100

        ' youhouLI_SelectedIndexChanged splits these list lines on '|' as sort order, code and
        ' text. The line layout produced here and that parsing must stay in step.
        Call SetYouhouNaifukuListDaHy(youhouLI, 3, 0, 0, True)

    End Sub

    '-----------------------------------------------------------
    '　機能      :容態に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub youtaiC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles youtaiC.Click
        ' Same setup as the naifuku handler, with panel state 1. The text is capped at 10 and
        ' English at 50. codeT's MaxLength is left as it was.
        On Error Resume Next
        Iindex = 0
        Me.Text = "容態に関する処理"
        I_i_continue = 0

        EnebledC_1(0)
        EnebledC_2(1)

        ClearText()
        Me.youhouT.MaxLength = 10
        Me.sortT.MaxLength = 5
        Me.englishT.MaxLength = 50

        ' Entries of this category are parsed on selection as sort order followed by text, and
        ' their English text is looked up from the database.
        Call SetYouhouYoutaiListDaHy(youhouLI, False)

    End Sub

    '-----------------------------------------------------------
    '　機能      :部位に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub buiC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles buiC.Click
        ' Same setup as the other single-table subjects, with panel state 2 and Isubject 2.
        On Error Resume Next
        Iindex = 0
        Me.Text = "部位に関する処理"
        I_i_continue = 0

        EnebledC_1(0)
        EnebledC_2(2)

        ClearText()
        Me.youhouT.MaxLength = 10
        Me.sortT.MaxLength = 5
        Me.englishT.MaxLength = 50

        Call SetYouhouBuiListDaHy(youhouLI, False)

    End Sub

    '-----------------------------------------------------------
    '　機能      :用量に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub ryouC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ryouC.Click
        ' Same setup, with panel state 3 and Isubject 3.
        On Error Resume Next
        Iindex = 0
        Me.Text = "用量に関する処理"
        I_i_continue = 0

        EnebledC_1(0)
        EnebledC_2(3)

        ClearText()
        Me.youhouT.MaxLength = 10
        Me.sortT.MaxLength = 5
        Me.englishT.MaxLength = 50

        Call SetYouhouRyouListDaHy(youhouLI, False)

    End Sub

    '-----------------------------------------------------------
    '　機能      :回数に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub kaisuuC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles kaisuuC.Click
        ' Same setup, with panel state 4 and Isubject 4.
        On Error Resume Next
        Iindex = 0
        Me.Text = "回数に関する処理"
        I_i_continue = 0

        EnebledC_1(0)
        EnebledC_2(4)

        ClearText()
        Me.youhouT.MaxLength = 10
        Me.sortT.MaxLength = 5
        Me.englishT.MaxLength = 50

        Call SetYouhouKaisuuListDaHy(youhouLI, False)

    End Sub

    '-----------------------------------------------------------
    '　機能      :用法に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub youhouC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles youhouC.Click
        ' Same setup, with panel state 5. SetYouhouHouComboDaHy fills the list, and selections are
        ' parsed like subjects 1 to 4.
        On Error Resume Next
        Iindex = 0
        Me.Text = "用法に関する処理"
        I_i_continue = 0

        EnebledC_1(0)
        EnebledC_2(5)

        ClearText()
        Me.youhouT.MaxLength = 10
        Me.sortT.MaxLength = 5
        Me.englishT.MaxLength = 50

        Call SetYouhouHouComboDaHy(youhouLI, False)

    End Sub

    '-----------------------------------------------------------
    '　機能      :薬学管理に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub sidouC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sidouC.Click
        ' Panel state 2 enables only Modify, so entries of this subject cannot be added or deleted
        ' here. For this subject UpdateOk rewrites tyou12.dat from StyouMaster instead of updating
        ' a database table. EnebledC_2(6) hides englishT.
        On Error Resume Next
        Iindex = 0
        Me.Text = "薬学管理に関する処理"
        I_i_continue = 0

        EnebledC_1(2)
        EnebledC_2(6)

        ClearText()
        Me.youhouT.MaxLength = 150
        Me.sortT.MaxLength = 5

        ' Each list item's value is matched as text against column 2 of StyouMaster in UpdateOk to
        ' find the record whose sort value is being changed.
        Call SetTyouListDaHy(youhouLI, 4, 4, True, "", "")

    End Sub

    '-----------------------------------------------------------
    '　機能      :加算に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub kasanC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles kasanC.Click
        ' Same setup as sidouC_Click, with panel state 7. SetTyouListDaHy is called with 3 instead
        ' of 4 as its second argument. Saving also goes through the tyou12.dat branch of UpdateOk.
        On Error Resume Next
        Iindex = 0
        Me.Text = "加算に関する処理"
        I_i_continue = 0

        EnebledC_1(2)
        EnebledC_2(7)

        ClearText()
        Me.youhouT.MaxLength = 150
        Me.sortT.MaxLength = 5

        Call SetTyouListDaHy(youhouLI, 3, 4, True, "", "")

    End Sub


    '-----------------------------------------------------------
    '　機能      :症状に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub symptomC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles symptomC.Click
        ' Panel state 8 shows symptomP, whose three radio buttons hold the flag (1 to 3) stored
        ' with these rows. The text is capped at 30 and English is hidden.
        On Error Resume Next
        Iindex = 0
        Me.Text = "症状に関する処理"
        I_i_continue = 0

        EnebledC_1(0)
        EnebledC_2(8)

        ClearText()
        symptomP.BringToFront()
        Me.youhouT.MaxLength = 30
        Me.sortT.MaxLength = 5

        ' Lines of this list carry the flag in field 2. youhouLI_SelectedIndexChanged uses it to
        ' check the matching radio button.
        Call SetYouhouSymListDaHy(youhouLI, 2, 0)

    End Sub

    '-----------------------------------------------------------
    '　機能      :行動に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub actionC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles actionC.Click
        ' Same setup as symptoms, with panel state 9. Rows go to the actions table with the same
        ' flag handling.
        On Error Resume Next
        Iindex = 0
        Me.Text = "行動に関する処理"
        I_i_continue = 0

        EnebledC_1(0)
        EnebledC_2(9)

        ClearText()
        Me.youhouT.MaxLength = 30
        Me.sortT.MaxLength = 5

        Call SetYouhouActListDaHy(youhouLI, 2, 0)

    End Sub

    '-----------------------------------------------------------
    '　機能      :接頭語に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub prefixC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles prefixC.Click
        ' Same setup as symptoms, with panel state 10. Rows go to the prefixs table.
        On Error Resume Next
        Iindex = 0
        Me.Text = "接頭語に関する処理"
        I_i_continue = 0

        EnebledC_1(0)
        EnebledC_2(10)

        ClearText()
        Me.youhouT.MaxLength = 30
        Me.sortT.MaxLength = 5

        Call SetYouhouPreListDaHy(youhouLI, 2, 0)

    End Sub

    '-----------------------------------------------------------
    '　機能      :接尾語に関する処理
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub suffixC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles suffixC.Click
        ' Same setup as symptoms, with panel state 11. Rows go to the suffixs table.
        On Error Resume Next
        Iindex = 0
        Me.Text = "接尾語に関する処理"
        I_i_continue = 0

        EnebledC_1(0)
        EnebledC_2(11)

        ClearText()
        Me.youhouT.MaxLength = 30
        Me.sortT.MaxLength = 5

        Call SetYouhouSufListDaHy(youhouLI, 2, 0)

    End Sub

    '-----------------------------------------------------------
    '　機能      :終了
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub owariC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles owariC.Click

        ' Before closing, refreshes mainF through NOMIKATA_UPDET. Unless TaTo is True, it also
        ' reloads three of mainF's lists with SetTyouListDaHy, so edits made here are visible
        ' there once this form closes.
        mainF.NOMIKATA_UPDET()

        If TaTo = False Then

            Call SetTyouListDaHy(mainF.bas_addLI, 5, 2, True, "", "")
            Call SetTyouListDaHy(mainF.co_addLI, 4, 2, True, "", "")
            Call SetTyouListDaHy(mainF.dr_addLI, 3, 2, True, "", "")
        End If

        If Me Is Nothing = False Then
            Me.Close()
        End If

    End Sub

    '-----------------------------------------------------------
    '　機能      :
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub youhouT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles youhouT.Enter
        ' Each text box calls SelCtlTe on entry; codeT, sortT and englishT do the same.
        Call SelCtlTe(youhouT)
    End Sub
    '-----------------------------------------------------------
    '　機能      :
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub codeCH_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles codeCH.CheckStateChanged

        ' CheckState 0 is Unchecked. The last argument to SetYouhouNaifukuListDaHy is True when
        ' the box is unchecked and False when it is checked, so the box switches between two list
        ' views of the same naifuku entries.
        If codeCH.CheckState = 0 Then
            Call SetYouhouNaifukuListDaHy(youhouLI, 3, 0, 0, True)
        Else
            Call SetYouhouNaifukuListDaHy(youhouLI, 3, 0, 0, False)
        End If

    End Sub

    Private Sub codeT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles codeT.Enter
        Call SelCtlTe(codeT)
    End Sub

    '-----------------------------------------------------------
    '　機能      :キー押された場合、安全に結果を返す事
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub codeT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles codeT.KeyPress
        ' Enter (character 13) in the code field moves focus to OK. The code field is the last
        ' stop in the naifuku order youhouT, sortT, codeT.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0

            If I_i_continue = 0 Then
                Exit Sub
            End If

            If okC.Enabled = True Then
                okC.Focus()
            End If
        End If

    End Sub

    Private Sub sortT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sortT.Enter
        Call SelCtlTe(sortT)
    End Sub

    '-----------------------------------------------------------
    '　機能      :キー押された場合、安全に結果を返す事
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub sortT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles sortT.KeyPress
        ' The Enter-key order depends on the subject. For naifuku (Isubject 0), focus moves from
        ' sortT to codeT. For every other subject it goes straight to OK.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0

            If I_i_continue = 0 Then
                Exit Sub
            End If

            If Isubject = 0 Then

                If codeT.Enabled = True Then
                    codeT.Focus()
                End If

            Else

                If okC.Enabled = True Then
                    okC.Focus()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs each time sortT loses focus during an edit, including when OK is clicked. The text must
    ''' be numeric and at most 9999. For example, '12' passes, while '', 'abc' and '10000' show the
    ''' message and pull focus back.
    ''' </summary>
    Private Sub sortT_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sortT.LostFocus

        If I_i_continue = 0 Then
            Exit Sub
        End If

        If IsNumeric(sortT.Text) = False Or Val(sortT.Text) > 9999 Then
            MsgBox("表示順は、４桁までの自然数としてください。")
            If sortT.Enabled = True Then
                sortT.Focus()
            End If
        End If

    End Sub

    '-----------------------------------------------------------
    '　機能      :選択項目表示
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub youhouLI_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles youhouLI.SelectedIndexChanged
        ' Copies the chosen entry into the input fields. Iindex comes from the item's
        ' DictionaryEntry value. The display text is split on '|' in a layout that depends on
        ' Isubject.
        Dim youLI_DE As Collections.DictionaryEntry

        On Error GoTo ErrorHandler

        ' An index of -1 means no selection, for example after the list is cleared. Iindex and the
        ' fields are then left untouched.
        If youhouLI.SelectedIndex < 0 Then Exit Sub

        youLI_DE = CType(Me.youhouLI.SelectedItem, DictionaryEntry)

        ' CInt needs a numeric value. For subjects 6 and 7 the same value is later compared as
        ' text with StyouMaster column 2.
        Iindex = CInt(youLI_DE.Value)

        Select Case Isubject

            Case 0
                ' Naifuku lines hold three parts: field 1 is the sort order, field 2 the code, and
                ' the text is taken with SeekStrRight at position 2.
                sortT.Text = SeekStrLeft(youhouLI.Text, "|", 1)
                codeT.Text = SeekStrLeft(youhouLI.Text, "|", 2)
                youhouT.Text = SeekStrRight(youhouLI.Text, "|", 2)

                Dim you_KCON As OleDb.OleDbConnection = Nothing
                you_KCON = OpenNewYouhouCON()
                'ここで　コンバートコード問い合わせし英文へ
                'ボタン操作の直後は既存データコードの表示
                englishT.Text = ConvBuBunYouhouEnglishInsu(you_KCON, youhouT.Text, Isubject, False)
                Call CloseNewYouhouCON(you_KCON)

            Case 1, 2, 3, 4, 5

                ' For subjects 1 to 5 the line holds only the sort order and the text, so the text
                ' is taken with SeekStrRight at position 1.
                sortT.Text = SeekStrLeft(youhouLI.Text, "|", 1)
                youhouT.Text = SeekStrRight(youhouLI.Text, "|", 1)

                Dim you_KCON As OleDb.OleDbConnection = Nothing
                you_KCON = OpenNewYouhouCON()
                'ここで　コンバートコード問い合わせし英文へ
                'ボタン操作の直後は既存データコードの表示
                englishT.Text = ConvBuBunYouhouEnglishInsu(you_KCON, youhouT.Text, Isubject, False)
                Call CloseNewYouhouCON(you_KCON)

            ' Symptom-type lines carry the flag in field 2. Values 1, 2 and 3 check symptomOP0,
            ' symptomOP1 and symptomOP2, matching the numbers AddOk and UpdateOk store. Any other
            ' value leaves the radio buttons as they were, since ClearText is not called here.
            Case 8, 9, 10, 11
                sortT.Text = SeekStrLeft(youhouLI.Text, "|", 1)

                Select Case Val(SeekStrLeft(youhouLI.Text, "|", 2))
                    Case 1
                        symptomOP0.Checked = True
                    Case 2
                        symptomOP1.Checked = True
                    Case 3
                        symptomOP2.Checked = True
                End Select

                youhouT.Text = SeekStrRight(youhouLI.Text, "|", 2)
            ' Subjects 6 and 7 land here: sort order and text only, with no English lookup.
            Case Else
                sortT.Text = SeekStrLeft(youhouLI.Text, "|", 1)
                youhouT.Text = SeekStrRight(youhouLI.Text, "|", 1)
        End Select

        Exit Sub

' A failure anywhere in the handler shows the error number and its message, then leaves the
' handler without changing the fields further.
ErrorHandler:

        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
            Case MsgBoxResult.Ok
                Exit Sub
            Case MsgBoxResult.Abort
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore

                Resume Next
        End Select

    End Sub

    '-----------------------------------------------------------
    '　機能      :キー押された場合、安全に結果を返す事
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub youhouT_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles youhouT.KeyPress
        ' Enter in the text field starts the keyboard chain by moving to sortT. From there,
        ' sortT_KeyPress moves on to codeT or OK.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            KeyAscii = 0

            If I_i_continue = 0 Then
                Exit Sub
            End If

            If sortT.Enabled = True Then
                sortT.Focus()
            End If
        End If

    End Sub

    '-----------------------------------------------------------
    '　機能      :入力欄クリア－
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub ClearText()
        ' Empties every input field and unchecks the radio buttons. It runs on load, cancel, add,
        ' each subject change and after a successful delete, but not for Modify, which needs the
        ' values already loaded.
        youhouT.Text = ""
        sortT.Text = ""
        codeT.Text = ""
        englishT.Text = ""

        Me.symptomOP0.Checked = False
        Me.symptomOP1.Checked = False
        Me.symptomOP2.Checked = False

    End Sub

   
    '-----------------------------------------------------------
    '　機能      :操作パネル１設定
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub EnebledC_1(ByVal Ino As Integer)

        ' Sets which of the five action buttons work. State 0 is browse (Add, Modify, Delete), 1
        ' is editing (OK, Cancel), 2 allows only Modify for subjects 6 and 7, and 3 turns all off.
        ' Any other value changes nothing.
        Select Case Ino

            Case 0 '（追加　修正　削除）

                addC.Enabled = True
                updateC.Enabled = True
                deleteC.Enabled = True
                okC.Enabled = False
                cancelC.Enabled = False

            Case 1  '（ＯＫ　キャンセル）

                addC.Enabled = False
                updateC.Enabled = False
                deleteC.Enabled = False
                okC.Enabled = True
                cancelC.Enabled = True

            Case 2  '（修正 ）

                addC.Enabled = False
                updateC.Enabled = True
                deleteC.Enabled = False
                okC.Enabled = False
                cancelC.Enabled = False
            Case 3  '（　　）

                addC.Enabled = False
                updateC.Enabled = False
                deleteC.Enabled = False
                okC.Enabled = False
                cancelC.Enabled = False
        End Select

    End Sub

    '-----------------------------------------------------------
    '　機能      :操作パネル２設定
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub EnebledC_2(ByVal Ino As Integer)

        ' Ino 0 to 11 selects a subject: it stores Isubject, disables that subject's own button,
        ' enables the other eleven and picks the panel. naifukuP is used for 0, symptomP for 8 to
        ' 11, and neither for 1 to 7. englishT is shown for subjects 0 to 5 only.
        Select Case Ino

            Case 0  '"内服･用法に関する処理"

                Isubject = 0
                nai_youhouC.Enabled = False   '"内服・用法に関する処理"
                youtaiC.Enabled = True      '"容態に関する処理"
                buiC.Enabled = True         '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = False
                naifukuP.Visible = True
                naifukuP.BringToFront()

                englishT.Visible = True

            Case 1  '"容態に関する処理"

                Isubject = 1
                nai_youhouC.Enabled = True     '"内服･用法に関する処理"
                youtaiC.Enabled = False       '"容態に関する処理"
                buiC.Enabled = True         '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = False
                naifukuP.Visible = False

                englishT.Visible = True

            Case 2  '"部位に関する処理"

                Isubject = 2
                nai_youhouC.Enabled = True     '"内服・用法に関する処理"
                youtaiC.Enabled = True       '"容態に関する処理"
                buiC.Enabled = False        '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = False
                naifukuP.Visible = False

                englishT.Visible = True

            Case 3  '"用量に関する処理"

                Isubject = 3
                nai_youhouC.Enabled = True     '"内服･用法に関する処理"
                youtaiC.Enabled = True       '"容態に関する処理"
                buiC.Enabled = True        '"部位に関する処理"
                ryouC.Enabled = False        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = False
                naifukuP.Visible = False

                englishT.Visible = True

            Case 4  '"回数に関する処理"

                Isubject = 4
                nai_youhouC.Enabled = True     '"内服･用法に関する処理"
                youtaiC.Enabled = True       '"容態に関する処理"
                buiC.Enabled = True        '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = False      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = False
                naifukuP.Visible = False

                englishT.Visible = True

            Case 5  '"用法に関する処理"

                Isubject = 5
                nai_youhouC.Enabled = True     '"内服･用法に関する処理"
                youtaiC.Enabled = True       '"容態に関する処理"
                buiC.Enabled = True        '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = False      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = False
                naifukuP.Visible = False

                englishT.Visible = True

            Case 6  '"薬学管理に関する処理"

                Isubject = 6
                nai_youhouC.Enabled = True     '"内服･用法に関する処理"
                youtaiC.Enabled = True       '"容態に関する処理"
                buiC.Enabled = True        '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = False       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = False
                naifukuP.Visible = False

                englishT.Visible = False

            Case 7  '"加算に関する処理"

                Isubject = 7
                nai_youhouC.Enabled = True     '"内服･用法に関する処理"
                youtaiC.Enabled = True       '"容態に関する処理"
                buiC.Enabled = True        '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = False       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = False
                naifukuP.Visible = False

                englishT.Visible = False

            Case 8  '"症状に関する処理"

                Isubject = 8
                nai_youhouC.Enabled = True     '"内服･用法に関する処理"
                youtaiC.Enabled = True       '"容態に関する処理"
                buiC.Enabled = True        '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = False    '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = True
                symptomP.BringToFront()
                naifukuP.Visible = False

                englishT.Visible = False

            Case 9  '"行動に関する処理"

                Isubject = 9
                nai_youhouC.Enabled = True     '"内服･用法に関する処理"
                youtaiC.Enabled = True       '"容態に関する処理"
                buiC.Enabled = True        '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = False     '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = True
                symptomP.BringToFront()
                naifukuP.Visible = False

                englishT.Visible = False

            Case 10  '"接頭語に関する処理"

                Isubject = 10
                nai_youhouC.Enabled = True     '"内服･用法に関する処理"
                youtaiC.Enabled = True       '"容態に関する処理"
                buiC.Enabled = True        '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = False     '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = True
                symptomP.BringToFront()
                naifukuP.Visible = False

                englishT.Visible = False

            Case 11  '"接尾語に関する処理"

                Isubject = 11
                nai_youhouC.Enabled = True     '"内服･用法に関する処理"
                youtaiC.Enabled = True       '"容態に関する処理"
                buiC.Enabled = True        '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = False     '"接尾語に関する処理"

                symptomP.Visible = True
                symptomP.BringToFront()
                naifukuP.Visible = False

                englishT.Visible = False

            ' Neutral state after load and Cancel. Every subject button is enabled but Isubject is
            ' not changed. symptomP is shown and englishT made visible until a subject is picked.
            Case 20  '内服(用法コード)、容態,部位,用量,回数,用法,指導,加算,症状,行動,接頭語,接尾語,表示順

                nai_youhouC.Enabled = True     '"内服･用法に関する処理"
                youtaiC.Enabled = True       '"容態に関する処理"
                buiC.Enabled = True        '"部位に関する処理"
                ryouC.Enabled = True        '"用量に関する処理"
                kaisuuC.Enabled = True      '"回数に関する処理"
                youhouC.Enabled = True      '"用法に関する処理"
                sidouC.Enabled = True       '"指導に関する処理"
                kasanC.Enabled = True       '"加算に関する処理"

                symptomC.Enabled = True     '"症状に関する処理"
                actionC.Enabled = True      '"行動に関する処理"
                prefixC.Enabled = True      '"接頭語に関する処理"
                suffixC.Enabled = True      '"接尾語に関する処理"

                symptomP.Visible = True
                symptomP.BringToFront()
                naifukuP.Visible = False
                englishT.Visible = True

            ' Editing state: only the subject buttons are disabled. Panels and englishT stay as
            ' the current subject set them.
            Case 21  '内服・容態,部位,用量,回数,用法,指導,加算,症状,行動,接頭語,接尾語,表示順

                nai_youhouC.Enabled = False     '"内服･用法に関する処理"
                youtaiC.Enabled = False       '"容態に関する処理"
                buiC.Enabled = False        '"部位に関する処理"
                ryouC.Enabled = False        '"用量に関する処理"
                kaisuuC.Enabled = False      '"回数に関する処理"
                youhouC.Enabled = False      '"用法に関する処理"
                sidouC.Enabled = False       '"指導に関する処理"
                kasanC.Enabled = False       '"加算に関する処理"

                symptomC.Enabled = False     '"症状に関する処理"
                actionC.Enabled = False      '"行動に関する処理"
                prefixC.Enabled = False      '"接頭語に関する処理"
                suffixC.Enabled = False      '"接尾語に関する処理"

        End Select

    End Sub

    '-----------------------------------------------------------
    '　機能      :DataBaseに追加する
    '　返り値    :True 追加成功
    '            :False 追加失敗
    '　機能説明  :①重複する名前が存在する場合は、追加しない。
    '　備考      :
    '-----------------------------------------------------------
    Private Function AddOk(ByRef you_aoCON As OleDb.OleDbConnection) As Boolean

        ' Inserts the input fields as a new row in the table for Isubject on the given connection
        ' and returns True on success. Validation failure, a duplicate text found by SameData, or
        ' a database error returns False. Subjects 6 and 7 have no branch; panel state 2 keeps Add
        ' disabled for them.
        On Error GoTo ErrorHandler

        AddOk = False

        ' Flag stored for the symptom-type tables when no radio button is checked.
        Dim symflug As Integer = 3

        ' YOUHOU_KISEI runs only when IniB.Bmsgbox is True. Otherwise the fields are inserted with
        ' only the sortT_LostFocus check behind them.
        If IniB.Bmsgbox = True Then
            If YOUHOU_KISEI() = False Then
                Exit Function
            End If
        End If

        Dim youaddCMD As New OleDb.OleDbCommand

        youaddCMD.Connection = you_aoCON

        Select Case Isubject
            ' Each branch first asks SameData whether the trimmed text already exists in that
            ' table's _naiyou column. A match shows a message and returns False without inserting.
            Case 0
                'naifuku用

                If SameData(you_aoCON, "naifukus", "NA_naiyou", Trim(youhouT.Text)) = True Then '既に存在する場合
                    MsgBox("同じ内容が、すでに登録されています。")
                    Exit Function
                End If

                Dim naicode As String

                ' Val turns the code text into a number, so a blank or non-numeric code becomes
                ' '0', which is stored as an empty code. For example, '' and 'abc' give '', while
                ' '07' becomes '7' before FullStrLeft is applied with '0' and 3.
                naicode = Format(Val(codeT.Text), "")

                If naicode = "0" Then
                    naicode = ""
                Else
                    naicode = FullStrLeft(naicode, "0", 3)
                End If

                youaddCMD.CommandText = "INSERT INTO naifukus " & _
                                        "(NA_code,NA_naiyou,NA_sort,NA_english)" & _
                                        " VALUES (?,?,?,?)"
                ' OleDb matches '?' placeholders by position, not by parameter name. The order of
                ' the AddWithValue calls must therefore follow the column list in the INSERT.
                youaddCMD.Parameters.AddWithValue("@NA_code", naicode)
                youaddCMD.Parameters.AddWithValue("@NA_naiyou", Trim(youhouT.Text))
                ' In these tables the sort order is passed as trimmed text. The symptom-type
                ' tables convert it with CShort instead.
                youaddCMD.Parameters.AddWithValue("@NA_sort", Trim(sortT.Text))
                youaddCMD.Parameters.AddWithValue("@NA_english", Trim(englishT.Text))


                Dim count As Integer = youaddCMD.ExecuteNonQuery()

            Case 1
                'youtai用
                If SameData(you_aoCON, "youtais", "YO_naiyou", Trim(youhouT.Text)) = True Then '既に存在する場合
                    MsgBox("同じ内容が、すでに登録されています。")
                    Exit Function
                End If

                ' Subjects 1 to 5 share one shape: a duplicate check on the _naiyou column, then
                ' the text, sort order and English text in that order.
                youaddCMD.CommandText = "INSERT INTO youtais " & _
                                        "(YO_naiyou,YO_sort,YO_english)" & _
                                        " VALUES (?,?,?)"
                youaddCMD.Parameters.AddWithValue("@YO_naiyou", Trim(youhouT.Text))
                youaddCMD.Parameters.AddWithValue("@YO_sort", Trim(sortT.Text))
                youaddCMD.Parameters.AddWithValue("@YO_english", Trim(englishT.Text))


                Dim count As Integer = youaddCMD.ExecuteNonQuery()

            Case 2
                'bui用
                If SameData(you_aoCON, "buis", "BU_naiyou", Trim(youhouT.Text)) = True Then '既に存在する場合
                    MsgBox("同じ内容が、すでに登録されています。")
                    Exit Function
                End If

                youaddCMD.CommandText = "INSERT INTO buis " & _
                                        "(BU_naiyou,BU_sort,BU_english)" & _
                                        " VALUES (?,?,?)"
                youaddCMD.Parameters.AddWithValue("@BU_naiyou", Trim(youhouT.Text))
                youaddCMD.Parameters.AddWithValue("@BU_sort", Trim(sortT.Text))
                youaddCMD.Parameters.AddWithValue("@BU_english", Trim(englishT.Text))


                Dim count As Integer = youaddCMD.ExecuteNonQuery()


            Case 3
                'ryou用

                If SameData(you_aoCON, "ryous", "RY_naiyou", Trim(youhouT.Text)) = True Then '既に存在する場合
                    MsgBox("同じ内容が、すでに登録されています。")
                    Exit Function
                End If


                youaddCMD.CommandText = "INSERT INTO ryous " & _
                                        "(RY_naiyou,RY_sort,RY_english)" & _
                                        " VALUES (?,?,?)"
                youaddCMD.Parameters.AddWithValue("@RY_naiyou", Trim(youhouT.Text))
                youaddCMD.Parameters.AddWithValue("@RY_sort", Trim(sortT.Text))
                youaddCMD.Parameters.AddWithValue("@RY_english", Trim(englishT.Text))


                Dim count As Integer = youaddCMD.ExecuteNonQuery()


            Case 4
                'kaisuu用
                If SameData(you_aoCON, "kaisuus", "KA_naiyou", Trim(youhouT.Text)) = True Then '既に存在する場合
                    MsgBox("同じ内容が、すでに登録されています。")
                    Exit Function
                End If


                youaddCMD.CommandText = "INSERT INTO kaisuus " & _
                                        "(KA_naiyou,KA_sort,KA_english)" & _
                                        " VALUES (?,?,?)"
                youaddCMD.Parameters.AddWithValue("@KA_naiyou", Trim(youhouT.Text))
                youaddCMD.Parameters.AddWithValue("@KA_sort", Trim(sortT.Text))
                youaddCMD.Parameters.AddWithValue("@KA_english", Trim(englishT.Text))


                Dim count As Integer = youaddCMD.ExecuteNonQuery()


            Case 5
                'you用
                If SameData(you_aoCON, "hous", "HO_naiyou", Trim(youhouT.Text)) = True Then '既に存在する場合
                    MsgBox("同じ内容が、すでに登録されています。")
                    Exit Function
                End If


                youaddCMD.CommandText = "INSERT INTO hous " & _
                                        "(HO_naiyou,HO_sort,HO_english)" & _
                                        " VALUES (?,?,?)"
                youaddCMD.Parameters.AddWithValue("@HO_naiyou", Trim(youhouT.Text))
                youaddCMD.Parameters.AddWithValue("@HO_sort", Trim(sortT.Text))
                youaddCMD.Parameters.AddWithValue("@HO_english", Trim(englishT.Text))


                Dim count As Integer = youaddCMD.ExecuteNonQuery()

            Case 8
                'symptom用
                If SameData(you_aoCON, "symptoms", "SY_naiyou", Trim(youhouT.Text)) = True Then '既に存在する場合
                    MsgBox("同じ内容が、すでに登録されています。")
                    Exit Function
                End If

                ' The first checked radio button decides the flag: symptomOP0 gives 1, symptomOP1
                ' gives 2 and symptomOP2 gives 3. If none is checked, the default 3 remains.
                If symptomOP0.Checked = True Then
                    symflug = 1
                ElseIf symptomOP1.Checked = True Then
                    symflug = 2
                ElseIf symptomOP2.Checked = True Then
                    symflug = 3
                End If

                youaddCMD.CommandText = "INSERT INTO symptoms " & _
                                        "(SY_flug,SY_sort,SY_naiyou)" & _
                                        " VALUES (?,?,?)"
                youaddCMD.Parameters.AddWithValue("@SY_flug", symflug)
                ' CShort must convert the sort text. Non-numeric text or a value outside the Short
                ' range, such as '40000', raises an error that goes to ErrorHandler and returns
                ' False.
                youaddCMD.Parameters.AddWithValue("@SY_sort", CShort(sortT.Text))
                youaddCMD.Parameters.AddWithValue("@SY_naiyou", Trim(youhouT.Text))


                Dim count As Integer = youaddCMD.ExecuteNonQuery()


            Case 9
                'action用
                If SameData(you_aoCON, "actions", "AC_naiyou", Trim(youhouT.Text)) = True Then '既に存在する場合
                    MsgBox("同じ内容が、すでに登録されています。")
                    Exit Function
                End If
                If symptomOP0.Checked = True Then
                    symflug = 1
                ElseIf symptomOP1.Checked = True Then
                    symflug = 2
                ElseIf symptomOP2.Checked = True Then
                    symflug = 3
                End If

                youaddCMD.CommandText = "INSERT INTO actions " & _
                                        "(AC_flug,AC_sort,AC_naiyou)" & _
                                         " VALUES (?,?,?)"
                youaddCMD.Parameters.AddWithValue("@AC_flug", symflug)
                youaddCMD.Parameters.AddWithValue("@AC_sort", CShort(sortT.Text))
                youaddCMD.Parameters.AddWithValue("@AC_naiyou", Trim(youhouT.Text))


                Dim count As Integer = youaddCMD.ExecuteNonQuery()


            Case 10
                'prefix用
                If SameData(you_aoCON, "prefixs", "PR_naiyou", Trim(youhouT.Text)) = True Then '既に存在する場合
                    MsgBox("同じ内容が、すでに登録されています。")
                    Exit Function
                End If

                If symptomOP0.Checked = True Then
                    symflug = 1
                ElseIf symptomOP1.Checked = True Then
                    symflug = 2
                ElseIf symptomOP2.Checked = True Then
                    symflug = 3
                End If

                youaddCMD.CommandText = "INSERT INTO prefixs " & _
                                         "(PR_flug,PR_sort,PR_naiyou)" & _
                                         " VALUES (?,?,?)"
                youaddCMD.Parameters.AddWithValue("@PR_flug", symflug)
                youaddCMD.Parameters.AddWithValue("@PR_sort", CShort(sortT.Text))
                youaddCMD.Parameters.AddWithValue("@PR_naiyou", Trim(youhouT.Text))


                Dim count As Integer = youaddCMD.ExecuteNonQuery()


            Case 11
                'suffix用
                If SameData(you_aoCON, "suffixs", "SU_naiyou", Trim(youhouT.Text)) = True Then '既に存在する場合
                    MsgBox("同じ内容が、すでに登録されています。")
                    Exit Function
                End If

                If symptomOP0.Checked = True Then
                    symflug = 1
                ElseIf symptomOP1.Checked = True Then
                    symflug = 2
                ElseIf symptomOP2.Checked = True Then
                    symflug = 3
                End If

                youaddCMD.CommandText = "INSERT INTO suffixs " & _
                                        "(SU_flug,SU_sort,SU_naiyou)" & _
                                        " VALUES (?,?,?)"
                youaddCMD.Parameters.AddWithValue("@SU_flug", symflug)
                youaddCMD.Parameters.AddWithValue("@SU_sort", CShort(sortT.Text))
                youaddCMD.Parameters.AddWithValue("@SU_naiyou", Trim(youhouT.Text))


                Dim count As Integer = youaddCMD.ExecuteNonQuery()

        End Select

        ' Reached only after the chosen branch ran without error, or when Isubject has no branch.
        ' Either way the function returns True.
        If youaddCMD IsNot Nothing Then
            youaddCMD.Dispose()
        End If

        AddOk = True

        Exit Function

' Any failure sets the result to False and shows the error. For the main database, okC_Click then
' stops before the mirror is touched.
ErrorHandler:

        AddOk = False

        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
            Case MsgBoxResult.Ok
                Exit Function
            Case MsgBoxResult.Abort
                Exit Function
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Function

    '-----------------------------------------------------------
    '　機能      :DataBaseから削除する
    '　返り値    :True 削除成功
    '            :False 削除失敗
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Function DeleteOk(ByRef you_dcCON As OleDb.OleDbConnection) As Boolean

        ' Deletes the row whose ID equals Iindex from the table for Isubject. When IniB.Bmsgbox is
        ' True, it asks for confirmation first; answering No returns False, so okC_Click stays in
        ' delete mode.
        On Error GoTo ErrorHandler

        DeleteOk = False

        If IniB.Bmsgbox = True Then
            If MsgBox("データを削除します。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Function
            End If
        End If

      
        Dim youdelCMD As New OleDb.OleDbCommand

        youdelCMD.Connection = you_dcCON

        ' Each table's key column is its column prefix plus _ID, and Iindex is appended to the
        ' statement as a number.
        Select Case Isubject
            Case 0
                'naifuku用

                youdelCMD.CommandText = "DELETE FROM naifukus WHERE  NA_ID=" & Iindex

                Dim countN As Integer = youdelCMD.ExecuteNonQuery()

            Case 1
                'youtai用

                youdelCMD.CommandText = "DELETE FROM youtais WHERE  YO_ID=" & Iindex

                Dim countY As Integer = youdelCMD.ExecuteNonQuery()

            Case 2
                'bui用

                youdelCMD.CommandText = "DELETE FROM buis WHERE  BU_ID=" & Iindex

                Dim count As Integer = youdelCMD.ExecuteNonQuery()


            Case 3
                'ryou用

                youdelCMD.CommandText = "DELETE FROM ryous WHERE  RY_ID=" & Iindex

                Dim count As Integer = youdelCMD.ExecuteNonQuery()

            Case 4
                'kaisuu用

                youdelCMD.CommandText = "DELETE FROM kaisuus WHERE  KA_ID=" & Iindex

                Dim count As Integer = youdelCMD.ExecuteNonQuery()

            Case 5
                'you用

                youdelCMD.CommandText = "DELETE FROM hous WHERE  HO_ID=" & Iindex

                Dim count As Integer = youdelCMD.ExecuteNonQuery()

            Case 8
                'symptom用

                youdelCMD.CommandText = "DELETE FROM symptoms WHERE  SY_ID=" & Iindex

                Dim count As Integer = youdelCMD.ExecuteNonQuery()

            Case 9
                'action用

                youdelCMD.CommandText = "DELETE FROM actions WHERE  AC_ID=" & Iindex

                Dim count As Integer = youdelCMD.ExecuteNonQuery()

            Case 10
                'prefix用

                youdelCMD.CommandText = "DELETE FROM prefixs WHERE  PR_ID=" & Iindex

                Dim count As Integer = youdelCMD.ExecuteNonQuery()

            Case 11
                'suffix用

                youdelCMD.CommandText = "DELETE FROM suffixs WHERE  SU_ID=" & Iindex

                Dim count As Integer = youdelCMD.ExecuteNonQuery()


        End Select

        If youdelCMD IsNot Nothing Then
            youdelCMD.Dispose()
        End If

        ' A successful delete clears the fields, since they described the row that is now gone.
        Call ClearText()

        DeleteOk = True

        Exit Function

ErrorHandler:

        DeleteOk = False

        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
            Case MsgBoxResult.Ok
                Exit Function
            Case MsgBoxResult.Abort
                Exit Function
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Function

    '-----------------------------------------------------------
    '　機能      :DataBaseを修正する
    '　返り値    :True 修正成功
    '            :False 修正失敗
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Function UpdateOk(ByRef you_uoCON As OleDb.OleDbConnection) As Boolean

        ' Writes the edited fields back. Subjects 0 to 5 and 8 to 11 update the row with ID
        ' Iindex, without a duplicate check. Subjects 6 and 7 rebuild tyou12.dat from StyouMaster
        ' with the new sort value and then reload it.
        Dim Isymptom, Iaction, Iprefix, Isuffix, Inaifuku, Iyoutai, Ibui, Iryou, Ikaisuu, Iyou, Ihou As Integer
        Dim youLI_DE As Collections.DictionaryEntry
        ' Sname builds one comma-separated line per StyouMaster record, and Smoji_File collects
        ' all lines for tyou12.dat.
        Dim Smoji_File, Sname As String
        Sname = ""
        Smoji_File = ""

        On Error GoTo ErrorHandler

        UpdateOk = False

        Dim youupCMD As New OleDb.OleDbCommand

        youupCMD.Connection = you_uoCON

        ' Same validation as AddOk, and likewise only when IniB.Bmsgbox is True.
        If IniB.Bmsgbox = True Then
            If YOUHOU_KISEI() = False Then
                Exit Function
            End If
        End If

        Dim symflug As Integer = 3

        Select Case Isubject

            Case 0
                '内服用法用NA_naiyou,NA_sort,NA_english　NA_code

                Dim naicode As String = ""

                ' Same code normalisation as AddOk: '' or non-numeric text is stored as an empty
                ' code, and other values pass through FullStrLeft with '0' and 3.
                naicode = Format(Val(codeT.Text), "")

                If naicode = "0" Then
                    naicode = ""
                Else
                    naicode = FullStrLeft(naicode, "0", 3)
                End If

                youupCMD.CommandText = "UPDATE naifukus SET NA_code=?,NA_naiyou=?,NA_sort=?,NA_english=? WHERE NA_ID=" & Me.Iindex
                youupCMD.Parameters.AddWithValue("@NA_code", naicode)
                youupCMD.Parameters.AddWithValue("@NA_naiyou", Trim(youhouT.Text))
                youupCMD.Parameters.AddWithValue("@NA_sort", Trim(sortT.Text))
                youupCMD.Parameters.AddWithValue("@NA_english", Trim(englishT.Text))

                Dim count As Integer = youupCMD.ExecuteNonQuery()


            Case 1

                '容態用 YO_naiyou,YO_sort,YO_english )

                youupCMD.CommandText = "UPDATE youtais SET YO_naiyou=?,YO_sort=?,YO_english=? WHERE YO_ID=" & Me.Iindex
                youupCMD.Parameters.AddWithValue("@YO_naiyou", Trim(youhouT.Text))
                youupCMD.Parameters.AddWithValue("@YO_sort", Trim(sortT.Text))
                youupCMD.Parameters.AddWithValue("@YO_english", Trim(englishT.Text))

                Dim count As Integer = youupCMD.ExecuteNonQuery()


            Case 2

                '部位用 BU_naiyou,BU_sort,BU_english   )

                youupCMD.CommandText = "UPDATE buis SET BU_naiyou=?,BU_sort=?,BU_english=? WHERE BU_ID=" & Me.Iindex
                youupCMD.Parameters.AddWithValue("@BU_naiyou", Trim(youhouT.Text))
                youupCMD.Parameters.AddWithValue("@BU_sort", Trim(sortT.Text))
                youupCMD.Parameters.AddWithValue("@BU_english", Trim(englishT.Text))

                Dim count As Integer = youupCMD.ExecuteNonQuery()

            Case 3

                '用量用 RY_naiyou,RY_sort,RY_english   )

                youupCMD.CommandText = "UPDATE ryous SET RY_naiyou=?,RY_sort=?,RY_english=? WHERE RY_ID=" & Me.Iindex
                youupCMD.Parameters.AddWithValue("@RY_naiyou", Trim(youhouT.Text))
                youupCMD.Parameters.AddWithValue("@RY_sort", Trim(sortT.Text))
                youupCMD.Parameters.AddWithValue("@RY_english", Trim(englishT.Text))

                Dim count As Integer = youupCMD.ExecuteNonQuery()


            Case 4

                '回数用 KA_naiyou,KA_sort,KA_english   )

                youupCMD.CommandText = "UPDATE kaisuus SET KA_naiyou=?,KA_sort=?,KA_english=? WHERE KA_ID=" & Me.Iindex
                youupCMD.Parameters.AddWithValue("@KA_naiyou", Trim(youhouT.Text))
                youupCMD.Parameters.AddWithValue("@KA_sort", Trim(sortT.Text))
                youupCMD.Parameters.AddWithValue("@KA_english", Trim(englishT.Text))

                Dim count As Integer = youupCMD.ExecuteNonQuery()


            Case 5

                '用法用 HO_naiyou,HO_sort,HO_english)

                youupCMD.CommandText = "UPDATE hous SET HO_naiyou=?,HO_sort=?,HO_english=? WHERE HO_ID=" & Me.Iindex
                youupCMD.Parameters.AddWithValue("@HO_naiyou", Trim(youhouT.Text))
                youupCMD.Parameters.AddWithValue("@HO_sort", Trim(sortT.Text))
                youupCMD.Parameters.AddWithValue("@HO_english", Trim(englishT.Text))

                Dim count As Integer = youupCMD.ExecuteNonQuery()


            Case 6, 7

                ' The selected item is read again by index, so its value identifies which
                ' StyouMaster record receives the new sort order.
                youLI_DE = CType(Me.youhouLI.Items(Me.youhouLI.SelectedIndex), DictionaryEntry)

                ' Each record (second index of StyouMaster) becomes one line. The matching record
                ' writes columns 0 to 64 followed by the sortT text, while every other record
                ' writes columns 0 to 65 unchanged. The new sort order therefore takes column 65's
                ' place in that one line, and each line ends with a comma.
                For Iyou = 0 To UBound(StyouMaster, 2)

                    If Format(youLI_DE.Value, "") = StyouMaster(2, Iyou) Then '後で注意

                        Sname = ""

                        'ここで　コード１１と１６のバグ修正
                        For Ihou = 0 To 64
                            ' Columns 11 and 16 get '00' appended when their value is above 0 and
                            ' are written as '0' otherwise. For example, '5' becomes '500', while
                            ' '' or '0' becomes '0'.
                            If Ihou = 11 Or Ihou = 16 Then

                                If Val(StyouMaster(Ihou, Iyou)) > 0 Then
                                    Sname = Sname & StyouMaster(Ihou, Iyou) & "00" & ","
                                Else
                                    Sname = Sname & "0" & ","
                                End If

                            Else

                                Sname = Sname & StyouMaster(Ihou, Iyou) & ","

                            End If
                        Next Ihou

                        Sname = Sname & sortT.Text & ","

                    Else
                        Sname = ""

                        'ここで　コード１１と１６のバグ修正
                        For Ihou = 0 To 65
                            If Ihou = 11 Or Ihou = 16 Then

                                If Val(StyouMaster(Ihou, Iyou)) > 0 Then
                                    Sname = Sname & StyouMaster(Ihou, Iyou) & "00" & ","
                                Else
                                    Sname = Sname & "0" & ","
                                End If

                            Else

                                Sname = Sname & StyouMaster(Ihou, Iyou) & ","

                            End If
                        Next Ihou

                    End If

                    Smoji_File = Smoji_File & Sname & vbCrLf

                Next Iyou

                ' The old file is deleted and then written fresh. PrintLine adds its own line
                ' break after the text, which already ends with vbCrLf.
                If My.Computer.FileSystem.FileExists(mainB.SinfoDir & "\TaData\tyou12.dat") = True Then
                    My.Computer.FileSystem.DeleteFile(mainB.SinfoDir & "\TaData\tyou12.dat")
                End If

                Dim i_filenum As Integer

                ' FreeFile returns a file number not currently in use for the FileOpen call.
                i_filenum = FreeFile()

                'ここで新規ファイルに書き込む
                FileOpen(i_filenum, mainB.SinfoDir & "\TaData\tyou12.dat", OpenMode.Output)
                PrintLine(i_filenum, Smoji_File)
                FileClose(i_filenum)

                ' ReseB.ReadTyouMasterRese reads the data in again after the write. If it returns
                ' False, only a message is shown and UpdateOk still reports success.
                If ReseB.ReadTyouMasterRese() = False Then
                    MsgBox("調剤行為ファイルが読み込めませんでした。")
                End If

            Case 8
                'symptom用

                If symptomOP0.Checked = True Then
                    symflug = 1
                ElseIf symptomOP1.Checked = True Then
                    symflug = 2
                ElseIf symptomOP2.Checked = True Then
                    symflug = 3
                End If

                ' Symptom-type updates change the flag, text and sort order, with parameters added
                ' in the order of the SET list.
                youupCMD.CommandText = "UPDATE symptoms SET SY_flug=?,SY_naiyou=?,SY_sort=? WHERE SY_ID=" & Me.Iindex
                youupCMD.Parameters.AddWithValue("@SY_flug", symflug)
                youupCMD.Parameters.AddWithValue("@SY_naiyou", Trim(youhouT.Text))
                youupCMD.Parameters.AddWithValue("@SY_sort", CShort(sortT.Text))

                Dim count As Integer = youupCMD.ExecuteNonQuery()


            Case 9
                'action用

                If symptomOP0.Checked = True Then
                    symflug = 1
                ElseIf symptomOP1.Checked = True Then
                    symflug = 2
                ElseIf symptomOP2.Checked = True Then
                    symflug = 3
                End If

                youupCMD.CommandText = "UPDATE actions SET AC_flug=?,AC_naiyou=?,AC_sort=? WHERE AC_ID=" & Me.Iindex
                youupCMD.Parameters.AddWithValue("@AC_flug", symflug)
                youupCMD.Parameters.AddWithValue("@AC_naiyou", Trim(youhouT.Text))
                youupCMD.Parameters.AddWithValue("@AC_sort", CShort(sortT.Text))

                Dim count As Integer = youupCMD.ExecuteNonQuery()


            Case 10
                'prefix用

                If symptomOP0.Checked = True Then
                    symflug = 1
                ElseIf symptomOP1.Checked = True Then
                    symflug = 2
                ElseIf symptomOP2.Checked = True Then
                    symflug = 3
                End If

                youupCMD.CommandText = "UPDATE prefixs SET PR_flug=?,PR_naiyou=?,PR_sort=? WHERE PR_ID=" & Me.Iindex
                youupCMD.Parameters.AddWithValue("@PR_flug", symflug)
                youupCMD.Parameters.AddWithValue("@PR_naiyou", Trim(youhouT.Text))
                youupCMD.Parameters.AddWithValue("@PR_sort", CShort(sortT.Text))

                Dim count As Integer = youupCMD.ExecuteNonQuery()


            Case 11
                'suffix用

                If symptomOP0.Checked = True Then
                    symflug = 1
                ElseIf symptomOP1.Checked = True Then
                    symflug = 2
                ElseIf symptomOP2.Checked = True Then
                    symflug = 3
                End If

                youupCMD.CommandText = "UPDATE suffixs SET SU_flug=?,SU_naiyou=?,SU_sort=? WHERE SU_ID=" & Me.Iindex
                youupCMD.Parameters.AddWithValue("@SU_flug", symflug)
                youupCMD.Parameters.AddWithValue("@SU_naiyou", Trim(youhouT.Text))
                youupCMD.Parameters.AddWithValue("@SU_sort", CShort(sortT.Text))

                Dim count As Integer = youupCMD.ExecuteNonQuery()


        End Select

        If youupCMD IsNot Nothing Then
            youupCMD.Dispose()
        End If

        UpdateOk = True

        Exit Function

ErrorHandler:

        UpdateOk = False

        ' Runtime errors 58 and 75 resume at the next statement with no message. Execution can
        ' then still reach the line that sets the result to True.
        If Err.Number = 58 Or Err.Number = 75 Then
            Resume Next
        End If

        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
            Case MsgBoxResult.Ok
                Exit Function
            Case MsgBoxResult.Abort
                Exit Function
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Function

    '-----------------------------------------------------------
    '　機能      :用法処理　２００１　８　９　追加を一つに追加１１　７　１１
    '　返り値    :T/F
    '　機能説明  :
    '　備考      :コードが入っているかどうか、表示順が数字かどうかの判定
    '-----------------------------------------------------------
    Private Function YOUHOU_KISEI() As Boolean

        ' Returns True only when every check passes. Each failing check shows a message, puts
        ' focus on the field concerned and returns the default False.
        If Len(Me.youhouT.Text) = 0 Then
            MsgBox("内容欄が空白になっております。")
            youhouT.Focus()
            Exit Function
        End If

        ' Both the ASCII comma and the full-width comma are refused in the text and in the English
        ' field.
        If InStr(Me.youhouT.Text, ",") > 0 Or InStr(Me.youhouT.Text, "，") > 0 Then
            MsgBox("カンマは使用しないでください。")
            youhouT.Focus()
            Exit Function
        End If

        If InStr(Me.englishT.Text, ",") > 0 Or InStr(Me.englishT.Text, "，") > 0 Then
            MsgBox("カンマは使用しないでください。")
            englishT.Focus()
            Exit Function
        End If

        ' IsNumeric is False for an empty string, so a blank sort order is refused as well.
        If IsNumeric(Me.sortT.Text) = False Then
            MsgBox("表示順欄は数字以外入力できません。")
            sortT.Focus()
            Exit Function
        End If

        ' The code is checked only for subject 0 and only when it is not blank; a blank code is
        ' allowed and stored empty. Values above 48 are refused: '49' shows the message, while
        ' '48' passes, and '0' passes and is saved as an empty code.
        If Len(Me.codeT.Text) > 0 And Isubject = 0 Then
            If IsNumeric(Me.codeT.Text) = False Then
                MsgBox("用法コード欄は数字、または空白以外入力できません。")
                codeT.Focus()
                Exit Function
            End If

            If Val(codeT.Text) > 48 And Isubject = 0 Then
                MsgBox("用法コードは" & 48 & "番までとなっております。" & vbCrLf & "一致する用法がない場合は、空白のまま進めてください。")
                codeT.Focus()
                Exit Function
            End If

        End If

        Return True

    End Function

    '-----------------------------------------------------------
    '　機能      :
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub sentenceF_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        ' When IformShow is 42, GuideIndicateGu is called with 'InMaInUs' and 1 on every
        ' activation of the form.
        If IformShow = 42 Then 'ないりくガイド用
            Call GuideIndicateGu("InMaInUs", 1)
        End If

    End Sub

    '-----------------------------------------------------------
    '　機能      :
    '　返り値    :なし
    '　機能説明  :
    '　備考      :
    '-----------------------------------------------------------
    Private Sub sentenceF_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        ' Starts in the neutral state: action buttons off and subject buttons on, so a subject
        ' must be chosen before anything can be edited. With TaTo True, the buttons for subjects 6
        ' to 11 are hidden, though EnebledC_2(20) still enables them.
        Imode = 0 '修正モード
        Iindex = 0

        Me.Text = "用法の編集"

        If TaTo = True Then
            sidouC.Visible = False
            kasanC.Visible = False

            symptomC.Visible = False
            actionC.Visible = False
            prefixC.Visible = False
            suffixC.Visible = False

        End If

        EnebledC_1(3)
        EnebledC_2(20)

        ClearText()

    End Sub

    ''' <summary>
    ''' The English field calls SelCtlTe on entry, like the other text boxes.
    ''' </summary>
    Private Sub englishT_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles englishT.Enter
        Call SelCtlTe(englishT)
    End Sub

End Class
