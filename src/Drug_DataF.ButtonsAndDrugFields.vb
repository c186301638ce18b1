' Handles the drug maintenance form's command buttons and its drug-name and drug field controls.
' The add, update and delete buttons set Imode, retitle the form and enable editing. The OK button
' then opens the drug database connection and branches on Idisposal (1 for drug records, 2 for
' general names) and on Imode (0 update, 1 add, 2 delete). It runs the matching ...Ok routine,
' repeats it against a mirror file when IniB.Bmirror is set, and reloads the name lists. Typing in
' drugnameCO0 and pressing Enter fills drugnameCO1 with candidates, and a chosen name is loaded by
' Click_drugnameCO, which sets the Bmemo flag that OK requires before any update or delete.
' I_dd_continue marks an edit session; it decides whether Enter searches or moves focus and
' whether typed text feeds furiganaT.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Public Class Drug_DataF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls declared WithEvents in this part of the partial class; drugT16 is one of the text
    ''' boxes whose Enter and KeyPress events are bound to drugT_Enter and drugT_KeyPress below.
    ''' </summary>
    Public WithEvents generalT4 As System.Windows.Forms.TextBox
    Public WithEvents generalT5 As System.Windows.Forms.TextBox
    Public WithEvents generalT6 As System.Windows.Forms.TextBox
    Public WithEvents generalT7 As System.Windows.Forms.TextBox
    Public WithEvents divisionCO As System.Windows.Forms.ComboBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents drugT16 As System.Windows.Forms.TextBox
    Public WithEvents drugL24 As System.Windows.Forms.Label

	'Add a infomation of  medecine to DB.
    Private Sub addB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles addB.Click
		
		Dim i As Integer
		
		' Imode 1 sends okB_Click into its add branch; it also stops Enter in drugnameCO0 from
		' searching.
		Imode = 1
		Me.Text = SdispoTitle & "　[ 追 加 ]"
		
		' Argument 1 is passed when a mode starts and 0 when okB_Click or cancelB_Click ends it.
		ENABLED_Control_DR(1)
		
		If Idisposal = 1 Then
			' The boxes are found by name in drugPA, so drugT0 to drugT14 must keep the "drugT"
			' plus number naming; drugT15 and drugT16 are left as they are.
			For i = 0 To 5
				Me.drugPA.Controls("drugT" & i.ToString).Enabled = True
			Next 
			For i = 6 To 8
                Me.drugPA.Controls("drugT" & i.ToString).Enabled = True
            Next
            For i = 9 To 14
                Me.drugPA.Controls("drugT" & i.ToString).Enabled = True
            Next
			' The fields are cleared before the defaults are written. Setting drugT4 raises
			' drugT4_TextChanged, which replaces the value with "000000000" when zaigataCO's text
			' before its first comma is "20".
			ClearControl_DR()
			drugT4.Text = "31000000001001"
			If drugnameCO0.Enabled = True Then drugnameCO0.Focus()
			' The guide key follows the mode: "DaMaDr2" for add, "DaMaDr3" for update, "DaMaDr4"
			' for delete and "DaMaDr" after cancel.
			Call GuideB7.GuideIndicateGu("DaMaDr2", 1)
		ElseIf Idisposal = 2 Then 
			' In the general-name branch, generalT0 and generalT1 are prefilled after clearing,
			' and no guide message is shown.
			ClearControl_GE()
			generalT0.Text = "ZZZ"
			generalT1.Text = "【般】"
			If generalT0.Enabled = True Then generalT0.Focus()
		End If
		' A nonzero I_dd_continue starts the edit session. Enter in the drugT boxes then moves
		' focus, drugnameCO0_TextChanged starts collecting Skatakana, and Enter in drugnameCO0 no
		' longer searches.
		I_dd_continue = 1
		
	End Sub
	'Update a infomation of  medecine to DB.
    Private Sub updateB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updateB.Click
		
		' The edit session starts here as well, so Enter in drugnameCO0 stops searching. The
		' record to change must already be loaded, or be picked from the list, before OK accepts
		' it through Bmemo.
		Imode = 0
		Me.Text = SdispoTitle & "　[ 修 正 ]"
		
		ENABLED_Control_DR(1)
		I_dd_continue = 1
		
		If Idisposal = 1 Then
			Call GuideB7.GuideIndicateGu("DaMaDr3", 1)
		ElseIf Idisposal = 2 Then 
			
		End If
		
	End Sub
	'Delete a infomation of  medecine to from DB.
    Private Sub deleteB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles deleteB.Click
		
		' I_dd_continue is not set for delete, so okB_Click acts on whatever record is currently
		' loaded.
		Imode = 2
		Me.Text = SdispoTitle & "　[ 削 除 ]"
		
		ENABLED_Control_DR(1)
		If Idisposal = 1 Then
			' The name combo is locked so the loaded record cannot be swapped before OK; okB_Click
			' and cancelB_Click enable it again.
			drugnameCO0.Enabled = False
			Call GuideB7.GuideIndicateGu("DaMaDr4", 1)
		ElseIf Idisposal = 2 Then 
			
		End If
		
	End Sub
	'Reflect a infomation of  medecine to DB or mirror DBs.
    Private Sub okB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okB.Click
		
        Dim i As Integer
        Dim Sdrugname As String
        Dim DB_CON As OleDbConnection
        Dim DBMirror_CON As OleDbConnection
        Dim DBMirror_CON02 As OleDbConnection
        Dim DBMirror_CON03 As OleDbConnection
        Dim DBMirror_CON04 As OleDbConnection
        Dim DBMirror_CON05 As OleDbConnection

        If Idisposal = 1 Then
			
			' Every early Exit Sub below closes DB_CON first, and the normal path closes it after
			' the Select.
			DB_CON = mainB.OpenNewDrugCON
			
			Select Case Imode
				Case 0 'update
					' Bmemo is True only after Click_drugnameCO found the record, so update and
					' delete refuse to run on a typed but unloaded name.
					If Bmemo = False Then
                        MsgBox("医薬品名をリストから選択して下さい。")
                        mainB.CloseNewDrugCON(DB_CON)
                        Exit Sub
					End If
                    ' Answering No leaves the mode and the enabled controls as they are, so the
                    ' user can keep editing or cancel.
                    If MsgBox("データを更新します。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then mainB.CloseNewDrugCON(DB_CON) : Exit Sub
					' On failure the session still ends and the code falls through to the list
					' reload and reset below; the mirror is touched only when the main write
					' succeeds.
					If DrUpdateOk(DB_CON) = False Then
                        MsgBox("医薬品データベースの修正が正常に行われませんでした。")
						Sindex = ""
						I_dd_continue = 0
                    Else
                        ' The same routine is replayed on drugDB12.mdb in IniB.Smirror_folder, and
                        ' its result is not checked. When the file is missing, a warning is shown
                        ' unless mainB.Bmirror_msg is set; answering Yes sets that flag, which
                        ' silences the warning from then on.
                        If IniB.Bmirror = True Then
                            If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") = True Then
                                DBMirror_CON02 = New OleDbConnection
                                ' The mirror connection string comes from mainB.ReadConnectDbMain
                                ' with the same C_drug_pass used for the drug database.
                                DBMirror_CON02.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                                DBMirror_CON02.Open()
                                Call DrUpdateOk(DBMirror_CON02)
                                If DBMirror_CON02 Is Nothing = False Then DBMirror_CON02.Close()
                            Else
                                If mainB.Bmirror_msg = False Then
                                    If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then _
                                    mainB.Bmirror_msg = True
                                End If
                            End If
                        End If
                        Sindex = ""
                        I_dd_continue = 0
                    End If
                Case 1 'add
                    ' The duplicate check is an exact string comparison against every listed name.
                    ' For example, "ABC" matches only the item "ABC" and not "ABC " or "abc".
                    With drugnameCO0
                        Sdrugname = .Text
                        For i = 0 To .Items.Count - 1
                            If Sdrugname = CStr(.Items.Item(i)) Then
                                MsgBox("医薬品データベースに同じ名前の医薬品が存在します。")
                                Cursor.Current = Cursors.Default
                                mainB.CloseNewDrugCON(DB_CON)
                                Exit Sub
                            End If
                        Next
                    End With
                    ' An add failure shows only a message; the reset after the Select still runs.
                    If DrAddOk(DB_CON) = False Then
                        MsgBox("医薬品データベースの追加が正常に行われませんでした。")
                    Else
                        If IniB.Bmirror = True Then
                            If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") = True Then
                                DBMirror_CON03 = New OleDbConnection
                                DBMirror_CON03.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                                DBMirror_CON03.Open()
                                Call DrAddOk(DBMirror_CON03)
                                If DBMirror_CON03 Is Nothing = False Then DBMirror_CON03.Close()
                            Else
                                If mainB.Bmirror_msg = False Then
                                    If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then _
                                    mainB.Bmirror_msg = True
                                End If
                            End If
                        End If
                    End If
                Case 2 'delete
                    ' Delete needs a loaded record, the same as update, but asks for no Yes/No
                    ' confirmation here.
                    If Bmemo = False Then
                        MsgBox("医薬品名をリストから選択して下さい。")
                        mainB.CloseNewDrugCON(DB_CON)
                        Exit Sub
					End If
                    If DrDeleteOk(DB_CON) = False Then
                        MsgBox("医薬品データベースの削除が正常に行われませんでした。")
                    Else
                        If IniB.Bmirror = True Then
                            If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") = True Then
                                DBMirror_CON04 = New OleDbConnection
                                DBMirror_CON04.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                                DBMirror_CON04.Open()
                                Call DrDeleteOk(DBMirror_CON04)
                                If DBMirror_CON04 Is Nothing = False Then DBMirror_CON04.Close()
                            Else
                                If mainB.Bmirror_msg = False Then
                                    If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then _
                                    mainB.Bmirror_msg = True
                                End If
                            End If
                        End If
                    End If
            End Select
            ' The list is reloaded after every branch that reaches here, including failed writes.
            ' The combo is hidden while it refills and is then raised above drugnameCO1, which
            ' shares its place.
            mainB.CloseNewDrugCON(DB_CON)
            drugnameCO0.Enabled = True
            drugnameCO0.Visible = False
            Call DataHyouziB.SetDrugComboDaHy(drugnameCO0, True, True, True, InsuB.Bitti_combo, 1, False, False, False, "")
            drugnameCO0.Visible = True
            drugnameCO0.BringToFront()
            ' drugT4 is enabled again here because an edit mode may have disabled it.
            drugT4.Enabled = True

        ElseIf Idisposal = 2 Then 
			
            ' The general-name branch mirrors the drug branch step by step, using the Ge...
            ' routines and generalCO instead of drugnameCO0.
            DB_CON = mainB.OpenNewDrugCON
			
			Select Case Imode
				Case 0 'update
					If Bmemo = False Then
                        MsgBox("一般名リストから選択して下さい。")
                        mainB.CloseNewDrugCON(DB_CON)
                        Exit Sub
                    End If
                    If MsgBox("データを更新します。よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then mainB.CloseNewDrugCON(DB_CON) : Exit Sub
					If GeUpdateOk(DB_CON) = False Then
                        MsgBox("一般名データベースの修正が正常に行われませんでした。")
						Sindex = ""
						I_dd_continue = 0
                    Else
                        If IniB.Bmirror = True Then
                            If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") = True Then
                                DBMirror_CON05 = New OleDbConnection
                                DBMirror_CON05.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                                DBMirror_CON05.Open()
                                Call GeUpdateOk(DBMirror_CON05)
                                If DBMirror_CON05 Is Nothing = False Then DBMirror_CON05.Close()
                            Else
                                If mainB.Bmirror_msg = False Then
                                    If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then _
                                    mainB.Bmirror_msg = True
                                End If
                            End If
                        End If
                        Sindex = ""
                        I_dd_continue = 0
                    End If
                Case 1 'add
                    ' Duplicate general names are detected by exact text equality against every
                    ' item already in generalCO.
                    With Me.generalCO
                        Sdrugname = .Text
                        For i = 0 To .Items.Count - 1
                            If Sdrugname = CStr(.Items.Item(i)) Then
                                MsgBox("一般名データベースに同じ名前の一般名が存在します。")
                                Cursor.Current = Cursors.Default
                                mainB.CloseNewDrugCON(DB_CON)
                                Exit Sub
                            End If
                        Next i
                    End With
                    If GeAddOk(DB_CON) = False Then
                        MsgBox("一般名データベースの追加が正常に行われませんでした。")
                    Else
                        If IniB.Bmirror = True Then
                            If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") = True Then
                                DBMirror_CON = New OleDbConnection
                                DBMirror_CON.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                                DBMirror_CON.Open()
                                Call GeAddOk(DBMirror_CON)
                                If DBMirror_CON Is Nothing = False Then DBMirror_CON.Close()
                            Else
                                If mainB.Bmirror_msg = False Then
                                    If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then _
                                    mainB.Bmirror_msg = True
                                End If
                            End If
                        End If
                    End If
                Case 2 'delete
                    If Bmemo = False Then
                        MsgBox("一般名名をリストから選択して下さい。")
                        mainB.CloseNewDrugCON(DB_CON)
                        Exit Sub
                    End If
                    If GeDeleteOk(DB_CON) = False Then
                        MsgBox("一般名データベースの削除が正常に行われませんでした。")
                    Else
                        If IniB.Bmirror = True Then
                            If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "drugDB12.mdb") = True Then
                                DBMirror_CON = New OleDbConnection
                                DBMirror_CON.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "drugDB12.mdb", C_drug_pass)
                                DBMirror_CON.Open()
                                Call GeDeleteOk(DBMirror_CON)
                                If DBMirror_CON Is Nothing = False Then DBMirror_CON.Close()
                            Else
                                If mainB.Bmirror_msg = False Then
                                    If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then _
                                    mainB.Bmirror_msg = True
                                End If
                            End If
                        End If
                    End If
            End Select
            mainB.CloseNewDrugCON(DB_CON)
            ' Only generalCO is refreshed here; drugnameCO0 keeps its current list.
            Call DataHyouziB.SetDrugGeneralComboDaHy(generalCO, InsuB.Bitti_combo, 1, "")
			
		End If
		
        ' Both Idisposal branches end here, and so does any other value of Idisposal, which skips
        ' all database work.
        Call CancelValiable()
        ENABLED_Control_DR(0)
        Cursor.Current = Cursors.Default
		
	End Sub
	'Calncel a change of data or add or delete and to reset the user's view.
    Private Sub cancelB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cancelB.Click
		
		' Performs the same reset that okB_Click does at its end, without writing anything. It
		' also undoes the locks that deleteB_Click and the edit modes left on drugnameCO0 and
		' drugT4.
		Call CancelValiable()
		drugnameCO0.Enabled = True
        ENABLED_Control_DR(0)
		drugT4.Enabled = True
		Call GuideB7.GuideIndicateGu("DaMaDr", 1)
		
	End Sub
	'To connect outside website "Pharmaceuticals Medical Device Agency"
    Private Sub ieB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ieB.Click
		
		Dim IE As Object
		
		' With Resume Next, a failing COM call skips only that statement, so the button is still
		' disabled and the cursor is still restored.
		On Error Resume Next
		
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' A browser is created late-bound through its ProgID, which needs Option Strict Off for
		' the member calls below.
		IE = CreateObject("InternetExplorer.application")
		IE.Visible = True
		IE.FullScreen = False
		IE.Toolbar = True
		IE.MenuBar = True
		IE.StatusBar = True
		IE.Navigate("http://www.pmda.go.jp/index.html")
		
		' The button stays disabled until closeB_Click enables it again.
		ieB.Enabled = False
		
		
		' Polls Busy until navigation ends, so the status text is set on the loaded page.
		Do While IE.Busy()
		Loop 
		
		IE.StatusText = "ようこそ、医薬品機構ホームページへ" 
		' Drops the form's reference to the browser object.
		If IE Is Nothing = False Then IE = Nothing
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	'The screen which is shown into a user is changed. (main screen);
    Private Sub closeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeB.Click
		
		' The form is sent behind mainF instead of being closed, so its fields and mode flags stay
		' as they are for the next visit.
		mainF.Show()
		
		ieB.Enabled = True
		Me.SendToBack()
		
        Call GuideB7.GuideRelationBackGu("DataMaintenanceDrugUpdate", "DataMaintenanceDrugImport", "DataMaintenanceDrugRenewal")
		
    End Sub
    Private Sub drugnameCO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles drugnameCO0.Enter, drugnameCO1.Enter
        Dim Cmb As ComboBox

        ' Both name combos share this handler; Skatakana is cleared so each entry into a combo
        ' starts a new reading.
        Cmb = CType(sender, ComboBox)
        Call Usefle.SelCtlCo(Cmb)
        Skatakana = ""

    End Sub

    Private Sub drugnameCO0_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles drugnameCO0.KeyPress
        Dim myKeyAscii As Integer
        Dim Stext As String

        ' A key code of 0 marks the key as consumed; the last two lines write it back and set
        ' Handled, so Enter never reaches the combo.
        myKeyAscii = Asc(e.KeyChar)
        If myKeyAscii = Keys.Enter Then
            myKeyAscii = 0
            ' A nonempty Skatakana means drugnameCO0_TextChanged captured a reading. Enter then
            ' appends it to furiganaT instead of searching.
            If Skatakana = "" Then
                ' Searching is allowed only outside add mode and outside an edit session;
                ' otherwise Enter moves on to drugT0.
                If Imode <> 1 And I_dd_continue = 0 Then
                    ' The normalized text picks the search mode. All-numeric text such as "1234"
                    ' uses mode 2. Text that KanaChoice leaves at full length is converted by
                    ' ChrCndK and uses mode 4. Anything else uses mode 5.
                    Stext = Usefle.ChrCndA(Trim(drugnameCO0.Text))
                    If IsNumeric(Stext) = True Then
                        Call DataHyouziB.SetDrugComboDaHy(drugnameCO1, False, True, True, InsuB.Bitti_combo, 2, False, False, False, Stext)
                    ElseIf Len(Usefle.KanaChoice(Stext)) = Len(Stext) Then
                        Stext = Usefle.ChrCndK(Stext)
                        Call DataHyouziB.SetDrugComboDaHy(drugnameCO1, False, True, True, InsuB.Bitti_combo, 4, False, False, False, Stext)
                    Else
                        Call DataHyouziB.SetDrugComboDaHy(drugnameCO1, False, True, True, InsuB.Bitti_combo, 5, False, False, False, Stext)
                    End If
                    ' With no hit, a placeholder text is shown and focus stays; with one hit, that
                    ' record is loaded at once; with several, drugnameCO1 is raised over
                    ' drugnameCO0 so the user can pick.
                    If Me.drugnameCO1.Items.Count = 0 Then
                        drugnameCO0.Text = "該当医薬品なし"
                        drugnameCO0.Focus()
                    ElseIf Me.drugnameCO1.Items.Count = 1 Then
                        drugnameCO0.Text = Me.drugnameCO1.Items.Item(0)
                        Call Click_drugnameCO(drugnameCO0.Text)
                    ElseIf Me.drugnameCO1.Items.Count > 1 Then
                        drugnameCO0.Text = ""
                        drugnameCO1.BringToFront()
                        drugnameCO1.Focus()
                    End If
                Else
                    If drugT0.Enabled = True Then drugT0.Focus()
                End If
            Else
                ' The reading is appended only during an edit session; otherwise Skatakana is
                ' kept.
                If I_dd_continue > 0 Then
                    furiganaT.Text = furiganaT.Text & Skatakana
                    Skatakana = ""
                End If
            End If
        ElseIf myKeyAscii = Keys.Tab Then
            If drugT0.Enabled = True Then drugT0.Focus()
        End If
        e.KeyChar = Chr(myKeyAscii)
        If myKeyAscii = 0 Then e.Handled = True

    End Sub

    Private Sub drugnameCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles drugnameCO0.SelectionChangeCommitted, drugnameCO1.SelectionChangeCommitted
        Dim i As Integer
        Dim Cmb As ComboBox

        i = CShort(Mid(CType(sender, ComboBox).Name, 11))

        Cmb = CType(sender, ComboBox)
        ' SelectedIndex is -1 when the commit leaves nothing selected, and then nothing is loaded.
        If Cmb.SelectedIndex < 0 Then Exit Sub              'Test a selection variable of COMBO box.

        ' A pick from the candidate list is copied into drugnameCO0, and that combo is raised back
        ' on top. A pick from either combo then loads the record.
        If Cmb.Name = "drugnameCO1" Then
            drugnameCO0.BringToFront()
            drugnameCO0.Text = Cmb.Items.Item(Cmb.SelectedIndex)
        End If
        Call Click_drugnameCO(Cmb.Items.Item(Cmb.SelectedIndex))
    End Sub

    Private Sub Click_drugnameCO(ByVal Sdrug As String)
        Dim DB_CON As OleDbConnection

        Cursor.Current = Cursors.WaitCursor

        ' The fields are cleared first, so a name that is not found leaves them empty rather than
        ' showing the previous record.
        Call ClearControl_DR()
        drugPA.BringToFront()

        ' The Finally block closes this connection whether the lookup succeeds, fails or throws.
        DB_CON = mainB.OpenNewDrugCON
        Try
            ' Sindex, S_d_name and Bmemo are set only when the record was found, and Sindex and
            ' Bmemo are cleared when it was not. Bmemo is what lets update and delete go ahead in
            ' okB_Click.
            If IN_DrugText(DB_CON, Sdrug) = True Then
                Sindex = Trim(drugT0.Text)
                S_d_name = Trim(Sdrug)
                Bmemo = True
            Else
                Sindex = ""
                Bmemo = False
            End If
            ' The candidate list is emptied after each load so that old matches are not offered
            ' again.
            If Me.drugnameCO1.Items.Count > 0 Then
                Me.drugnameCO1.Items.Clear()
            End If
        Catch ex As Exception
            Sindex = ""
            Bmemo = False
            MsgBox(ex.Message)
        Finally
            mainB.CloseNewDrugCON(DB_CON)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub drugnameCO0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles drugnameCO0.TextChanged
        ' During an edit session, each change records a katakana reading through the combo's
        ' window handle. Clearing the combo also clears furiganaT.
        If I_dd_continue > 0 Then
            If drugnameCO0.Text <> "" Then
                Skatakana = Usefle.StrKatakana(drugnameCO0.Handle.ToInt32)
            Else
                Skatakana = ""
                furiganaT.Text = ""
            End If
        End If

    End Sub

    Private Sub drugnameCO1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles drugnameCO1.Leave
        ' The candidate list overlaps drugnameCO0, so the main combo is raised again when the list
        ' loses focus.
        drugnameCO0.BringToFront()
    End Sub

    Private Sub drugT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles drugT0.Enter, drugT1.Enter, drugT2.Enter, drugT3.Enter, drugT4.Enter, drugT5.Enter, drugT6.Enter, _
        drugT7.Enter, drugT8.Enter, drugT9.Enter, drugT10.Enter, drugT11.Enter, drugT12.Enter, drugT13.Enter, _
        drugT14.Enter, drugT15.Enter, drugT16.Enter
        Dim Txt As TextBox

        ' Every drug field shares this handler and hands its box to Usefle.SelCtlTe on entry.
        Txt = CType(sender, TextBox)
        Call Usefle.SelCtlTe(Txt)
    End Sub

    Private Sub drugT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles drugT0.KeyPress, drugT1.KeyPress, drugT2.KeyPress, drugT3.KeyPress, drugT4.KeyPress, drugT5.KeyPress, _
        drugT6.KeyPress, drugT7.KeyPress, drugT8.KeyPress, drugT9.KeyPress, drugT10.KeyPress, drugT11.KeyPress, _
        drugT12.KeyPress, drugT13.KeyPress, drugT14.KeyPress, drugT15.KeyPress, drugT16.KeyPress

        Dim Num As Short
        Dim myKeyAscii As Integer

        myKeyAscii = Asc(e.KeyChar)
        ' The number after "drugT" picks the box; for example, "drugT12" gives 12. The code relies
        ' on that naming and errors on any other.
        Num = CShort(Mid(CType(sender, TextBox).Name, 6))
        ' Errors here, such as a "drugT" box missing from drugPA, are shown in a message box
        ' instead of being raised.
        On Error GoTo SubError
        If myKeyAscii = Keys.Enter Then            'Enter key, this screen is cursor control easy to input with the user
            myKeyAscii = 0
            ' Enter is consumed here, before the focus logic, so it stays swallowed even where
            ' Case 12 and 16 exit early.
            e.Handled = True
            If I_dd_continue > 0 Then
                
                Select Case Num
                    Case 0
                        If taniCO.Enabled = True Then taniCO.Focus()
                    Case 1
                        If zaigataCO.Enabled = True Then zaigataCO.Focus()
                    Case 3
                        If drugT5.Enabled = True Then drugT5.Focus()
                    Case 12, 16
                        Exit Sub
                    Case Else
                        ' Enter and Tab go to the next numbered box, but drugT0, drugT1 and drugT3
                        ' jump elsewhere, and drugT12 and drugT16 go nowhere. Enter only moves focus during
                        ' an edit session. Tab always moves it.
                        If Me.drugPA.Controls.Item("drugT" & (Num + 1).ToString).Enabled = True _
                            Then Me.drugPA.Controls.Item("drugT" & (Num + 1).ToString).Focus()
                End Select
            End If
        ElseIf myKeyAscii = Keys.Tab Then
            ' Tab uses the same focus map whether or not an edit session is active, and it does
            ' not mark the key handled.
            Select Case Num
                Case 0
                    If taniCO.Enabled = True Then taniCO.Focus()
                Case 1
                    If zaigataCO.Enabled = True Then zaigataCO.Focus()
                Case 3
                    If drugT5.Enabled = True Then drugT5.Focus()
                Case 12, 16
                    Exit Sub
                Case Else
                    If Me.drugPA.Controls.Item("drugT" & (Num + 1).ToString).Enabled = True _
                        Then Me.drugPA.Controls.Item("drugT" & (Num + 1).ToString).Focus()
            End Select
        End If
        ' Keeps the normal path from running into the error handler below.
        Exit Sub
SubError:
        MsgBox(ErrorToString())
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub drugT4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles drugT4.TextChanged
        ' This runs on every change to drugT4, including the default set in addB_Click and any
        ' value the user types.
        If Usefle.LeftStr(zaigataCO.Text, ",") = "20" Then drugT4.Text = "000000000"
    End Sub
End Class
