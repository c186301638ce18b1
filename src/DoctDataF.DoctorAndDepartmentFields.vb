Partial Public Class DoctDataF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' hosp_codeT is where the address step sends focus. Tab in hosp_addT moves here, and so does
    ''' Enter when the address text is not taken as a postcode. Its highlight on entry comes from
    ''' hosp_T_Enter.
    ''' </summary>
    Public WithEvents hosp_codeT As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label

    '科目
    '読み仮名
    'BDoct_nameT = 医師データを決定するための2文字が入った時
#Region "コンボ単品クリック｜ﾏｰｶｰ"
    ''' <summary>
    ''' Enter turns the typed text into a doctor search whose results fill doctorCO1, and Tab moves
    ''' on to the first enabled name box. The text is read from whichever doctor combo raised the
    ''' event, but the results always go to doctorCO1 and the notice or chosen name to doctorCO0.
    ''' Unlike the hospital search, there is no numeric branch, so only modes 4 and 5 are used.
    ''' </summary>
    Private Sub doctorCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles doctorCO0.KeyPress, doctorCO1.KeyPress
        Dim Kasc As Integer, Sejyou As String, TextCO As ComboBox
        Kasc = Asc(e.KeyChar)

        TextCO = DirectCast(sender, ComboBox)

        If Kasc = 13 Then
            ' Nothing leaves Kasc at 0, so the two lines at the end swallow this Enter.
            Kasc = Nothing
            Sejyou = ChrCndA(Trim(TextCO.Text))
            ' Mode 4 is used, after ChrCndK, only when KanaChoice keeps the length of the
            ' converted text. Otherwise mode 5 receives the ChrCndA result unchanged.
            If Len(KanaChoice(Sejyou)) = Len(Sejyou) Then

                Sejyou = ChrCndK(Sejyou)

                SetDoctComboDaHy(doctorCO1, False, True, Bitti_combo, False, 4, Sejyou, "")

            Else

                SetDoctComboDaHy(doctorCO1, False, True, Bitti_combo, False, 5, Sejyou, "")

            End If
            ' A count of 0 writes a notice into doctorCO0 and keeps focus there. A count of 1 is
            ' committed at once. More than 1 empties doctorCO0 and raises doctorCO1 so the user
            ' can pick.
            If doctorCO1.Items.Count = 0 Then
                doctorCO0.Text = "該当医師なし"
                doctorCO0.Focus()
            ElseIf doctorCO1.Items.Count = 1 Then
                doctorCO0.Text = doctorCO1.Items.Item(0)
                ' The handler is called directly, so it still passes the Bup_down check. If an
                ' arrow key has just cleared the flag, this call only re-arms it and the doctor is
                ' not loaded.
                doctorCO_SelectionChangeCommitted(doctorCO0, New System.EventArgs())
            ElseIf doctorCO1.Items.Count > 1 Then
                doctorCO0.Text = ""
                doctorCO1.BringToFront()
                doctorCO1.Focus()
            End If
        ElseIf Kasc = 9 Then
            Kasc = Nothing
            If doct_nameT.Enabled = True Then
                doct_nameT.Focus()

            ElseIf hosp_nameT.Enabled = True Then

                hosp_nameT.Focus()

            End If
        End If
        ' Keys other than Enter and Tab keep their code and reach the combo. Enter and Tab become
        ' Chr(0) and are marked handled.
        e.KeyChar = Chr(Kasc)
        If Kasc = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Enter moves on to depa_noT only during continuous input, while Tab moves there whenever
    ''' depa_noT is enabled.
    ''' </summary>
    Private Sub depa_furiganaT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles depa_furiganaT.KeyPress
        Dim Kasc As Integer
        Kasc = Asc(e.KeyChar)

        If Kasc = 13 Then
            Kasc = Nothing
            If I_di_continue <> 0 AndAlso depa_noT.Enabled = True Then

                depa_noT.Focus()

            End If
        ElseIf Kasc = 9 Then
            Kasc = Nothing
            If depa_noT.Enabled = True Then

                depa_noT.Focus()

            End If
        End If
        e.KeyChar = Chr(Kasc)
        If Kasc = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' During continuous input, Enter on a non-empty department name works in two steps. The first
    ''' appends the pending reading in Skatakana to depa_furiganaT, and the next runs the duplicate
    ''' check. Tab is swallowed here without moving focus.
    ''' </summary>
    Private Sub depa_nameT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles depa_nameT.KeyPress
        Dim Kasc As Integer
        Kasc = Asc(e.KeyChar)

        If Kasc = 13 Then
            Kasc = Nothing
            If I_di_continue <> 0 AndAlso depa_nameT.Text <> "" Then
                If Skatakana = "" Then

                    Dim exCON As OleDb.OleDbConnection
                    exCON = OpenNewTyouzaiCON()

                    ' The duplicate check on DE_name runs in every mode, whereas the hospital name
                    ' check runs only with Imode 1. The connection is closed on both branches
                    ' before focus moves.
                    If SameData(exCON, "departments", "DE_name", Trim(depa_nameT.Text)) = True Then
                        MsgBox("「departments」テーブルに同名の病院がありました。_の後ろに地区などの最初の文字を入れてください。")
                        If depa_nameT.Enabled = True Then depa_nameT.Focus()
                        CloseNewTyouzaiCON(exCON)
                    Else
                        CloseNewTyouzaiCON(exCON)
                        If depa_furiganaT.Enabled = True Then depa_furiganaT.Focus()
                    End If

                Else
                    ' Skatakana is filled by depa_nameT_TextChanged. Emptying it here makes the
                    ' next Enter go to the duplicate check.
                    depa_furiganaT.Text = depa_furiganaT.Text & Skatakana
                    Skatakana = ""
                End If
            End If
        ElseIf Kasc = 9 Then
            Kasc = Nothing
        End If
        e.KeyChar = Chr(Kasc)
        If Kasc = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Enter or Tab in the doctor reading box crosses into the hospital group at hosp_nameT. Enter
    ''' does so only during continuous input.
    ''' </summary>
    Private Sub doct_furiganaT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles doct_furiganaT.KeyPress
        Dim Kasc As Integer
        Kasc = Asc(e.KeyChar)

        If Kasc = 13 Then
            Kasc = Nothing
            If I_di_continue <> 0 AndAlso hosp_nameT.Enabled = True Then

                hosp_nameT.Focus()

            End If
        ElseIf Kasc = 9 Then
            Kasc = Nothing
            If hosp_nameT.Enabled = True Then

                hosp_nameT.Focus()

            End If
        End If
        e.KeyChar = Chr(Kasc)
        If Kasc = 0 Then e.Handled = True
    End Sub
