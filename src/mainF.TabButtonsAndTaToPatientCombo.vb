' Runs the five-tab prescription preparation screen on mainF and the patient lookup used in TaTo
' mode, with every value indexed by the current prescription slot IpresNo in shared arrays. Each
' tab button stores its tab number in IpresBUTTONstate, recolours the buttons through
' PrepareButtonColore and brings its own panel to the front. The info, notebook and accounting
' tabs first clear the per-drug data and reload it from the drug database, with the panels hidden
' and the form disabled while this runs. Other handlers turn a potency entry into a dose amount
' and save the reimbursement mode flag. Choosing a patient creates a unique consultation ID, loads
' that patient and then clicks the drug tab.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

#Region "調剤ボタンの処理"
    ''' <summary>
    ''' Patient tab, state 0. A slot counts as already in progress when I_ii_continue is above 1 or
    ''' when its first drug entry is longer than one character; only then are command state 5 and
    ''' the doctor combos set up.
    ''' </summary>
    Private Sub pre_custB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pre_custB.Click
        IpresBUTTONstate(IpresNo) = 0
        Call PrepareButtonColore(1)
        BdrP_zorder(IpresNo) = False
        prep_custPA.BringToFront()

        If I_ii_continue(IpresNo) > 1 Or Len(Spres_drug(IpresNo, 1, 0)) > 1 Then
            Call ENABLED_InCmmand(IpresNo, 5)
            Call GuideIndicateGu("Pre1_in", 1)

            ' With a stored hospital name, cons_doctCO1 is filled from that hospital's doctors and
            ' raised over cons_doctCO0. Without one, focus goes to cons_doctCO0.
            If Len(Shosp_pres_name(IpresNo)) > 0 Then 'cons_doctCO1がTG入力時に存在するが不必要なコンボにしないこと。検索の時に必要なため。
                Call SetDoctComboDaHy(cons_doctCO1, False, False, Bitti_combo, Bdoct_sort, 3, Shosp_pres_name(IpresNo), "")
                cons_doctCO1.BringToFront()
                cons_doctCO1.Focus()
            Else
                cons_doctCO0.Focus()
            End If
        Else
            Call GuideIndicateGu("Pre1", 1)
        End If


        Exit Sub
    End Sub

    ''' <summary>
    ''' Public because TaTo_ClickCustCO starts it through PerformClick once a patient is loaded.
    ''' </summary>
    Public Sub pre_drugB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pre_drugB.Click
        ' This guard also appears in the info, notebook and accounting handlers. It applies to a
        ' new slot in input state 1 whose patient and doctor boxes are both filled, and shows the
        ' prescription-date message. It returns only when the date box is enabled; if the box is
        ' disabled, the tab switch goes ahead after the message.
        If IpresINstate(IpresNo) = 1 And I_ii_continue(IpresNo) = 1 Then
            If Trim(custT0.Text) <> "" And Trim(cons_doctT.Text) <> "" Then
                MsgBox("処方日が決定されていません。" & vbCrLf & _
                                   "処方日欄で「Enter」キーを押してください。")
                If cons_pr_dateT.Enabled = True Then
                    cons_pr_dateT.Focus()
                    Exit Sub
                End If
            End If
        End If

        IpresBUTTONstate(IpresNo) = 1
        Call PrepareButtonColore(2)
        ' Only the drug tab sets BdrP_zorder to True, and every other tab sets it to False.
        BdrP_zorder(IpresNo) = True

        prep_drugPA.BringToFront()

        If I_ii_continue(IpresNo) > 1 Or Len(Spres_drug(IpresNo, 1, 0)) > 1 Then
            Call ENABLED_InCmmand(IpresNo, 5)
            Call GuideIndicateGu("Pre2_in", 1)
            cons_drugCO0.Focus() '20110606
        Else
            Call GuideIndicateGu("Pre2", 1)
        End If

        Exit Sub
    End Sub

    Private Sub pre_jyouB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pre_jyouB.Click
        Dim CS As OleDbConnection
        Dim Blimit As Boolean = False
        Dim J As Integer

        If IpresINstate(IpresNo) = 1 And I_ii_continue(IpresNo) = 1 Then
            If Trim(custT0.Text) <> "" And Trim(cons_doctT.Text) <> "" Then
                MsgBox("処方日が決定されていません。" & vbCrLf & _
                       "処方日欄で「Enter」キーを押してください。")
                If cons_pr_dateT.Enabled = True Then
                    cons_pr_dateT.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' Here the message is only a notice, and the load below still runs over the drug array.
        If Len(Spres_drug(IpresNo, 1, 0)) < 1 Then MsgBox("表示できる医薬品がありません。")

        IpresBUTTONstate(IpresNo) = 2

        ' The panels are hidden and the form disabled before loading, and both are restored after
        ' the data is shown.
        Call PreparePanelVisible(False)
        Call EnabledAllForm(False)

        CS = OpenNewDrugCON()
        Call ClearDrugDataInOut(IpresNo) 'まず、入出力列をクリアする
        ' The bound is inclusive, so Idrug_array_suu is the last index. A value of 3 reads four
        ' drug entries.
        For J = 0 To Idrug_array_suu(IpresNo)
            Call ReadDrugDataInOut(CS, Spres_drug(IpresNo, 1, J), J)
        Next J


        ' JyouhouShow is given the open connection, so it has to run before CloseNewDrugCON.
        Call JyouhouShow(CS)
        Call CloseNewDrugCON(CS)

        ' Command state 1 is applied only when the output state is not already 1.
        If IpresOUTstate(IpresNo) <> 1 Then Call ENABLED_InCmmand(IpresNo, 1)

        Call PrepareButtonColore(3)
        Call EnabledAllForm(True)
        Call PreparePanelVisible(True)
        BdrP_zorder(IpresNo) = False

        prep_jyouPA.BringToFront()
        Call GuideIndicateGu("Pre3", 1)
        Exit Sub
    End Sub

    Private Sub pre_noteB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pre_noteB.Click
        Dim CS As OleDbConnection
        Dim Blimit As Boolean = False
        Dim J As Integer
        Dim Snote As String

        If IpresINstate(IpresNo) = 1 And I_ii_continue(IpresNo) = 1 Then
            If Trim(custT0.Text) <> "" And Trim(cons_doctT.Text) <> "" Then
                MsgBox("処方日が決定されていません。" & vbCrLf & _
                       "処方日欄で「Enter」キーを押してください。")
                If cons_pr_dateT.Enabled = True Then
                    cons_pr_dateT.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' An empty drug list stops this tab before any connection is opened or any panel is
        ' hidden.
        If Len(Spres_drug(IpresNo, 1, 0)) < 1 Then MsgBox("表示できる医薬品がありません。") : Exit Sub

        CS = OpenNewDrugCON()

        IpresBUTTONstate(IpresNo) = 3
        Call PreparePanelVisible(False)
        Call EnabledAllForm(False)

        Call ClearDrugDataInOut(IpresNo) 'まず、入出力列をクリアする

        For J = 0 To Idrug_array_suu(IpresNo)
            Call ReadDrugDataInOut(CS, Spres_drug(IpresNo, 1, J), J)
        Next J

        Call JyouhouShow(CS)

        Call ComboNumSet(no_stCoNumCO, 0, 20, 1, "###", False)
        ' Grades below 4 hide the generic option. The defaults from Btack_kounou and Btack_picture
        ' are replaced whenever the style file exists.
        If Igrade < 4 Then no_stGeneCH.Visible = False
        no_stEffectCH.Checked = Btack_kounou
        no_stPicturCH.Checked = Btack_picture

        ' The style file is read as Shift_JIS, and positions 1 to 10, as picked by SeekStrRight,
        ' map in order to the ten option controls. Every position except 5 passes through CBool,
        ' so it has to hold Boolean or numeric text. Position 5 is copied as text into the count
        ' combo.
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\State\NoteStyl.dat") Then
            Snote = My.Computer.FileSystem.ReadAllText(SinfoDir & "\TaData\State\NoteStyl.dat", System.Text.Encoding.GetEncoding("shift_jis"))
            no_stGeneCH.Checked = CBool(SeekStrRight(Snote, ",", 1))
            no_stEffectCH.Checked = CBool(SeekStrRight(Snote, ",", 2))
            no_stPicturCH.Checked = CBool(SeekStrRight(Snote, ",", 3))
            no_stInterCH.Checked = CBool(SeekStrRight(Snote, ",", 4))
            no_stCoNumCO.Text = SeekStrRight(Snote, ",", 5)
            no_stCoSayouCH.Checked = CBool(SeekStrRight(Snote, ",", 6))
            no_stCoTyuuiCH.Checked = CBool(SeekStrRight(Snote, ",", 7))
            no_stCoInputRB.Checked = CBool(SeekStrRight(Snote, ",", 8))
            no_stCoDangerRB.Checked = CBool(SeekStrRight(Snote, ",", 9))
            no_stCoRandRB.Checked = CBool(SeekStrRight(Snote, ",", 10))
        End If

        ' NotebookShow runs after the options have been restored and while the connection is still
        ' open. The connection is closed only after the form is re-enabled.
        Call NotebookShow(CS)

        If IpresOUTstate(IpresNo) <> 2 Then Call ENABLED_InCmmand(IpresNo, 2)

        Call PrepareButtonColore(4)
        Call EnabledAllForm(True)
        Call PreparePanelVisible(True)
        Call CloseNewDrugCON(CS)

        BdrP_zorder(IpresNo) = False

        prep_notePA.BringToFront()
        Call GuideIndicateGu("Pre4", 1)
        Exit Sub
    End Sub

    ''' <summary>
    ''' The accounting tab does not need a drug. The connection is opened only when a first drug
    ''' exists, so an empty prescription still reaches AccountKihonYakugaku.
    ''' </summary>
    Private Sub pre_accoB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pre_accoB.Click
        If IpresINstate(IpresNo) = 1 And I_ii_continue(IpresNo) = 1 Then
            If Trim(custT0.Text) <> "" And Trim(cons_doctT.Text) <> "" Then
                MsgBox("処方日が決定されていません。" & vbCrLf & _
                       "処方日欄で「Enter」キーを押してください。")
                If cons_pr_dateT.Enabled = True Then
                    cons_pr_dateT.Focus()
                    Exit Sub
                End If
            End If
        End If
        Dim CS As OleDbConnection
        Dim J As Integer

        Call PreparePanelVisible(False)

        IpresBUTTONstate(IpresNo) = 4
        Call EnabledAllForm(False)

        Call ClearDrugDataInOut(IpresNo) 'まず、入出力列をクリアする
        If Len(Spres_drug(IpresNo, 1, 0)) > 0 Then
            CS = OpenNewDrugCON()
            For J = 0 To Idrug_array_suu(IpresNo)
                Call ReadDrugDataInOut(CS, Spres_drug(IpresNo, 1, J), J)
            Next J
            Call CloseNewDrugCON(CS)
        End If
        Call AccountKihonYakugaku()

        ' Bkeisan picks command state 5 over 3, and neither is applied when the output state is
        ' already 3.
        If IpresOUTstate(IpresNo) <> 3 Then
            If Bkeisan Then
                Call ENABLED_InCmmand(IpresNo, 5)
            Else
                Call ENABLED_InCmmand(IpresNo, 3)
            End If
        End If

        Call PrepareButtonColore(5)
        Call EnabledAllForm(True)
        Call PreparePanelVisible(True)

        ' Grade 4 and above checks option 2 and shows tekiyouCO, with its index taken from
        ' ConvPresDataInsu through Val; text that is not numeric gives index 0. Grade 1 hides the
        ' whole group. Grades 2 and 3 hide option 2 and force option 1.
        If Igrade > 3 Then
            kouhatuRB2.Checked = True
            tekiyouCO.Visible = True
            tekiyouCO.SelectedIndex = CInt(Val(ConvPresDataInsu(Spres_data(IpresNo), 1, 1, "", 1)))
        ElseIf Igrade = 1 Then
            kouhatuGB.Visible = False
            tekiyouCO.Visible = False
        Else
            kouhatuRB2.Visible = False
            kouhatuRB1.Checked = True
            tekiyouCO.Visible = False
        End If

        BdrP_zorder(IpresNo) = False

        prep_accoPA.BringToFront()
        Call GuideIndicateGu("Pre5", 1)
        Exit Sub
    End Sub
