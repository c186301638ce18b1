' Marks rows of the current prescription for a tapering series or for alternate-day dosing, and
' checks add-on items picked in the drug add-on list. The two toggle handlers share one pattern:
' open three OleDb connections, prompt for green-row numbers with InputBox, write a tag into
' column 11 of InsuDataB.Spres_zai, redraw the grid with DataHyouziB.GridShowConsDaHy after each
' tag, and end at label 4567, which closes the connections and restores the caption. Itokusyu_suu
' holds one counter per prescription for each kind of series, so tags from separate runs differ.
' The list-box handlers route left clicks to CLICK_dr_addLI, which deselects an item that breaks a
' conflict, age or exclusivity rule.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class mainF
#Region "Methods"
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The button caption is the state: the start caption runs the row prompts, the end caption
    ''' goes straight to cleanup, and any other caption does nothing.
    ''' </summary>
    Private Sub zengenB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zengenB.Click
        Dim CONtyouzai As OleDb.OleDbConnection = Nothing, CONdrug As OleDb.OleDbConnection = Nothing, CONstock As OleDb.OleDbConnection = Nothing

        If zengenB.Text = "漸減療法開始" Then
            Dim Ilast_no As Integer
            Dim Ifirst_No As Integer
            CONtyouzai = OpenNewTyouzaiCON() : CONdrug = OpenNewDrugCON() : CONstock = OpenNewStockCON()
            zengenB.Text = "漸減療法終了"
            ' The series counter in column 0 goes up before tagging, so the first run writes
            ' "3t_1" and a second run writes "3t_2"; Format with an empty pattern gives the plain
            ' number.
            Itokusyu_suu(InsuDataB.IpresNo, 0) += 1
            Call ENABLED_Control(InsuDataB.IpresNo, 7)
            ' Disabling the alternate-day button stops both kinds of entry from running at the
            ' same time.
            kakuzituB.Enabled = False
            Do
                ' The user types the 1-based No shown on the green row, and subtracting one gives
                ' the array index, e.g. 3 becomes 2. An empty or cancelled box gives Val 0, so the
                ' index is -1 and the range check rejects it.
                Ifirst_No = Val(InputBox("最初に服用する剤(上部行)の行番号(緑色行のNo)を入力してください。", "漸減療法")) - 1
                ' A valid index lies from 0 to Izai_array_suu for the current prescription.
                If Ifirst_No < 0 Or Ifirst_No > InsuDataB.Izai_array_suu(InsuDataB.IpresNo) Then
                    If MsgBox("入力した数字に誤りがあります。漸減療法に関する入力を続けますか。", _
                                                MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                        ' Declining here leaves before any tag is written and runs the shared
                        ' cleanup.
                        GoTo 4567
                    End If
                ElseIf InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Ifirst_No), "内服") < 1 And InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Ifirst_No), "一包") < 1 Then
                    If MsgBox("内服又は、一包化薬以外の剤は選択できません。漸減療法に関する入力を続けますか。", _
                                            MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                        GoTo 4567
                    End If
                Else
                    Exit Do
                End If
            Loop
            ' The first row gets "3t_" plus the counter as the head of the series. Later rows get
            ' "3_" with the same number.
            InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Ifirst_No) = "3t_" & Format(Itokusyu_suu(InsuDataB.IpresNo, 0), "")
            ' The grid is redrawn so the new tag is visible before the next row is chosen.
            Call DataHyouziB.GridShowConsDaHy(CONtyouzai, CONdrug, CONstock, Me, prepareDGV, 1, InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))
            ' Ilast_no holds the last tagged row, so each later row must lie strictly below it.
            Ilast_no = Ifirst_No
            Do
                ' In this loop declining only leaves the loop and keeps the tags written so far.
                ' Control then falls through to the cleanup label.
                Ifirst_No = Val(InputBox("次に服用する剤(前回入力した行より下部行)の行番号(緑色行のNo)を入力してください。", "漸減療法")) - 1
                If Ifirst_No < 0 Or Ifirst_No > InsuDataB.Izai_array_suu(InsuDataB.IpresNo) Then
                    If MsgBox("入力した数字に誤りがあります。漸減療法に関する入力を続けますか。", _
                                                MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                        Exit Do
                    End If
                ElseIf Ifirst_No <= Ilast_no Then
                    If MsgBox("前回入力した剤の行番号よりも大きな剤の行番号を入力してください。漸減療法に関する入力を続けますか。", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                        Exit Do
                    End If
                ElseIf InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Ifirst_No), "内服") < 1 And InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Ifirst_No), "一包") < 1 Then
                    If MsgBox("内服又は、一包化薬以外の剤は選択できません。漸減療法に関する入力を続けますか。", _
                                            MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                        Exit Do
                    End If
                Else
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Ifirst_No) = "3_" & Format(Itokusyu_suu(InsuDataB.IpresNo, 0), "")
                    Ilast_no = Ifirst_No
                    Call DataHyouziB.GridShowConsDaHy(CONtyouzai, CONdrug, CONstock, Me, prepareDGV, 1, InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))
                    If MsgBox("漸減療法に関する入力を続けますか。", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Do
                End If
            Loop
        ElseIf zengenB.Text = "漸減療法終了" Then
            ' Taking the end path runs only the cleanup and leaves the existing tags in place.
            GoTo 4567
        Else
            Exit Sub
        End If
4567:
        ' The cleanup closes all three connections, resets the caption to start and calls
        ' ENABLED_Control with mode 2.
        CloseNewTyouzaiCON(CONtyouzai) : CloseNewDrugCON(CONdrug) : CloseNewStockCON(CONstock)
        zengenB.Text = "漸減療法開始"
        Call ENABLED_Control(InsuDataB.IpresNo, 2)
    End Sub

    ''' <summary>
    ''' Works like the tapering handler but uses counter column 1. The first row gets "4t_", for the
    ''' preparation whose dispensing fee is counted. Later rows get "4_", for preparations with the
    ''' same dosing time, and they have no ordering rule.
    ''' </summary>
    Private Sub kakuzituB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles kakuzituB.Click
        Dim CONtyouzai As OleDb.OleDbConnection = Nothing, CONdrug As OleDb.OleDbConnection = Nothing, CONstock As OleDb.OleDbConnection = Nothing

        If kakuzituB.Text = "隔日投与開始" Then
            Dim Iitem_no As Integer
            CONtyouzai = OpenNewTyouzaiCON() : CONdrug = OpenNewDrugCON() : CONstock = OpenNewStockCON()
            kakuzituB.Text = "隔日投与終了"
            ' A separate counter keeps alternate-day series numbers apart from tapering series
            ' numbers.
            Itokusyu_suu(InsuDataB.IpresNo, 1) += 1
            Call ENABLED_Control(InsuDataB.IpresNo, 7)
            zengenB.Enabled = False
            Do
                Iitem_no = Val(InputBox("調剤料を算定する　剤の行番号(緑色行のNo)を入力してください。", "隔日投与(調剤料算定)")) - 1
                If Iitem_no < 0 Or Iitem_no > InsuDataB.Izai_array_suu(InsuDataB.IpresNo) Then
                    If MsgBox("入力した数字に誤りがあります。隔日投与に関する入力を続けますか。", _
                                                MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                        GoTo 4567
                    End If
                ElseIf InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Iitem_no), "内服") < 1 And InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Iitem_no), "一包") < 1 Then
                    If MsgBox("内服又は、一包化薬以外の剤は選択できません。隔日投与に関する入力を続けますか。", _
                                            MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                        GoTo 4567
                    End If
                Else
                    Exit Do
                End If
            Loop
            ' The counted row is tagged only after a valid row is chosen. Declining in the loop
            ' above skips tagging entirely.
            InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Iitem_no) = "4t_" & Format(Itokusyu_suu(InsuDataB.IpresNo, 1), "")
            Call DataHyouziB.GridShowConsDaHy(CONtyouzai, CONdrug, CONstock, Me, prepareDGV, 1, InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))
            Do
                ' Each further row must also be 内服 or 一包, but it may lie above or below the first
                ' row.
                Iitem_no = Val(InputBox("服用時点が同一のため調剤料を算定できない　剤の行番号(緑色行のNo)を入力してください。", "隔日投与(調剤料算定せず)")) - 1
                If Iitem_no < 0 Or Iitem_no > InsuDataB.Izai_array_suu(InsuDataB.IpresNo) Then
                    If MsgBox("入力した数字に誤りがあります。隔日投与に関する入力を続けますか。", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                        Exit Do
                    End If
                ElseIf InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Iitem_no), "内服") < 1 And InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Iitem_no), "一包") < 1 Then
                    If MsgBox("内服又は、一包化薬以外の剤は選択できません。隔日投与に関する入力を続けますか。", _
                                            MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                        Exit Do
                    End If
                Else
                    ' Every accepted row gets the same series number as the "4t_" row, so the rows
                    ' can be grouped later.
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Iitem_no) = "4_" & Format(Itokusyu_suu(InsuDataB.IpresNo, 1), "")
                    Call DataHyouziB.GridShowConsDaHy(CONtyouzai, CONdrug, CONstock, Me, prepareDGV, 1, InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))
                    If MsgBox("隔日投与に関する入力を続けますか。", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Do
                End If
            Loop
        ElseIf kakuzituB.Text = "隔日投与終了" Then
            GoTo 4567
        Else
            Exit Sub
        End If
4567:
        CloseNewTyouzaiCON(CONtyouzai) : CloseNewDrugCON(CONdrug) : CloseNewStockCON(CONstock)
        kakuzituB.Text = "隔日投与開始"
        Call ENABLED_Control(InsuDataB.IpresNo, 2)
    End Sub

    ''' <summary>
    ''' The caption toggles. Opening sets Ikubun_form and Skubun_mozi on mainB and then shows
    ''' KubunF. Closing closes KubunF only when it is not Nothing.
    ''' </summary>
    Private Sub futan_drB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles futan_drB.Click

        If futan_drB.Text = "負担区分の設定(F11)" Then
            futan_drB.Text = "設定終了(F11)"
            mainB.Ikubun_form = 11
            mainB.Skubun_mozi = " 医薬品負担区分選択"
            KubunF.Show()
        ElseIf futan_drB.Text = "設定終了(F11)" Then
            futan_drB.Text = "負担区分の設定(F11)"
            If KubunF Is Nothing = False Then KubunF.Close()
        End If

    End Sub

    ''' <summary>
    ''' Badd_forcus is set on Enter and cleared in Validating, and CLICK_dr_addLI ignores clicks
    ''' while it is False. The highlight colour is used only when I_ii_continue is above zero.
    ''' </summary>
    Private Sub dr_addLI_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dr_addLI.Enter

        Badd_forcus = True
        If I_ii_continue(InsuDataB.IpresNo) > 0 Then
            dr_addLI.BackColor = Cbg_color(2)
        End If

    End Sub

    Private Sub dr_addLI_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dr_addLI.KeyPress

        ' Enter and Tab are swallowed by turning them into Chr(0) and marking the event handled.
        ' Tab also moves focus to cons_dr_suuT when that box is enabled.
        Dim Ikey As Integer = Asc(e.KeyChar)
        If Ikey = Keys.Enter Then
            Ikey = 0
        ElseIf Ikey = Keys.Tab Then
            Ikey = 0
            If cons_dr_suuT.Enabled Then cons_dr_suuT.Focus()
        End If
        e.KeyChar = Chr(Ikey)
        If Ikey = 0 Then e.Handled = True

    End Sub

    Private Sub dr_addLI_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dr_addLI.Leave

        dr_addLI.BackColor = Cbg_color(0)

    End Sub

    Private Sub dr_addLI_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dr_addLI.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' IndexFromPoint returns -1 (ListBox.NoMatches) when the pointer is over no item, and
            ' CLICK_dr_addLI returns early in that case.
            Call CLICK_dr_addLI(dr_addLI.IndexFromPoint(e.X, e.Y))
        ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
            Call NaiyouHyouzi(dr_addLI, "")
        End If
        ' Focus goes back to the field recorded in Ifocus_flug only when the prescription is
        ' neither being corrected nor changed.
        If Bteisei(InsuDataB.IpresNo) = False And InsuDataB.Bpres_change = False Then Call Return_Focus(Ifocus_flug)

    End Sub

    Private Sub dr_addLI_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dr_addLI.Validating

        Badd_forcus = False

    End Sub

    ''' <summary>
    ''' Checks an item the user has just selected and deselects it at the first rule it breaks. A
    ''' click that deselects an item passes with no checks.
    ''' </summary>
    Private Sub CLICK_dr_addLI(ByVal Iclick_id As Integer)

        If Iclick_id < 0 Then Exit Sub
        If mainB.Bkaisei = 0 Then Exit Sub
        With dr_addLI
            If I_ii_continue(InsuDataB.IpresNo) = 0 Or .GetSelected(Iclick_id) = False Or Badd_forcus = False Then Exit Sub
            Dim Ireturn As Boolean
            Dim Ibyouki_no, Ilast_no As Integer
            Dim DR(2) As Boolean
            Dim Sicode, Sdrug_code, Sicode_mozi, Scode_key, Snaiyou As String
            Dim DE, DEy As DictionaryEntry
            ' Each item is a DictionaryEntry. Its Value is the code passed to the rule and master
            ' lookups, and its Key goes to the age check.
            DE = .Items(Iclick_id)
            ' When the prescription is being changed or corrected, the BoolZaikeiRese check
            ' against the current preparation form is skipped.
            If InsuDataB.Bpres_change = True Then GoTo 1234
            If Bteisei(InsuDataB.IpresNo) = False Then
                Ireturn = BoolZaikeiRese(CStr(DE.Value), cons_dr_zaiCO.Text, True)
                If Ireturn = False Then
                    .SetSelected(Iclick_id, False)
                    Exit Sub
                End If
            End If
1234:
            ' Each pass tests one other list item. The age check uses only the clicked item, so it
            ' gives the same answer in every pass.
            For Ikid As Integer = 0 To .Items.Count - 1
                DEy = .Items(Ikid)
                ' Every other selected list item is tested for conflicts with the clicked item.
                If .GetSelected(Ikid) = True Then
                    If Ikid <> Iclick_id Then
                        If BoolHaihanRese(41, CStr(DE.Value), CStr(DEy.Value)) = True _
                         Or BoolHaihanRese(42, CStr(DE.Value), CStr(DEy.Value)) = True Then
                            MsgBox("背反する加算行為が選択されました。")
                            .SetSelected(Iclick_id, False)
                            Exit Sub
                        End If
                    End If
                End If
                ' AcquNenreiInsu is given the consultation date and the birth date. A failed age rule
                ' deselects the clicked item.
                If BoolNenreiRese(CStr(DE.Key), CStr(DE.Value), InsuDataB.Icust_aged(InsuDataB.IpresNo), AcquNenreiInsu(1, Format(Dco_Date(InsuDataB.IpresNo), "yyyy/MM/dd"), InsuDataB.Scust_pres_birth(InsuDataB.IpresNo))) = True Then
                    .SetSelected(Iclick_id, False)
                    Exit Sub
                End If
                If .GetSelected(Ikid) = True Then
                    ' BoolTyukasanRese gets the whole list. On failure an enabled list deselects
                    ' the item and takes focus back, while a disabled list jumps to the exit and
                    ' keeps the selection.
                    Ireturn = BoolTyukasanRese(dr_addLI, CStr(DE.Value), Iclick_id)
                    If Ireturn = False Then
                        If .Enabled = True Then
                            .SetSelected(Iclick_id, False)
                            .Focus()
                            Exit Sub
                        Else
                            GoTo 987
                        End If
                    End If
                End If
            Next
            Dim Codemozi, Snaiyou_last As String
            Snaiyou = ""
            Snaiyou_last = ""
            ' The second stage scans every drug row. Column 7 holds a comma-separated list of
            ' add-on codes already applied, which LeftStrS and RightStr take apart until the
            ' remainder is empty.
            For Iicode As Integer = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                If Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, Iicode)) > 0 Then
                    Codemozi = InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, Iicode)
                    Do Until Codemozi = ""
                        Snaiyou = LeftStrS(Codemozi, ",")
                        Codemozi = RightStr(Codemozi, ",")
                        ' A stored code conflicts for the whole prescription when its master field
                        ' 42 is numeric above 20 and equals the clicked code's field 42. For
                        ' example, both "25" is a conflict, while both "10" is not.
                        If Val(AcquTyouMastRese(Snaiyou, 42)) > 20 And AcquTyouMastRese(Snaiyou, 42) = AcquTyouMastRese(CStr(DE.Value), 42) Then
                            MsgBox("処方単位で背反する加算行為が選択されました。")
                            ' After the message, the clicked item stays selected and control jumps
                            ' to the focus handling.
                            GoTo 789
                        End If
                    Loop
                    ' The per-preparation check applies only to drug rows in the last preparation,
                    ' or to every row when that index is 0, and only when that preparation's
                    ' column 7 usage text matches cons_dr_youhouT.
                    If (InsuDataB.Izai_array_suu(InsuDataB.IpresNo) = 0 Or InsuDataB.Izai_array_suu(InsuDataB.IpresNo) = CInt(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Iicode))) And InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, InsuDataB.Izai_array_suu(InsuDataB.IpresNo)) = cons_dr_youhouT.Text Then
                        Snaiyou_last = ""
                        Codemozi = InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, Iicode)
                        Do Until Codemozi = ""
                            Snaiyou_last = LeftStrS(Codemozi, ",")
                            Codemozi = RightStr(Codemozi, ",")
                            ' The same above-20 equality rule as the prescription check, here
                            ' applied to master field 43.
                            If Val(AcquTyouMastRese(Snaiyou_last, 43)) > 20 And InsuDataB.Izai_array_suu(InsuDataB.IpresNo) = CInt(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Iicode)) And AcquTyouMastRese(Snaiyou_last, 43) = AcquTyouMastRese(CStr(DE.Value), 43) Then
                                MsgBox("調剤単位で背反する加算行為が選択されました。")
                                GoTo 789
                            End If
                        Loop
                    End If
                End If
            Next
789:      End With
        ' Focus moves to the quantity box for 内服, 屯服, 浸煎, 湯 and 一包 forms and to the usage box
        ' otherwise. This is skipped while correcting or changing.
        If Bteisei(InsuDataB.IpresNo) = True Then GoTo 987
        If InsuDataB.Bpres_change = True Then GoTo 987
        If cons_dr_zaiCO.Text = "内服" Or cons_dr_zaiCO.Text = "屯服" Or cons_dr_zaiCO.Text = "浸煎" Or cons_dr_zaiCO.Text = "湯" Or cons_dr_zaiCO.Text = "一包" Then
            If cons_dr_suuT.Enabled = True Then cons_dr_suuT.Focus()
        Else
            If cons_dr_youhouT.Enabled = True Then cons_dr_youhouT.Focus()
        End If
987:  Exit Sub
    End Sub

    Private Sub dr_add_readB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dr_add_readB.Click
       
        ' The edit box is filled from DR_ADD_HENSYUU called with an empty string and mode 2.
        dr_add_editT.Text = DR_ADD_HENSYUU("", 2)

    End Sub

    ''' <summary>
    ''' Shows or hides the add-on edit box and its read and decision buttons together.
    ''' </summary>
    Private Sub VisibleDrugAdd(ByVal Bflug As Boolean)

        dr_add_editT.Visible = Bflug
        dr_add_readB.Visible = Bflug
        dr_add_decisionB.Visible = Bflug

    End Sub

#End Region
#Region "Properties"

#End Region
End Class