#End Region
#Region "ｺﾝﾎﾞ操作"
    ''' <summary>
    ''' An arrow key clears Bup_down, so the next SelectionChangeCommitted only re-arms the flag.
    ''' The flag is shared by the doctor, hospital and department combos, so an arrow in one group
    ''' also skips the next commit in another.
    ''' </summary>
    Private Sub doctorCO0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles doctorCO0.KeyDown, doctorCO1.KeyDown
        'UPdown方向キーが押されたらフラグを変更
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            Bup_down = False
        End If
    End Sub
    Private Sub departmentCO0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles departmentCO0.KeyDown, departmentCO1.KeyDown
        'UPdown方向キーが押されたらフラグを変更
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            Bup_down = False
        End If
    End Sub
    ''' <summary>
    ''' The chosen doctor is loaded only while Bup_down is True. A False flag is set back to True
    ''' and nothing is loaded.
    ''' </summary>
    Private Sub doctorCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles doctorCO0.SelectionChangeCommitted, doctorCO1.SelectionChangeCommitted
        If Bup_down = True Then

            Dim exCON As OleDb.OleDbConnection
            ' One connection is opened per commit and handed to ClickDoctDoctCO. Its error trap
            ' returns normally, so the close below still runs.
            exCON = OpenNewTyouzaiCON()

            ClickDoctDoctCO(exCON, DirectCast(sender, ComboBox))

            CloseNewTyouzaiCON(exCON)

        Else
            Bup_down = True
        End If
    End Sub

    ''' <summary>
    ''' Outside continuous input, the whole doctor, hospital and department combination for the
    ''' chosen name is loaded through SetDHDComboDaHy mode 1 and shown by IN_dhdHyouzi. During
    ''' continuous input only the doctor fields are refreshed, and the hospital and department
    ''' fields keep their contents.
    ''' </summary>
    Private Sub ClickDoctDoctCO(ByRef yr_dcCON As OleDb.OleDbConnection, ByRef objCO As ComboBox)

        On Error GoTo ErrHand

        Cursor.Current = Cursors.WaitCursor

        ' Isubject 1 tells UpdateStart that the doctor is the current subject.
        Isubject = 1

        ' Fields are cleared and the other two candidate lists emptied only when no doctor list is
        ' showing and continuous input is off. All_resetDI(1) clears without leaving the current
        ' mode.
        If doctorCO1.Items.Count < 1 And I_di_continue < 1 Then
            All_resetDI(1)
            hospitalCO1.Items.Clear()
            departmentCO1.Items.Clear()
            hospitalCO0.BringToFront()
            departmentCO0.BringToFront()
        End If

        If I_di_continue < 1 Then

            ' With no item selected, SelectedIndex is -1 and the Item call raises an error that
            ' goes to ErrHand. The three codes below are copied from the S fields right after this
            ' call fills them.
            SetDHDComboDaHy(yr_dcCON, objCO, hospitalCO1, departmentCO1, True, 1, objCO.Items.Item(objCO.SelectedIndex))

            SdoctCD_ID = SdoctS_ID
            ShospCD_tel = ShospS_tel
            IdepaCD_ID = IdepaS_ID

            IN_dhdHyouzi(yr_dcCON)

        Else

            Dim DHDsDR As OleDb.OleDbDataReader = Nothing

            ' Only the doctor name is passed, in the fifth argument, with mode 1, and only the
            ' doctor ID is copied back.
            AcquDHDsDataInOut(yr_dcCON, DHDsDR, 0, True, objCO.Items.Item(objCO.SelectedIndex), "", "", 1, 0, 0)

            SdoctCD_ID = SdoctS_ID

            ' The reader is closed here because the caller closes the shared connection as soon as
            ' this method returns.
            If Not DHDsDR Is Nothing AndAlso DHDsDR.IsClosed = False Then DHDsDR.Close()

            IN_DoctHyouzi()

            doctorCO0.Text = SdoctS_name

        End If
        ' Candidate lists are raised only when they offer a real choice, meaning more than one
        ' entry.
        If hospitalCO1.Items.Count > 1 Then hospitalCO1.BringToFront()
        If departmentCO1.Items.Count > 1 Then departmentCO1.BringToFront()
        ' Emptying doctorCO1 makes the reset test at the top of the next call see a count of 0.
        doctorCO1.Items.Clear()

        ' With continuous input and Imode 0, UpdateStart picks the focus: doct_nameT when
        ' SdoctCD_ID is non-empty, otherwise doctorCO0. With Imode 1, focus moves on to the
        ' hospital name.
        If I_di_continue = 1 And Imode = 0 Then
            UpdateStart()
        ElseIf I_di_continue = 1 And Imode = 1 Then
            If hosp_nameT.Enabled = True Then hosp_nameT.Focus()
        End If

        Cursor.Current = Cursors.Default

        Exit Sub
ErrHand:
        ' Unlike the Load handler, this handler passes over no error number silently, so every
        ' trapped error prompts. Retry reruns the failing line, Ignore resumes after it, and Abort
        ' leaves with the default cursor.
        Dim ErrResponse = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        Select Case ErrResponse
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry : Resume
            Case MsgBoxResult.Ignore : Resume Next
        End Select
    End Sub
    ''' <summary>
    ''' The department combos use the same Bup_down gate as the doctor combos.
    ''' </summary>
    Private Sub departmentCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles departmentCO0.SelectionChangeCommitted, departmentCO1.SelectionChangeCommitted
        If Bup_down = True Then

            Dim exCON As OleDb.OleDbConnection
            exCON = OpenNewTyouzaiCON()

            ClickDoctDepaCO(exCON, DirectCast(sender, ComboBox))

            CloseNewTyouzaiCON(exCON)

        Else
            Bup_down = True
        End If
    End Sub
    ''' <summary>
    ''' Outside continuous input, the chosen department drives SetDHDComboDaHy mode 3, which fills
    ''' the doctor and hospital lists. During continuous input only the department fields are
    ''' refreshed.
    ''' </summary>
    Private Sub ClickDoctDepaCO(ByRef yr_cddcCON As OleDb.OleDbConnection, ByRef objCO As ComboBox)

        On Error GoTo ErrHand

        Cursor.Current = Cursors.WaitCursor

        ' Isubject 3 marks the department as the current subject for UpdateStart.
        Isubject = 3

        If departmentCO1.Items.Count < 1 And I_di_continue < 1 Then
            All_resetDI(1)
            doctorCO1.Items.Clear()
            hospitalCO1.Items.Clear()
            doctorCO0.BringToFront()
            hospitalCO0.BringToFront()
        End If

        If I_di_continue < 1 Then

            ' Here doctorCO1 is passed as the first combo, whereas the doctor handler passes the
            ' clicked combo.
            SetDHDComboDaHy(yr_cddcCON, doctorCO1, hospitalCO1, departmentCO1, True, 3, objCO.Items.Item(objCO.SelectedIndex))

            SdoctCD_ID = SdoctS_ID
            ShospCD_tel = ShospS_tel
            IdepaCD_ID = IdepaS_ID

            IN_dhdHyouzi(yr_cddcCON)

            ' These lists are raised only in this branch, because the continuous-input branch
            ' leaves them untouched.
            If doctorCO1.Items.Count > 1 Then doctorCO1.BringToFront()
            If hospitalCO1.Items.Count > 1 Then hospitalCO1.BringToFront()

        Else

            Dim DHDsDR As OleDb.OleDbDataReader = Nothing

            ' The department name goes in the seventh argument with mode 3, and only IdepaCD_ID is
            ' copied back.
            AcquDHDsDataInOut(yr_cddcCON, DHDsDR, 0, True, "", "", objCO.Items.Item(objCO.SelectedIndex), 3, 0, 0)

            IdepaCD_ID = IdepaS_ID

            If Not DHDsDR Is Nothing AndAlso DHDsDR.IsClosed = False Then DHDsDR.Close()

            IN_DepaHyouzi()

            departmentCO0.Text = SdepaS_name

            ' The base combo is raised so the loaded name shows instead of the candidate list.
            departmentCO0.BringToFront()

        End If
        ' No focus step follows, unlike the doctor and hospital handlers, so UpdateStart is never
        ' reached from a department choice.
        departmentCO1.Items.Clear()

        Cursor.Current = Cursors.Default

        Exit Sub
ErrHand:
        Dim ErrResponse = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        Select Case ErrResponse
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry : Resume
            Case MsgBoxResult.Ignore : Resume Next
        End Select
    End Sub
    Private Sub doctorCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles doctorCO0.Enter, doctorCO1.Enter
        SelCtlCo(DirectCast(sender, ComboBox))
    End Sub
    ''' <summary>
    ''' During continuous input, entering a department combo resets every group to its base colour.
    ''' With Imode 1 it also disables hospitalCO0, which hosp_T_Enter enables when the hospital name
    ''' box is entered.
    ''' </summary>
    Private Sub departmentCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles departmentCO0.Enter, departmentCO1.Enter
        If I_di_continue > 0 Then
            IN_DoctColor()
            IN_HospColor()
            IN_DepaColor()
            If Imode = 1 Then
                hospitalCO0.Enabled = False
            End If
        End If
    End Sub
