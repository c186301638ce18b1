' Prepares the current prescription, chosen by InsuDataB.IpresNo, by rewriting InsuDataB's shared
' per-prescription arrays in place. Spres_zai and Spres_drug are indexed as (prescription, field,
' entry), and each routine walks entries 0 through Izai_array_suu or Idrug_array_suu. One routine
' writes divided-dispensing text into entry field 18. Others regroup entries that share field 2,
' either in run-sized blocks or by renumbering entries and their drugs. A further routine counts
' this month's uses of five codes and may stop on user refusal, and the last sums point tables
' into totals and burden flags.
Imports System.Data.OleDb
Imports System.Math
Imports DotNetBarcode

Partial Friend Class mainF
	Inherits System.Windows.Forms.Form
	
	''投薬調剤基本料の分割算定(1事方式)
	Public Sub CDS_KIHON_BUNKATU()
		
		' Bbunkatu_flag makes the division count and letter be worked out once, from the first
		' entry whose field 5 holds "/", then reused for every later such entry.
		Dim Isuu As Integer
		Dim Bbunkatu_flag As Boolean
		
		Bbunkatu_flag = False
		
		' The base-fee code comes from the basCO combo only when the prescription is flagged for
		' it; otherwise it is cleared, and the master lookups below then get an empty code.
		If InsuDataB.Bpres_kihon(InsuDataB.IpresNo) = True Then
			InsuDataB.Spres_kihon(InsuDataB.IpresNo) = Usefle.ComboValue(basCO, basCO.Text)
			If Len(InsuDataB.Spres_kihon(InsuDataB.IpresNo)) < 1 Then
				MsgBox("調剤基本料が読み込めませんでした。")
			End If
		Else
			InsuDataB.Spres_kihon(InsuDataB.IpresNo) = ""
		End If
		
		For Isuu = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
			' Field 5 is normalised by ChrCnd before the "/" test, so the test sees the converted
			' text.
			InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Isuu) = Usefle.ChrCnd(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Isuu))
			
			If InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Isuu), "/") > 0 Then
				If Bbunkatu_flag = False Then
					' The new division count is one more than part 1 of the entry's current field
					' 18, so a prior count of 1 becomes 2.
					Ibunkatu(InsuDataB.IpresNo) = CShort(InsuB.AcquBunkatuInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, Isuu), 1) + 1)
					Bbunkatu_flag = True
					
					''精密検査
					If Val(ReseB.AcquTyouMastRese(InsuDataB.Spres_kihon(InsuDataB.IpresNo), 29)) = 12 Then
						
						' Master field 29 of the base-fee code fixes the letter directly for 12
						' and 17; any other value falls to the guide and Ipres_bunkatu, and a
						' value outside 1 to 3 leaves Sbunkatu unchanged.
						Sbunkatu(InsuDataB.IpresNo) = "B"
					ElseIf Val(ReseB.AcquTyouMastRese(InsuDataB.Spres_kihon(InsuDataB.IpresNo), 29)) = 17 Then 
						
						Sbunkatu(InsuDataB.IpresNo) = "T"
					Else
						GuideB7.GuideIndicateGu("PrIn9_7", 1)
						If InsuDataB.Ipres_bunkatu(InsuDataB.IpresNo) = 1 Then
							Sbunkatu(InsuDataB.IpresNo) = "D"
						ElseIf InsuDataB.Ipres_bunkatu(InsuDataB.IpresNo) = 2 Then 
							Sbunkatu(InsuDataB.IpresNo) = "B"
						ElseIf InsuDataB.Ipres_bunkatu(InsuDataB.IpresNo) = 3 Then
							Sbunkatu(InsuDataB.IpresNo) = "T"
						End If
					End If
				End If
				' Val reads only the leading number of field 5, so "10/30" with part 3 of field 18
				' equal to 10 gives the third part 20.
				If Ibunkatu(InsuDataB.IpresNo) > 1 Then
					InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, Isuu) = Sbunkatu(InsuDataB.IpresNo) & Ibunkatu(InsuDataB.IpresNo) & "/" & InsuB.AcquBunkatuInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, Isuu), 3) & "/" & Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Isuu)) + InsuB.AcquBunkatuInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, Isuu), 3) & "/" & Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Isuu), "/") & "/" & dispeCO0.Text
				Else
					' A first division stores "/0/" and the whole field 5 instead of a running
					' total.
					InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, Isuu) = Sbunkatu(InsuDataB.IpresNo) & Ibunkatu(InsuDataB.IpresNo) & "/0/" & InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Isuu) & "/" & dispeCO0.Text
				End If
			End If
		Next 
	End Sub
	
	''回数チェック
	Public Function CDS_MONTH_KAISUU(ByRef yr_cdsmkCON As OleDbConnection, ByRef Izyou_suu As Integer, ByRef Ihuku_suu As Integer, ByRef Ihou_suu_1 As Integer, ByRef Ihou_suu_2 As Integer, ByRef Ihou_suu_3 As Integer) As Boolean
		
		' Counts are written to the ByRef arguments before any prompt, so callers get them even
		' when the function returns False.
		Izyou_suu = InsuB.AcquKanriSuuInsu(yr_cdsmkCON, "440000510", "")
		Ihuku_suu = InsuB.AcquKanriSuuInsu(yr_cdsmkCON, "440000470", "")
		Ihou_suu_1 = InsuB.AcquKanriSuuInsu(yr_cdsmkCON, "440000810", "")
		Ihou_suu_2 = InsuB.AcquKanriSuuInsu(yr_cdsmkCON, "440001510", "")
		Ihou_suu_3 = InsuB.AcquKanriSuuInsu(yr_cdsmkCON, "440001910", "")
		' Prompts run only when both Bkaisei and Bmsgbox are set; otherwise the function returns
		' True straight away.
		If mainB.Bkaisei = True Then
			If IniB.Bmsgbox = True Then
				With co_addLI
					For i As Integer = 0 To (.Items.Count() - 1)
						Dim item As DictionaryEntry = .Items(i)
						
						' And does not short-circuit, so every condition is evaluated; each code
						' warns above 3 except 440000470, which warns at any count above 0.
						If Izyou_suu > 3 And .GetSelected(i) And CStr(item.Value) = "440000510" Then
							Cursor.Current = Cursors.Default
							If MsgBox("今月の「" & ReseB.AcquTyouMastRese("440000510", 5) & "」の回数が " & Izyou_suu & "回あります。このまま続けてよろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
								Focus_co_addLI()
								' Leaving here skips the assignment at the end, so the function
								' returns False after focus goes back to co_addLI.
								Exit Function
							End If
							Cursor.Current = Cursors.WaitCursor
						End If
						If Ihuku_suu > 0 And .GetSelected(i) And CStr(item.Value) = "440000470" Then
							Cursor.Current = Cursors.Default
							If MsgBox("今月の「" & ReseB.AcquTyouMastRese("440000470", 5) & "」の回数が " & Ihuku_suu & "回あります。このまま続けてよろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
								Focus_co_addLI()
								Exit Function
							End If
							Cursor.Current = Cursors.WaitCursor
						End If
						If Ihou_suu_1 > 3 And .GetSelected(i) And CStr(item.Value) = "440000810" Then
							Cursor.Current = Cursors.Default
							If MsgBox("今月の「" & ReseB.AcquTyouMastRese("440000810", 5) & "」の回数が " & Ihou_suu_1 & "回あります。このまま続けてよろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
								Focus_co_addLI()
								Exit Function
							End If
							Cursor.Current = Cursors.WaitCursor
						End If
						
						If Ihou_suu_2 > 3 And .GetSelected(i) And CStr(item.Value) = "440001510" Then
							Cursor.Current = Cursors.Default
							If MsgBox("今月の「" & ReseB.AcquTyouMastRese("440001510", 5) & "」の回数が " & Ihou_suu_2 & "回あります。このまま続けてよろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
								Focus_co_addLI()
								Exit Function
							End If
							Cursor.Current = Cursors.WaitCursor
						End If
						
						If Ihou_suu_3 > 3 And .GetSelected(i) And CStr(item.Value) = "440001910" Then
							Cursor.Current = Cursors.Default
							If MsgBox("今月の「" & ReseB.AcquTyouMastRese("440001910", 5) & "」の回数が " & Ihou_suu_3 & "回あります。このまま続けてよろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
								Focus_co_addLI()
								Exit Function
							End If
							Cursor.Current = Cursors.WaitCursor
						End If
					Next
				End With
			End If
		End If
		CDS_MONTH_KAISUU = True
	End Function
	
	''同一用法の薬剤をまとめる
	Public Sub CDS_SAME_SORT()
		Dim Bbunkatu_flag As Boolean
		Dim Isuu, Iwork, Sh_idx(), Eh_idx As Integer
		Dim Ssame_key As String
		
		Bbunkatu_flag = False
		
		' Sh_idx collects the last index of each run of consecutive entries sharing field 2;
		' Eh_idx ends as the run count minus one.
		ReDim Sh_idx(0)
		Sh_idx(0) = 0
		
		Eh_idx = 0
		Ssame_key = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, 0)
		
		' With keys A,A,B,C this records 1 and 2 at key changes and 3 at the final entry, giving
		' runs 0–1, 2, 3.
		For Iwork = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
			If Iwork < InsuDataB.Izai_array_suu(InsuDataB.IpresNo) Then
				If Ssame_key <> InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Iwork + 1) Then
					Ssame_key = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Iwork + 1)
					
					ReDim Preserve Sh_idx(Eh_idx)
					
					Sh_idx(Eh_idx) = Iwork
					Eh_idx = Eh_idx + 1
				End If
			ElseIf Iwork = InsuDataB.Izai_array_suu(InsuDataB.IpresNo) Then 
				Ssame_key = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Iwork)
				
				ReDim Preserve Sh_idx(Eh_idx)
				
				Sh_idx(Eh_idx) = Iwork
			End If
		Next 
		
		Dim Si, Ei As Integer
		
		' Each run starts one past the previous run's end, or at 0 for the first run.
		For Isuu = 0 To Eh_idx
			If Isuu > 0 Then
				Si = Sh_idx(Isuu - 1) + 1
				Ei = Sh_idx(Isuu)
			Else
				Si = 0
				Ei = Sh_idx(Isuu)
			End If
			
			' A run containing any "一包" entry is sorted by Zaikei and Nomikata without the day
			' sort, even when Bsort is off.
			Bbunkatu_flag = False
			For Iwork = Si To Ei
				If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Iwork) = "一包" Then
					Bbunkatu_flag = True
				End If
			Next 
			
			If Bbunkatu_flag = True Then
				SAME_SORT_Zaikei(Si, Ei)
				SAME_SORT_Nomikata1(Si, Ei)
				SAME_SORT_Nomikata2(Si, Ei)
			ElseIf IniB.Bsort = True Then 
				
				' Days sorting comes first, so the later sorts work on day-ordered entries.
				SAME_SORT_Days(Si, Ei)
				SAME_SORT_Zaikei(Si, Ei)
				SAME_SORT_Nomikata1(Si, Ei)
				SAME_SORT_Nomikata2(Si, Ei)
			End If
		Next 
		
		' SortSpresInDa runs once after every run has been sorted.
		InsuDataB.SortSpresInDa()
	End Sub
	
	''同一用法の薬剤をまとめる2
	Public Sub CDS_SAME_SORT_doctor()
		
		Dim Isuu, Iwork As Integer
		Dim Ssame_key As String
		Dim Ssort_zai(,) As String
		Dim Ssort_drug(,) As String
		''配列変数初期設定
		ReDim Ssort_zai(InsuDataB.Izai_array_suu(InsuDataB.IpresNo), UBound(InsuDataB.Spres_zai, 2))
		' Local copies are transposed to (entry, field) so the originals can be overwritten while
		' still being read from the copies.
		ReDim Ssort_drug(InsuDataB.Idrug_array_suu(InsuDataB.IpresNo), UBound(InsuDataB.Spres_drug, 2))
		''項目をコピー
		For Iwork = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
			For Isuu = 0 To UBound(InsuDataB.Spres_zai, 2)
				Ssort_zai(Iwork, Isuu) = InsuDataB.Spres_zai(InsuDataB.IpresNo, Isuu, Iwork)
			Next 
		Next 
		For Iwork = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
			For Isuu = 0 To UBound(InsuDataB.Spres_drug, 2)
				Ssort_drug(Iwork, Isuu) = InsuDataB.Spres_drug(InsuDataB.IpresNo, Isuu, Iwork)
			Next 
		Next 
		Dim Isuu2, s, Iidx, Izai_idx As Integer
		
		' Izai_idx is the next output entry slot and Iidx the next output drug slot.
		Izai_idx = 0
		Iidx = 0
		''基本料を算定すると上位にくるため
		For Isuu = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
			If Ssort_zai(Isuu, 0) <> "" Then ''複合剤などのキー削除用
				Ssame_key = Ssort_zai(Isuu, 2)
				' For each unprocessed entry, every entry with the same field 2 is emitted next in
				' original order, so keys A,B,A come out as old entries 0,2,1.
				For Isuu2 = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
					If Ssame_key = Ssort_zai(Isuu2, 2) Then
						For s = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
							If InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, Isuu2) = Ssort_drug(s, 0) Then
								' Moved drugs get field 0 set to the entry's new index, keeping
								' the drug-to-entry link after renumbering.
								InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Iidx) = Format(Izai_idx, "")
								For Iwork = 1 To UBound(InsuDataB.Spres_drug, 2)
									InsuDataB.Spres_drug(InsuDataB.IpresNo, Iwork, Iidx) = Ssort_drug(s, Iwork)
								Next 
								' Clearing the copy's field 0 stops a drug from being matched and
								' moved twice.
								Ssort_drug(s, 0) = ""
								Iidx = Iidx + 1
							End If
						Next 
						''項目をコピー
						InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, Izai_idx) = CStr(Izai_idx)
						For Iwork = 1 To UBound(InsuDataB.Spres_zai, 2)
							InsuDataB.Spres_zai(InsuDataB.IpresNo, Iwork, Izai_idx) = Ssort_zai(Isuu2, Iwork)
						Next 
						' Marking the copied entry empty makes the outer loop skip it once its key
						' group is emitted.
						Ssort_zai(Isuu2, 0) = ""
						Izai_idx = Izai_idx + 1
					End If
				Next 
			End If
		Next 
	End Sub
	
	''薬剤情報点数まとめ
	Public Sub CDS_TENSU_MATOME()
		Dim Isuu As Integer
		Dim Imei As Integer
		
		' Rows 0–2 and 4 are reset for columns 0–5, but row 3 is kept because it is added into the
		' total.
		For Isuu = 0 To 2
			For Imei = 0 To 5
				InsuDataB.Lpres_point(InsuDataB.IpresNo, Isuu, Imei) = 0
			Next 
		Next 
		
		For Imei = 0 To 5
			InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, Imei) = 0
		Next 
		
		For Isuu = 0 To 5
			For Imei = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
				' Rows 0, 1 and 2 total the per-entry yakuzairyou, tyouzairyou and kasanryou
				' amounts for each column.
				InsuDataB.Lpres_point(InsuDataB.IpresNo, 0, Isuu) = InsuDataB.Lpres_point(InsuDataB.IpresNo, 0, Isuu) + InsuDataB.Lpres_yakuzairyou(InsuDataB.IpresNo, Isuu, Imei)
				InsuDataB.Lpres_point(InsuDataB.IpresNo, 1, Isuu) = InsuDataB.Lpres_point(InsuDataB.IpresNo, 1, Isuu) + InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, Isuu, Imei)
				InsuDataB.Lpres_point(InsuDataB.IpresNo, 2, Isuu) = InsuDataB.Lpres_point(InsuDataB.IpresNo, 2, Isuu) + InsuDataB.Lpres_kasanryou(InsuDataB.IpresNo, Isuu, Imei)
			Next 
			' Row 4 adds Lbase to rows 0–3, so 30+10+0+0+5 gives 45 for that column.
			InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, Isuu) = InsuDataB.Lpres_point(InsuDataB.IpresNo, 0, Isuu) + InsuDataB.Lpres_point(InsuDataB.IpresNo, 1, Isuu) + InsuDataB.Lpres_point(InsuDataB.IpresNo, 2, Isuu) + InsuDataB.Lpres_point(InsuDataB.IpresNo, 3, Isuu) + InsuDataB.Lbase(InsuDataB.IpresNo, Isuu)
		Next 
		' Flags are only ever set here, never cleared; column 5 maps to flag 0, columns 1–4 map to
		' flags 1–4, and column 0 sets no flag.
		If InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 5) > 0 Then InsuDataB.Bpres_futan(InsuDataB.IpresNo, 0) = True
		If InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 1) > 0 Then InsuDataB.Bpres_futan(InsuDataB.IpresNo, 1) = True
		If InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 2) > 0 Then InsuDataB.Bpres_futan(InsuDataB.IpresNo, 2) = True
		If InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 3) > 0 Then InsuDataB.Bpres_futan(InsuDataB.IpresNo, 3) = True
		If InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 4) > 0 Then InsuDataB.Bpres_futan(InsuDataB.IpresNo, 4) = True
	End Sub
End Class