#End Region
    ''' <summary>
    ''' Sets all five buttons to light grey and then highlights the chosen one in yellow. Tab 1
    ''' enables both date boxes. Tabs 2 to 5 disable the prescription date, and disable the
    ''' consultation date only when TaTo is False. Any other value leaves every button grey and the
    ''' date boxes as they were.
    ''' </summary>
    Private Sub PrepareButtonColore(ByVal SHid As Integer)
        pre_custB.BackColor = Color.FromArgb(255, 224, 224, 224)
        pre_drugB.BackColor = Color.FromArgb(255, 224, 224, 224)
        pre_jyouB.BackColor = Color.FromArgb(255, 224, 224, 224)
        pre_noteB.BackColor = Color.FromArgb(255, 224, 224, 224)
        pre_accoB.BackColor = Color.FromArgb(255, 224, 224, 224)

        Select Case SHid
            Case 1
                pre_custB.BackColor = Color.FromArgb(255, 255, 0)
                cons_co_dateT.Enabled = True
                cons_pr_dateT.Enabled = True
            Case 2
                pre_drugB.BackColor = Color.FromArgb(255, 255, 0)
                If TaTo = False Then cons_co_dateT.Enabled = False
                cons_pr_dateT.Enabled = False
            Case 3
                pre_jyouB.BackColor = Color.FromArgb(255, 255, 0)
                If TaTo = False Then cons_co_dateT.Enabled = False
                cons_pr_dateT.Enabled = False
            Case 4
                pre_noteB.BackColor = Color.FromArgb(255, 255, 0)
                If TaTo = False Then cons_co_dateT.Enabled = False
                cons_pr_dateT.Enabled = False
            Case 5
                pre_accoB.BackColor = Color.FromArgb(255, 255, 0)
                If TaTo = False Then cons_co_dateT.Enabled = False
                cons_pr_dateT.Enabled = False
        End Select
    End Sub

    Private Sub PreparePanelVisible(ByVal Bflug As Boolean)
        prep_custPA.Visible = Bflug
        prep_drugPA.Visible = Bflug
        prep_jyouPA.Visible = Bflug
        prep_notePA.Visible = Bflug
        prep_accoPA.Visible = Bflug
    End Sub

    Private Sub yakuzaisiCO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles yakuzaisiCO.TextChanged
        ' Only grade 2 and above with text that is not blank updates S_yakuzai. Clearing the combo
        ' keeps the previous value.
        If Igrade > 1 AndAlso Len(Trim(yakuzaisiCO.Text)) > 0 Then S_yakuzai = Trim(yakuzaisiCO.Text)
    End Sub

    Private Sub receM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles receM.Click
    End Sub

    Private Sub rikikaT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rikikaT.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        ' Enter moves focus to the amount box, and leaving this box runs the potency conversion in
        ' rikikaT_LostFocus.
        If KeyAscii = 13 Then
            KeyAscii = 0
            cons_dr_ryouT.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Turns the potency typed in rikikaT into an amount, based on the unit in the drug name. The
    ''' first of "%", "倍" or "mg" found in that order decides the formula. A blank potency clears
    ''' the amount, sets Brikika to False and returns.
    ''' </summary>
    Private Sub rikikaT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rikikaT.LostFocus
        On Error GoTo Err_L
        Dim J, K, L, M As Integer
        Dim w, syosai As String
        Dim Sup_line As String
        Dim Dval As Single

        If Trim(rikikaT.Text) = "" Then
            Brikika = False
            cons_dr_ryouT.Text = ""
            cons_dr_ryouT.Focus()
            Exit Sub
        End If

        Sup_line = ChrCnd(Trim(cons_drugCO0.Text))
        If InStr(Sup_line, "%") > 0 Then
            M = InStr(Sup_line, "%")
            ' Walks left from the unit until the slice ending just before the unit stops being
            ' numeric, and the number starts one place after that point. For "ABC10%", where the
            ' unit is at 6, the slice at 4 is "10" and is numeric, but the slice at 3 is "C10", so
            ' Dval is 10. If the digits run from position 1, or no digit comes before the unit,
            ' Dval stays 0.
            For J = M - 1 To 1 Step -1
                w = Mid(Sup_line, J, M - J)
                If IsNumeric(w) = False Then
                    Dval = Val(Mid(Sup_line, J + 1, M - J - 1))
                    Exit For
                End If
            Next J
            ' Percent: the amount is the potency divided by Dval×10, rounded half away from zero
            ' to 2 decimals. At 10% the divisor is 100, so a potency of 50 gives 0.5.
            cons_dr_ryouT.Text = (Math.Round(((Val(rikikaT.Text) / (Dval * 10)) * 100), MidpointRounding.AwayFromZero)) / 100

        ElseIf InStr(Sup_line, "倍") > 0 Then
            M = InStr(Sup_line, "倍")
            For J = M - 1 To 1 Step -1
                w = Mid(Sup_line, J, M - J)
                If IsNumeric(w) = False Then
                    Dval = Val(Mid(Sup_line, J + 1, M - J - 1))
                    Exit For
                End If
            Next J
            ' "倍": the amount is potency×Dval/1000, so a potency of 20 with 10 gives 0.2.
            cons_dr_ryouT.Text = (Math.Round(((Val(rikikaT.Text) * Dval) / 1000 * 100), MidpointRounding.AwayFromZero)) / 100

        ElseIf InStr(Sup_line, "mg") > 0 Then
            M = InStr(Sup_line, "mg")
            For J = M - 1 To 1 Step -1
                w = Mid(Sup_line, J, M - J)
                If IsNumeric(w) = False Then
                    Dval = Val(Mid(Sup_line, J + 1, M - J - 1))
                    Exit For
                End If
            Next J
            ' mg: the amount is potency/Dval, so a potency of 250 with 500mg gives 0.5.
            cons_dr_ryouT.Text = (Math.Round((Val(rikikaT.Text) / Dval * 100), MidpointRounding.AwayFromZero)) / 100
        End If
        ' Brikika is set even when no unit was found and the amount was left unchanged.
        Brikika = True

        Exit Sub
' Any runtime error clears the amount and leaves Brikika as it was.
Err_L:
        MsgBox("力価の換算が出来ませんでした。")
        cons_dr_ryouT.Text = ""
    End Sub

    Private Sub receRB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles receRB1.Click, receRB0.Click
        If receRB0.Checked = True Then
            ' NumStrChangeL sets character 1 of the ten-character mode string to 0 or 1, depending
            ' on which button is checked.
            Scust_pres_mode(IpresNo) = NumStrChangeL(Scust_pres_mode(IpresNo), "0", 1, 1)
        Else
            Scust_pres_mode(IpresNo) = NumStrChangeL(Scust_pres_mode(IpresNo), "1", 1, 1)
        End If
        ' A string whose numeric value is zero, or whose length is not 10, is reset to ten zeros.
        ' For example, a nine-character string becomes "0000000000" even when receRB1 was picked.
        If Val(Scust_pres_mode(IpresNo)) = 0 Or Not (Len(Scust_pres_mode(IpresNo)) = 10) Then Scust_pres_mode(IpresNo) = "0000000000"

        Dim CTS As OleDbConnection
        Dim COM As OleDbCommand
        Dim RecordsAffected As Integer

        CTS = OpenNewTyouzaiCON()

        COM = New OleDbCommand
        COM.Connection = CTS
        COM.CommandText = "UPDATE insu_custs SET IC_mode=? WHERE IC_custTelID=?"
        ' OleDb parameters are positional, so the order of the AddWithValue calls must match the
        ' order of the "?" marks. A Nothing telephone ID is sent as an empty string.
        COM.Parameters.AddWithValue("?", Scust_pres_mode(IpresNo))
        COM.Parameters.AddWithValue("?", If(Scust_pres_tel(IpresNo), ""))
        RecordsAffected = COM.ExecuteNonQuery()

        Call CloseNewTyouzaiCON(CTS)
    End Sub

    '先に全てに対する処理を行う 
    Private Sub tato_custCO0_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tato_custCO0.Enter, tato_custCO1.Enter
        Call SelCtlCo(CType(sender, ComboBox))
    End Sub

    Private Sub tato_custCO0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tato_custCO0.KeyDown, tato_custCO1.KeyDown
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then Bup_down = False 'OFFにするのは「KeyDown」と「KeyPress」のみで良い(Dropdowncloseは同じタイミング)
    End Sub

    ''' <summary>
    ''' Enter with no item selected searches with the text after ChrCndA. Date text uses mode 3 and
    ''' numbers use mode 2. Text whose length KanaChoice keeps unchanged is normalised by ChrCndK
    ''' and uses mode 4. Anything else uses mode 5. The results fill tato_custCO1.
    ''' </summary>
    Private Sub tato_custCO0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tato_custCO0.KeyPress, tato_custCO1.KeyPress
        Dim TB, TP As String
        Dim I As Integer
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        Dim CO As ComboBox

        CO = CType(sender, ComboBox)

        On Error GoTo Err_L

        If KeyAscii = 13 Then
            KeyAscii = 0
            If CO.SelectedIndex < 0 Then
                TB = ChrCndA(Trim(CO.Text))
                If IsDate(TB) = True Then
                    Call SetCustComboDaHy(tato_custCO1, False, True, Bitti_combo, 3, TB, 0)
                ElseIf IsNumeric(TB) = True Then
                    Call SetCustComboDaHy(tato_custCO1, False, True, Bitti_combo, 2, TB, 0)
                ElseIf Len(KanaChoice(TB)) = Len(TB) Then
                    TB = ChrCndK(TB)
                    Call SetCustComboDaHy(tato_custCO1, False, True, Bitti_combo, 4, TB, 0)
                Else
                    Call SetCustComboDaHy(tato_custCO1, False, True, Bitti_combo, 5, TB, 0)
                End If
                ' No match writes the no-match text into tato_custCO0. One match is selected and
                ' loaded at once. Several matches raise tato_custCO1 so the user can pick one.
                If tato_custCO1.Items.Count = 0 Then
                    tato_custCO0.Text = "該当者なし"
                    tato_custCO0.Focus()
                    Exit Sub
                ElseIf tato_custCO1.Items.Count = 1 Then
                    tato_custCO0.Text = tato_custCO1.Items(0)
                    tato_custCO1.SelectedIndex = 0
                    Call TaTo_ClickCustCO(tato_custCO1)
                    Exit Sub
                ElseIf tato_custCO1.Items.Count > 1 Then
                    tato_custCO0.Text = ""
                    tato_custCO1.BringToFront()
                    tato_custCO1.Focus()
                End If
            Else
                Call TaTo_ClickCustCO(CType(sender, ComboBox))
            End If
            Exit Sub
        ElseIf KeyAscii = 9 Then
            KeyAscii = 0
            If considerationT1.Enabled = True Then considerationT1.Focus()
        End If
        Exit Sub