#End Region
#Region "テキスト単品履歴"
    Private Sub doct_T_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles doct_nameT.Enter, doct_furiganaT.Enter
        Dim TextT As TextBox

        TextT = DirectCast(sender, TextBox)

        ' Highlighting happens only during continuous input: all groups go back to base colour,
        ' then this box gets the doctor focus colour.
        If I_di_continue > 0 Then
            'クールにする
            IN_DoctColor()
            IN_HospColor()
            IN_DepaColor()
            'ホットにする
            TextT.BackColor = Cdo_bg_color(1)

            If TextT.Name = "doct_nameT" Then
                ' doct_nameT_KeyPress raises Bdoct_nameT after the spacing message. It is used
                ' once, putting the caret after the first two characters instead of selecting the
                ' text, and then lowered.
                If Bdoct_nameT = True Then
                    Bdoct_nameT = False
                    doct_nameT.SelectionStart = 2
                Else
                    SelCtlTe(TextT)
                End If
                ' Clearing Skatakana means the two-step Enter appends a reading only after the
                ' name has changed since focus arrived.
                Skatakana = ""
                GuideIndicateGu("DaMaDoHoIn1", 1)
            Else
                SelCtlTe(TextT)
            End If
        End If
    End Sub
    Private Sub depa_T_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles depa_nameT.Enter, depa_noT.Enter, depa_furiganaT.Enter
        Dim TextT As TextBox

        TextT = DirectCast(sender, TextBox)

        If I_di_continue > 0 Then
            'クールにする
            IN_DoctColor()
            IN_HospColor()
            IN_DepaColor()
            'ホットにする
            TextT.BackColor = Cde_bg_color(1)

            ' In add mode, entering the department name disables hospitalCO0, just as
            ' departmentCO_Enter does.
            If TextT.Name = "depa_nameT" Then
                If Imode = 1 Then
                    hospitalCO0.Enabled = False
                End If
                GuideIndicateGu("DaMaDoHoIn5", 1)
            End If
            SelCtlTe(TextT)
        End If
    End Sub
    ''' <summary>
    ''' The reading is recomputed through StrKatakana from the box handle on every change. Emptying
    ''' the name also empties depa_furiganaT.
    ''' </summary>
    Private Sub depa_nameT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles depa_nameT.TextChanged
        If depa_nameT.Text <> "" Then
            Skatakana = StrKatakana(depa_nameT.Handle.ToInt32())
        Else
            Skatakana = ""
            depa_furiganaT.Text = ""
        End If
    End Sub
