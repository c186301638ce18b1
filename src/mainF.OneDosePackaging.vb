' Works out the one-dose packaging day count for the current prescription, InsuDataB.IpresNo, then
' writes a day mark onto each affected group and a management code onto its drugs. A single
' function runs in passes that share local arrays. Bkousin flags groups that hold more than two
' drugs, alone or with same-usage groups. Bkazu(j, k) flags pairs of groups taken at the same time
' slot, and Biknpat holds day totals per numbered pattern when Btoku is set. These results give
' the day count in InsuDataB.Iihhou_date, which the user may overwrite in input boxes, and the
' last pass uses it to mark field 15 of each flagged group.
Option Strict Off
Option Explicit On
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form
	''' <summary>
	''' Btoku turns on the pattern pass and limits groups to those whose field 11 contains "3" or is
	''' empty. Bteisei(IpresNo) adds prompts for the total and for each group. Group fields: 0 links
	''' a group to its drugs, 5 holds days (the part after "|" for pattern groups), 6 the type, 7
	''' the usage code, 11 the flags, 15 the output mark. The result is B1packadoukyuu, which is set
	''' True at the start and never changed.
	''' </summary>
	Private Function CDS_IHHOU_SYORI(ByVal Btoku As Boolean) As Boolean
		
        Dim i As Integer

        Dim Bkousin(0) As Boolean
		Dim Bkazu(1, 0) As Boolean
		
		Dim Bsyorizumi As Boolean
        Dim Bpair As Boolean
		Dim Bnaihuku_hou As Boolean
		Dim Bhukusyo As Boolean
		
		' Both start at zero: BCDS_IHHOU_SYORI holds the chargeable days entered in the last pass,
		' and BCDS_IHHOU_SYORIt the day count that stood before that entry.
		Dim BCDS_IHHOU_SYORI, BCDS_IHHOU_SYORIt As Integer
		
		Dim j, k, n As Integer
		
		Dim B1packadoukyuu As Boolean
		' These Integers start at 0, so the AT and ZAIKO maxima stay zero until a qualifying group
		' or pair raises them.
		Dim Ninatterut, Maxninatteru, Ipat_no, Iasahiru_no, Iihhou_date_saikyousizeAT, Iihhou_date_saikyousizeZAIKO, Iihhou_date_saizensizeAT, Iihhou_date_saizensizeZAIKO As Integer
		Dim Biknpve As Boolean
		Dim Dmin As Integer
		Dim Biknplace As Integer
	
		ReDim Bkousin(0) 
		ReDim Bkazu(1, 0)
		Bkazu(0, 0) = False
		Bkazu(1, 0) = False
		Bsyorizumi = False
		Bnaihuku_hou = False
		Bhukusyo = False
		
		Dim Biknpat(0) As Integer
		' Biknpatk counts the slots in Biknpat: after the Nth "t" group the array has N entries,
		' and the current one is Biknpatk - 1.
		Dim Biknpatk As Integer
        Dim B1patkmax, B1patkmaxk As Integer
		
		Biknpatk = 0
		ReDim Biknpat(0)
		Biknpat(0) = 0
		
		Biknplace = 0
		B1packadoukyuu = True
		
		' Bkazu is square over all group indices so that any (j, k) pair can be flagged; ReDim
		' replaces the one-element sizes above and sets every entry to False.
		ReDim Bkazu(InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Izai_array_suu(InsuDataB.IpresNo))
		
		ReDim Bkousin(InsuDataB.Izai_array_suu(InsuDataB.IpresNo))
		For j = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
			' A group qualifies when it is 一包; with Btoku set, its field 11 must also contain "3"
			' or be empty. Groups already flagged as the partner of an earlier j are skipped.
			If Not Bkousin(j) AndAlso (Not Btoku And InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) = "一包" Or Btoku And InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) = "一包" And InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "3") > 0 Or Btoku And InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) = "一包" And Len(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j)) < 1) Then
				' k counts the drugs whose field 0 equals the group's field 0; more than two marks
				' the group on its own and raises the AT maximum to its field 5 days when larger.
				k = 0
				For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
					If CInt(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i)) = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, j)) Then
						k = k + 1
					End If
				Next 
				If k > 2 Then
					Bkousin(j) = True
					If Iihhou_date_saikyousizeAT < Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j)) Then
						Iihhou_date_saizensizeAT = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, j))
						Iihhou_date_saikyousizeAT = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j))
					End If
				ElseIf j < InsuDataB.Izai_array_suu(InsuDataB.IpresNo) Then 
					For i = j + 1 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                        If InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, j) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, i) AndAlso (Not Btoku And InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "一包" Or Btoku And InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "一包" And InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i), "3") > 0 Or Btoku And InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "一包" And Len(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i)) < 1) Then
                            For n = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                                If CInt(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, n)) = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i)) Then
                                    k = k + 1
                                End If
                            Next 
                            If k > 2 Then
                                Bkousin(j) = True
                                Bkousin(i) = True
                                If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j)) <= Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, i)) Then
                                    Iihhou_date_saizensizeAT = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, j))
                                    Iihhou_date_saikyousizeAT = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j))
                                Else
                                    Iihhou_date_saizensizeAT = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, i))
                                    Iihhou_date_saikyousizeAT = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, i))
                                End If
                            End If
                        End If
                    Next 
                End If
            End If
        Next

        ' Runs only with Btoku: pairs one-dose groups taken at the same time slot in Bkazu and
        ' builds the per-pattern day totals in Biknpat.
        If Btoku Then
			For j = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
				
				If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) = "一包" And InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "3") > 0 Or InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) = "一包" And Len(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j)) < 1 Then
					
					
					If (InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "t") > 0) Then
						
						' Ipat_no keeps an earlier group's value when the current group has no
						' "t".
						Ipat_no = Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "_"))
						' Each "t" group grows Biknpat by one slot and keeps earlier totals. Later
						' code indexes Biknpat by a group's pattern number minus one, so that
						' number must lie between 1 and the count of "t" groups.
						ReDim Preserve Biknpat(Biknpatk)
						Biknpatk = Biknpatk + 1
						
					End If
					
					' Slots 0 and 4 match on AsaHiruBanF alone. The other slots also need ZenGoF
					' for the Izengo_no pass.
					For Iasahiru_no = 0 To 4
						For Izengo_no As Integer = 0 To 3
							
							Ninatterut = 0
							
							' Only groups whose field 11 contains "3" are checked for slots here;
							' groups with empty flags are paired in the pass after this one.
							If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) = "一包" And InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "3") > 0 Then
                                If (Iasahiru_no = 0 Or Iasahiru_no = 4) And Izengo_no = 0 And DX_BasB.AsaHiruBanF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, j), Iasahiru_no) Or Iasahiru_no > 0 And Iasahiru_no < 4 And DX_BasB.AsaHiruBanF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, j), Iasahiru_no) And DX_BasB.ZenGoF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, j), Izengo_no) Then
									Ninatterut = Ninatterut + 1
									For k = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
										' A partner k must be another group with a different usage
										' code, and it must either have empty flags (Biknpve) or
										' belong to a pattern other than Ipat_no (Biknplace, an
										' Integer that holds -1 when set True).
										If j <> k And InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, j) <> InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, k) And Len(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, k)) < 1 Then
											Biknpve = True
										Else
											Biknpve = False
										End If
										If j <> k And InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, j) <> InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, k) And Ipat_no > 0 And Ipat_no <> Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, k), "_")) Then
											Biknplace = True
										Else
											Biknplace = False
										End If
										If Biknpve Or Biknplace Then
											If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, k) = "一包" And InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, k), "3") > 0 Or InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, k) = "一包" And Len(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, k)) < 1 Then
												' For slots 0 and 4, AsaHiruBanF alone is enough for
												' the partner; for any slot, a match on both
												' AsaHiruBanF and ZenGoF also counts.
												If (Iasahiru_no = 0 Or Iasahiru_no = 4) And DX_BasB.AsaHiruBanF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, k), Iasahiru_no) Or DX_BasB.AsaHiruBanF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, k), Iasahiru_no) And DX_BasB.ZenGoF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, k), Izengo_no) Then
													Ninatterut = Ninatterut + 1
													' The second hit means another group shares this
													' slot, so this group's days after "|" are added to
													' the current pattern total when the group is of that
													' pattern (its number after "_").
													If Ninatterut > 1 Then
														' The addition runs once per matching partner, slot
														' and Izengo_no value, so a "|7" group that matches
														' one partner in two places adds 14.
														If Ipat_no > 0 And Ipat_no = Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "_")) Then Biknpat(Biknpatk - 1) = Biknpat(Biknpatk - 1) + CInt(Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j), "|")))
														If Not Bhukusyo And InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, k) = "内服" Then
                                                            ' Bhukusyo makes this question appear at most once
                                                            ' per call. The answer, kept in Bnaihuku_hou, decides
                                                            ' for every later 内服 match whether the pair is
                                                            ' marked.
                                                            If MsgBox("一包化薬と、同じ時点で服用する内服薬が存在します。" & vbCrLf & "レセプト発行時、一包化薬と同じ時点で服用する内服薬に「包」の文字を付加しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                                                Bnaihuku_hou = True
                                                            End If
                                                            Bhukusyo = True
                                                        End If
                                                        ' Only row j of Bkazu is set here, with j as the
                                                        ' outer group, so Bkazu(j, k) can be True while
                                                        ' Bkazu(k, j) stays False.
                                                        If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, k) = "一包" Then
                                                            Bkazu(j, k) = True
                                                        ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, k) = "内服" Then 
                                                            If Bnaihuku_hou Then
                                                                Bkazu(j, k) = True
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next 
                                End If
                            End If
                        Next 
                    Next
				End If
			Next
		End If
		' Runs with or without Btoku for one-dose groups with empty flags, and pairs each with any
		' group of a different usage code taken at the same slot; a partner is flagged when it is
		' 一包, or 内服 once the question was answered Yes.
		For j = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
			If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) = "一包" And Len(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j)) < 1 Then
                For Iasahiru_no = 0 To 4
					For Izengo_no As Integer = 0 To 3
						Ninatterut = 0
						' Ninatterut becomes 1 as soon as j matches the slot, so every later
						' partner match passes the > 1 test.
						If (Iasahiru_no = 0 Or Iasahiru_no = 4) And DX_BasB.AsaHiruBanF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, j), Iasahiru_no) Or DX_BasB.AsaHiruBanF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, j), Iasahiru_no) And DX_BasB.ZenGoF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, j), Izengo_no) Then
							Ninatterut = Ninatterut + 1
							
							For k = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                                If InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, j) <> InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, k) AndAlso ((Iasahiru_no = 0 Or Iasahiru_no = 4) And DX_BasB.AsaHiruBanF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, k), Iasahiru_no) Or DX_BasB.AsaHiruBanF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, k), Iasahiru_no) And DX_BasB.ZenGoF(InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, k), Izengo_no)) Then
                                    Ninatterut = Ninatterut + 1
                                    If Ninatterut > 1 Then
                                        If Not Bhukusyo And InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, k) = "内服" Then
                                            If MsgBox("一包化薬と、同じ時点で服用する内服薬が存在します。" & vbCrLf & "レセプト発行時、一包化薬と同じ時点で服用する内服薬に「包」の文字を付加しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                                Bnaihuku_hou = True
                                            End If
                                            Bhukusyo = True
                                        End If
                                        If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, k) = "一包" Then
                                            Bkazu(j, k) = True
                                        ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, k) = "内服" Then 
                                            If Bnaihuku_hou Then
                                                Bkazu(j, k) = True
                                            End If
                                        End If
                                    End If
                                End If
                            Next 
                        End If
                    Next
				Next
			End If
		Next 
		' For each flagged pair, each side's days are its pattern total when its flags contain
		' "t", otherwise its field 5 days. The pair yields the smaller of the two, and the largest
		' such minimum becomes the ZAIKO value: pairs of 14/7 and 10/28 days give 7 and 10, so 10
		' is kept.
		For j = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
			For k = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
				Iihhou_date_saizensizeZAIKO = 0
				
				If j <> k Then
					If Bkazu(j, k) Then
						B1patkmax = 0
						B1patkmaxk = 0
						If InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "t") > 0 Then
							B1patkmax = Biknpat(CInt(Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "_"))) - 1)
						Else
							B1patkmax = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j))
						End If
						If InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, k), "t") > 0 Then
							B1patkmaxk = Biknpat(CInt(Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, k), "_"))) - 1)
						Else
							B1patkmaxk = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, k))
						End If
						Dmin = B1patkmax
						Iihhou_date_saizensizeZAIKO = j
						If B1patkmax > B1patkmaxk Then
							Dmin = B1patkmaxk
							Iihhou_date_saizensizeZAIKO = k
						End If
					End If
                End If

                ' Dmin is not reset per pair, so an unflagged pair repeats the last minimum, which
                ' cannot exceed the maximum already recorded.
                If Iihhou_date_saikyousizeZAIKO < Dmin Then
                    Iihhou_date_saikyousizeZAIKO = Dmin
                    Maxninatteru = Iihhou_date_saizensizeZAIKO
                End If

            Next k
		Next j
		' The ZAIKO value replaces the stored count only when positive. The AT value then replaces
		' the stored count if it is larger, so with a positive ZAIKO value the result is the
		' larger of the two.
		If Iihhou_date_saikyousizeZAIKO > 0 Then
            InsuDataB.Iihhou_date(InsuDataB.IpresNo) = Iihhou_date_saikyousizeZAIKO
		End If
		If Iihhou_date_saikyousizeAT > InsuDataB.Iihhou_date(InsuDataB.IpresNo) Then
            InsuDataB.Iihhou_date(InsuDataB.IpresNo) = Iihhou_date_saikyousizeAT
		End If
        If Btoku Then
			' With Btoku the user always confirms the day count, with the computed value as the
			' default; Val turns text without a leading number into 0.
			InsuDataB.Iihhou_date(InsuDataB.IpresNo) = CInt(Val(Usefle.ChrCndA(InputBox("一包化日数を入力して下さい。", "一包化日数", CStr(InsuDataB.Iihhou_date(InsuDataB.IpresNo))))))
			' Pattern totals still below 1 take the entered count, but only when a pattern exists
			' and the AT value is positive.
			If Biknpatk > 0 And Iihhou_date_saikyousizeAT > 0 Then
				For j = 0 To Biknpat.GetUpperBound(0)
					If Biknpat(j) < 1 Then
                        Biknpat(j) = InsuDataB.Iihhou_date(InsuDataB.IpresNo)
                    End If
                Next
            End If
        ElseIf Bteisei(InsuDataB.IpresNo) Then 
            InsuDataB.Iihhou_date(InsuDataB.IpresNo) = CInt(Val(Usefle.ChrCndA(InputBox("一包化日数を入力して下さい。", "一包化日数", CStr(InsuDataB.Iihhou_date(InsuDataB.IpresNo))))))
		End If
		
		' Marks each group that is the outer group of a flagged pair or was flagged for its drug
		' count.
		For j = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
			Bpair = False
			For k = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
				If Bkazu(j, k) Then
					Bpair = True
					Exit For
				End If
			Next 
            If Bpair Or Bkousin(j) Then
				' When AcquBunkatuInsu gives a positive value for field 18, the chargeable days
				' are asked once per call, or again for a later group if 0 was entered. Field 15
				' gets the count that stood before the first prompt, while Iihhou_date takes the
				' entered value.
				If InsuB.AcquBunkatuInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, j), 3) > 0 Then
					If BCDS_IHHOU_SYORI = 0 Then
						BCDS_IHHOU_SYORI = CInt(Val(Usefle.ChrCndA(InputBox("算定できる、一包化日数を入力して下さい。", "一包化日数", CStr(InsuDataB.Iihhou_date(InsuDataB.IpresNo))))))
						If BCDS_IHHOU_SYORIt = 0 Then
							BCDS_IHHOU_SYORIt = InsuDataB.Iihhou_date(InsuDataB.IpresNo)
                        End If
                        InsuDataB.Iihhou_date(InsuDataB.IpresNo) = BCDS_IHHOU_SYORI
                    End If
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 15, j) = "h" & Format(BCDS_IHHOU_SYORIt, "")
                ElseIf InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "3") > 0 Then
                    If Biknpat(CInt(Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "_"))) - 1) > InsuDataB.Iihhou_date(InsuDataB.IpresNo) Then
                        Biknpat(CInt(Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "_"))) - 1) = InsuDataB.Iihhou_date(InsuDataB.IpresNo)
                    End If
                    If Biknpat(CInt(Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "_"))) - 1) > CInt(Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j), "|"))) Then
                        InsuDataB.Spres_zai(InsuDataB.IpresNo, 15, j) = "h" & Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j), "|")
                        Biknpat(CInt(Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "_"))) - 1) = Biknpat(CInt(Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "_"))) - 1) - CInt(Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j), "|")))
                    Else
                        InsuDataB.Spres_zai(InsuDataB.IpresNo, 15, j) = "h" & Format(Biknpat(CInt(Val(Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "_"))) - 1), "")
                    End If
                ElseIf InsuDataB.Iihhou_date(InsuDataB.IpresNo) > Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j)) Then 
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 15, j) = "h" & InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j)
                Else
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 15, j) = "h" & Format(InsuDataB.Iihhou_date(InsuDataB.IpresNo), "")
                End If
                ' Each drug of the group gets a management code in field 7. It is the first code
                ' while Iihhou_date is no greater than the number read from field 15 of that
                ' code's master entry, and the second code above it; nothing is written when the
                ' day count is 0 or less.
                For k = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                    If InsuDataB.Iihhou_date(InsuDataB.IpresNo) > 0 Then
                        If CInt(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, k)) = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, j)) Then
                            If InsuDataB.Iihhou_date(InsuDataB.IpresNo) < Val(ReseB.AcquTyouMastRese("430004770", 15)) + 1 Then
                                InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, k) = InsuB.AcquKanriUpdateInsu(InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, k), "430004770", "", 1)
                            Else
                                InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, k) = InsuB.AcquKanriUpdateInsu(InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, k), "430004870", "", 1)
                            End If
                        End If
                    End If
                Next
            End If
            ' With Bteisei set, every group, flagged or not, has field 15 replaced by "h" followed
            ' by the day count entered for it.
            If Bteisei(InsuDataB.IpresNo) Then
                InsuDataB.Spres_zai(InsuDataB.IpresNo, 15, j) = "h" & CInt(Val(Usefle.ChrCndA(InputBox("No " & Format(j + 1, "") & " の一包化日数を入力して下さい。", "一包化日数", Usefle.RightStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 15, j), "_")))))
            End If
        Next 
        CDS_IHHOU_SYORI = B1packadoukyuu
	End Function
End Class