Err_L:
        ' Error 13, a type mismatch, ends the handler silently, and other errors are shown by
        ' number text.
        If Err.Number = 13 Then
            Exit Sub
        Else
            MsgBox(ErrorToString(Err.Number))
        End If
    End Sub

    Private Sub tato_custCO0_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tato_custCO0.Leave, tato_custCO1.Leave
        Dim J As Integer
        Dim CO As ComboBox

        CO = CType(sender, ComboBox)

        ' Both combo names are 12 characters long, so Mid from position 12 gives the trailing
        ' digit. Leaving tato_custCO1 puts tato_custCO0 back on top.
        J = CShort(Mid(CO.Name, 12))
        If J = 1 Then tato_custCO0.BringToFront()

    End Sub

    Private Sub tato_custCO0_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles tato_custCO0.SelectionChangeCommitted, tato_custCO1.SelectionChangeCommitted
        ' Arrow keys clear Bup_down, so a commit caused by arrow browsing is skipped once. The
        ' flag is then set again so that the next commit loads the patient.
        If Bup_down = True Then
            Call TaTo_ClickCustCO(CType(sender, ComboBox))
        Else
            Bup_down = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the chosen patient into a new consultation with today's dates. With On Error Resume
    ''' Next, a failing step is skipped and the rest still runs.
    ''' </summary>
    Public Sub TaTo_ClickCustCO(ByRef objCO As ComboBox)
        On Error Resume Next

        Dim CTS As OleDbConnection
        Dim CS As OleDbConnection
        Dim STS As OleDbConnection
        Dim K, M, J, N As Integer
        Dim w As String

        Cursor.Current = Cursors.WaitCursor
        tato_custCO0.BringToFront()
        tato_custCO0.Text = objCO.Items(objCO.SelectedIndex)
        I_ii_continue(IpresNo) = 1

        dateT.Text = Format(Now, "yyyy年 M月 d日")

        If Len(Scons_pres_ID(IpresNo)) < 1 Then Scons_pres_ID(IpresNo) = Format(Now, "yyyy/MM/dd/HH/mm")

        cons_pr_dateT.Text = Format(Now, "yyyy/MM/dd")
        cons_co_dateT.Text = Format(Now, "yyyy/MM/dd")

        CTS = OpenNewTyouzaiCON()
        CS = OpenNewDrugCON()
        STS = OpenNewStockCON()


        For N = 0 To 99
            ' The ID is the 16-character timestamp followed by N written as two characters. The
            ' first N whose CO_ID is not yet in considerations is kept, and if 0 to 99 are all
            ' taken the result ends with 99.
            Scons_pres_ID(IpresNo) = Strings.Left(Scons_pres_ID(IpresNo), 16) & FullStrLeft(Format(N, ""), "0", 2)
            If SameData(CTS, "considerations", "CO_ID", Scons_pres_ID(IpresNo)) = False Then Exit For
        Next N
        cons_idT.Text = Scons_pres_ID(IpresNo)

        ' If the load fails, all three connections are closed, the cursor is reset and focus goes
        ' back to the patient combo.
        If TaTo_CUST_YOMIKOMI(CTS, objCO.Items(objCO.SelectedIndex)) = False Then
            Call CloseNewTyouzaiCON(CTS)
            Call CloseNewDrugCON(CS)
            Call CloseNewStockCON(STS)
            Cursor.Current = Cursors.Default
            Call Focus_cons_custCO()
            Exit Sub
        End If

        ' Only slots in state 1 or 2 fill the grid. A state-1 slot that already has a first drug
        ' moves to state 2 with command 5, and any other slot gets command 4.
        If I_ii_continue(IpresNo) = 1 Or I_ii_continue(IpresNo) = 2 Then
            If Len(custT0.Text) < 1 Then custT0.Text = Scust_pres_name(IpresNo)

            Call ENABLED_cons_drugCO(True)
            Scons_pres_date(IpresNo) = Trim(cons_co_dateT.Text)
            Call GridShowConsDaHy(CTS, CS, STS, Me, prepareDGV, 4, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))

            Call ENABLED_Control(IpresNo, 2)
            If Len(Spres_drug(IpresNo, 1, 0)) > 0 And I_ii_continue(IpresNo) = 1 Then
                I_ii_continue(IpresNo) = 2
                Call ENABLED_InCmmand(IpresNo, 5)
            Else
                Call ENABLED_InCmmand(IpresNo, 4)
            End If

            Bpic_zorder(IpresNo) = True
            ' If the slot is still in state 1, the date guard in pre_drugB_Click can show its
            ' message here.
            pre_drugB.PerformClick()
        End If

        Call CloseNewTyouzaiCON(CTS)

        Call CloseNewDrugCON(CS)
        Call CloseNewStockCON(STS)

        ' When Icu_data_iti is below 3, DX_custF is opened for this patient's telephone ID and its
        ' open button is run.
        If Icu_data_iti < 3 Then
            Scust_cu_ID = Scust_pres_tel(IpresNo)
            DX_custF.Show()
            DX_custF.openB_Click(DX_custF.openB, New EventArgs)
        End If

        Cursor.Current = Cursors.Default


        Call CloseNewTyouzaiCON(CTS)
        ' The drug combo gets focus only when it is enabled and the slot state is above 0.
        If I_ii_continue(IpresNo) > 0 And cons_drugCO0.Enabled Then cons_drugCO0.Focus()
        Exit Sub

    End Sub
End Class