#End Region
#Region "押せるコントロールのEnabled"
    ''' <summary>
    ''' Iflug1 sets Imode, the title and the buttons. Values 0, 1 and 2 (update, add, delete) leave
    ''' only OK and Cancel enabled. Value 3 is the edit screen, with Add, Update, Delete, Cancel and
    ''' Close enabled and OK off. Other values change nothing. For example, 1 gives the title
    ''' "医師・医療機関データの追加".
    ''' </summary>
    Private Sub ENABLED_Control_D(ByVal Iflug1 As Integer)
        Dim Sdata As String

        Sdata = "医師・医療機関データ"

        Select Case Iflug1
            Case 0
                Imode = 0

                Me.Text = Sdata & "の更新"

                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                okB.Enabled = True
                cancelB.Enabled = True
                closeB.Enabled = False

            Case 1
                Imode = 1

                Me.Text = Sdata & "の追加"

                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                okB.Enabled = True
                cancelB.Enabled = True
                closeB.Enabled = False

            Case 2
                Imode = 2

                Me.Text = Sdata & "の削除"

                addB.Enabled = False
                updateB.Enabled = False
                deleteB.Enabled = False
                okB.Enabled = True
                cancelB.Enabled = True
                closeB.Enabled = False

            Case 3
                Imode = 3

                Me.Text = Sdata & "の編集画面"

                addB.Enabled = True
                updateB.Enabled = True
                deleteB.Enabled = True
                okB.Enabled = False
                cancelB.Enabled = True
                closeB.Enabled = True
        End Select

    End Sub
