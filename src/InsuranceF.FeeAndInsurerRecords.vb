' Builds two comma-separated pharmacy claim records and returns each as one string that starts
' with its tag: a "KI" record of fee lines and an "HO" record of insurer data. Both fill a local
' Sdt array and pass each field through FU_Check_Field. Whatever that call returns is appended to
' the shared Serror, so messages from both records collect in one place. Out_KI reads the ReseB
' detail row chosen by Iki and the Irese_houkatu and Irese_tairyou flags. Out_HO reads DBin_outB,
' the ReseB totals and the burden arrays, so all of these must be loaded before either method is
' called.
Imports adox
Imports VB = Microsoft.VisualBasic


Partial Friend Class InsuranceF
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Each fee group uses four slots per entry: burden class, code, count and points. Iichi grows
	''' by 3 while Icou grows by 1, so entry n of a group starts at base + 4(n-1). For example,
	''' Ssidou entry 2 fills slots 10..13 and entry 12 fills 50..53. Steki_sidou starts at 54, the
	''' previous-dispensing fields are 66 and 67, and Skihon_add starts at 68, with its tenth entry
	''' ending at 107. That leaves 108..112 for the trailing fields. Skipped entries still emit four
	''' empty fields, so later columns keep their positions.
	''' </summary>
	Private Function Out_KI(ByVal Iki As Integer, ByVal Ssidou As String, ByVal Steki_sidou As String, ByVal Skihon_add As String) As String
		
		Dim Sdata, Skasan, Swork, Skaisuu As String
		Dim Icou As Integer
		Dim Sdt(112) As String
		Dim Iichi As Integer
		
		' Every slot starts as an empty string, not Nothing. This matters for slots such as
		' 108..112, which only some branches assign.
		For Icou = 0 To Sdt.GetUpperBound(0)
			Sdt(Icou) = ""
		Next 
		
		' In bundled mode the basic fee code is the text after "ﾎ" in SKI(4) when that marker
		' exists, the points are forced to "0", and slot 108 becomes "01". Otherwise the whole
		' basic fee group is blanked when AcquKanriPointInsu returns 0 for it.
		If Irese_houkatu = 1 Then
			Sdt(108) = "01"
			Sdt(2) = ReseB.SKI(3, Iki)
			If InStr(ReseB.SKI(4, Iki), "ﾎ") > 0 Then
				Sdt(3) = RightStrS(ReseB.SKI(4, Iki), "ﾎ")
			End If
			Sdt(4) = "0"
		Else
			If AcquKanriPointInsu(ReseB.SKI(4, Iki), 1) = 0 Then
				Sdt(2) = ""
				Sdt(3) = ""
				Sdt(4) = ""
			Else
				Sdt(2) = ReseB.SKI(3, Iki)
				Sdt(3) = ReseB.SKI(4, Iki)
				Sdt(4) = Format(AcquKanriPointInsu(ReseB.SKI(4, Iki), 1), "")
			End If
		End If
		
		' Irese_tairyou values 1, 2 and 3 become "01", "02" and "03" in slot 109. Any other value
		' leaves the slot empty.
		If Irese_tairyou = 1 Then
			Sdt(109) = "01"
		ElseIf Irese_tairyou = 2 Then 
			Sdt(109) = "02"
		ElseIf Irese_tairyou = 3 Then 
			Sdt(109) = "03"
		End If
		
		Sdata = "KI,"
		
		'使わず
		Sdt(0) = ""
		Sdata = Sdata & Sdt(0) & ","
		
		Sdt(1) = Format(ReseB.SKI(2, Iki), "")
		Serror = Serror & FU_Check_Field(Sdt(1), 2, 2, False, "KI", "処方せん受付回")
		Sdata = Sdata & Sdt(1) & ","
		
		Sdt(2) = Sdt(2)
		Serror = Serror & FU_Check_Field(Sdt(2), 1, 1, True, "KI", "調剤基本料 負担区分")
		Sdata = Sdata & Sdt(2) & ","
		
		Sdt(3) = Sdt(3)
		Serror = Serror & FU_Check_Field(Sdt(3), 2, 9, True, "KI", "調剤基本料 コード")
		Sdata = Sdata & Sdt(3) & ","
		
		Sdt(4) = Sdt(4)
		Serror = Serror & FU_Check_Field(Sdt(4), 2, 4, True, "KI", "調剤基本料 点数")
		Sdata = Sdata & Sdt(4) & ","
		
		Sdt(5) = ""
		Sdata = Sdata & Sdt(5) & ","
		
		Skasan = Ssidou
		Iichi = 6
		
		' Up to 12 management-fee entries are taken from Ssidou one at a time, each cut off at the
		' next comma.
		For Icou = 1 To 12
			Swork = LeftStrS(Skasan, ",")
			Skasan = RightStr(Skasan, ",")
			' An entry that carries either code is not written as a fee line. Instead it sets the
			' paired codes in slots 110 and 111 (460000480 pairs with 460000280, 460000780 with
			' 460000580), and four blank fields hold its place.
			If InStr(Swork, "460000480") > 0 Or InStr(Swork, "460000780") > 0 Then
				If InStr(Swork, "460000480") > 0 Then
					Sdt(110) = "460000280"
					Sdt(111) = "460000480"
				ElseIf InStr(Swork, "460000780") > 0 Then 
					Sdt(110) = "460000580"
					Sdt(111) = "460000780"
				End If
				Sdata = Sdata & ",,,,"
			Else
				Sdt(Iichi + Icou - 1) = AcquKasanSplitInsu(Swork, 1)
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou - 1), 1, 1, True, "KI", "薬学管理料 負担区分")
				Sdata = Sdata & Sdt(Iichi + Icou - 1) & ","
				Sdt(Iichi + Icou) = Format(Val(AcquKasanSplitInsu(Swork, 2)), "#########")
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou), 2, 9, True, "KI", "薬学管理料 コード")
				Sdata = Sdata & Sdt(Iichi + Icou) & ","
				If Sdt(Iichi + Icou) = "440000710" Then
					' For code 440000710 the count is derived from the points as Int((points +
					' 0.5) / field 12 of the master row). For example, 90 points with a master
					' value of 45 gives Int(90.5 / 45) = 2.
					Skaisuu = Format(Int(Val(CStr(CDbl(AcquKasanSplitInsu(Swork, 3)) + 0.5)) / Val(AcquTyouMastRese(Sdt(Iichi + Icou), 12))), "")
				Else
					Skaisuu = "1"
					
				End If
				' The count appears only when the entry contains "x". Otherwise Val("") is 0, and
				' the "###" format turns 0 into an empty field.
				Sdt(Iichi + Icou + 1) = Format(Val(If(InStr(Swork, "x") = 0, "", Skaisuu)), "###")
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou + 1), 2, 3, True, "KI", "薬学管理料 回数")
				Sdata = Sdata & Sdt(Iichi + Icou + 1) & ","
				' In bundled mode a non-empty entry shows zero points as "0". The "####" format
				' used otherwise renders zero as empty.
				If Irese_houkatu = 1 AndAlso Len(Swork) > 0 Then
					Sdt(Iichi + Icou + 2) = Format(Val(AcquKasanSplitInsu(Swork, 3)), "###0")
				Else
					Sdt(Iichi + Icou + 2) = Format(Val(AcquKasanSplitInsu(Swork, 3)), "####")
				End If
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou + 2), 2, 4, True, "KI", "薬学管理料 点数")
				Sdata = Sdata & Sdt(Iichi + Icou + 2) & ","
			End If
			Iichi = Iichi + 3
		Next 
		
		' Up to 3 summary-section management entries use the same four-field layout, starting at
		' slot 54. A split-dispensing code found here only sets slot 112.
		Skasan = Steki_sidou
		Iichi = 42 + 12
		For Icou = 1 To 3
			Swork = LeftStrS(Skasan, ",")
			Skasan = RightStr(Skasan, ",")
			If InStr(Swork, "460000480") > 0 Or InStr(Swork, "460000780") > 0 Then
				If InStr(Swork, "460000480") > 0 Then
					Sdt(112) = "460000480"
				ElseIf InStr(Swork, "460000780") > 0 Then 
					Sdt(112) = "460000780"
				End If
				Sdata = Sdata & ",,,,"
			Else
				Sdt(Iichi + Icou - 1) = AcquKasanSplitInsu(Swork, 1)
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou - 1), 1, 1, True, "KI", "摘要薬学管理料 負担区分")
				Sdata = Sdata & Sdt(Iichi + Icou - 1) & ","
				Sdt(Iichi + Icou) = Format(Val(AcquKasanSplitInsu(Swork, 2)), "#########")
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou), 2, 9, True, "KI", "摘要薬学管理料 コード")
				Sdata = Sdata & Sdt(Iichi + Icou) & ","
				If Sdt(Iichi + Icou) = "440000710" Then
					Skaisuu = Format(Int(Val(CStr(CDbl(AcquKasanSplitInsu(Swork, 3)) + 0.5)) / Val(AcquTyouMastRese(Sdt(Iichi + Icou), 12))), "")
				Else
					Skaisuu = "1"
				End If
				Sdt(Iichi + Icou + 1) = Format(Val(IIf(InStr(Swork, "x") = 0, "", Skaisuu)), "###")
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou + 1), 2, 3, True, "KI", "摘要薬学管理料 回数")
				Sdata = Sdata & Sdt(Iichi + Icou + 1) & ","
				Sdt(Iichi + Icou + 2) = Format(Val(AcquKasanSplitInsu(Swork, 3)), "####")
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou + 2), 2, 4, True, "KI", "摘要薬学管理料 点数")
				Sdata = Sdata & Sdt(Iichi + Icou + 2) & ","
			End If
			Iichi = Iichi + 3
		Next 
		
		' The previous dispensing date and quantity are emitted only when the summary list
		' contains "x". SKI(7) is split at "-": the part before it is the date, and the part after
		' it, up to "i", is the quantity.
		If InStr(Steki_sidou, "x") > 0 Then
			Sdt(66) = LeftStr(ReseB.SKI(7, Iki), "-")
			Serror = Serror & FU_Check_Field(Sdt(66), 2, 7, True, "KI", "前回調剤年月日")
			Sdata = Sdata & Sdt(66) & ","
			
			Sdt(67) = LeftStrS(RightStr(ReseB.SKI(7, Iki), "-"), "i")
			Serror = Serror & FU_Check_Field(Sdt(67), 2, 3, True, "KI", "前回調剤数量")
			Sdata = Sdata & Sdt(67) & ","
		Else
			Sdata = Sdata & ",,"
		End If
		
		' Up to 10 basic-fee add-on entries start at slot 68. Entries holding 460000280 or
		' 460000580 are blanked here; the Ssidou loop places those codes in slot 110. The count is
		' a fixed "1" when the entry contains "x".
		Skasan = Skihon_add
		Iichi = 68
		For Icou = 1 To 10
			Swork = LeftStrS(Skasan, ",")
			Skasan = RightStr(Skasan, ",")
			If InStr(Swork, "460000280") > 0 Or InStr(Swork, "460000580") > 0 Then
				Sdata = Sdata & ",,,,"
			Else
				
				Sdt(Iichi + Icou - 1) = AcquKasanSplitInsu(Swork, 1)
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou - 1), 1, 1, True, "KI", "調剤基本料加算 負担区分")
				Sdata = Sdata & Sdt(Iichi + Icou - 1) & ","
				Sdt(Iichi + Icou) = Format(Val(AcquKasanSplitInsu(Swork, 2)), "#########")
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou), 2, 9, True, "KI", "調剤基本料加算 コード")
				Sdata = Sdata & Sdt(Iichi + Icou) & ","
				Sdt(Iichi + Icou + 1) = Format(Val(IIf(InStr(Swork, "x") = 0, "", "1")), "###")
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou + 1), 2, 3, True, "KI", "調剤基本料加算 回数")
				Sdata = Sdata & Sdt(Iichi + Icou + 1) & ","
				Sdt(Iichi + Icou + 2) = Format(Val(AcquKasanSplitInsu(Swork, 3)), "####")
				Serror = Serror & FU_Check_Field(Sdt(Iichi + Icou + 2), 2, 4, True, "KI", "調剤基本料加算 点数")
				Sdata = Sdata & Sdt(Iichi + Icou + 2) & ","
			End If
			Iichi = Iichi + 3
		Next 
		
		'追加項目
		Sdt(108) = Sdt(108)
		Serror = Serror & FU_Check_Field(Sdt(108), 2, 2, True, "KI", "包括管理料等")
		Sdata = Sdata & Sdt(108) & ","
		
		Sdt(109) = Sdt(109)
		Serror = Serror & FU_Check_Field(Sdt(109), 2, 2, True, "KI", "他医療機関受診に係る処方せん受付")
		Sdata = Sdata & Sdt(109) & ","
		
		Sdt(110) = Sdt(110)
		Serror = Serror & FU_Check_Field(Sdt(110), 2, 9, True, "KI", "医師の指示による分割調剤　調剤基本料 コード")
		Sdata = Sdata & Sdt(110) & ","
		
		Sdt(111) = Sdt(111)
		Serror = Serror & FU_Check_Field(Sdt(111), 2, 9, True, "KI", "医師の指示による分割調剤　薬学管理料 コード")
		Sdata = Sdata & Sdt(111) & ","
		
		Sdt(112) = Sdt(112)
		Serror = Serror & FU_Check_Field(Sdt(112), 2, 9, True, "KI", "医師の指示による分割調剤　摘要薬学管理料 コード")
		' The last field has no trailing comma, so the record ends right after slot 112.
		Sdata = Sdata & Sdt(112)
		
		Out_KI = Sdata
		
	End Function
	
	''' <summary>
	''' Slots 3, 4, 6, 7, 8, 10, 11 and 12 are prepared first, then all 13 fields are emitted in
	''' order. Slots 5 and 9 are always empty.
	''' </summary>
	Private Function Out_HO() As String
		
		Dim Sdata As String
		Dim Sdt(12) As String
		
		'HOデータ
		If Not Ir_hoken(0) = 2 And Ir_hoken(1) > 1 And IrCo_hoken(1) > 1 Then
			Sdt(3) = Format(ReseB.Iacceptance_r(5), "")
			Sdt(4) = Format(ReseB.Ipoint_r(5), "")
		Else
			Sdt(3) = Format(ReseB.Iacceptance_r(0), "")
			Sdt(4) = Format(ReseB.Ipoint_r(0), "")
		End If
		
		' The occupational-reason field is filled only when a value exists and Bsyokumu is True.
		If Not DBin_outB.SinsuS_syoku = "" And Bsyokumu = True Then
			Sdt(6) = DBin_outB.SinsuS_syoku
		End If
		
		' With a reduction class set, the record carries the certificate number and the class. The
		' rate and amount appear only when positive, so zero becomes empty. The partial burden is
		' filled only for classes "1" and "5", taken from index 5 when ReseB.Bcu_kouhi(0) is True
		' and from index 0 otherwise.
		If Len(DBin_outB.SgenS_kubun) > 0 Then
			Sdt(7) = DBin_outB.SgenS_No
			If DBin_outB.SgenS_kubun = "1" Or DBin_outB.SgenS_kubun = "5" Then
				'公費優先の時の一部負担金
				If ReseB.Bcu_kouhi(0) = True Then
					Sdt(8) = Format(Ifutan_r(5), "")
				Else
					Sdt(8) = Format(Ifutan_r(0), "")
				End If
			End If
			Sdt(10) = DBin_outB.SgenS_kubun
			Sdt(11) = IIf(DBin_outB.IgenS_wari > 0, Format(DBin_outB.IgenS_wari, ""), "")
			Sdt(12) = IIf(DBin_outB.LgenS_kin > 0, Format(DBin_outB.LgenS_kin, ""), "")
		Else
			' Without a reduction class, the partial burden is filled only when Bzikogen is True.
			' It uses Izikogen_futa_r with the same index choice on ReseB.Bcu_kouhi(0).
			If Bzikogen = True Then
				If ReseB.Bcu_kouhi(0) = True Then
					Sdt(8) = Format(ReseB.Izikogen_futa_r(5), "")
				Else
					Sdt(8) = Format(ReseB.Izikogen_futa_r(0), "")
				End If
			End If
		End If
		
		Sdata = "HO,"
		
		' The fourth FU_Check_Field argument is False only for slots 0, 2, 3 and 4 and True for
		' every other checked field.
		Sdt(0) = FullStrLeft(DBin_outB.SinsuS_no, " ", 8)
		Serror = Serror & FU_Check_Field(Sdt(0), 1, 8, False, "HO", "保険者番号")
		Sdata = Sdata & Sdt(0) & ","
		
		' The symbol and the number are both passed through ChrWid and then ClearSpace before they
		' are checked.
		Sdt(1) = ClearSpace(ChrWid(DBin_outB.SinsuS_kigou))
		Serror = Serror & FU_Check_Field(Sdt(1), 3, 40, True, "HO", "被保険者証（手帳）等の記号")
		Sdata = Sdata & Sdt(1) & ","
		
		Sdt(2) = ClearSpace(ChrWid(DBin_outB.SinsuS_bangou))
		Serror = Serror & FU_Check_Field(Sdt(2), 3, 40, False, "HO", "被保険者証（手帳）等の番号")
		Sdata = Sdata & Sdt(2) & ","
		
		Sdt(3) = Sdt(3)
		Serror = Serror & FU_Check_Field(Sdt(3), 2, 2, False, "HO", "処方せん受付回数")
		Sdata = Sdata & Sdt(3) & ","
		
		Sdt(4) = Sdt(4)
		Serror = Serror & FU_Check_Field(Sdt(4), 2, 8, False, "HO", "合計点数")
		Sdata = Sdata & Sdt(4) & ","
		
		Sdt(5) = ""
		Sdata = Sdata & Sdt(5) & ","
		
		Sdt(6) = Sdt(6)
		Serror = Serror & FU_Check_Field(Sdt(6), 2, 1, True, "HO", "職務上の事由")
		Sdata = Sdata & Sdt(6) & ","
		
		
		Sdt(7) = Sdt(7)
		Serror = Serror & FU_Check_Field(Sdt(7), 2, 3, True, "HO", "証明書番号")
		Sdata = Sdata & Sdt(7) & ","
		
		Sdt(8) = Sdt(8)
		Serror = Serror & FU_Check_Field(Sdt(8), 2, 8, True, "HO", "一部負担金")
		Sdata = Sdata & Sdt(8) & ","
		
		Sdt(9) = ""
		Sdata = Sdata & Sdt(9) & ","
		
		Sdt(10) = Sdt(10)
		Serror = Serror & FU_Check_Field(Sdt(10), 2, 1, True, "HO", "減免区分")
		Sdata = Sdata & Sdt(10) & ","
		
		Sdt(11) = Sdt(11)
		Serror = Serror & FU_Check_Field(Sdt(11), 2, 3, True, "HO", "減額割合")
		Sdata = Sdata & Sdt(11) & ","
		
		Sdt(12) = Sdt(12)
		Serror = Serror & FU_Check_Field(Sdt(12), 2, 6, True, "HO", "減額金額")
		' As in the KI record, the final field has no trailing comma.
		Sdata = Sdata & Sdt(12)
		
		Out_HO = Sdata
		
	End Function
End Class
