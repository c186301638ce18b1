' Computes the dispensing fee and the patient's charge for the prescription slot IpresNo, working
' on shared per-slot arrays indexed by IpresNo. CDS_2 first runs the basic-addition, consultation,
' one-day and doctor-class steps and totals the points, then, for split prescriptions, rescales
' rows 4 and 5 of the 6x6 Lpres_point table column by column. The charge is then derived in yen as
' points times ten, either from the insurance burden alone or per public-expense column. It is
' then adjusted by monthly caps, Shutan_DX rounding rates and an optional non-claim local program,
' with dialogs letting the operator accept caps or type amounts. Results go both back into the
' arrays and into the considerationT and kouhiT text boxes.
Option Strict Off
Option Explicit On

Partial Friend Class mainF
	Inherits System.Windows.Forms.Form
	
	'薬品代i
	Private Function CDS_2(ByRef yr_cds2CON As OleDb.OleDbConnection, ByRef dr_cds2CON As OleDb.OleDbConnection, ByVal Izyou_suu As Integer, ByVal Ihuku_zyou_suu As Integer, ByVal Bflug As Boolean) As Boolean
		
		' Returns True once charges are computed; the only False return is the early exit after
		' CDS_ONE_DAY_CONS fails. yr_cds2CON feeds that check and the cap lookup, Izyou_suu and
		' Ihuku_zyou_suu go to CDS_CONS_ADD, and Bflug goes to CDS_DR_KUBUN_SYORI.
		Dim i_Integer As Integer
		Dim j_Integer As Integer
		Dim k_Integer As Integer
		
		Dim Tcount_ctr As Integer
		Dim t_insu() As Integer
		
		Dim LimtGuideFlug As Boolean

		' Six slots, one per column 0 to 5 of Lpres_point, holding how far each column's row 4
		' drops in the split recalculation.
		ReDim t_insu(5)
		
		Tcount_ctr = 0
		
		' These helpers report through shared arrays, so their results are read back from
		' Spres_bas_add and Spres_co_add rather than from return values.
		Call CDS_BASICE_ADD()
		
		basis_addT.Text = ConvKanriReseInsu(Spres_bas_add(IpresNo), True)
		
		Call CDS_CONS_ADD(Izyou_suu, Ihuku_zyou_suu, k_Integer, Icust_hoken(IpresNo, 0))
		
		basis_addT.Text = ConvKanriReseInsu(Spres_bas_add(IpresNo), True) 'CDS_BASICE_ADD時にYesNoで操作してメッセージを２回発生させないための措置
		cons_sidouT.Text = ConvKanriReseInsu(Spres_co_add(IpresNo), True) 'CDS_CONS_ADD時にYesNoで操作してメッセージを２回発生させないための措置
		
		Dim Lsi_futan1 As Long
		Dim Lsi_futan2 As Long
		
		Dim Lkubun_futan As Integer
		
		Dim ThreeTsu As Long
		Dim FiveTsu As Long
		
		Dim HutanUpJudgThreeTsu As Long
		Dim HutanUpJudgFiveTsu As Long
		
		' The one-day check is skipped when editing a past record (Bteisei_kako); on failure the
		' calculation is cancelled, Bpres_change is set and no charge field is touched.
		If Not Bteisei_kako(IpresNo) Then
			If Not CDS_ONE_DAY_CONS(yr_cds2CON) Then
				Call Cancel_insu()
				Cursor.Current = Cursors.Default
				Bpres_change = True
				Exit Function
			End If
		End If
		
		' Both calls must come before the split block, which copies the point table they fill.
		Call CDS_DR_KUBUN_SYORI(Bflug)
		
		Call CDS_TENSU_MATOME()
		
		'分割処方の場合、振分計算
		If Ipres_bunkatu(IpresNo) = 1 Then
			' The unsplit basic points and the whole 6x6 table are saved first, so the reductions
			' below can be measured against them.
			Ipres_bunkatu_mae_kihon(IpresNo) = Ipres_kihon(IpresNo)
			For i_Integer = 0 To 5
				For j_Integer = 0 To 5
					Lpres_bunkatu_mae_point(IpresNo, i_Integer, j_Integer) = Lpres_point(IpresNo, i_Integer, j_Integer)
				Next 
			Next 
			' dispeCO0 holds the split count: 2 halves, and any value above 2 divides by 3; a
			' count of 1 or less leaves row 4 unchanged. Only columns that had row 4 points before
			' are recalculated, and row 0 is added back unsplit. Example: kihon 40, rows 1 to 3 of
			' 20, 10 and 30, and row 0 of 100 give Int(100/2)+100 = 150.
			If Val(dispeCO0.Text) = 2 Then
				For i_Integer = 0 To 5
					If Lpres_bunkatu_mae_point(IpresNo, 4, i_Integer) > 0 Then
						Lpres_point(IpresNo, 4, i_Integer) = CInt(Int((Ipres_kihon(IpresNo) + Lpres_point(IpresNo, 1, i_Integer) + Lpres_point(IpresNo, 2, i_Integer) + Lpres_point(IpresNo, 3, i_Integer)) / 2)) + Lpres_point(IpresNo, 0, i_Integer)
					End If
				Next 
			ElseIf Val(dispeCO0.Text) > 2 Then 
				For i_Integer = 0 To 5
					If Lpres_bunkatu_mae_point(IpresNo, 4, i_Integer) > 0 Then
						Lpres_point(IpresNo, 4, i_Integer) = CInt(Int((Ipres_kihon(IpresNo) + Lpres_point(IpresNo, 1, i_Integer) + Lpres_point(IpresNo, 2, i_Integer) + Lpres_point(IpresNo, 3, i_Integer)) / 3)) + Lpres_point(IpresNo, 0, i_Integer)
					End If
				Next 
			End If
			For i_Integer = 0 To 5
				t_insu(i_Integer) = Lpres_bunkatu_mae_point(IpresNo, 4, i_Integer) - Lpres_point(IpresNo, 4, i_Integer)
			Next 
			' Row 5 of columns 4, 3, 2, 1 and 5 is cut by that column's drop less the drop of the
			' column before it in this chain, and only when the old value exceeds that amount;
			' otherwise it keeps its pre-split value. Example: column 4 falling from 200 to 150
			' gives t_insu(4)=50, so a row 5 value of 120 becomes 70 while 40 stays 40.
			If Lpres_bunkatu_mae_point(IpresNo, 5, 4) > 0 Then
				Tcount_ctr = t_insu(4)
				If Lpres_bunkatu_mae_point(IpresNo, 5, 4) > Tcount_ctr Then
					Lpres_point(IpresNo, 5, 4) = Lpres_bunkatu_mae_point(IpresNo, 5, 4) - Tcount_ctr
				End If
			End If
			If Lpres_bunkatu_mae_point(IpresNo, 5, 3) > 0 Then
				Tcount_ctr = t_insu(3) - t_insu(4)
				If Lpres_bunkatu_mae_point(IpresNo, 5, 3) > Tcount_ctr Then
					Lpres_point(IpresNo, 5, 3) = Lpres_bunkatu_mae_point(IpresNo, 5, 3) - Tcount_ctr
				End If
			End If
			If Lpres_bunkatu_mae_point(IpresNo, 5, 2) > 0 Then
				Tcount_ctr = t_insu(2) - t_insu(3)
				If Lpres_bunkatu_mae_point(IpresNo, 5, 2) > Tcount_ctr Then
					Lpres_point(IpresNo, 5, 2) = Lpres_bunkatu_mae_point(IpresNo, 5, 2) - Tcount_ctr
				End If
			End If
			If Lpres_bunkatu_mae_point(IpresNo, 5, 1) > 0 Then
				Tcount_ctr = t_insu(1) - t_insu(2)
				If Lpres_bunkatu_mae_point(IpresNo, 5, 1) > Tcount_ctr Then
					Lpres_point(IpresNo, 5, 1) = Lpres_bunkatu_mae_point(IpresNo, 5, 1) - Tcount_ctr
				End If
			End If
			If Lpres_bunkatu_mae_point(IpresNo, 5, 5) > 0 Then
				' Column 5 is chained to column 1, not to column 4.
				Tcount_ctr = t_insu(5) - t_insu(1)
				If Lpres_bunkatu_mae_point(IpresNo, 5, 5) > Tcount_ctr Then
					Lpres_point(IpresNo, 5, 5) = Lpres_bunkatu_mae_point(IpresNo, 5, 5) - Tcount_ctr
				End If
			End If
		End If
		
		' Only column 0 is shown, with the boxes taking rows 3, 2, 0, 1 and 4 in that order.
		considerationT0.Text = CStr(Ipres_kihon(IpresNo))
		considerationT1.Text = CStr(Lpres_point(IpresNo, 3, 0))
		considerationT2.Text = CStr(Lpres_point(IpresNo, 2, 0))
		considerationT3.Text = CStr(Lpres_point(IpresNo, 0, 0))
		considerationT4.Text = CStr(Lpres_point(IpresNo, 1, 0))
		considerationT5.Text = CStr(Lpres_point(IpresNo, 4, 0))
		BdrP_zorder(IpresNo) = False 
		
		' Kubun 0 computes a charge from the insurance or public-expense burden, kubun 4 bills all
		' points, and any other kubun leaves the charge untouched.
		If Ipres_kubun(IpresNo) = 0 Then
			'患者負担金i
			If Not Bpres_kouhi(IpresNo) Then
				' The slot is zeroed before CDS_FUTAN_KIN runs, and any negative value left
				' afterwards is floored at zero.
				Lpres_futankin(IpresNo, 0) = 0
				Call CDS_FUTAN_KIN(Igen_suu(IpresNo), Lm_futankin(IpresNo, 0))
				If Lpres_futankin(IpresNo, 0) < 0 Then
					Lpres_futankin(IpresNo, 0) = 0
				End If
				' The cap lookup runs when characters 6 and 7 of Scust_pres_mode form a positive
				' number or AgeFlugInDa returns more than 6. A positive return replaces the charge
				' with HutanUpJudgThreeTsu, filled by that call, and sets Bzikogen. When editing a
				' past record the operator is warned, but the cap is still applied.
				If Val(Mid(Scust_pres_mode(IpresNo), 6, 2)) > 0 OrElse AgeFlugInDa(Scust_pres_birth(IpresNo)) > 6 Then
					Lsi_futan1 = AcquZikoFutanGendoPointInsu(yr_cds2CON, Scust_pres_tel(IpresNo), CDate(Scons_pres_date(IpresNo)), Shosp_pres_tel(IpresNo), Lpres_point(IpresNo, 4, 0), Lpres_futankin(IpresNo, 0), ThreeTsu, HutanUpJudgThreeTsu, CInt(Val(Mid(Scust_pres_mode(IpresNo), 6, 2))))
					If Lsi_futan1 > 0 Then
						If Bteisei_kako(IpresNo) Then
							MsgBox("高額療養費に関する計算の場合、訂正では前回までの支払金額が正確に計算できません。" & vbNewLine & "この調剤データを一度削除してから再入力してください。")
						End If
						Lpres_futankin(IpresNo, 0) = HutanUpJudgThreeTsu
						Bzikogen(IpresNo) = True
					End If
				End If
				
				Lkanzya_futan(IpresNo) = Lpres_futankin(IpresNo, 0)
				
				considerationT6.Text = CStr(Lpres_futankin(IpresNo, 0))
			Else
				' Each column's share is its row 5 points times its burden rate, rounded to the
				' nearest whole point, then multiplied by 10 to give yen. Example: 123 points at
				' 30% gives 36.9 + 0.5 = 37.4, Int 37, so 370 yen. Column 5 uses the insurance
				' rate instead of a public one.
				Lpres_futankin(IpresNo, 1) = CInt(Int(Lpres_point(IpresNo, 5, 1) * Ipub1_pres_futan(IpresNo) / 100 + 0.5) * 10)
				Lpres_futankin(IpresNo, 2) = CInt(Int(Lpres_point(IpresNo, 5, 2) * Ipub2_pres_futan(IpresNo) / 100 + 0.5) * 10)
				Lpres_futankin(IpresNo, 3) = CInt(Int(Lpres_point(IpresNo, 5, 3) * Ipub3_pres_futan(IpresNo) / 100 + 0.5) * 10)
				Lpres_futankin(IpresNo, 4) = CInt(Int(Lpres_point(IpresNo, 5, 4) * Ipub4_pres_futan(IpresNo) / 100 + 0.5) * 10)
				Lpres_futankin(IpresNo, 5) = CInt(Int(Lpres_point(IpresNo, 5, 5) * Iinsu_pres_futan(IpresNo) / 100 + 0.5) * 10)
				
				' Same cap lookup as the insurance-only path, but a hit replaces only column 5,
				' leaving the public columns as computed.
				If CInt(Mid(Scust_pres_mode(IpresNo), 6, 2)) > 0 OrElse AgeFlugInDa(Scust_pres_birth(IpresNo)) > 6 Then
					Lsi_futan2 = AcquZikoFutanGendoPointInsu(yr_cds2CON, Scust_pres_tel(IpresNo), CDate(Scons_pres_date(IpresNo)), Shosp_pres_tel(IpresNo), Lpres_point(IpresNo, 4, 0), Lpres_futankin(IpresNo, 0), FiveTsu, HutanUpJudgFiveTsu, CInt(Mid(Scust_pres_mode(IpresNo), 6, 2)))
					If Lsi_futan2 > 0 Then
						If Bteisei_kako(IpresNo) Then
							MsgBox("高額療養費に関する計算の場合、訂正では前回までの支払金額が正確に計算できません。" & vbNewLine & "この調剤データを一度削除してから再入力してください。")
						End If
						Lpres_futankin(IpresNo, 5) = HutanUpJudgFiveTsu
						Bzikogen(IpresNo) = True
					End If
				End If
				
				'高額療養費の場合の自己負担上限額を反映（片方）
				'Bzikogen(IpresNo)はCDS内で全て更新
				
				If Lpub1_pres_zyou(IpresNo) > 0 And Bpres_futan(IpresNo, 1) Then
					
					Lpres_futankin(IpresNo, 1) = CInt(Int(Val(ChrCnd(InputBox("月額自己負担上限額が  " & Format(Lpub1_pres_zyou(IpresNo), "") & " 円となっており、当薬局での今月の支払い金額が " & Format(Lm_futankin(IpresNo, 1), "") & " 円あります。一部負担金額を入力してください。", "負担金額(円)", Format(Lpres_futankin(IpresNo, 1), ""))))))
				End If
				
				If Lpub2_pres_zyou(IpresNo) > 0 And Bpres_futan(IpresNo, 2) Then
					Lpres_futankin(IpresNo, 2) = CInt(Int(Val(ChrCnd(InputBox("月額自己負担上限額が  " & Format(Lpub2_pres_zyou(IpresNo), "") & " 円となっており、当薬局での今月の支払い金額が " & Format(Lm_futankin(IpresNo, 2), "") & " 円あります。一部負担金額を入力してください。", "負担金額(円)", Format(Lpres_futankin(IpresNo, 2), ""))))))
				End If
				
				If Lpub3_pres_zyou(IpresNo) > 0 And Bpres_futan(IpresNo, 3) Then
					Lpres_futankin(IpresNo, 3) = CInt(Int(Val(ChrCnd(InputBox("月額自己負担上限額が  " & Format(Lpub3_pres_zyou(IpresNo), "") & " 円となっており、当薬局での今月の支払い金額が " & Format(Lm_futankin(IpresNo, 3), "") & " 円あります。一部負担金額を入力してください。", "負担金額(円)", Format(Lpres_futankin(IpresNo, 3), ""))))))
				End If
				
				If Lpub4_pres_zyou(IpresNo) > 0 And Bpres_futan(IpresNo, 4) Then
					Lpres_futankin(IpresNo, 4) = CInt(Int(Val(ChrCnd(InputBox("月額自己負担上限額が  " & Format(Lpub4_pres_zyou(IpresNo), "") & " 円となっており、当薬局での今月の支払い金額が " & Format(Lm_futankin(IpresNo, 4), "") & " 円あります。一部負担金額を入力してください。", "負担金額(円)", Format(Lpres_futankin(IpresNo, 4), ""))))))
				End If
				
				' After any manual entries, the total charge is rebuilt as the sum of the five
				' column shares.
				Lpres_futankin(IpresNo, 0) = Lpres_futankin(IpresNo, 1) + Lpres_futankin(IpresNo, 2) + Lpres_futankin(IpresNo, 3) + Lpres_futankin(IpresNo, 4) + Lpres_futankin(IpresNo, 5)
				considerationT6.Text = CStr(Lpres_futankin(IpresNo, 0))
			End If
			
			' Lets the form process pending messages so the updated boxes repaint after the
			' dialogs.
			Application.DoEvents()
			
			LimtGuideFlug = False
			
			'公費端数処理あり
			If Lpres_point(IpresNo, 4, 1) > 0 And Not Shutan_DX(0, 0) = "" Then
				kouhiT2.Text = Format((100 - CShort(Shutan_DX(0, 0))), "")
				kouhiT2_KeyPress(kouhiT2, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
				If Shutan_DX(0, 1) <> "" Then
					' If this month's payments plus the new amount exceed the Shutan_DX cap and
					' the operator agrees, the amount becomes the remaining headroom. Example: cap
					' 5000, 4200 already paid and 1200 computed give 5400 > 5000, so 800 is
					' charged. i_Integer serves here as a scratch value.
					If Lm_futankin(IpresNo, 1) + CInt(kouhiT3.Text) > CInt(Shutan_DX(0, 1)) Then
						If MsgBox("患者さんには、一部負担上限額" & Shutan_DX(0, 1) & "が設定されています。" & vbNewLine & "上限額までの支払いとしますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
							i_Integer = CInt(Shutan_DX(0, 1)) - Lm_futankin(IpresNo, 1)
							kouhiT3.Text = CStr(i_Integer)
							Lpres_futankin(IpresNo, 1) = i_Integer
							LimtGuideFlug = True
						End If
					End If
				End If
			End If
			
			If Lpres_point(IpresNo, 4, 2) > 0 And Not Shutan_DX(1, 0) = "" Then
				kouhiT6.Text = Format((100 - CShort(Shutan_DX(1, 0))), "")
				kouhiT6_KeyPress(kouhiT6, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
				If Shutan_DX(1, 1) <> "" Then
					If Lm_futankin(IpresNo, 2) + CInt(kouhiT7.Text) > CInt(Shutan_DX(1, 1)) Then
						If MsgBox("患者さんには、一部負担上限額" & Shutan_DX(1, 1) & "が設定されています。" & vbNewLine & "上限額までの支払いとしますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
							i_Integer = CInt(Shutan_DX(1, 1)) - Lm_futankin(IpresNo, 2)
							kouhiT7.Text = CStr(i_Integer)
							Lpres_futankin(IpresNo, 2) = i_Integer
							LimtGuideFlug = True
						End If
					End If
				End If
				
			End If
			
			If Lpres_point(IpresNo, 4, 3) > 0 And Not Shutan_DX(2, 0) = "" Then
				kouhiT10.Text = Format((100 - CShort(Shutan_DX(2, 0))), "")
				kouhiT10_KeyPress(kouhiT10, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
				If Shutan_DX(2, 1) <> "" Then
					If Lm_futankin(IpresNo, 3) + CInt(kouhiT11.Text) > CInt(Shutan_DX(2, 1)) Then
						If MsgBox("患者さんには、一部負担上限額" & Shutan_DX(2, 1) & "が設定されています。" & vbNewLine & "上限額までの支払いとしますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
							i_Integer = CInt(Shutan_DX(2, 1)) - Lm_futankin(IpresNo, 3)
							kouhiT11.Text = CStr(i_Integer)
							Lpres_futankin(IpresNo, 3) = i_Integer
							LimtGuideFlug = True
						End If
					End If
				End If
			End If
			
			If Lpres_point(IpresNo, 4, 4) > 0 And Not Shutan_DX(3, 0) = "" Then
				kouhiT14.Text = Format((100 - CShort(Shutan_DX(3, 0))), "")
				kouhiT14_KeyPress(kouhiT14, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
				If Shutan_DX(3, 1) <> "" Then
					If Lm_futankin(IpresNo, 4) + CInt(kouhiT15.Text) > CInt(Shutan_DX(3, 1)) Then
						If MsgBox("患者さんには、一部負担上限額" & Shutan_DX(3, 1) & "が設定されています。" & vbNewLine & "上限額までの支払いとしますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
							i_Integer = CInt(Shutan_DX(3, 1)) - Lm_futankin(IpresNo, 4)
							kouhiT15.Text = CStr(i_Integer)
							Lpres_futankin(IpresNo, 4) = i_Integer
							LimtGuideFlug = True
						End If
					End If
				End If
			End If
			
			If Lpres_point(IpresNo, 4, 5) > 0 And Not Shutan_DX(4, 0) = "" Then
				kouhiT18.Text = Format((100 - CShort(Shutan_DX(4, 0))), "")
				kouhiT18_KeyPress(kouhiT18, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
				If Shutan_DX(4, 1) <> "" Then
					If Lm_futankin(IpresNo, 5) + CInt(kouhiT19.Text) > CInt(Shutan_DX(4, 1)) Then
						If MsgBox("患者さんには、一部負担上限額" & Shutan_DX(4, 1) & "が設定されています。" & vbNewLine & "上限額までの支払いとしますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
							i_Integer = CInt(Shutan_DX(4, 1)) - Lm_futankin(IpresNo, 5)
							kouhiT19.Text = CStr(i_Integer)
							Lpres_futankin(IpresNo, 5) = i_Integer
							LimtGuideFlug = True
						End If
					End If
				End If
			End If
			
			' The total is rebuilt from the amount boxes only when at least one cap was accepted;
			' Val reads an empty box as 0.
			If LimtGuideFlug Then
				Lpres_futankin(IpresNo, 0) = CInt(Val(kouhiT3.Text) + Val(kouhiT7.Text) + Val(kouhiT11.Text) + Val(kouhiT15.Text) + Val(kouhiT19.Text))
				considerationT6.Text = CStr(Lpres_futankin(IpresNo, 0))
			End If
			
			' This runs after the rounding step, so for each column with points, the rate and
			' amount boxes are overwritten with the stored rate and the Lpres_futankin share.
			If Bpres_kouhi(IpresNo) Then
				If Lpres_point(IpresNo, 4, 1) > 0 Then
					kouhiT0.Text = CStr(Lpres_point(IpresNo, 4, 1))
					kouhiT1.Text = CStr(Lpres_point(IpresNo, 5, 1))
					kouhiT2.Text = CStr(Ipub1_pres_futan(IpresNo))
					kouhiT3.Text = CStr(Lpres_futankin(IpresNo, 1))
				End If
				
				If Lpres_point(IpresNo, 4, 2) > 0 Then
					kouhiT4.Text = CStr(Lpres_point(IpresNo, 4, 2))
					kouhiT5.Text = CStr(Lpres_point(IpresNo, 5, 2))
					kouhiT6.Text = CStr(Ipub2_pres_futan(IpresNo))
					kouhiT7.Text = CStr(Lpres_futankin(IpresNo, 2))
				End If
				
				If Lpres_point(IpresNo, 4, 3) > 0 Then
					kouhiT8.Text = CStr(Lpres_point(IpresNo, 4, 3))
					kouhiT9.Text = CStr(Lpres_point(IpresNo, 5, 3))
					kouhiT10.Text = CStr(Ipub3_pres_futan(IpresNo))
					kouhiT11.Text = CStr(Lpres_futankin(IpresNo, 3))
				End If
				
				If Lpres_point(IpresNo, 4, 4) > 0 Then
					kouhiT12.Text = CStr(Lpres_point(IpresNo, 4, 4))
					kouhiT13.Text = CStr(Lpres_point(IpresNo, 5, 4))
					kouhiT14.Text = CStr(Ipub4_pres_futan(IpresNo))
					kouhiT15.Text = CStr(Lpres_futankin(IpresNo, 4))
				End If
				
				If Lpres_point(IpresNo, 4, 5) > 0 Then
					kouhiT16.Text = CStr(Lpres_point(IpresNo, 4, 5))
					kouhiT17.Text = CStr(Lpres_point(IpresNo, 5, 5))
					kouhiT18.Text = CStr(Iinsu_pres_futan(IpresNo))
					kouhiT19.Text = CStr(Lpres_futankin(IpresNo, 5))
				End If
				
			End If
			' Cleared on each kubun 0 calculation, so it is set only when the non-claim local
			' program is confirmed below.
			Bpres_local(IpresNo) = False
			
			' Offered only when a local program symbol is recorded and Igrade is above 1; GuideB7
			' shows a guide before the question.
			If Not Slo_pres_kigou(IpresNo) = "" And Igrade > 1 Then
				GuideB7.GuideIndicateGu("PrIn9_8", 1)
				If MsgBox("患者さんは、" & Slo_pres_kigou(IpresNo) & "　負担割　" & Ilo_pres_futan(IpresNo) & "%　となっております。" & vbNewLine & "この処方に保険請求外公費を適用しますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
					Bpres_local(IpresNo) = True
					
					' Points of column 0 less columns 1, 2 and 4 are charged at Ilo_pres_futan
					' percent and rounded to the nearest 10 yen: points times rate/10 gives yen at
					' that rate, then +5, times 0.1, Int and times 10. Example: 803 points at 10%
					' gives 808, then 80.8, Int 80, so 800 yen.
					Lkubun_futan = CInt(Int((((Lpres_point(IpresNo, 4, 0) - Lpres_point(IpresNo, 4, 1) - Lpres_point(IpresNo, 4, 2) - Lpres_point(IpresNo, 4, 4)) * (Val(CStr(Ilo_pres_futan(IpresNo))) / 10) + 5) * 0.1)) * 10)
					
					' The local share is limited to the charge already computed, and with a cap
					' set and accepted it is cut to what remains under the cap this month.
					If Lpres_futankin(IpresNo, 0) < Lkubun_futan Then
						Lkubun_futan = Lpres_futankin(IpresNo, 0)
					End If
					
					If Llo_pres_zyougen(IpresNo) <> 0 And Lm_futankin(IpresNo, 0) + Lkubun_futan > Llo_pres_zyougen(IpresNo) Then
						If MsgBox("患者さんの保険請求外公費には、一部負担上限額" & Llo_pres_zyougen(IpresNo) & "が設定されています。" & vbNewLine & "上限額までの支払いとしますか。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
							Lkubun_futan = Llo_pres_zyougen(IpresNo) - Lm_futankin(IpresNo, 0)
						End If
					End If
					
					' The part the local program covers is kept in Llocal_bear, and the patient's
					' charge becomes just Lkubun_futan.
					Llocal_bear(IpresNo) = Lpres_futankin(IpresNo, 0) - Lkubun_futan
					Lpres_futankin(IpresNo, 0) = Lkubun_futan
					considerationT6.Text = CStr(Lpres_futankin(IpresNo, 0))
					
				End If
			End If
		ElseIf Ipres_kubun(IpresNo) = 4 Then 
			' Kubun 4 clears the insurance kind fields and bills every point at 10 yen; for
			' example, 250 points gives 2500 yen.
			Scust_insu_kind(IpresNo) = "0"
			Scust_pres_kind(IpresNo) = ""
			Scust_pres_kubun(IpresNo) = ""
			Lpres_futankin(IpresNo, 0) = Lpres_point(IpresNo, 4, 0) * 10
			considerationT6.Text = CStr(Lpres_futankin(IpresNo, 0))
		End If
		
		CDS_2 = True
	End Function
End Class