#End Region
#Region "上部ボタンと補助ボタン"
    ''' <summary>
    ''' Add mode sets Imode 1 and turns continuous input on. The doctor and hospital search combos
    ''' are disabled while the department combo stays enabled. The fields are cleared without
    ''' returning to edit mode.
    ''' </summary>
    Private Sub addB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addB.Click
        ENABLED_Control_D(1)
        I_di_continue = 1

        doctorCO0.Enabled = False
        hospitalCO0.Enabled = False

        All_resetDI(1)

        ' The proposed ID is the current time to the minute, as ten digits, so two adds within one
        ' minute get the same ID. The check below catches that case.
        doct_idT.Text = Format(Now(), "yyMMddHHmm")

        Dim Iキー As Integer
        ' The last of entries 1 to 47 whose text contains C_ken becomes the prefecture, and if
        ' none matches the text is left as it was. Load instead indexes the list by Val(C_ken).
        For Iキー = 1 To 47
            If InStr(Stodoufuken(Iキー), C_ken) > 0 Then
                hosp_kenCO.Text = Stodoufuken(Iキー)
            End If
        Next
        hosp_tenCO.Text = Sho_tensuu(0)

        Dim exCON As OleDb.OleDbConnection
        exCON = OpenNewTyouzaiCON()

        ' When the ID already exists, the message asks the user to wait, and cancelB_Click resets
        ' everything and returns to edit mode. Otherwise focus goes to the doctor name.
        If SameData(exCON, "doctors", "DO_doctID", Trim(doct_idT.Text)) = True Then
            MsgBox("前の登録処理がまだ終了しておりません。数秒待ってから登録してください。")
            CloseNewTyouzaiCON(exCON)
            cancelB_Click(cancelB, New System.EventArgs())
        Else
            CloseNewTyouzaiCON(exCON)
            doct_nameT.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Clears the stored data, code, display and colours for the doctor, hospital and department
    ''' groups, plus the combination code and both show check boxes. Iflug 1 stops there and keeps
    ''' the current mode. Any other value also returns to edit mode 3, enables all three search
    ''' combos, ends continuous input and focuses the main field.
    ''' </summary>
    Private Sub All_resetDI(ByVal Iflug As Integer)
        ' Each ClearxxxInOut call runs before its display routine so the boxes show the emptied
        ' values.
        ClearDoctInOut()
        SdoctCD_ID = ""
        IN_DoctHyouzi()
        IN_DoctColor()

        ClearHospInOut()
        ShospCD_tel = ""
        IN_HospHyouzi()
        IN_HospColor()

        ClearDepaInOut()
        ' Nothing sets the department and combination codes to 0, which UpdateStart reads as no
        ' department loaded.
        IdepaCD_ID = Nothing
        IN_DepaHyouzi()
        IN_DepaColor()

        LdhdCD_ID = Nothing
        doct_hyouziCH.CheckState = CheckState.Unchecked
        dhd_hyouziCH.CheckState = CheckState.Unchecked
        If Iflug = 1 Then Exit Sub
        ENABLED_Control_D(3)
        doctorCO0.Enabled = True
        hospitalCO0.Enabled = True
        departmentCO0.Enabled = True
        ' Setting 0 ends continuous input, which the > 0 and < 1 checks elsewhere then treat as
        ' off.
        I_di_continue = Nothing
        Focus_Main_DA()
    End Sub
    Private Sub cancelB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelB.Click
        All_resetDI(0)
        GuideIndicateGu("DaMaDoHo", 1)
    End Sub
    ''' <summary>
    ''' This only switches to delete mode and disables all three search combos, and no record is
    ''' deleted here.
    ''' </summary>
    Private Sub deleteB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteB.Click
        ENABLED_Control_D(2)

        doctorCO0.Enabled = False
        hospitalCO0.Enabled = False
        departmentCO0.Enabled = False

        GuideIndicateGu("DaMaDoHoDe1", 1)
    End Sub
    ''' <summary>
    ''' The base combo is raised above the candidate list without clearing that list.
    ''' </summary>
    Private Sub depa_showB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles depa_showB.Click
        departmentCO0.BringToFront()
    End Sub
    Private Sub doct_showB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles doct_showB.Click
        doctorCO0.BringToFront()
    End Sub
    ''' <summary>
    ''' Deletes the doctor, hospital and department combination named by the three current codes,
    ''' first from the main database. When Bmirror is True, it then deletes the same combination
    ''' from Prepare12.mdb in Smirror_folder. A failure on the main database shows a message and
    ''' skips the mirror.
    ''' </summary>
    Private Sub dhd_delB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dhd_delB.Click
        Dim exCON As OleDb.OleDbConnection
        exCON = OpenNewTyouzaiCON()

        ' Format(IdepaCD_ID, "") passes the numeric department code as a string.
        If DeleteDHDsInOut(exCON, SdoctCD_ID, ShospCD_tel, Format(IdepaCD_ID, "")) = False Then
            MsgBox("組合せデータの削除に失敗しました。")
        ElseIf Bmirror = True Then
            If My.Computer.FileSystem.FileExists(Smirror_folder & "Prepare12.mdb") Then
                Dim mirrorCON As New OleDb.OleDbConnection
                mirrorCON.ConnectionString = ReadConnectDbMain(Smirror_folder & "Prepare12.mdb", "")
                mirrorCON.Open()
                ' A failed mirror deletion closes both connections and leaves without a message.
                If DeleteDHDsInOut(mirrorCON, SdoctCD_ID, ShospCD_tel, Format(IdepaCD_ID, "")) = False Then
                    mirrorCON.Close()
                    CloseNewTyouzaiCON(exCON)
                    Exit Sub
                End If
                If Not mirrorCON Is Nothing Then mirrorCON.Close()
            ElseIf Bmirror_msg = False AndAlso MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                Bmirror_msg = True
            End If
        End If

        CloseNewTyouzaiCON(exCON)
    End Sub
    ''' <summary>
    ''' Looks up the combination by the three current codes and writes DHD_flugs only when the call
    ''' returns 1. It writes 1 when the box is checked and 0 otherwise, including Indeterminate. The
    ''' row written is LdhdCD_ID as it stands after the call.
    ''' </summary>
    Private Sub dhd_hyouziCH_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dhd_hyouziCH.Validated
        Dim DHDsDR As OleDb.OleDbDataReader = Nothing
        Dim exCON As OleDb.OleDbConnection
        exCON = OpenNewTyouzaiCON()

        If AcquDHDsDataInOut(exCON, DHDsDR, LdhdCD_ID, True, SdoctCD_ID, ShospCD_tel, Format(IdepaCD_ID, ""), 0, 1, 1) = 1 Then
            If dhd_hyouziCH.CheckState = CheckState.Checked Then
                Dim Iresult As Integer
                Dim exCOM As New OleDb.OleDbCommand
                exCOM.Connection = exCON
                exCOM.CommandText = "UPDATE DHDs SET DHD_flugs=1 WHERE DHD_ID=" & CStr(LdhdCD_ID)
                Iresult = exCOM.ExecuteNonQuery()
                If Not exCOM Is Nothing Then exCOM.Dispose()
            Else
                Dim Iresult As Integer
                Dim exCOM As New OleDb.OleDbCommand
                exCOM.Connection = exCON
                exCOM.CommandText = "UPDATE DHDs SET DHD_flugs=0 WHERE DHD_ID=" & CStr(LdhdCD_ID)
                Iresult = exCOM.ExecuteNonQuery()
                If Not exCOM Is Nothing Then exCOM.Dispose()
            End If
        End If

        If Not DHDsDR Is Nothing AndAlso DHDsDR.IsClosed = False Then DHDsDR.Close()

        CloseNewTyouzaiCON(exCON)
    End Sub
    ''' <summary>
    ''' Sets DO_flugs for doctors in bulk. MIN is an aggregate, so the reader yields exactly one row
    ''' and the loop body runs once. On an empty table min_date is NULL, which becomes "", so the
    ''' input box starts empty.
    ''' </summary>
    Private Sub doct_hyouziB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles doct_hyouziB.Click
        Dim Iresponse As Integer
        Dim Sdate As String
        Dim exCON As OleDb.OleDbConnection
        exCON = OpenNewTyouzaiCON()

        Dim exCOM As New OleDb.OleDbCommand
        exCOM.Connection = exCON
        exCOM.CommandText = "SELECT MIN(CO_consdate) AS min_date FROM considerations"
        Dim exDR As OleDb.OleDbDataReader = exCOM.ExecuteReader()

        If exDR.HasRows = True Then
            Do While exDR.Read()
                ' Yes leads to the date-based update, and No sets DO_flugs 0 for every doctor.
                If MsgBox("長期に調剤をしていない医師名を、医師コンボに対して一括して表示または非表示にする=「はい」" & vbCrLf & "医師名を、医師コンボに対してすべて表示する=「いいえ」", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    Dim SminDate As String = If(IsDBNull(exDR("min_date")), "", CStr(exDR("min_date")))
                    Sdate = InputBox(SminDate & " 以降、調剤されていない医師名を、医師コンボに対して一括して表示または非表示にできます。" & vbCrLf & "ボックス内の日付を変更すると、ボックス内の日付以降、調剤されていない医師データを表示または非表示にします。", "一括・表示or非表示", SminDate)

                    ' The text must be a date and exactly ten characters long. A month or day
                    ' without a leading zero is therefore rejected even when IsDate accepts it,
                    ' and a cancelled box returns "" and is rejected too.
                    If Not IsDate(Sdate) Or Not Len(Sdate) = 10 Then
                        MsgBox("日付を「西暦/月(2桁)/日(2桁)」の形式で入力してください。")
                        If exDR.IsClosed = False Then exDR.Close()
                        exCOM.Dispose()
                        CloseNewTyouzaiCON(exCON)
                        Exit Sub
                    End If

                    ' The date is normalised to yyyy/MM/dd so the text comparison with CO_consdate
                    ' below always uses one layout.
                    Sdate = Format(CDate(Sdate), "yyyy/MM/dd")

                    Iresponse = MsgBox(Sdate & "以降、調剤されていない医師名を表示するようにする=「はい」" & vbCrLf & Sdate & "以降、調剤されていない医師名を非表示にする=「いいえ」" & vbCrLf & "キャンセル=「キャンセル」", MsgBoxStyle.YesNoCancel)

                    ' 6 and 7 are the Yes and No results, and Cancel updates nothing.
                    If Iresponse = 6 Then
                        Dim Iresult As Integer
                        Dim upCOM As New OleDb.OleDbCommand
                        upCOM.Connection = exCON
                        ' Doctors whose DO_doctID is not among the DO_kID values reached from
                        ' considerations dated on or after Sdate, through cons_regis and DHDs, get
                        ' DO_flugs 0. The No branch sets 1 for the same set.
                        upCOM.CommandText = "UPDATE doctors SET DO_flugs=0 WHERE NOT DO_doctID= ANY (SELECT DO_kID FROM considerations,cons_regis,DHDs WHERE considerations.CO_ID=cons_regis.CO_ID AND DHD_ID=CR_dhdID AND CO_consdate>='" & Sdate & "')"
                        Iresult = upCOM.ExecuteNonQuery()
                        If Not upCOM Is Nothing Then upCOM.Dispose()
                    ElseIf Iresponse = 7 Then
                        Dim Iresult As Integer
                        Dim upCOM As New OleDb.OleDbCommand
                        upCOM.Connection = exCON
                        upCOM.CommandText = "UPDATE doctors SET DO_flugs=1 WHERE NOT DO_doctID= ANY (SELECT DO_kID FROM considerations,cons_regis,DHDs WHERE considerations.CO_ID=cons_regis.CO_ID AND DHD_ID=CR_dhdID AND CO_consdate>='" & Sdate & "')"
                        Iresult = upCOM.ExecuteNonQuery()
                        If Not upCOM Is Nothing Then upCOM.Dispose()
                    End If
                Else
                    Dim Iresult As Integer
                    Dim upCOM As New OleDb.OleDbCommand
                    upCOM.Connection = exCON
                    upCOM.CommandText = "UPDATE doctors SET DO_flugs=0"
                    Iresult = upCOM.ExecuteNonQuery()
                    If Not upCOM Is Nothing Then upCOM.Dispose()
                End If
            Loop
        End If

        If exDR.IsClosed = False Then exDR.Close()
        If Not exCOM Is Nothing Then exCOM.Dispose()

        CloseNewTyouzaiCON(exCON)
    End Sub
    ''' <summary>
    ''' Writes DO_flugs for every doctor whose name equals the trimmed doctorCO0 text: 1 when the
    ''' box is checked, 0 otherwise. Several doctors with the same name all change together.
    ''' </summary>
    Private Sub doct_hyouziCH_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles doct_hyouziCH.Validated
        Dim exCON As OleDb.OleDbConnection
        exCON = OpenNewTyouzaiCON()

        If doct_hyouziCH.CheckState = CheckState.Checked Then
            Dim Iresult As Integer
            Dim exCOM As New OleDb.OleDbCommand
            exCOM.Connection = exCON
            exCOM.CommandText = "UPDATE doctors SET DO_flugs=1 WHERE DO_name=?"
            exCOM.Parameters.AddWithValue("@DO_name", Trim(doctorCO0.Text))
            Iresult = exCOM.ExecuteNonQuery()
            If Not exCOM Is Nothing Then exCOM.Dispose()
        Else
            Dim Iresult As Integer
            Dim exCOM As New OleDb.OleDbCommand
            exCOM.Connection = exCON
            exCOM.CommandText = "UPDATE doctors SET DO_flugs=0 WHERE DO_name=?"
            exCOM.Parameters.AddWithValue("@DO_name", Trim(doctorCO0.Text))
            Iresult = exCOM.ExecuteNonQuery()
            If Not exCOM Is Nothing Then exCOM.Dispose()
        End If

        CloseNewTyouzaiCON(exCON)
    End Sub
#End Region
End Class
