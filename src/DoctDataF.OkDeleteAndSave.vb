' Saves and deletes doctor, hospital and department records for this form and shows the current
' selection. Values flow from the shared DBin_outB buffer and the form-level keys (SdoctCD_ID,
' ShospCD_tel, IdepaCD_ID) into the text boxes and combos, and the change functions compare the
' boxes back against that buffer as bit flags. okB_Click routes by Imode to AddUpdateOk or
' DeleteOk, which write each change first to the main database and then, when Bmirror is set, to
' Prepare12.mdb in the mirror folder. After a successful write the combos here and on the main
' form are rebuilt, and the form is reset through cancelB_Click.
Imports System.Data.OleDb
Imports adox
Partial Public Class DoctDataF
    Inherits System.Windows.Forms.Form

    '登録中ダイアログ表示防止変数

    Private Sub IN_dhdHyouzi(ByRef yr_idhCON As OleDbConnection)

        ' Each of the three sections fills the detail boxes and the visible combo only when the
        ' buffer holds a name; with no name, both combos of the pair are blanked.
        If Len(DBin_outB.SdoctS_name) > 0 Then
            Call IN_DoctHyouzi()
            doctorCO0.Text = DBin_outB.SdoctS_name

        Else

            doctorCO0.Text = "" : doctorCO1.Text = ""

        End If

        If Len(DBin_outB.ShospS_name) > 0 Then
            Call IN_HospHyouzi()
            hospitalCO0.Text = DBin_outB.ShospS_name
        Else
            hospitalCO0.Text = "" : hospitalCO1.Text = ""
        End If

        If Len(DBin_outB.SdepaS_name) > 0 Then
            Call IN_DepaHyouzi()
            departmentCO0.Text = DBin_outB.SdepaS_name
            departmentCO0.BringToFront()
        Else
            departmentCO0.Text = "" : departmentCO1.Text = ""
        End If

        ' The doctor and hospital combos are raised only when both names are present; the
        ' department combo is raised on its own above.
        If Len(DBin_outB.SdoctS_name) > 0 And Len(DBin_outB.ShospS_name) > 0 Then
            doctorCO0.BringToFront() : hospitalCO0.BringToFront()

        End If

        ' DHD状態取得
        Dim idh_CMD As New OleDbCommand

        ' The connection must already be open; this method only reads through it and leaves it
        ' open for the caller.
        idh_CMD.Connection = yr_idhCON
        idh_CMD.CommandText = "SELECT DHD_flugs FROM DHDs WHERE DO_kID=? AND HO_kID=? AND DE_kID=?"
        ' OleDb binds "?" placeholders by position, so these three AddWithValue calls must stay in
        ' the same order as the WHERE clause; the parameter names are not used for matching. If()
        ' turns a Nothing key into an empty string.
        idh_CMD.Parameters.AddWithValue("@DO_kID", If(SdoctCD_ID, ""))
        idh_CMD.Parameters.AddWithValue("@HO_kID", If(ShospCD_tel, ""))
        idh_CMD.Parameters.AddWithValue("@DE_kID", IdepaCD_ID)
        Dim idh_DR As OleDbDataReader = idh_CMD.ExecuteReader

        ' With no matching row the checkbox keeps whatever state it already had; if several rows
        ' match, the last one read decides.
        If idh_DR.HasRows Then

            While idh_DR.Read

                ' Only a flag value of exactly 1 checks the box; any other value unchecks it.
                If CInt(idh_DR.Item("DHD_flugs")) = 1 Then

                    dhd_hyouziCH.CheckState = CheckState.Checked


                Else
                    dhd_hyouziCH.CheckState = CheckState.Unchecked

                End If

            End While
        End If

        ' The reader is closed before the command is disposed; the connection stays open.
        If idh_DR.IsClosed = False Then idh_DR.Close()
        If idh_CMD Is Nothing = False Then idh_CMD.Dispose()

    End Sub

    Private Sub IN_HospHyouzi()

        ' The hospital's telephone key comes from the form-level ShospCD_tel, not from DBin_outB
        ' like the other fields.
        hosp_telIDT.Text = ShospCD_tel
        hosp_nameT.Text = DBin_outB.ShospS_name
        hosp_furiganaT.Text = DBin_outB.ShospS_furigana
        hosp_addT.Text = DBin_outB.ShospS_address
        hosp_kenCO.Text = DBin_outB.ShospS_ken
        hosp_tenCO.Text = DBin_outB.ShospS_ten
        hosp_codeT.Text = DBin_outB.ShospS_code

    End Sub

    Private Sub IN_DepaHyouzi()

        depa_nameT.Text = DBin_outB.SdepaS_name
        depa_furiganaT.Text = DBin_outB.SdepaS_furigana
        ' The department number box is filled from the form-level IdepaCD_ID.
        depa_noT.Text = IdepaCD_ID

    End Sub

    Private Function IN_DepaChange() As Integer

        ' Returns a bit mask of what the user edited: 1 for the number, 2 for the name, 4 for the
        ' reading. For example, a changed name and reading with the same number gives 2 + 4 = 6,
        ' which AddUpDepa treats as a new department in Imode 1.
        IN_DepaChange = 0
        If Val(depa_noT.Text) <> IdepaCD_ID Then IN_DepaChange += 1
        If Trim(depa_nameT.Text) <> DBin_outB.SdepaS_name Then IN_DepaChange += 2
        If Trim(depa_furiganaT.Text) <> DBin_outB.SdepaS_furigana Then IN_DepaChange += 4

    End Function

    Private Function IN_HospChange() As Integer

        ' Same mask scheme as IN_DepaChange: 1 for the telephone key, 2 for the name, and 4 if any
        ' of reading, address, the two combo values (cut by LeftStrS at "-") or the code differs.
        IN_HospChange = 0

        If Trim(hosp_telIDT.Text) <> ShospCD_tel Then IN_HospChange += 1
        If Trim(hosp_nameT.Text) <> DBin_outB.ShospS_name Then IN_HospChange += 2
        If Trim(hosp_furiganaT.Text) <> DBin_outB.ShospS_furigana Or Trim(hosp_addT.Text) <> DBin_outB.ShospS_address Or LeftStrS(hosp_kenCO.Text, "-") <> DBin_outB.ShospS_ken Or LeftStrS(hosp_tenCO.Text, "-") <> DBin_outB.ShospS_ten Or Trim(hosp_codeT.Text) <> DBin_outB.ShospS_code Then IN_HospChange += 4

    End Function

    Private Function IN_DoctChange() As Integer

        ' Mask: 1 for the doctor ID, 2 for the name, 4 if the reading or the display checkbox
        ' differs from the buffered values.
        IN_DoctChange = 0

        If Trim(doct_idT.Text) <> SdoctCD_ID Then IN_DoctChange += 1
        If Trim(doct_nameT.Text) <> DBin_outB.SdoctS_name Then IN_DoctChange += 2
        If Trim(doct_furiganaT.Text) <> DBin_outB.SdoctS_furigana Or doct_hyouziCH.CheckState <> DBin_outB.IdoctS_hyouzi Then IN_DoctChange += 4

    End Function

    Private Sub okB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okB.Click

        ' The error handler covers every statement below, including the failure exits and the
        ' main-form hand-off.
        On Error GoTo err_

        Cursor.Current = Cursors.WaitCursor

        Dim yr_uCON As OleDbConnection
        Dim st_uCON As OleDbConnection

        ' Imode 0 and 1 add or update, 2 deletes; any other value does no database work but still
        ' runs the refresh and reset steps below.
        Select Case Imode
            Case 0, 1

                yr_uCON = OpenNewTyouzaiCON()

                ' On failure the form is refocused and left as it is so the user can correct
                ' input; the connection is still closed before leaving.
                If AddUpdateOk(yr_uCON) = False Then

                    Cursor.Current = Cursors.Default

                    Call Focus_Main_DA()
                    CloseNewTyouzaiCON(yr_uCON)
                    Exit Sub

                End If

                CloseNewTyouzaiCON(yr_uCON)

            Case 2

                yr_uCON = OpenNewTyouzaiCON()
                st_uCON = OpenNewStockCON()

                ' A failed or declined delete resets the form through cancelB_Click rather than
                ' keeping the entries.
                If DeleteOk(yr_uCON, st_uCON) = False Then

                    Cursor.Current = Cursors.Default

                    Call cancelB_Click(cancelB, New System.EventArgs())
                    CloseNewTyouzaiCON(yr_uCON)
                    CloseNewStockCON(st_uCON)
                    Exit Sub

                End If

                CloseNewTyouzaiCON(yr_uCON)
                CloseNewStockCON(st_uCON)

        End Select

        ' Reached only after a successful write, or when Imode matched no case.
        I_di_continue = 0

        Cursor.Current = Cursors.Default

        'レセ検索医師名コンボボックスに追加
        Call SetDoctComboDaHy(doctorCO0, True, True, Bitti_combo, False, 1, "", "")
        ' The combos are rebuilt after the write so they list the added, changed or removed
        ' records.
        Call SetHospComboDaHy(hospitalCO0, True, Bitti_combo, 1, "")

        Call SetKamokuComboDaHy(departmentCO0, True)

        ' メインの患者登録用医師コンボボックスに追加
        Call SetDoctComboDaHy(mainF.cons_doctCO0, False, False, Bitti_combo, IniB.Bdoct_sort, 1, "", "")

        ' In IformProp 20 the new doctor name is put into the main form's combo before this form
        ' is reset; DoEvents lets pending window messages be handled before continuing.
        If IformProp = 20 Then

            If Len(Trim(doct_nameT.Text)) > 0 Then
                mainF.cons_doctCO0.Text = Trim(doct_nameT.Text)
                Application.DoEvents()

            End If

        End If

        ' cancelB_Click clears the entry state; the three selection combos are then re-enabled and
        ' raised so the user can pick again.
        Call cancelB_Click(cancelB, New System.EventArgs())

        Call ENABLED_Control_D(3)
        doctorCO0.BringToFront() : doctorCO0.Enabled = True
        hospitalCO0.BringToFront() : hospitalCO0.Enabled = True
        departmentCO0.BringToFront() : departmentCO0.Enabled = True

        ' In IformProp 20 the form hides itself and passes three freshly opened connections to
        ' mainF.ClickMainDoctCO: the tyouzai one, the drug one (held in st_uCON) and the stock
        ' one. All three are closed right after the call.
        If IformProp = 20 Then

            Call FormEnabledGuide("DoctDataF", True)
            IformProp = 0 : Me.Visible = False

            yr_uCON = OpenNewTyouzaiCON()
            st_uCON = OpenNewDrugCON()
            Dim dr_yCON As OleDbConnection = OpenNewStockCON()

            Call mainF.ClickMainDoctCO(yr_uCON, st_uCON, dr_yCON, mainF.cons_doctCO0)

            CloseNewTyouzaiCON(yr_uCON) : CloseNewDrugCON(st_uCON) : CloseNewStockCON(dr_yCON)

        Else

            Call Focus_Main_DA()

            Call GuideIndicateGu("DaMaDoHo", 1)
            ' IformProp is cleared on both branches, so the form returns to its normal mode after
            ' each successful OK.
            IformProp = 0

        End If

        Exit Sub

