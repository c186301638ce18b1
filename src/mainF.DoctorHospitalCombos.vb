' Drives the doctor, hospital and department combo boxes and the prescription-date box on the main
' form. Enter on the doctor combo either searches by the typed text into the list combo
' cons_doctCO1 or commits the selection. Committing a doctor fills the hospital and department
' combos, checks them against the hospital already shown for a continued prescription, and records
' each level for prescription IpresNo before HyouziDHD redisplays it. Every commit opens the three
' OleDb connections, passes them down, and closes them once the call returns. Bup_down is shared
' with the SelectionChangeCommitted handlers so an arrow-key change is skipped once.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports DotNetBarcode
Imports System.Drawing.Drawing2D

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

#Region "Formのコントロール処理"
    ''' <summary>
    ''' Serves both doctor combos: cons_doctCO0 holds the chosen or typed name, and cons_doctCO1 is
    ''' the search-result list brought in front of it.
    ''' </summary>
    Private Sub cons_doctCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cons_doctCO1.KeyPress, cons_doctCO0.KeyPress
        Dim Kstr03 As String
        Dim I_keycod, Ipoint As Integer

        Dim Hdset_DoCoCO As System.Windows.Forms.ComboBox 'DATA HDSET COMBOBOX

        I_keycod = Asc(e.KeyChar)
        Kstr03 = ""

        Hdset_DoCoCO = CType(sender, System.Windows.Forms.ComboBox)
        ' Characters from position 12 onward of the name give the combo's index, e.g.
        ' "cons_doctCO1" gives 1.
        Ipoint = CShort(Mid(Hdset_DoCoCO.Name, 12))
        If I_keycod = 13 Then
            I_keycod = 0
            ' With no list selection, the typed text is a search key rather than a choice.
            If Hdset_DoCoCO.SelectedIndex < 0 Then 'きまっていなときは
                Kstr03 = UseFle.ChrCndA(Trim(Hdset_DoCoCO.Text))
                ' When KanaChoice leaves the length unchanged, the text is taken as kana input and
                ' converted again with ChrCndK. Modes 4 and 6 are then used for kana, and 5 and 7
                ' for other text.
                If Len(UseFle.KanaChoice(Kstr03)) = Len(Kstr03) Then 'かな入力の時
                    Kstr03 = UseFle.ChrCndK(Kstr03)
                    ' For a continued prescription (I_ii_continue above 1) with a stored hospital
                    ' name longer than one character, modes 6 and 7 also pass that name, so the
                    ' search is tied to the current hospital.
                    If I_ii_continue(IpresNo) > 1 And Len(Shosp_pres_name(IpresNo)) > 1 Then
                        SetDoctComboDaHy(cons_doctCO1, False, False, Bitti_combo, False, 6, Kstr03, Shosp_pres_name(IpresNo))
                    Else
                        SetDoctComboDaHy(cons_doctCO1, False, False, Bitti_combo, False, 4, Kstr03, "")
                    End If
                Else

                    If I_ii_continue(IpresNo) > 1 And Len(Shosp_pres_name(IpresNo)) > 1 Then
                        SetDoctComboDaHy(cons_doctCO1, False, False, Bitti_combo, False, 7, Kstr03, Shosp_pres_name(IpresNo))
                    Else
                        SetDoctComboDaHy(cons_doctCO1, False, False, Bitti_combo, False, 5, Kstr03, "")
                    End If

                End If
                ' The result count decides the next step: none shows a notice in the text combo,
                ' one is committed at once, and several bring the list forward for the user to
                ' pick.
                If cons_doctCO1.Items.Count = 0 Then

                    cons_doctCO0.Text = "該当医師なし"
                    cons_doctCO0.Focus()

                ElseIf cons_doctCO1.Items.Count = 1 Then 'コンボボックスが1つだけの時

                    Dim yr_cmdcCON As System.Data.OleDb.OleDbConnection
                    Dim dr_cmdcCON As System.Data.OleDb.OleDbConnection
                    Dim st_cmdcCON As System.Data.OleDb.OleDbConnection

                    yr_cmdcCON = OpenNewTyouzaiCON()
                    dr_cmdcCON = OpenNewDrugCON()
                    st_cmdcCON = OpenNewStockCON()

                    ' The single hit is copied into cons_doctCO0 first, because ClickMainDoctCO is
                    ' handed that combo and reads its text when it has no selection.
                    cons_doctCO0.Text = cons_doctCO1.Items(0)
                    ClickMainDoctCO(yr_cmdcCON, dr_cmdcCON, st_cmdcCON, cons_doctCO0)

                    CloseNewTyouzaiCON(yr_cmdcCON)
                    CloseNewDrugCON(dr_cmdcCON)
                    CloseNewStockCON(st_cmdcCON)

                ElseIf cons_doctCO1.Items.Count > 1 Then

                    cons_doctCO0.Text = ""

                    cons_doctCO1.BringToFront()
                    cons_doctCO1.Focus()
                End If
            Else '医師のコンボでの選択があったとき

                Dim yr_cmdcCON As System.Data.OleDb.OleDbConnection
                Dim dr_cmdcCON As System.Data.OleDb.OleDbConnection
                Dim st_cmdcCON As System.Data.OleDb.OleDbConnection

                yr_cmdcCON = OpenNewTyouzaiCON()
                dr_cmdcCON = OpenNewDrugCON()
                st_cmdcCON = OpenNewStockCON()

                ClickMainDoctCO(yr_cmdcCON, dr_cmdcCON, st_cmdcCON, CType(sender, System.Windows.Forms.ComboBox))

                CloseNewTyouzaiCON(yr_cmdcCON)
                CloseNewDrugCON(dr_cmdcCON)
                CloseNewStockCON(st_cmdcCON)
            End If
        ElseIf I_keycod = 9 Then
            I_keycod = 0
            If cons_doctT.Enabled = True Then cons_doctT.Focus()
        End If

        ' Keys that were acted on are turned into character 0 and marked handled, so the combo
        ' neither inserts them nor processes them further.
        e.KeyChar = Chr(I_keycod)

        If I_keycod = 0 Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Leaving the list combo (index 1) puts the text combo back on top, and either combo gets its
    ''' normal background colour back.
    ''' </summary>
    Private Sub cons_doctCO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_doctCO1.Leave, cons_doctCO0.Leave
        Dim objCO As System.Windows.Forms.ComboBox
        Dim Ipoint As Integer

        objCO = CType(sender, System.Windows.Forms.ComboBox)
        Ipoint = CShort(Mid(objCO.Name, 12))


        If Ipoint = 1 Then
            cons_doctCO0.BringToFront()
        End If

        objCO.BackColor = Cbg_color(0)

    End Sub
    Private Sub cons_doctCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_doctCO1.SelectionChangeCommitted, cons_doctCO0.SelectionChangeCommitted
        ' A False Bup_down means the change came from an arrow key. That change is skipped and the
        ' flag is re-armed, so only a click or a later commit triggers the database work.
        If Bup_down = True Then

            Dim yr_cmdcCON As System.Data.OleDb.OleDbConnection
            Dim dr_cmdcCON As System.Data.OleDb.OleDbConnection
            Dim st_cmdcCON As System.Data.OleDb.OleDbConnection

            yr_cmdcCON = OpenNewTyouzaiCON()
            dr_cmdcCON = OpenNewDrugCON()
            st_cmdcCON = OpenNewStockCON()

            ClickMainDoctCO(yr_cmdcCON, dr_cmdcCON, st_cmdcCON, CType(sender, System.Windows.Forms.ComboBox))

            CloseNewTyouzaiCON(yr_cmdcCON)
            CloseNewDrugCON(dr_cmdcCON)
            CloseNewStockCON(st_cmdcCON)
        Else
            Bup_down = True
        End If
    End Sub

    ''' <summary>
    ''' Commits a doctor choice: writes it into cons_doctCO0, loads the hospital and department
    ''' combos, and records the doctor. It then either records and displays the hospital and
    ''' department, or stops with a dropdown open for the user to decide.
    ''' </summary>
    Sub ClickMainDoctCO(ByRef yr_cmdcCON As System.Data.OleDb.OleDbConnection, ByRef dr_cmdcCON As System.Data.OleDb.OleDbConnection, ByRef st_cmdcCON As System.Data.OleDb.OleDbConnection, ByRef objCO As System.Windows.Forms.ComboBox)
        Dim Ires As Short
        Dim kstr01 As String
        Dim Ievent_rec As Short

        Ievent_rec = 0
        kstr01 = ""

        On Error GoTo ERR_Vb
        ' When Bdoct_sort is False a real list selection is required; otherwise a typed name is
        ' accepted too.
        If Bdoct_sort = False Then
            If objCO.SelectedIndex < 0 Then
                Exit Sub
            End If
        End If
        If objCO.SelectedIndex < 0 Then 'コンボボックスの選択がされていなかった場合'医師
            kstr01 = objCO.Text
        Else
            kstr01 = objCO.Items(objCO.SelectedIndex)
        End If
        cons_doctCO0.BringToFront()
        cons_doctCO0.Text = kstr01

        ' The placeholder text is not a doctor, so it is cleared and focus returns to the text
        ' combo.
        If cons_doctCO0.Text = "該当者なし" Then
            cons_doctCO0.Text = ""
            If cons_doctCO0.Enabled = True Then cons_doctCO0.Focus()
            Exit Sub
        End If
        CursorWaitB1.CursorSet(True)
        Bpres_change = False  'データ上の処方が変わらない時の数え方を使う

        Dim Ilng_cnt As Integer
        Dim Bpres_chk_pos As Boolean

        ' Bpres_chk_pos is set when the doctor belongs to a different hospital than the one
        ' already on the continued prescription.
        Bpres_chk_pos = False
        ' The hospital and department lists and their in/out state are reset before mode 1 refills
        ' them from the doctor name, so earlier choices cannot survive.
        cons_hospCO.Items.Clear()
        cons_depaCO.Items.Clear()
        cons_hospCO.Text = ""
        cons_depaCO.Text = ""

        ClearDoctInOut()
        ClearHospInOut()
        ClearDepaInOut()

        SetDHDComboDaHy(yr_cmdcCON, objCO, cons_hospCO, cons_depaCO, False, 1, kstr01)
        ReplaceDoctPresDataInDa(IpresNo)

        ' For a continued prescription (I_ii_continue = 2) with at most one hospital candidate,
        ' there is a mismatch only when the shown hospital cons_hospT0 is non-blank and differs
        ' from ShospS_name.
        If I_ii_continue(IpresNo) = 2 And cons_hospCO.Items.Count <= 1 Then
            If ShospS_name <> cons_hospT0.Text And Trim(cons_hospT0.Text) <> "" Then
                Bpres_chk_pos = True
            End If

        ElseIf I_ii_continue(IpresNo) = 2 And cons_hospCO.Items.Count > 1 Then
            Bpres_chk_pos = True
            For Ilng_cnt = 0 To cons_hospCO.Items.Count - 1

                If cons_hospT0.Text = cons_hospCO.Items(Ilng_cnt) Then
                    Bpres_chk_pos = False
                    cons_depaCO.Items.Clear()
                    SetDHDComboDaHy(yr_cmdcCON, objCO, cons_hospCO, cons_depaCO, False, 2, cons_hospCO.Items(Ilng_cnt))
                    ReplaceHospPresDataInDa(IpresNo) 'データベースのbitti_hosp_selectedを書き換える
                    ' A department already filled in is recorded and shown at once. If several
                    ' departments remain, the department dropdown is opened and the method returns
                    ' to wait for that choice.
                    If Len(cons_depaCO.Text) > 0 Then
                        ReplaceDepaPresDataInDa(IpresNo)
                        HyouziDHD(yr_cmdcCON, dr_cmdcCON, st_cmdcCON, IpresNo, True)
                    ElseIf cons_depaCO.Items.Count > 1 Then
                        cons_depaCO.BackColor = Cbg_color(2)
                        cons_depaCO.Focus()
                        CursorWaitB1.CursorSet(False)
                        ' CB_SHOWDROPDOWN with 1 opens the combo's list programmatically.
                        Ires = SendMessage(cons_depaCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                        CursorWaitB1.CursorSet(False)
                        Exit Sub
                    End If
                End If
            Next
        End If


        ' On a mismatch the user is warned and sent back to the doctor combo, and nothing further
        ' is recorded.
        If Bpres_chk_pos = True Then
            CursorWaitB1.CursorSet(False)
            MsgBox("異なった医療機関の医師を選択しました。")

            CursorWaitB1.CursorSet(False)
            Focus_cons_doctCO()

            Exit Sub
        End If


        ' The following branches are checked in order: no hospital at all; hospital set and
        ' department resolved (filled in, or none exist); hospital set with several departments;
        ' and several hospitals with none chosen yet.
        If Len(cons_hospCO.Text) = 0 And cons_hospCO.Items.Count < 1 Then

            MsgBox(kstr01 & " に関する、医療機関データが存在しません。")
            CursorWaitB1.CursorSet(False)
            Exit Sub


        ElseIf Len(cons_hospCO.Text) > 0 And (Len(cons_depaCO.Text) > 0 Or cons_depaCO.Items.Count = 0) Then
            ReplaceHospPresDataInDa(IpresNo)
            ReplaceDepaPresDataInDa(IpresNo)
            HyouziDHD(yr_cmdcCON, dr_cmdcCON, st_cmdcCON, IpresNo, True)

        ElseIf Len(cons_hospCO.Text) > 0 And cons_depaCO.Items.Count > 1 Then

            ReplaceHospPresDataInDa(IpresNo)
            ' Mode 2 reloads the departments for the hospital now in the text, before it is tested
            ' whether one was filled in.
            SetDHDComboDaHy(yr_cmdcCON, objCO, cons_hospCO, cons_depaCO, False, 2, cons_hospCO.Text)

            If Len(cons_depaCO.Text) > 0 Then
                ReplaceDepaPresDataInDa(IpresNo)
                HyouziDHD(yr_cmdcCON, dr_cmdcCON, st_cmdcCON, IpresNo, True)
            ElseIf cons_depaCO.Items.Count > 1 Then
                cons_depaCO.BackColor = Cbg_color(2)
                cons_depaCO.Focus()
                CursorWaitB1.CursorSet(False)
                Ires = SendMessage(cons_depaCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                CursorWaitB1.CursorSet(False)
                Exit Sub
            End If
        ElseIf cons_hospCO.Items.Count > 1 Then
            ' Only a new prescription (I_ii_continue below 2) opens the hospital list here; a
            ' continued one falls through to the final check.
            If I_ii_continue(IpresNo) < 2 Then

                cons_hospCO.Visible = True
                cons_hospCO.BackColor = Cbg_color(2)
                cons_hospCO.Focus()
                CursorWaitB1.CursorSet(False)
                Ires = SendMessage(cons_hospCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                CursorWaitB1.CursorSet(False)
                Exit Sub
            End If
        End If
        ' Final guard for continued prescriptions: the shown hospital must equal the name stored
        ' for IpresNo whenever it is non-blank.
        If I_ii_continue(IpresNo) = 2 Then
            If cons_hospT0.Text <> Shosp_pres_name(IpresNo) And Trim(cons_hospT0.Text) <> "" Then
                CursorWaitB1.CursorSet(False)
                MsgBox("異なった医療機関の医師を選択しました。")

                CursorWaitB1.CursorSet(False)
                Focus_cons_doctCO()

                Exit Sub
            End If
        End If

        CursorWaitB1.CursorSet(False)

        Exit Sub
' Abort restores the cursor and leaves, Retry re-runs the statement that failed, and Ignore
' continues with the next statement.
ERR_Vb:
        Ievent_rec = MsgBox(Err.Number & " - " & Err.Description, MsgBoxStyle.AbortRetryIgnore)
        Select Case Ievent_rec
            Case MsgBoxResult.Abort
                CursorWaitB1.CursorSet(False)
                If vbYes Then Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

    Private Sub cons_depaCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_depaCO.Enter
        ' Highlighting and the guide message apply only once prescription IpresNo has a positive
        ' I_ii_continue.
        If I_ii_continue(IpresNo) > 0 Then
            cons_depaCO.BackColor = Cbg_color(2)

            GuideB7.GuideIndicateGu("PrIn2_1", 1)  '処方を印字する診療科を選択してください。
        End If
    End Sub
    ''' <summary>
    ''' Up and Down change the selection while the list is closed; clearing Bup_down makes the
    ''' resulting SelectionChangeCommitted a no-op.
    ''' </summary>
    Private Sub cons_depaCO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cons_depaCO.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then

            Bup_down = False
        End If
    End Sub
    Private Sub cons_depaCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cons_depaCO.KeyPress
        Dim I_keycod As Integer

        I_keycod = Asc(e.KeyChar)
        If I_keycod = 13 Then

            I_keycod = 0
            ' Enter without a list selection does nothing, so free text in this combo is never
            ' committed.
            If cons_depaCO.SelectedIndex < 0 Then Exit Sub

            Dim yr_cmdcCON As System.Data.OleDb.OleDbConnection
            Dim dr_cmdcCON As System.Data.OleDb.OleDbConnection
            Dim st_cmdcCON As System.Data.OleDb.OleDbConnection

            yr_cmdcCON = OpenNewTyouzaiCON()
            dr_cmdcCON = OpenNewDrugCON()
            st_cmdcCON = OpenNewStockCON()

            ClickMainDepaCO(yr_cmdcCON, dr_cmdcCON, st_cmdcCON, cons_depaCO)

            CloseNewTyouzaiCON(yr_cmdcCON)
            CloseNewDrugCON(dr_cmdcCON)
            CloseNewStockCON(st_cmdcCON)

        End If
    End Sub

    Private Sub cons_depaCO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_depaCO.Leave
        cons_depaCO.BackColor = Cbg_color(0)
    End Sub
    Private Sub cons_depaCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_depaCO.SelectionChangeCommitted
        If Bup_down = True Then

            Dim yr_cmdcCON As System.Data.OleDb.OleDbConnection
            Dim dr_cmdcCON As System.Data.OleDb.OleDbConnection
            Dim st_cmdcCON As System.Data.OleDb.OleDbConnection

            yr_cmdcCON = OpenNewTyouzaiCON()
            dr_cmdcCON = OpenNewDrugCON()
            st_cmdcCON = OpenNewStockCON()

            ClickMainDepaCO(yr_cmdcCON, dr_cmdcCON, st_cmdcCON, CType(sender, System.Windows.Forms.ComboBox))

            CloseNewTyouzaiCON(yr_cmdcCON)
            CloseNewDrugCON(dr_cmdcCON)
            CloseNewStockCON(st_cmdcCON)
        Else
            Bup_down = True
        End If
    End Sub

    ''' <summary>
    ''' Mode 3 passes the selected department, with cons_doctCO0 as the doctor source, then records
    ''' the department and redisplays. It reads cons_depaCO directly rather than objCO.
    ''' </summary>
    Private Sub ClickMainDepaCO(ByRef yr_cmdcCON As System.Data.OleDb.OleDbConnection, ByRef dr_cmdcCON As System.Data.OleDb.OleDbConnection, ByRef st_cmdcCON As System.Data.OleDb.OleDbConnection, ByRef objCO As System.Windows.Forms.ComboBox)
        If cons_depaCO.SelectedIndex < 0 Then Exit Sub

        SetDHDComboDaHy(yr_cmdcCON, cons_doctCO0, cons_hospCO, cons_depaCO, False, 3, cons_depaCO.Items(cons_depaCO.SelectedIndex))
        ReplaceDepaPresDataInDa(IpresNo)
        HyouziDHD(yr_cmdcCON, dr_cmdcCON, st_cmdcCON, IpresNo, True)
    End Sub
    Private Sub cons_hospCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_hospCO.Enter
        If I_ii_continue(IpresNo) > 0 Then GuideB7.GuideIndicateGu("PrIn2_1", 1)
    End Sub
    Private Sub cons_hospCO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cons_hospCO.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then

            Bup_down = False
        End If
    End Sub
    Private Sub cons_hospCO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cons_hospCO.KeyPress
        Dim I_keycod As Integer

        I_keycod = Asc(e.KeyChar)
        If I_keycod = 13 Then

            I_keycod = 0

            Dim yr_cmdcCON As System.Data.OleDb.OleDbConnection
            Dim dr_cmdcCON As System.Data.OleDb.OleDbConnection
            Dim st_cmdcCON As System.Data.OleDb.OleDbConnection

            yr_cmdcCON = OpenNewTyouzaiCON()
            dr_cmdcCON = OpenNewDrugCON()
            st_cmdcCON = OpenNewStockCON()

            ClickMainHospCO(yr_cmdcCON, dr_cmdcCON, st_cmdcCON, cons_hospCO)

            CloseNewTyouzaiCON(yr_cmdcCON)
            CloseNewDrugCON(dr_cmdcCON)
            CloseNewStockCON(st_cmdcCON)

        End If
    End Sub
    Private Sub cons_hospCO_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_hospCO.Leave
        cons_hospCO.BackColor = Cbg_color(0)
    End Sub
    Private Sub cons_hospCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_hospCO.SelectionChangeCommitted
        If Bup_down = True Then

            Dim yr_cmdcCON As System.Data.OleDb.OleDbConnection
            Dim dr_cmdcCON As System.Data.OleDb.OleDbConnection
            Dim st_cmdcCON As System.Data.OleDb.OleDbConnection

            yr_cmdcCON = OpenNewTyouzaiCON()
            dr_cmdcCON = OpenNewDrugCON()
            st_cmdcCON = OpenNewStockCON()

            ClickMainHospCO(yr_cmdcCON, dr_cmdcCON, st_cmdcCON, CType(sender, System.Windows.Forms.ComboBox))

            CloseNewTyouzaiCON(yr_cmdcCON)
            CloseNewDrugCON(dr_cmdcCON)
            CloseNewStockCON(st_cmdcCON)
        Else
            Bup_down = True
        End If
    End Sub
    ''' <summary>
    ''' Mode 2 reloads the departments for the picked hospital, and the hospital is recorded. A
    ''' resolved department, or an empty department list, is recorded and displayed. Several
    ''' departments open the department dropdown instead. With exactly one department and empty
    ''' text, neither branch runs.
    ''' </summary>
    Private Sub ClickMainHospCO(ByRef yr_cmhcCON As System.Data.OleDb.OleDbConnection, ByRef dr_cmhcCON As System.Data.OleDb.OleDbConnection, ByRef st_cmhcCON As System.Data.OleDb.OleDbConnection, ByRef objCO As System.Windows.Forms.ComboBox)

        If objCO.SelectedIndex < 0 Then Exit Sub

        SetDHDComboDaHy(yr_cmhcCON, cons_doctCO0, cons_hospCO, cons_depaCO, False, 2, objCO.Items(objCO.SelectedIndex))
        ReplaceHospPresDataInDa(IpresNo)
        If Len(cons_depaCO.Text) > 0 Or cons_depaCO.Items.Count = 0 Then
            ReplaceDepaPresDataInDa(IpresNo)
            HyouziDHD(yr_cmhcCON, dr_cmhcCON, st_cmhcCON, IpresNo, True)
        ElseIf cons_depaCO.Items.Count > 1 Then
            cons_depaCO.BackColor = Cbg_color(2)
            cons_depaCO.Focus()
            CursorWaitB1.CursorSet(False)
            SendMessage(cons_depaCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
            CursorWaitB1.CursorSet(False)
            Exit Sub
        End If
    End Sub

    Private Sub cons_pr_dateT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_pr_dateT.Enter
        ' Entering the date box resets the grid's clicked cell and its change flag.
        Iclick_col = 0
        Iclick_row = 0
        Bgrid_change = False
        If I_ii_continue(IpresNo) > 0 Then
            cons_pr_dateT.BackColor = Cbg_color(2)
            ' For a 10-character date the last two characters (start 8, length 2) are
            ' pre-selected, so typing replaces just them.
            If Len(cons_pr_dateT.Text) = 10 Then
                cons_pr_dateT.SelectionStart = 8
                cons_pr_dateT.SelectionLength = 2
            End If
        End If
        cons_pr_dateT.Focus()
    End Sub
    ''' <summary>
    ''' Shows the guide message for entering the prescription date, for an active prescription only.
    ''' </summary>
    Private Sub cons_pr_dateT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_pr_dateT.GotFocus
        If I_ii_continue(IpresNo) > 0 Then
            GuideB7.GuideIndicateGu("PrIn4", 1)
        End If

    End Sub

#End Region
End Class
