' Handles choosing a drug from the drug combo boxes and the dosage fields that follow it.
' ClickMainDrugCO either loads the chosen drug's rows from the database or refills cons_drugCO1
' with drugs found by ingredient or generic name. For each row it loads, it calls DrugAddList to
' run the allergy check and set the dr_addLI selections. The key handlers then move focus from the
' dosage-form combo (cons_dr_zaiCO) to quantity (cons_dr_suuT), usage text (cons_dr_youhouT) and
' the nomikata list boxes, choosing each next stop from the dosage-form text or the Ico_zaigata
' code. Form fields such as Idr_kind, Ico_zaigata, Byouhou_zorder, Bcons_drT_Sel and Bup_down
' carry state between these handlers, and most edits run only while I_ii_continue(IpresNo) is
' above zero.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------
    '   薬剤選択のコンボボックス
    '----------------------------------------------------------------------
    Public Sub ClickMainDrugCO(ByRef dr_cmdcCON As OleDbConnection, ByRef objCO As ComboBox)
        ' Acts on a selection in one of the drug combos: Ibun, taken from the control's name
        ' suffix, combined with Idr_choice when Ibun is 1, decides whether the choice is a drug to
        ' load or a name to search by.
        Dim Ibun, i As Integer
        Dim Ini_flug As Boolean
        Dim dr_cmdcCM As OleDbCommand
        Dim dr_cmdcREA As OleDbDataReader
        Dim zdsc As System.Collections.DictionaryEntry
        Dim Cselect, Ctsize As String
        Ctsize = ""
        Ini_flug = False
        ' The suffix starts after the 11 characters of "cons_drugCO", so a control named
        ' "cons_drugCO2" gives Ibun = 2; a non-numeric suffix makes CShort throw.
        Ibun = CShort(Mid(objCO.Name, 12))
        If objCO.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' Items containing a run of full-width spaces act as separator rows: the text is cleared
        ' and nothing else happens.
        If InStr(CStr(objCO.Items.Item(objCO.SelectedIndex)), "　　　　　　　　　") > 0 Then
            objCO.Text = ""
            Exit Sub
        End If
        ' Owner-draw on cons_drugCO1 is switched on only in the generic-name branch below; turning
        ' it off and removing the handler here first keeps DrawItem from being subscribed twice
        ' when that branch runs again.
        If cons_drugCO1.DrawMode = DrawMode.OwnerDrawFixed Then
            cons_drugCO1.DrawMode = DrawMode.Normal
            RemoveHandler cons_drugCO1.DrawItem, AddressOf ComboBox_DrawItem
        End If
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Ibun 0, or Ibun 1 with Idr_choice 0, means a concrete drug was picked: its rows are read
        ' and the dosage fields are filled from them.
        If Ibun = 0 Or (Ibun = 1 And Idr_choice = 0) Then
            dr_sameB.Text = "同規格"
            cons_drugCO0.BringToFront()
            Schoice_dr = LeftStrS(CStr(objCO.Items.Item(objCO.SelectedIndex)), "_")
            cons_drugCO0.Text = Schoice_dr
            dr_sameB.Enabled = True
            If I_ii_continue(IpresNo) > 0 Then
                Bpres_change = False
                dr_cmdcCM = New OleDbCommand
                dr_cmdcCM.Connection = dr_cmdcCON
                ' Single quotes in the name are doubled so it can sit inside a SQL string literal
                ' built by DrugSQL with mode 2.
                dr_cmdcCM.CommandText = DrugSQL("*", "'" & Replace(Schoice_dr, "'", "''") & "'", 2)
                dr_cmdcREA = dr_cmdcCM.ExecuteReader
                Try
                ' Every matching row runs the whole body, so Idr_kind, the dosage form, the unit
                ' and the focus all end up reflecting the last row read.
                Do While dr_cmdcREA.Read()
                    DrugAddList(dr_cmdcCON, dr_cmdcREA)
                    ' Characters 4 to 6 (zero-based) of D_kizyunCode must read 700 to 999 and
                    ' character 7 must be "S" for Idr_kind 10, for example "xxxx750S". Ini_flug
                    ' records a switch between kinds 0 and 10 so the dosage form is refreshed even
                    ' when its text does not change.
                    If Len(StrCheck(dr_cmdcREA!D_kizyunCode)) > 0 AndAlso Val(StrCheck(dr_cmdcREA!D_kizyunCode).Substring(4, 3)) <= 999 AndAlso Val(StrCheck(dr_cmdcREA!D_kizyunCode).Substring(4, 3)) >= 700 AndAlso StrCheck(dr_cmdcREA!D_kizyunCode).Substring(7, 1) = "S" Then
                        If Idr_kind = 0 Then
                            Ini_flug = True
                        End If
                        Idr_kind = 10
                    Else
                        If Idr_kind = 10 Then
                            Ini_flug = True
                        End If
                        Idr_kind = 0
                    End If
                    Dim Ihaikei_color As Integer
                    ' When Bzai_ignore is set, the dosage form is left as it is. Otherwise a
                    ' changed form, or a change of kind, rebuilds the fields through ZaikeiChange,
                    ' and only the usage area is refreshed through YouhouChange.
                    If Bzai_ignore = False Then
                        If cons_dr_zaiCO.Text <> AcquDrugZaikeiInsu(cons_dr_zaiCO.Text, CStr(dr_cmdcREA!D_data)) Or Ini_flug Then
                            cons_dr_zaiCO.Text = AcquDrugZaikeiInsu(cons_dr_zaiCO.Text, CStr(dr_cmdcREA!D_data))
                            ' cons_dr_zaiCO items are DictionaryEntry pairs of display text and
                            ' code; if no key matches the new text, Ico_zaigata keeps its previous
                            ' value.
                            For i = 0 To cons_dr_zaiCO.Items.Count - 1
                                zdsc = cons_dr_zaiCO.Items(i)
                                If CStr(zdsc.Key) = cons_dr_zaiCO.Text Then
                                    Ico_zaigata = zdsc.Value
                                    Exit For
                                End If
                            Next i
                            ZaikeiChange(Idr_kind)
                        Else
                            YouhouChange()
                        End If
                    End If
                    cons_drugCO1.Text = LeftStrS(CStr(objCO.Items.Item(objCO.SelectedIndex)), "_")
                    unitL.Text = ConvTaniRese(CStr(dr_cmdcREA!D_tani))
                    ' These checks only warn; the entry continues with the empty dosage form or
                    ' unit.
                    If Len(Trim(cons_dr_zaiCO.Text)) < 1 Then
                        MsgBox(Schoice_dr & "　の剤型が入力されていません。「薬剤データの編集」画面で剤型を入力してください。")
                    End If
                    If Len(Trim(unitL.Text)) < 1 Then
                        MsgBox(Schoice_dr & "　の単位が入力されていません。「薬剤データの編集」画面で単位を入力してください。")
                    End If
                    ' Focus goes to the next field the dosage form needs: quantity for oral-type
                    ' forms, the cons_nomikataLI1 list for injections, and quantity or
                    ' cons_nomikataLI2 for 外用 and 内滴, depending on Idr_kind.
                    Select Case cons_dr_zaiCO.Text
                        Case "内服", "屯服", "浸煎", "湯", "一包", "材料"
                            Select Case cons_dr_zaiCO.Text
                                Case "内服", "一包", "湯"
                                    ' With dispeT2 = "14" and dispeT0 = "3", the quantity is
                                    ' prefilled as "14/3"; it is left alone if either value is
                                    ' zero or non-numeric.
                                    If Val(dispeT0.Text) > 0 AndAlso Val(dispeT2.Text) > 0 Then
                                        cons_dr_suuT.Text = dispeT2.Text & "/" & dispeT0.Text
                                    End If
                            End Select
                            If cons_dr_suuT.Enabled Then
                                cons_dr_suuT.Focus()
                            End If
                        Case "注射"
                            cons_nomikataLI1.Focus()
                        Case "外用", "内滴"
                            If Idr_kind = 10 Then
                                If cons_dr_suuT.Enabled Then
                                    cons_dr_suuT.Focus()
                                End If
                            Else
                                cons_nomikataLI2.Focus()
                            End If
                    End Select
                Loop
                Finally
                ' The reader is closed and the command disposed even when handling a row throws.
                If dr_cmdcREA.IsClosed = False Then
                    dr_cmdcREA.Close()
                End If
                If Not dr_cmdcCM Is Nothing Then
                    dr_cmdcCM.Dispose()
                End If
                End Try
            Else
                ' When I_ii_continue(IpresNo) is 0, no query is run; the dr_dataB button and a
                ' guide message are shown instead.
                dr_dataB.Visible = True '新規データベース追加
                Call GuideIndicateGu("PrIn5_1", 1)
            End If
            ' After a direct pick, cons_drugCO1 is emptied, so its earlier ingredient or
            ' generic-name results do not linger.
            Brikika = True
            If cons_drugCO1.Items.Count > 0 Then
                cons_drugCO1.Items.Clear()
            End If
        ElseIf Ibun = 2 Or (Ibun = 1 And Idr_choice = 1) Then '成分薬
            ' Ingredient search: cons_drugCO1 is refilled using mode 3 with the picked name.
            ' Captions and Idr_choice are reset, so the next pick from combo 1 takes the direct
            ' branch.
            SetDrugComboDaHy(cons_drugCO1, False, False, True, Bitti_combo, 3, True, False, False, LeftStrS(CStr(objCO.Items.Item(objCO.SelectedIndex)), "_"))
            cons_drugCO1.BringToFront()
            IdrLI_zorder = 1
            dr_seibunB.Text = "成分名"
            dr_generalB.Text = "一般名"
            Idr_choice = 0
        ElseIf Ibun = 3 Or (Ibun = 1 And Idr_choice = 2) Then  '一般名
            ' The owner-draw handler is attached only when Igrade is above 3 and Bvisi_drug is
            ' set; the reset at the top of this method undoes it on the next pick.
            If Igrade > 3 AndAlso Bvisi_drug Then
                cons_drugCO1.DrawMode = DrawMode.OwnerDrawFixed
                AddHandler cons_drugCO1.DrawItem, AddressOf ComboBox_DrawItem
            End If
            Dim Cgeneral As String
            ' The picked name is first converted with ConvGeneralInsu mode 0, and that result
            ' drives the mode 8 fill of cons_drugCO1.
            Cgeneral = ConvGeneralInsu(dr_cmdcCON, LeftStrS(CStr(objCO.Items.Item(objCO.SelectedIndex)), "_"), 0, False)
            SetDrugComboDaHy(cons_drugCO1, False, False, True, Bitti_combo, 8, True, True, False, Cgeneral)
            If Igrade > 3 Then PD.pdSyhou = Cgeneral
            cons_drugCO1.BringToFront()
            IdrLI_zorder = 1
            dr_seibunB.Text = "成分名"
            dr_generalB.Text = "一般名"
            Idr_choice = 0
            Dim Cshohin As String
            ' The generic name is converted with ConvGeneralInsu mode 6 and then ConvDrugInsu mode
            ' 1. The first combo item containing the resulting text is preselected and focused,
            ' and an empty result leaves the combo unselected.
            Cshohin = ConvDrugInsu(dr_cmdcCON, ConvGeneralInsu(dr_cmdcCON, Cgeneral, 6, False), 1, False)
            If Len(Cshohin) > 0 Then
                For i = 0 To cons_drugCO1.Items.Count - 1
                    If InStr(CStr(cons_drugCO1.Items(i)), Cshohin) > 0 Then
                        cons_drugCO1.SelectedIndex = i
                        cons_drugCO1.Focus()
                        Exit For
                    End If
                Next i
                If Igrade > 3 Then PD.pdSyhou = Cgeneral
            End If
        End If
        ' The early exits for a missing or separator selection return before the wait cursor is
        ' set, so they need no reset.
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Takes the reader positioned on one drug row. It runs the allergy check and, when
    ''' mainB.Bkaisei is set, rebuilds the dr_addLI selections from the row's D_data and the
    ''' bas_addLI selections.
    ''' </summary>
    Public Sub DrugAddList(ByRef dr_dalCON As OleDbConnection, ByRef dr_dalREA As OleDbDataReader)
        Dim Iadd, irea As Integer
        Dim Csdrug As String
        Dim DEdr_keep, DEdr_code, DEbas_add, DEdr_add As System.Collections.DictionaryEntry

        Csdrug = ""
        If Igrade > 2 Then
            AllergyCheckDX(dr_dalCON, StrCheck(dr_dalREA!D_name), StrCheck(dr_dalREA!D_kizyunCode), StrCheck(dr_dalREA!I_name))
        End If
        If mainB.Bkaisei = True Then
            ' Both sides are eight-digit yyyyMMdd strings, so string comparison orders them by
            ' date. For example "20200101" is below today's string and triggers the question;
            ' answering No leaves the list selections unchanged.
            If Val(StrCheck(dr_dalREA!D_keikaDate)) > 0 And StrCheck(dr_dalREA!D_keikaDate) < Format(Now, "yyyyMMdd") Then
                If MsgBox("経過処置年月日を過ぎています。そのまま続けますか。", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            ' Every dr_addLI selection is cleared. When Bkon_yaku is set, selected entries whose
            ' Value falls in the 430001070 to 430004170 range are kept instead.
            For Iadd = 0 To dr_addLI.Items.Count - 1
                If Bkon_yaku Then
                    DEdr_keep = dr_addLI.Items(Iadd)
                    If dr_addLI.GetSelected(Iadd) And Not ((CInt(Val(DEdr_keep.Value)) >= 430001070 And CInt(Val(DEdr_keep.Value)) <= 430004170) Or (CInt(Val(DEdr_keep.Value)) = 430003170)) Then
                        dr_addLI.SetSelected(Iadd, False)
                    End If
                Else
                    If dr_addLI.GetSelected(Iadd) Then
                        dr_addLI.SetSelected(Iadd, False)
                    End If
                End If
            Next Iadd
            ' Bkon_yaku is reset here, so it protects that range for this call only.
            If Bkon_yaku Then
                Bkon_yaku = False
            End If
            ' The third character of D_data picks one code to select. Digits 1, 2, 3 and 5 map to
            ' fixed codes; any other digit stays as the value itself, so the loop below then
            ' matches only an entry whose Value is that digit.
            If Len(dr_dalREA!D_data) > 9 Then
                Csdrug = Mid(CStr(dr_dalREA!D_data), 3, 1)
                If Csdrug = 1 Then
                    Csdrug = 430000270
                ElseIf Csdrug = 2 Then
                    Csdrug = 430000570
                ElseIf Csdrug = 3 Then
                    Csdrug = 430000470
                ElseIf Csdrug = 5 Then
                    Csdrug = 430000370
                End If
                For Iadd = 0 To dr_addLI.Items.Count - 1
                    DEdr_code = dr_addLI.Items(Iadd)
                    If CStr(DEdr_code.Value) = Csdrug And Not (dr_addLI.GetSelected(Iadd)) Then
                        dr_addLI.SetSelected(Iadd, True)
                    End If
                Next Iadd
                ' Each selected bas_addLI entry whose AcquTyouMastRese lookup with mode 10 returns
                ' "5" also selects the dr_addLI entry worth 19999800 less. For example, 450000070
                ' selects 430000270.
                For Iadd = 0 To bas_addLI.Items.Count - 1
                    DEbas_add = bas_addLI.Items(Iadd)
                    If bas_addLI.GetSelected(Iadd) And AcquTyouMastRese(DEbas_add.Value, 10) = "5" Then
                        For irea = 0 To dr_addLI.Items.Count - 1
                            DEdr_add = dr_addLI.Items(irea)
                            If CStr(DEdr_add.Value) = CStr(Val(CStr(DEbas_add.Value)) - 19999800) And Not (dr_addLI.GetSelected(irea)) Then
                                dr_addLI.SetSelected(irea, True)
                            End If
                        Next irea
                    End If
                Next Iadd
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the grid click state and records 12 in Ifocus_flug(0); the quantity and usage fields
    ''' record 13 and 14.
    ''' </summary>
    Private Sub cons_dr_zaiCO_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cons_dr_zaiCO.Enter
        Iclick_col = 0
        Iclick_row = 0
        Bgrid_change = False
        SelCtlCo(cons_dr_zaiCO)
        Ifocus_flug(0) = 12
        If I_ii_continue(IpresNo) > 0 Then
            cons_dr_zaiCO.BackColor = Cbg_color(2)
        End If
    End Sub

    ''' <summary>
    ''' Tab and Enter are swallowed by turning the character into Chr(0) and marking it handled, and
    ''' focus moves to quantity. Keys.Tab and Keys.Enter equal the character codes 9 and 13, so the
    ''' Case matches.
    ''' </summary>
    Private Sub cons_dr_zaiCO_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cons_dr_zaiCO.KeyPress
        Dim Ikey As Integer
        Dim mojiKey As Char = eventArgs.KeyChar
        Ikey = Asc(mojiKey)
        Select Case Ikey
            Case System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Enter
                Ikey = 0
                If cons_dr_suuT.Enabled Then
                    cons_dr_suuT.Focus()
                End If
        End Select
        eventArgs.KeyChar = Chr(Ikey)
        If Ikey = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub cons_dr_zaiCO_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cons_dr_zaiCO.Leave
        cons_dr_zaiCO.BackColor = Cbg_color(0)
    End Sub

    ''' <summary>
    ''' A manual choice of dosage form takes its code from the DictionaryEntry value and rebuilds
    ''' the dependent fields through ZaikeiChange with the current Idr_kind.
    ''' </summary>
    Private Sub cons_dr_zaiCO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_dr_zaiCO.SelectedIndexChanged
        If cons_dr_zaiCO.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim dsc As DictionaryEntry = cons_dr_zaiCO.Items(cons_dr_zaiCO.SelectedIndex)
        Ico_zaigata = dsc.Value
        ZaikeiChange(Idr_kind)
    End Sub

    ''' <summary>
    ''' Highlights the field and shows its guide only while I_ii_continue(IpresNo) is above zero.
    ''' </summary>
    Private Sub cons_dr_suuT_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cons_dr_suuT.Enter
        Iclick_col = 0
        Iclick_row = 0
        Bgrid_change = False
        SelCtlTe(cons_dr_suuT)
        Ifocus_flug(0) = 13
        If I_ii_continue(IpresNo) > 0 Then
            cons_dr_suuT.BackColor = Cbg_color(2)
            Call GuideIndicateGu("PrIn6", 1)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves on by dosage form, Backspace clears the whole field, and Tab goes to the usage
    ''' text.
    ''' </summary>
    Private Sub cons_dr_suuT_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cons_dr_suuT.KeyPress
        Dim Ikey, Icheck As Integer
        Dim mojiKey As Char = eventArgs.KeyChar
        Ikey = Asc(mojiKey)
        Select Case Ikey
            Case System.Windows.Forms.Keys.Enter
                Ikey = 0
                ' This exit happens before KeyChar is rewritten, so the Enter key passes through
                ' unhandled.
                If I_ii_continue(IpresNo) = 0 Then
                    Exit Sub
                End If
                Select Case cons_dr_zaiCO.Text
                    Case "内服", "浸煎", "湯", "一包"
                        If cons_dr_youhouT.Enabled Then
                            ' Setting Bcons_drT_Sel before focusing makes the usage field's Enter
                            ' handler skip SelCtlTe once.
                            Bcons_drT_Sel = True
                            cons_dr_youhouT.Focus()
                        End If
                        ' Opens its own connection to read a per-drug limit through ConvDrugInsu
                        ' mode 6. For example, a limit of 14 and a quantity of 30 show the
                        ' message, but the value is kept.
                        If Igrade > 3 AndAlso Bmsgbox Then
                            Dim dr_pnCON As OleDbConnection
                            dr_pnCON = OpenNewDrugCON()
                            Icheck = Val(ConvDrugInsu(dr_pnCON, cons_drugCO0.Text, 6, False))
                            CloseNewDrugCON(dr_pnCON)
                            If Icheck > 0 AndAlso Val(cons_dr_suuT.Text) > Icheck Then MsgBox("最大投与数は " & Format(Icheck, "") & "日です。")
                        End If
                    Case "屯服", "注射", "材料"
                        cons_nomikataLI1.Focus()
                    Case "外用", "内滴"
                        cons_nomikataLI2.Focus()
                End Select
            Case System.Windows.Forms.Keys.Back
                cons_dr_suuT.Text = ""
            Case System.Windows.Forms.Keys.Tab
                Ikey = 0
                If cons_dr_youhouT.Enabled Then
                    Bcons_drT_Sel = True
                    cons_dr_youhouT.Focus()
                End If
        End Select
        eventArgs.KeyChar = Chr(Ikey)
        If Ikey = 0 Then eventArgs.Handled = True
    End Sub

    Private Sub cons_dr_suuT_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cons_dr_suuT.Leave
        cons_dr_suuT.BackColor = Cbg_color(0)
    End Sub

    Private Sub cons_dr_youhouT_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cons_dr_youhouT.Enter
        Iclick_col = 0
        Iclick_row = 0
        Bgrid_change = False
        ' Bcons_drT_Sel is consumed here: set by a programmatic focus move, it skips SelCtlTe for
        ' one Enter and is then cleared.
        If Bcons_drT_Sel = False Then
            SelCtlTe(cons_dr_youhouT)
        End If
        Bcons_drT_Sel = False
        Ifocus_flug(0) = 14
        If I_ii_continue(IpresNo) > 0 Then
            cons_dr_youhouT.BackColor = Cbg_color(2)
            Call GuideIndicateGu("PrIn7", 1)
        End If
    End Sub

    ''' <summary>
    ''' On Enter, numeric text is first normalized by ChrCnd, then focus moves to cons_dr_bunT or
    ''' cons_dr_ryouT depending on Ico_zaigata.
    ''' </summary>
    Private Sub cons_dr_youhouT_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cons_dr_youhouT.KeyPress
        Dim Ikey, Iread As Integer
        Dim mojiKey As Char = eventArgs.KeyChar
        Dim adsc As DictionaryEntry
        Ikey = Asc(mojiKey)
        Select Case Ikey
            Case System.Windows.Forms.Keys.Enter
                Ikey = 0
                If I_ii_continue(IpresNo) = 0 Then
                    Exit Sub
                End If
                If IsNumeric(cons_dr_youhouT.Text) Then
                    cons_dr_youhouT.Text = ChrCnd(cons_dr_youhouT.Text)
                End If
                ' For codes 1, 6, 7 and 8, a number from 1 to 49 is replaced by the
                ' cons_nomikataLI0 key with the same numeric value. For example, typing "3"
                ' becomes the key whose Val is 3; with no match, the text stays.
                If Ico_zaigata = 1 Or Ico_zaigata = 6 Or Ico_zaigata = 7 Or Ico_zaigata = 8 Then
                    If IsNumeric(cons_dr_youhouT.Text) AndAlso Val(cons_dr_youhouT.Text) > 0 AndAlso Val(cons_dr_youhouT.Text) < 50 Then
                        For Iread = 0 To cons_nomikataLI0.Items.Count - 1
                            adsc = cons_nomikataLI0.Items(Iread)
                            If Val(adsc.Key) = Val(cons_dr_youhouT.Text) Then
                                cons_dr_youhouT.Text = adsc.Key
                                Exit For
                            End If
                        Next Iread
                    End If
                End If
                If Ico_zaigata = 4 Or Ico_zaigata = 9 Then
                    If cons_dr_bunT.Enabled Then
                        cons_dr_bunT.Focus()
                    End If
                Else
                    If cons_dr_ryouT.Enabled Then
                        cons_dr_ryouT.Focus()
                    End If
                End If
            Case System.Windows.Forms.Keys.Back
                cons_dr_youhouT.Text = ""
        End Select
        eventArgs.KeyChar = Chr(Ikey)
        If Ikey = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' For codes 1, 6, 7 and 8, cons_dr_bunT is derived from the usage text. For tablet or capsule
    ''' units the same value is copied into cons_dr_ryouT, and focus moves from inside this Leave
    ''' handler.
    ''' </summary>
    Private Sub cons_dr_youhouT_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cons_dr_youhouT.Leave
        cons_dr_youhouT.BackColor = Cbg_color(0)
        If I_ii_continue(IpresNo) = 0 Or cons_dr_youhouT.Text = "" Then
            Exit Sub
        End If
        If Ico_zaigata = 1 Or Ico_zaigata = 6 Or Ico_zaigata = 7 Or Ico_zaigata = 8 Then
            cons_dr_bunT.Text = AcquFukuyouKaiInsu((cons_dr_youhouT.Text))
            If cons_dr_bunT.Text <> "" Then
                If unitL.Text = "錠" Or unitL.Text = "カプセル" Then
                    cons_dr_ryouT.Text = cons_dr_bunT.Text
                End If
                If cons_dr_ryouT.Enabled Then
                    cons_dr_ryouT.Focus()
                End If
            Else
                If cons_dr_bunT.Enabled Then
                    cons_dr_bunT.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub cons_dr_youhouT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cons_dr_youhouT.TextChanged
        ' Clearing the usage text after a list has filled it, which sets Byouhou_zorder, refreshes
        ' the usage area through YouhouChange.
        If Trim(cons_dr_youhouT.Text) = "" And Byouhou_zorder = True Then
            YouhouChange()
        End If
    End Sub

    Private Sub cons_nomikataLI_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles cons_nomikataLI0.KeyDown, cons_nomikataLI5.KeyDown, cons_nomikataLI4.KeyDown, cons_nomikataLI2.KeyDown, cons_nomikataLI1.KeyDown, cons_nomikataLI3.KeyDown
        ' Arrow keys clear Bup_down, so the next SelectedValueChanged caused by keyboard movement
        ' is skipped rather than applied.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Or eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
            Bup_down = False
        End If
    End Sub

    Private Sub cons_nomikataLI_SelectedValueChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cons_nomikataLI0.SelectedValueChanged, cons_nomikataLI5.SelectedValueChanged, cons_nomikataLI4.SelectedValueChanged, cons_nomikataLI2.SelectedValueChanged, cons_nomikataLI1.SelectedValueChanged, cons_nomikataLI3.SelectedValueChanged
        ' A mouse choice applies the item at once; a skipped keyboard change re-arms Bup_down for
        ' the next one.
        If Bup_down Then
            ClickMainNomikataLI(CType(eventSender, ListBox))
        Else
            Bup_down = True
        End If
    End Sub

    Private Sub cons_nomikataLI_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cons_nomikataLI0.Enter, cons_nomikataLI5.Enter, cons_nomikataLI4.Enter, cons_nomikataLI2.Enter, cons_nomikataLI1.Enter, cons_nomikataLI3.Enter
        If I_ii_continue(IpresNo) > 0 Then CType(eventSender, ListBox).BackColor = Cbg_color(2)
    End Sub

    Private Sub cons_nomikataLI_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cons_nomikataLI0.KeyPress, cons_nomikataLI5.KeyPress, cons_nomikataLI4.KeyPress, cons_nomikataLI2.KeyPress, cons_nomikataLI1.KeyPress, cons_nomikataLI3.KeyPress
        Dim Ikey As Integer
        Ikey = Asc(eventArgs.KeyChar)
        Select Case Ikey
            Case System.Windows.Forms.Keys.Enter
                Ikey = 0
                ' Enter applies the current item, so keyboard users confirm explicitly after
                ' moving with the arrows.
                ClickMainNomikataLI(CType(eventSender, ListBox))
        End Select
    End Sub

    Private Sub cons_nomikataLI_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cons_nomikataLI0.Leave, cons_nomikataLI5.Leave, cons_nomikataLI4.Leave, cons_nomikataLI2.Leave, cons_nomikataLI1.Leave, cons_nomikataLI3.Leave
        CType(eventSender, ListBox).BackColor = Cbg_color(0)
    End Sub

    '内服薬方　リストボックス
    Private Sub ClickMainNomikataLI(ByRef objLI As System.Windows.Forms.ListBox)
        Dim Iwork As Integer
        ' The suffix starts after the 15 characters of "cons_nomikataLI", so "cons_nomikataLI3"
        ' gives Iwork = 3.
        Iwork = CShort(Mid(objLI.Name, 16))
        If I_ii_continue(IpresNo) = 0 Then Exit Sub
        With objLI
            ' The first pick after Byouhou_zorder is cleared replaces the usage text. Later picks
            ' append with a full-width space, except when the text is empty or the pick comes from
            ' list 0.
            If Byouhou_zorder = False Then
                cons_dr_youhouT.Text = .Text
            Else
                If Trim(cons_dr_youhouT.Text) = "" Or Iwork = 0 Then
                    cons_dr_youhouT.Text = .Text
                Else
                    cons_dr_youhouT.Text = cons_dr_youhouT.Text & "　" & .Text
                End If
            End If
        End With
        ' Depending on Ico_zaigata, the list number may also check one of the youhouOP radio
        ' buttons; codes outside these cases only update the text.
        Select Case Ico_zaigata
            Case 1, 6, 7, 8
                If cons_dr_suuT.Enabled Then
                    cons_dr_suuT.Focus()
                End If
            Case 3, 4, 9
                If Iwork = 1 Then
                    youhouOP3.Checked = True
                ElseIf Iwork = 3 Then
                    youhouOP4.Checked = True
                ElseIf Iwork = 4 Then
                    youhouOP5.Checked = True
                End If
                If cons_dr_youhouT.Enabled Then
                    cons_dr_youhouT.Focus()
                End If
            Case 2, 5
                If Iwork = 2 Then
                    youhouOP4.Checked = True
                ElseIf Iwork = 4 Then
                    youhouOP5.Checked = True
                End If
                If cons_dr_youhouT.Enabled Then
                    cons_dr_youhouT.Focus()
                End If
        End Select
        ' Byouhou_zorder switches later picks to append mode, and Bcons_drT_Sel stops the usage
        ' field's Enter handler from reselecting the text.
        Byouhou_zorder = True
        Bcons_drT_Sel = True
        If cons_dr_youhouT.Enabled Then
            cons_dr_youhouT.Focus()
        End If
        ' &H64S is 100, which places the caret at the end of any shorter usage text so the user
        ' keeps typing after the appended item.
        cons_dr_youhouT.SelectionStart = &H64S
    End Sub
End Class