err_:

        ' Error 13 shows a date message and ends the handler without resuming. Retry repeats the
        ' failing statement and Ignore continues after it. Abort resets the cursor and closes the
        ' connections.
        If Err.Number = 13 Then

            MsgBox("年月日が認識できません。")
            CloseNewTyouzaiCON(yr_uCON)
            CloseNewStockCON(st_uCON)
        Else
            Dim SgyoSEL As Short

            SgyoSEL = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
            Select Case SgyoSEL
                Case MsgBoxResult.Abort
                    Cursor.Current = Cursors.Default
                    CloseNewTyouzaiCON(yr_uCON)
                    CloseNewStockCON(st_uCON)
                Case MsgBoxResult.Retry
                    Resume
                Case MsgBoxResult.Ignore
                    Resume Next
            End Select
        End If

    End Sub

    Private Function DeleteOk(ByRef yr_dcCON As OleDbConnection, ByRef st_dcCON As OleDbConnection) As Boolean

        ' Starts as False so every early Exit Function reports failure to okB_Click.
        DeleteOk = False

        ' Isubject selects the record kind: 1 doctor, 2 hospital, 3 department. A delete needs a
        ' selected key first.
        Select Case Isubject
            Case 1
                If SdoctCD_ID = "" Then
                    MsgBox("削除する医師名を、リストから選択して下さい。")
                    Exit Function
                End If

            Case 2
                If ShospCD_tel = "" Then
                    MsgBox("削除する病院名を、リストから選択して下さい。")
                    Exit Function
                End If

            Case 3
                ' Compared with Nothing, a numeric key matches its default of zero, so zero counts
                ' as no department selected.
                If IdepaCD_ID = Nothing Then
                    MsgBox("削除する科名を、リストから選択して下さい。")
                    Exit Function
                End If

        End Select


        ' The confirmation is asked only when Bmsgbox is set; otherwise the delete runs straight
        ' away.
        If Bmsgbox = True Then

            If MsgBox("データを削除します。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then

                Exit Function

            End If
        End If

        Select Case Isubject
            Case 1

                ' The main database is changed first. If the mirror step below then fails, the
                ' function returns False although the main delete has already been made.
                If DeleteDoctInOut(yr_dcCON, st_dcCON, SdoctCD_ID, doct_nameT.Text) = False Then Exit Function

                If Bmirror Then

                    ' The mirror is written only when Bmirror is on and the file exists. A missing
                    ' file shows a warning while Bmirror_msg is 0; answering Yes sets it to 1,
                    ' which suppresses the warning from then on. The same pattern repeats for
                    ' every write in this file.
                    If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") Then

                        Dim DBmirror_CONl As New OleDbConnection()
                        DBmirror_CONl.ConnectionString = mainB.ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                        DBmirror_CONl.Open()

                        Dim DBmirror_CON As New OleDbConnection()

                        ' On a mirror failure only the opened mirror connection is closed before
                        ' returning.
                        If DeleteDoctInOut(DBmirror_CONl, DBmirror_CON, SdoctCD_ID, doct_nameT.Text) = False Then DBmirror_CONl.Close() : Exit Function

                        If DBmirror_CON Is Nothing = False Then DBmirror_CON.Close()
                        If DBmirror_CONl Is Nothing = False Then DBmirror_CONl.Close()

                    Else

                        If mainB.Bmirror_msg = 0 Then

                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。" & "ミラーデータベースは更新できませんでした。" & ControlChars.CrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

                                mainB.Bmirror_msg = 1

                            End If

                        End If

                    End If

                End If

                '↓非表示医師も含めてレセ選択用医師コンボボックスに追加
                Call SetDoctComboDaHy(doctorCO0, True, True, Bitti_combo, False, 1, "", "")

                ' The main form's combo is rebuilt only when FormLoad reports mainF as loaded.
                If FormLoad("mainF") Then

                    Call SetDoctComboDaHy(mainF.cons_doctCO0, False, False, Bitti_combo, IniB.Bdoct_sort, 1, "", "")

                End If

                ' The selected key is cleared so a second OK cannot delete the same record again.
                SdoctCD_ID = ""


            Case 2

                If DeleteHospInOut(yr_dcCON, st_dcCON, ShospCD_tel, hosp_nameT.Text) = False Then Exit Function

                If Bmirror Then

                    If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") Then

                        Dim DBmirror_CONl As New OleDbConnection()
                        DBmirror_CONl.ConnectionString = mainB.ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                        DBmirror_CONl.Open()

                        Dim DBmirror_CON As New OleDbConnection()

                        If DeleteHospInOut(DBmirror_CONl, DBmirror_CON, ShospCD_tel, hosp_nameT.Text) = False Then DBmirror_CONl.Close() : Exit Function

                        If DBmirror_CON Is Nothing = False Then DBmirror_CON.Close()
                        If DBmirror_CONl Is Nothing = False Then DBmirror_CONl.Close()

                    Else

                        If mainB.Bmirror_msg = 0 Then

                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。" & "ミラーデータベースは更新できませんでした。" & ControlChars.CrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

                                mainB.Bmirror_msg = 1

                            End If

                        End If

                    End If

                End If

                ' Deleting a hospital rebuilds the doctor combo as well as the hospital combo.
                Call SetHospComboDaHy(hospitalCO0, True, Bitti_combo, 1, "")
                Call SetDoctComboDaHy(doctorCO0, True, True, Bitti_combo, False, 1, "", "")

                If FormLoad("mainF") Then

                    Call SetDoctComboDaHy(mainF.cons_doctCO0, False, False, Bitti_combo, IniB.Bdoct_sort, 1, "", "")

                End If

                ShospCD_tel = ""

            Case 3

                ' Department deletion takes only the tyouzai connection.
                If DeleteDepaInOut(yr_dcCON, IdepaCD_ID) = False Then Exit Function

                If Bmirror Then

                    If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") Then

                        Dim DBmirror_CON As New OleDbConnection()
                        DBmirror_CON.ConnectionString = mainB.ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                        DBmirror_CON.Open()

                        If DeleteDepaInOut(DBmirror_CON, IdepaCD_ID) = False Then DBmirror_CON.Close() : Exit Function

                        If DBmirror_CON Is Nothing = False Then DBmirror_CON.Close()

                    Else

                        If mainB.Bmirror_msg = 0 Then

                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。" & "ミラーデータベースは更新できませんでした。" & ControlChars.CrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

                                mainB.Bmirror_msg = 1

                            End If

                        End If

                    End If

                End If

                Call SetKamokuComboDaHy(departmentCO0, True)

                ' Resets the department key to its default, which the checks above read as no
                ' selection.
                IdepaCD_ID = Nothing

        End Select

        DeleteOk = True


    End Function

    Private Function AddUpdateOk(ByRef yr_auoCON As OleDbConnection) As Boolean

        ' Any early exit, whether a declined confirmation or a failed write, leaves the result
        ' False.
        AddUpdateOk = False

        ' Only update mode (Imode 0) asks for confirmation; add mode saves without asking.
        If Imode = 0 And Bmsgbox = True Then

            If MsgBox("データを更新します。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then

                Exit Function

            End If

        End If

        'レセ電データベースに書き込み・更新 
        If Len(doct_idT.Text) > 0 And Len(doct_nameT.Text) > 1 Then

            If AddUpDoct(yr_auoCON) = False Then
                Exit Function
            End If

        End If

        If Len(hosp_telIDT.Text) > 0 And Len(hosp_nameT.Text) > 1 Then

            If AddUpHosp(yr_auoCON) = False Then
                Exit Function
            End If

        End If

        ' A department needs a number Val reads as positive and a non-empty name; Val takes
        ' leading digits, so "12a" gives 12.
        If Val(depa_noT.Text) > 0 And Len(depa_nameT.Text) > 0 Then

            If AddUpDepa(yr_auoCON) = False Then
                Exit Function
            End If

        End If

        ' A doctor-hospital-department link is made only when both the doctor ID and hospital
        ' telephone boxes are filled; a missing department needs the user's consent.
        If Len(doct_idT.Text) > 0 And Len(hosp_telIDT.Text) > 0 Then

            If Val(depa_noT.Text) = 0 And Len(depa_nameT.Text) = 0 Then

                If MsgBox("科名が選択されていません。このまま科名なしで登録しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then

                    Exit Function

                End If

            End If

            'DHD登録

            Dim DHD_DR As OleDbDataReader = Nothing

            ' Each lookup leaves its result in DBin_outB, so the key is copied out right after
            ' each call and before the next call overwrites the buffer.
            AcquDHDsDataInOut(yr_auoCON, DHD_DR, 0, True, Trim(doct_idT.Text), "", "", 1, 0, 1)
            SdoctCD_ID = DBin_outB.SdoctS_ID

            AcquDHDsDataInOut(yr_auoCON, DHD_DR, 0, True, "", Trim(hosp_telIDT.Text), "", 2, 0, 1)
            ShospCD_tel = DBin_outB.ShospS_tel

            AcquDHDsDataInOut(yr_auoCON, DHD_DR, 0, True, "", "", Trim(depa_nameT.Text), 3, 0, 0)
            IdepaCD_ID = DBin_outB.IdepaS_ID

            ' The fourth call looks up the link using the three keys just obtained; a return of 0
            ' leads to inserting the link in the main database and then the mirror.
            If AcquDHDsDataInOut(yr_auoCON, DHD_DR, 0, True, SdoctCD_ID, ShospCD_tel, Format(IdepaCD_ID, ""), 0, 1, 1) = 0 Then

                If AddDHDsInOut(yr_auoCON, SdoctCD_ID, ShospCD_tel, Format(IdepaCD_ID, "")) = False Then Exit Function

                If Bmirror Then

                    If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") Then

                        Dim DBmirror_CON As New OleDbConnection()

                        DBmirror_CON.ConnectionString = mainB.ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                        DBmirror_CON.Open()

                        If AddDHDsInOut(DBmirror_CON, SdoctCD_ID, ShospCD_tel, Format(IdepaCD_ID, "")) = False Then DBmirror_CON.Close() : Exit Function

                        If DBmirror_CON Is Nothing = False Then DBmirror_CON.Close()

                    Else

                        If mainB.Bmirror_msg = 0 Then

                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。" & "ミラーデータベースは更新できませんでした。" & ControlChars.CrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

                                mainB.Bmirror_msg = 1

                            End If

                        End If

                    End If

                End If

            End If

            ' DHD_DR starts as Nothing and is closed only if the lookups left it set and still
            ' open.
            If DHD_DR Is Nothing = False Then

                If DHD_DR.IsClosed = False Then DHD_DR.Close()

            End If


        End If

        ' Reset here and again in okB_Click after a successful save.
        I_di_continue = 0

        '追加or更新終了
        AddUpdateOk = True

    End Function

    Private Function AddUpDepa(ByRef yr_audCON As OleDbConnection) As Boolean

        AddUpDepa = False

        ' 0 means nothing to write, 1 add a new department, 2 update the selected one.
        Dim dp_no As Integer = 0 '1-追加 2-更新

        ' In Imode 1 a mask above 5 (6 or 7, i.e. both name and reading edited) forces an add. For
        ' example, with number 5 unchanged and only the name edited, the mask is 2, so the ElseIf
        ' path decides instead.
        If Imode = 1 And Val(depa_noT.Text) > 0 And IN_DepaChange() > 5 Then

            dp_no = 1

        ElseIf Val(depa_noT.Text) > 0 And IN_DepaChange() > 0 Then

            ' With no department selected (key at its default), any edit becomes an add.
            If IdepaCD_ID = Nothing Then
                dp_no = 1
            Else

                Dim AUd_CMD As New OleDbCommand, AUd_DR As OleDbDataReader

                AUd_CMD.Connection = yr_audCON

                ' Checks whether the typed number already exists. When it does not, and no
                ' department has the same trimmed name, the user chooses add or update; otherwise
                ' it is an update of the selected key.
                AUd_CMD.CommandText = SqlB.DepaSQL("DE_ID", Format(Val(depa_noT.Text), ""), 1)
                AUd_DR = AUd_CMD.ExecuteReader

                If AUd_DR.HasRows = False And UsefulDB.SameData(yr_audCON, "departments", "DE_name", Trim(depa_nameT.Text)) = False Then

                    If MsgBox("新規の科名として追加しますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                        dp_no = 1

                    Else

                        dp_no = 2

                    End If

                Else

                    dp_no = 2

                End If

                ' The reader and command are released before any write so the connection is free
                ' for the add or update.
                If AUd_DR.IsClosed = False Then AUd_DR.Close()

                If AUd_CMD Is Nothing = False Then AUd_CMD.Dispose()

            End If

        End If

        If dp_no = 1 Then

            'テーブル[departments]に追加

            If AddDepaInOut(yr_audCON, Val(depa_noT.Text), Trim(depa_nameT.Text), Trim(depa_furiganaT.Text)) = False Then Exit Function

            If Bmirror Then

                If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") Then

                    Dim DBmirror_CON As New OleDbConnection()

                    DBmirror_CON.ConnectionString = mainB.ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                    DBmirror_CON.Open()

                    If AddDepaInOut(DBmirror_CON, Val(depa_noT.Text), Trim(depa_nameT.Text), Trim(depa_furiganaT.Text)) = False Then DBmirror_CON.Close() : Exit Function

                    If DBmirror_CON Is Nothing = False Then DBmirror_CON.Close()

                Else

                    If mainB.Bmirror_msg = 0 Then

                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。" & "ミラーデータベースは更新できませんでした。" & ControlChars.CrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

                            mainB.Bmirror_msg = 1

                        End If

                    End If

                End If


            End If


        ElseIf dp_no = 2 Then

            'テーブル[departments]を更新

            If UpdateDepaInOut(yr_audCON, Val(depa_noT.Text), Trim(depa_nameT.Text), Trim(depa_furiganaT.Text), IdepaCD_ID) = False Then Exit Function

            If Bmirror Then

                If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") Then

                    Dim DBmirror_CON As New OleDbConnection()

                    DBmirror_CON.ConnectionString = mainB.ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                    DBmirror_CON.Open()

                    If UpdateDepaInOut(DBmirror_CON, Val(depa_noT.Text), Trim(depa_nameT.Text), Trim(depa_furiganaT.Text), IdepaCD_ID) = False Then DBmirror_CON.Close() : Exit Function

                    If DBmirror_CON Is Nothing = False Then DBmirror_CON.Close()

                Else

                    If mainB.Bmirror_msg = 0 Then

                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。" & "ミラーデータベースは更新できませんでした。" & ControlChars.CrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

                            mainB.Bmirror_msg = 1

                        End If

                    End If

                End If

            End If

        End If

        ' The combo is rebuilt and IN_DepaColor called only when something was written; with dp_no
        ' 0 the function still returns True without touching the database.
        If dp_no > 0 Then

            Call SetDepaComboDaHy(departmentCO0, Bitti_combo, 1, "")

            Call IN_DepaColor()

        End If

        '追加or更新終了
        AddUpDepa = True

    End Function

End Class
