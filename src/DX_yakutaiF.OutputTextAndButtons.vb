' Builds the form's output text from the checked prescription rows, grouping lines by output
' directory, and handles the buttons and row controls around it. Every row loop covers the drug
' rows plus Iadd_tai_suu extra rows, which updateB_Click computes and appends after the last drug
' row. printRB marks the chosen row for printing and for the dosing table, and print_allB_Click
' drives printB_Click one row at a time. The houCO combo and houCH5 stand for a combined mode, and
' houCH0 to houCH4 for a per-timing mode; the two are kept exclusive here, and updateB_Click picks
' its branch from them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Color
Partial Friend Class DX_yakutaiF
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Fills the parallel arrays Sout_directory and Sout_mozi with one entry per distinct output
	''' directory. Each entry starts with a timestamp line and a TA header line; checked rows then
	''' add PR lines and DR lines to the entry for their directory, and a final CO line goes to the
	''' entry of the last handled row.
	''' </summary>
	Private Sub T_OUT_MOZI()
		Dim Irow_no As Integer
		Dim output_flag As Boolean
		Dim output_sadaka As Boolean
		Dim error_flag As Boolean
		Dim auto_flag As Boolean
		Dim i As Integer
		Dim sarrayAN As Integer
		Dim handle_No As Integer
		Dim mozi_hidari As String
		
		' Stays False until the first entry exists, so the directory search never runs UBound on
		' the arrays while they are still Nothing.
		Dim Kizai_flag As Boolean
		'ファイルができた場合（肩に文字が入っていることをチェック）
		handle_No = 0
		Sout_directory = Nothing 'ファイルをタイサイズにする。
		Sout_mozi = Nothing 'ファイルをタイサイズにする。
		
		For Irow_no = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) + Iadd_tai_suu
			'種類のチェックボックスが選ばれているかをチェック
			If t_CH(Irow_no).CheckState = System.Windows.Forms.CheckState.Checked Then
				'既に登録されているかをチェック
				If Val(y_sizeT(Irow_no).Text) >= 1 And Val(y_sizeT(Irow_no).Text) <= 5 Then
					output_flag = True
					error_flag = False
					
					If Kizai_flag Then
						output_sadaka = False
						' Reuses an existing entry when this row's directory is already in the
						' list.
						For i = 0 To UBound(Sout_directory)
							If Sout_directory(i) = IniB.Sout_dir(Val(y_sizeT(Irow_no).Text) - 1) Then
								output_sadaka = True
								handle_No = i
								Exit For
							End If
						Next 
					End If
					
					If Not Kizai_flag Or Not output_sadaka Then
						
						' sarrayAN counts entries. For rows with sizes 1, 2, 1 there are two
						' entries, and the third row's PR line is appended to entry 0.
						ReDim Preserve Sout_directory(sarrayAN)
						ReDim Preserve Sout_mozi(sarrayAN)
						
						handle_No = sarrayAN
						Sout_directory(handle_No) = IniB.Sout_dir(Val(y_sizeT(Irow_no).Text) - 1)
						Sout_mozi(handle_No) = VB.Format(VB.Now, "MM/dd/hh/mm/ss") & vbCrLf
						Sout_mozi(handle_No) = Sout_mozi(handle_No) & "TA," & kihonT0.Text & "," & kihonT1.Text & "," & kihonT2.Text & "," & vbCrLf
						Kizai_flag = True
						sarrayAN = sarrayAN + 1
					End If
					
					If y_autoCH(Irow_no).CheckState = System.Windows.Forms.CheckState.Checked Then
						auto_flag = True
					Else
						auto_flag = False
					End If
					' Joining the Boolean writes True or False as text; the size is written
					' zero-based.
					mozi_hidari = "PR," & auto_flag & "," & VB.Format(Val(y_sizeT(Irow_no).Text) - 1, "") & "," & Trim(y_zaiT(Irow_no).Text) & ","
					mozi_hidari = mozi_hidari & Trim(y_youhouT(Irow_no).Text) & "," & Trim(y_suuT(Irow_no).Text) & "," & Trim(y_taniT(Irow_no).Text) & ","
					Sout_mozi(handle_No) = Sout_mozi(handle_No) & mozi_hidari & vbCrLf
				Else
					error_flag = True
				End If
			End If
			
			' If this row's t_CH is unchecked, error_flag and output_flag keep their values from
			' the last checked row, so a DR line is added to that row's entry.
			If d_CH(Irow_no).CheckState = System.Windows.Forms.CheckState.Checked And Not error_flag And output_flag Then
				mozi_hidari = "DR," & Trim(y_drugT(Irow_no).Text) & "," & Trim(y_okiT(Irow_no).Text) & "," & Trim(y_asaT(Irow_no).Text) & ","
				mozi_hidari = mozi_hidari & Trim(y_hiruT(Irow_no).Text) & "," & Trim(y_yuuT(Irow_no).Text) & "," & Trim(y_neruT(Irow_no).Text) & ","
				Sout_mozi(handle_No) = Sout_mozi(handle_No) & mozi_hidari & vbCrLf
			End If
		Next 
		
		' Written only once, to the entry of the last handled row, not to every entry.
		If output_flag Then
			mozi_hidari = "CO," & VB.Format(InsuDataB.Lpres_siharai(InsuDataB.IpresNoTai), "") & ","
			Sout_mozi(handle_No) = Sout_mozi(handle_No) & mozi_hidari & vbCrLf
		End If
		
	End Sub
	
	''' <summary>
	''' Prints only the first row whose print button is checked and whose auto checkbox is visible.
	''' If the checked row's auto checkbox is hidden, nothing prints.
	''' </summary>
	Private Sub printB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles printB.Click
		
		Dim Bauto As Boolean
		Bauto = False
		printB.Enabled = False
		Iprint_ID = 0
		
		For i As Integer = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) + Iadd_tai_suu
			If printRB(i).Checked And y_autoCH(i).Visible = True Then
				Iprint_ID = i
				Bauto = True
				Exit For
			End If
		Next i
		
		If Bauto = True Then
			TaiHandlerPrint(mainB.PrinDocu, False)
		End If
		
		printB.Enabled = True
		
	End Sub
	
	Private Sub setteiB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles setteiB.Click
		DX_taisetF.Show()
	End Sub
	
	''' <summary>
	''' Picks the last row whose print button is checked (row 0 by default). For supported dosage
	''' forms, it counts that row plus the rows after it up to the next row with a visible auto
	''' checkbox, at most 12 rows.
	''' </summary>
	Private Sub touyo_gridB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles touyo_gridB.Click
		Dim i As Integer
		
		DX_BasB.Itouyo_zai_no = 0
		For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) + Iadd_tai_suu
			If printRB(i).Checked Then
				DX_BasB.Itouyo_zai_no = i
			End If
		Next i
		
		If (y_zaiT(DX_BasB.Itouyo_zai_no).Text = "内服" Or y_zaiT(DX_BasB.Itouyo_zai_no).Text = "内服_1" Or y_zaiT(DX_BasB.Itouyo_zai_no).Text = "湯" Or y_zaiT(DX_BasB.Itouyo_zai_no).Text = "内滴" Or y_zaiT(DX_BasB.Itouyo_zai_no).Text = "浸煎") Then
			DX_BasB.Itouyo_zai_suu = 0
			
			For i = 0 To 11
				If i = 0 Then
					DX_BasB.Itouyo_zai_suu = DX_BasB.Itouyo_zai_suu + 1
					' If the chosen row is the last row, the group is just that row.
					If DX_BasB.Itouyo_zai_no + i = InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) + Iadd_tai_suu Then Exit For
				Else
					' Stops past the last row. For example, if row 3 is chosen, rows 4 and 5 have
					' hidden auto checkboxes and row 6's is visible, the count is 3.
					If DX_BasB.Itouyo_zai_no + i = InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) + Iadd_tai_suu + 1 Then Exit For
					If y_autoCH(DX_BasB.Itouyo_zai_no + i).Visible = True Then Exit For
					DX_BasB.Itouyo_zai_suu = DX_BasB.Itouyo_zai_suu + 1
				End If
			Next i
			'投与表画面が表示されていない場合
			If Not FormLoad("DX_touyohyouF") Then
				DX_touyohyouF.Show()
			End If
			
		Else 
			MsgBox(y_zaiT(DX_BasB.Itouyo_zai_no).Text & " は、投与表を表示できません。")
		End If
		
	End Sub
	
	''' <summary>
	''' Recomputes the extra rows. Each column of Iadd_youhou holds a timing code, a before/after
	''' code (10 when not split), the largest Spres_zai field 5 value among the matched "一包" drugs,
	''' and the count of matched drugs.
	''' </summary>
	Private Sub updateB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles updateB.Click
		Dim i As Integer
		Dim msgbox_sw As Short
		Dim Berr As Boolean
		Dim sarrayN As Integer
		Dim temp_num As Integer
		Dim hantei_zai_no As Integer
		Dim hantei_zai_tani As Boolean
		Dim himei_no As Integer
		Iadd_youhou = Nothing
		On Error GoTo updata_err
		
		' Outside Bhou mode, the display is refreshed only when IthisPoint is below 1, and no
		' extra rows are rebuilt.
		If Bhou = False Then
			If IthisPoint < 1 Then
				Call T_DATA_HYOUZI()
			End If
		Else
			Iadd_tai_suu = 0
			If houCH5.CheckState = System.Windows.Forms.CheckState.Checked Then
				
				Berr = False
				sarrayN = 0
				For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai)
					If y_zaiT(i).Text = "一包" Then
						If Berr = False Then 'ハンドルが振られていない場合
							Iadd_tai_suu = Iadd_tai_suu + 1
							' The row index is the last dimension because ReDim Preserve can only
							' resize the last one.
							ReDim Preserve Iadd_youhou(3, Iadd_tai_suu - 1)
							Iadd_youhou(0, Iadd_tai_suu - 1) = 10
							Iadd_youhou(1, Iadd_tai_suu - 1) = 10
							Berr = True
						End If
						' New elements start at 0, so this keeps the maximum; values 2, 5 and 3
						' leave 5.
						If Iadd_youhou(2, Iadd_tai_suu - 1) < Val(InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 5, InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, i))) Then
							Iadd_youhou(2, Iadd_tai_suu - 1) = Val(InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 5, InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, i)))
						End If
						
						' Every "一包" drug contributes to this single combined row's maximum, but
						' only drugs whose timing (and before/after, when zengoCH is checked)
						' matches houCO are counted.
						hantei_zai_tani = False
						For hantei_zai_no = 0 To 4
							Select Case hantei_zai_no
								Case 0, 4 '#,"〇":頓服
									If DX_BasB.AsaHiruBanF(houCO.Text, hantei_zai_no) Then
										'一致している場合
										If DX_BasB.AsaHiruBanF(y_youhouT(i).Text, hantei_zai_no) Then
											hantei_zai_tani = True
										End If
									End If
								Case Else '1:朝、2:昼、3:夕
									If DX_BasB.AsaHiruBanF(houCO.Text, hantei_zai_no) Then
										If DX_BasB.AsaHiruBanF(y_youhouT(i).Text, hantei_zai_no) Then
											If zengoCH.Checked = True Then
												'前後区別している場合
												For himei_no = 0 To 3
													If DX_BasB.ZenGoF(houCO.Text, himei_no) Then
														If DX_BasB.ZenGoF(y_youhouT(i).Text, himei_no) Then
															hantei_zai_tani = True
														End If
													End If
												Next 
											Else
												'前後区別していない場合
												hantei_zai_tani = True
											End If
										End If
									End If
							End Select
						Next 
						
						If hantei_zai_tani Then
							sarrayN = sarrayN + 1
						End If
					End If
				Next 
				
				If Berr Then
					Iadd_youhou(3, Iadd_tai_suu - 1) = sarrayN
				End If
			Else
				
				For hantei_zai_no = 0 To 4
					' Finds houCH0 to houCH4 by name inside houGB, so each timing code matches a
					' checkbox number.
					If CType(houGB.Controls("houCH" & hantei_zai_no.ToString), System.Windows.Forms.CheckBox).CheckState = System.Windows.Forms.CheckState.Checked Then
						Select Case hantei_zai_no
							Case 0, 4 '#,"〇":頓服
								
								Berr = False
								sarrayN = 0
								For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai)
									hantei_zai_tani = False
									If y_zaiT(i).Text = "一包" AndAlso DX_BasB.AsaHiruBanF(y_youhouT(i).Text, hantei_zai_no) Then
										If Berr = False Then 'ハンドルが振られていない場合
											Iadd_tai_suu = Iadd_tai_suu + 1
											ReDim Preserve Iadd_youhou(3, Iadd_tai_suu - 1)
											Iadd_youhou(0, Iadd_tai_suu - 1) = hantei_zai_no
											Iadd_youhou(1, Iadd_tai_suu - 1) = 10
											Berr = True
										End If
										If Iadd_youhou(2, Iadd_tai_suu - 1) < Val(InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 5, InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, i))) Then
											Iadd_youhou(2, Iadd_tai_suu - 1) = Val(InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 5, InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, i)))
										End If
										
										hantei_zai_tani = True
									End If
									If hantei_zai_tani Then
										sarrayN = sarrayN + 1
									End If
								Next 
								If Berr Then
									Iadd_youhou(3, Iadd_tai_suu - 1) = sarrayN
								End If
							Case Else '1:朝、2:昼、3:夕
								' Each of the four before/after variants with at least one match
								' gets its own extra row. For example, morning drugs matching
								' variants 0 and 2 give two rows with codes (1,0) and (1,2).
								For temp_num = 0 To 3
									
									Berr = False
									sarrayN = 0
									For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai)
										hantei_zai_tani = False
										If y_zaiT(i).Text = "一包" AndAlso DX_BasB.AsaHiruBanF(y_youhouT(i).Text, hantei_zai_no) And DX_BasB.ZenGoF(y_youhouT(i).Text, temp_num) Then
											If Berr = False Then 'ハンドルが振られていない場合
												Iadd_tai_suu = Iadd_tai_suu + 1
												ReDim Preserve Iadd_youhou(3, Iadd_tai_suu - 1)
												Iadd_youhou(0, Iadd_tai_suu - 1) = hantei_zai_no
												Iadd_youhou(1, Iadd_tai_suu - 1) = temp_num
												Berr = True
											End If
											If Iadd_youhou(2, Iadd_tai_suu - 1) < Val(InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 5, InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, i))) Then
												Iadd_youhou(2, Iadd_tai_suu - 1) = Val(InsuDataB.Spres_zai(InsuDataB.IpresNoTai, 5, InsuDataB.Spres_drug(InsuDataB.IpresNoTai, 0, i)))
											End If
											
											hantei_zai_tani = True
										End If
										If hantei_zai_tani Then
											sarrayN = sarrayN + 1
										End If
									Next 
									If Berr Then
										Iadd_youhou(3, Iadd_tai_suu - 1) = sarrayN
									End If
								Next 
						End Select
					End If
				Next hantei_zai_no
			End If
			
			' Creates controls for the new rows that follow the drug rows, then refreshes the
			' display and the enabled states.
			Call TAI_ControleLoad(InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) + 1, InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) + Iadd_tai_suu)
			Call T_DATA_HYOUZI()
			Call ENABLED_Control_Tai(1)
		End If
		printRB(0).Checked = True
		Exit Sub
updata_err: 
		' Error 340 is reported as the selected patient differing from the one being referenced.
		If Err().Number = 340 Then
			MsgBox("参照している患者が異なるため、この操作は出来ません。")
		Else
			' Abort only resets the cursor and leaves, Retry re-runs the failing statement, and
			' Ignore resumes at the statement after it.
			msgbox_sw = MsgBox(Err().Number & " - " & ErrorToString(Err().Number), MsgBoxStyle.AbortRetryIgnore)
			If msgbox_sw = MsgBoxResult.Abort Then
				Cursor.Current = System.Windows.Forms.Cursors.Default
			ElseIf msgbox_sw = MsgBoxResult.Retry Then 
				Resume
			ElseIf msgbox_sw = MsgBoxResult.Ignore Then 
				Resume Next
			End If
		End If
	End Sub
	
	Private Sub y_sizeT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		' GetIndex maps the sending control to its row number in the control list.
		Dim Index As Integer = GetIndex(eventSender, y_sizeT)
		
		T_AUTO_PRINT(Index)
	End Sub
	
	Private Sub y_zaiT_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Integer = GetIndex(eventSender, y_zaiT)
		
		' Colours the cell by dosage form: light blue for 内服, light green for 屯服, light red for
		' 外用, and white for anything else.
		If y_zaiT(Index).Text = "内服" Then
			y_zaiT(Index).BackColor = Color.FromArgb(255, 150, 150, 255)
		ElseIf y_zaiT(Index).Text = "屯服" Then 
			y_zaiT(Index).BackColor = Color.FromArgb(255, 150, 255, 150)
		ElseIf y_zaiT(Index).Text = "外用" Then 
			y_zaiT(Index).BackColor = Color.FromArgb(255, 255, 150, 150)
		Else
			y_zaiT(Index).BackColor = Color.FromArgb(255, 255, 255, 255)
		End If
		
		T_AUTO_PRINT(Index)
	End Sub
	
	Private Sub l_youyouCH_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Integer = GetIndex(eventSender, l_youyouCH)
		
		' Checking one of the pair unchecks the other. Unchecking leaves the other as it is, so
		' both may end up unchecked.
		If l_youyouCH(Index).Checked Then l_bunhouCH(Index).Checked = False
		
	End Sub
	
	Private Sub l_bunhouCH_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Integer = GetIndex(eventSender, l_bunhouCH)
		
		If l_bunhouCH(Index).Checked Then l_youyouCH(Index).Checked = False
		
	End Sub
	
	''' <summary>
	''' Choosing a timing from the combo switches to combined mode, which is the houCH5 branch of
	''' updateB_Click.
	''' </summary>
	Private Sub houCO_SelectionChangeCommitted(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles houCO.SelectionChangeCommitted
		
		houCH0.Checked = False
		houCH1.Checked = False
		houCH2.Checked = False
		houCH3.Checked = False
		houCH4.Checked = False
		houCH5.Checked = True
		
	End Sub
	
	Private Sub houCH_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles houCH4.Click, houCH3.Click, houCH2.Click, houCH1.Click, houCH0.Click
		
		' Clicking any single-timing checkbox leaves combined mode.
		houCH5.Checked = False
		
	End Sub
	
	Private Sub labelB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles labelB.Click
		labelF.Show()
	End Sub
	
	''' <summary>
	''' Prints each visible row whose auto checkbox is checked by selecting it and calling
	''' printB_Click. The enabled state of the main form's print button is restored afterwards.
	''' </summary>
	Public Sub print_allB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles print_allB.Click
		
		Dim EnableSW As Boolean
		EnableSW = mainF.printB.Enabled
		mainF.printB.Enabled = False
		
		For i As Integer = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) + Iadd_tai_suu
			If printRB(i).Visible = True AndAlso y_autoCH(i).Checked = True Then
				
				printRB(i).Checked = True
				printB_Click(printB, New System.EventArgs())
				' printB_Click prints the first checked row it finds, so this row must be
				' unchecked before the next one is selected.
				printRB(i).Checked = False
				
			End If
		Next i
		mainF.printB.Enabled = EnableSW
		
	End Sub
End Class
