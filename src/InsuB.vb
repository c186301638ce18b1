' Helpers for a prescription billing screen: reading a daily dose count from dosage text, adding
' amounts to six running totals by burden code, and syncing burden codes with checkboxes. They
' also edit a receipt's remarks field through a dialog, price and sum comma-separated addition
' items, and classify the current time, units and combined-use states. The pricing, remarks and
' checkbox helpers share module globals indexed by the current prescription (IpresNo) and the
' ReseB.Sfutankubun table. ConvDrugKasanInsu in mode 4 writes "y<points>" onto each item, which
' AcquFutanbetuKasanInsu later sums per slot.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module InsuB
	'診療区分用定数定義
	'公費負担医療単位定数定義
	Public Const C_kind1_1 As String = "1"
	Public Const C_kind1_2 As String = "2"
	Public Const C_kind1_3 As String = "3"
	Public Const C_kind1_4 As String = "4"
	Public Const C_kind2_1 As String = "1"
	Public Const C_kind2_2 As String = "2"
	Public Const C_kind2_3 As String = "3"
	Public Const C_kind2_4 As String = "4"
	Public Const C_kind2_5 As String = "5"
	'外来診療料用定数定義
	Public Const C_gairai_2 As String = "2"
	Public Const C_gairai_4 As String = "4"
	Public Const C_gairai_6 As String = "6"
	Public Const C_gairai_8 As String = "8"
	Public Const C_gairai_0 As String = "0"
	Public Const C_youhou_No As Integer = 48
	'公費負担医療データ保存用２次元配列
	Public SKouhiData(,) As String

	''' <summary>
	''' Bounds are inclusive, so this holds 6 by 11 strings.
	''' </summary>
	Public SrekiHyousiData(5, 10) As String
	
	Public Bitti_combo As Boolean
	Public Lprpare_count As Integer
	
	''' <summary>
	''' Returns the count that follows "日" when the digit just before "日" is 1; otherwise "1". For
	''' "1日3回", the digit before "日" gives 1, then Val("3回") gives 3, so the result is "3". Only one
	''' character before "日" is read, so "11日" is also treated as 1.
	''' </summary>
	Public Function AcquFukuyouKaiInsu(ByRef Syouhou As String) As String
		AcquFukuyouKaiInsu = "1"
		If InStr(Syouhou, "日") > 0 And InStr(Syouhou, "回") > 0 Then
			If Val(ChrCnd(Mid(Syouhou, InStr(Syouhou, "日") - 1))) = 1 Then
				AcquFukuyouKaiInsu = Format(Val(ChrCnd(Mid(Syouhou, InStr(Syouhou, "日") + 1))), "")
			End If
		End If
		' A zero or non-numeric count after "日" formats as "0" and is raised to the minimum of
		' one.
		If AcquFukuyouKaiInsu = "0" Then
			AcquFukuyouKaiInsu = "1"
		End If
	End Function
	
	''' <summary>
	''' Slot 0 always takes SIadd. Slots 1 to 4 take it when BoolFutanInsu holds for that index, and
	''' slot 5 takes it for index 0. Several slots can take the same amount. Iflug = 1 accumulates;
	''' any other value overwrites.
	''' </summary>
	Public Sub DivaidFutanKuNoInsuSI(ByRef SIdata0 As Single, ByRef SIdata1 As Single, ByRef SIdata2 As Single, ByRef SIdata3 As Single, ByRef SIdata4 As Single, ByRef SIdata5 As Single, ByVal SIadd As Single, ByVal Sfutan As String, ByVal Iage As Integer, ByVal Iflug As Integer)
		
		If Iflug = 1 Then
			SIdata0 = SIdata0 + SIadd
		Else
			SIdata0 = SIadd
		End If
		If BoolFutanInsu(Sfutan, 1, Iage) Then
			If Iflug = 1 Then
				SIdata1 = SIdata1 + SIadd
			Else
				SIdata1 = SIadd
			End If
		End If
		If BoolFutanInsu(Sfutan, 2, Iage) Then
			If Iflug = 1 Then
				SIdata2 = SIdata2 + SIadd
			Else
				SIdata2 = SIadd
			End If
		End If
		If BoolFutanInsu(Sfutan, 3, Iage) Then
			If Iflug = 1 Then
				SIdata3 = SIdata3 + SIadd
			Else
				SIdata3 = SIadd
			End If
		End If
		If BoolFutanInsu(Sfutan, 4, Iage) Then
			If Iflug = 1 Then
				SIdata4 = SIdata4 + SIadd
			Else
				SIdata4 = SIadd
			End If
		End If
		If BoolFutanInsu(Sfutan, 0, Iage) Then
			If Iflug = 1 Then
				SIdata5 = SIdata5 + SIadd
			Else
				SIdata5 = SIadd
			End If
		End If
	End Sub
	
	''' <summary>
	''' Unlike DivaidFutanKuNoInsuSI, nothing happens for an empty code. Besides slot 0, at most one
	''' slot receives SIadd: the highest flag from AcquFutanSiharaiInsu, checked 4, 3, 2, 1, then 0
	''' (stored in slot 5).
	''' </summary>
	Public Sub FutanTaisyouSIInsu(ByRef SIdata0 As Single, ByRef SIdata1 As Single, ByRef SIdata2 As Single, ByRef SIdata3 As Single, ByRef SIdata4 As Single, ByRef SIdata5 As Single, ByVal SIadd As Single, ByVal Sfutan As String, ByVal Iage As Integer, ByVal Iflug As Integer)
		Dim Bkou(4) As Boolean
		
		If Len(Sfutan) > 0 Then
			If Iflug = 1 Then
				SIdata0 = SIdata0 + SIadd
			Else
				SIdata0 = SIadd
			End If
			' When AcquFutanSiharaiInsu returns False, only slot 0 has been updated.
			If AcquFutanSiharaiInsu(Sfutan, Iage, Bkou(0), Bkou(1), Bkou(2), Bkou(3), Bkou(4)) Then
				If Bkou(4) Then
					If Iflug = 1 Then
						SIdata4 = SIdata4 + SIadd
					Else
						SIdata4 = SIadd
					End If
				ElseIf Bkou(3) Then 
					If Iflug = 1 Then
						SIdata3 = SIdata3 + SIadd
					Else
						SIdata3 = SIadd
					End If
				ElseIf Bkou(2) Then 
					If Iflug = 1 Then
						SIdata2 = SIdata2 + SIadd
					Else
						SIdata2 = SIadd
					End If
				ElseIf Bkou(1) Then 
					If Iflug = 1 Then
						SIdata1 = SIdata1 + SIadd
					Else
						SIdata1 = SIadd
					End If
				ElseIf Bkou(0) Then 
					If Iflug = 1 Then
						SIdata5 = SIdata5 + SIadd
					Else
						SIdata5 = SIadd
					End If
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Integer counterpart of FutanTaisyouSIInsu, with the same empty-code rule and single-slot
	''' priority.
	''' </summary>
	Public Sub FutanTaisyouInsu(ByRef Ldata0 As Integer, ByRef Ldata1 As Integer, ByRef Ldata2 As Integer, ByRef Ldata3 As Integer, ByRef Ldata4 As Integer, ByRef Ldata5 As Integer, ByVal Ladd As Integer, ByVal Sfutan As String, ByVal Iage As Integer, ByVal Iflug As Integer)
		Dim Bkou(4) As Boolean
		
		If Len(Sfutan) > 0 Then
			If Iflug = 1 Then
				Ldata0 = Ldata0 + Ladd
			Else
				Ldata0 = Ladd
			End If
			If AcquFutanSiharaiInsu(Sfutan, Iage, Bkou(0), Bkou(1), Bkou(2), Bkou(3), Bkou(4)) Then
				If Bkou(4) Then
					If Iflug = 1 Then
						Ldata4 = Ldata4 + Ladd
					Else
						Ldata4 = Ladd
					End If
				ElseIf Bkou(3) Then 
					If Iflug = 1 Then
						Ldata3 = Ldata3 + Ladd
					Else
						Ldata3 = Ladd
					End If
				ElseIf Bkou(2) Then 
					If Iflug = 1 Then
						Ldata2 = Ldata2 + Ladd
					Else
						Ldata2 = Ladd
					End If
				ElseIf Bkou(1) Then 
					If Iflug = 1 Then
						Ldata1 = Ldata1 + Ladd
					Else
						Ldata1 = Ladd
					End If
				ElseIf Bkou(0) Then 
					If Iflug = 1 Then
						Ldata5 = Ldata5 + Ladd
					Else
						Ldata5 = Ladd
					End If
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Integer counterpart of DivaidFutanKuNoInsuSI, so slot 0 is always updated and slots 1 to 5
	''' each follow their own BoolFutanInsu test.
	''' </summary>
	Public Sub DivaidFutanKuNoInsu(ByRef Ldata0 As Integer, ByRef Ldata1 As Integer, ByRef Ldata2 As Integer, ByRef Ldata3 As Integer, ByRef Ldata4 As Integer, ByRef Ldata5 As Integer, ByVal Ladd As Integer, ByVal Sfutan As String, ByVal Iage As Integer, ByVal Iflug As Integer)
		
		If Iflug = 1 Then
			Ldata0 = Ldata0 + Ladd
		Else
			Ldata0 = Ladd
		End If
		If BoolFutanInsu(Sfutan, 1, Iage) Then
			If Iflug = 1 Then
				Ldata1 = Ldata1 + Ladd
			Else
				Ldata1 = Ladd
			End If
		End If
		If BoolFutanInsu(Sfutan, 2, Iage) Then
			If Iflug = 1 Then
				Ldata2 = Ldata2 + Ladd
			Else
				Ldata2 = Ladd
			End If
		End If
		If BoolFutanInsu(Sfutan, 3, Iage) Then
			If Iflug = 1 Then
				Ldata3 = Ldata3 + Ladd
			Else
				Ldata3 = Ladd
			End If
		End If
		If BoolFutanInsu(Sfutan, 4, Iage) Then
			If Iflug = 1 Then
				Ldata4 = Ldata4 + Ladd
			Else
				Ldata4 = Ladd
			End If
		End If
		If BoolFutanInsu(Sfutan, 0, Iage) Then
			If Iflug = 1 Then
				Ldata5 = Ldata5 + Ladd
			Else
				Ldata5 = Ladd
			End If
		End If
	End Sub
	
	''' <summary>
	''' Inverse of AcquFutanKuBoxInsu. Iage = 1 selects a second code set for boxes 2 and 3. And
	''' binds tighter than Or, so each condition is a list of code/age pairs.
	''' </summary>
	Public Sub FutanKuBoxInsu(ByRef Obj1 As System.Windows.Forms.CheckBox, ByRef Obj2 As System.Windows.Forms.CheckBox, ByRef Obj3 As System.Windows.Forms.CheckBox, ByVal Sdata As String, ByVal Iage As Integer)
		
		' Box 1 ignores age; for example "8" only ever arises when Iage = 1.
		If Sdata = "1" Or Sdata = "2" Or Sdata = "3" Or Sdata = "4" Or Sdata = "8" Or Sdata = "A" Then
			Obj1.Checked = True
		Else
			Obj1.Checked = False
		End If
		' Box 2 is set for 2, 4, 5, 7 when Iage is not 1, and for 3, A, 6, D when Iage is 1.
		If Sdata = "2" And Iage <> 1 Or Sdata = "3" And Iage = 1 Or Sdata = "4" And Iage <> 1 Or Sdata = "A" And Iage = 1 Or Sdata = "5" And Iage <> 1 Or Sdata = "6" And Iage = 1 Or Sdata = "7" And Iage <> 1 Or Sdata = "D" And Iage = 1 Then
			Obj2.Checked = True
		Else
			Obj2.Checked = False
		End If
		' Box 3 is set for 3, 4, 6, 7 when Iage is not 1, and for 8, A, F, D when Iage is 1.
		If Sdata = "3" And Iage <> 1 Or Sdata = "8" And Iage = 1 Or Sdata = "4" And Iage <> 1 Or Sdata = "A" And Iage = 1 Or Sdata = "6" And Iage <> 1 Or Sdata = "F" And Iage = 1 Or Sdata = "7" And Iage <> 1 Or Sdata = "D" And Iage = 1 Then
			Obj3.Checked = True
		Else
			Obj3.Checked = False
		End If
	End Sub
	
	''' <summary>
	''' Five-box variant driven by table data. It finds the column of ReseB.Sfutankubun whose row 0
	''' is "h" and row 1 equals Sdata. Rows 2 to 6 of that column, when equal to "t", check the five
	''' boxes in order.
	''' </summary>
	Public Sub FutanKuBox4Insu(ByRef Obj As System.Windows.Forms.CheckBox, ByRef Obj1 As System.Windows.Forms.CheckBox, ByRef Obj2 As System.Windows.Forms.CheckBox, ByRef Obj3 As System.Windows.Forms.CheckBox, ByRef Obj4 As System.Windows.Forms.CheckBox, ByVal Sdata As String, ByVal Imozi As Integer)
		
		Dim Lcount As Integer
		Dim Lcount1 As Integer = -1
		
		If Sdata = "0" Then
			Exit Sub
		End If
		' The first matching column wins if the table holds duplicates.
		For Lcount = 0 To UBound(ReseB.Sfutankubun, 2)
			If ReseB.Sfutankubun(0, Lcount) = "h" Then
				If ReseB.Sfutankubun(1, Lcount) = Sdata Then
					Lcount1 = Lcount
					Exit For
				End If
			End If
		Next Lcount
		' A code with no matching entry leaves the boxes as they were, as "0" does.
		If Lcount1 = -1 Then Exit Sub
		If ReseB.Sfutankubun(2, Lcount1) = "t" Then
			Obj.Checked = True
		Else
			Obj.Checked = False
		End If
		If ReseB.Sfutankubun(3, Lcount1) = "t" Then
			Obj1.Checked = True
		Else
			Obj1.Checked = False
		End If
		If ReseB.Sfutankubun(4, Lcount1) = "t" Then
			Obj2.Checked = True
		Else
			Obj2.Checked = False
		End If
		If ReseB.Sfutankubun(5, Lcount1) = "t" Then
			Obj3.Checked = True
		Else
			Obj3.Checked = False
		End If
		If ReseB.Sfutankubun(6, Lcount1) = "t" Then
			Obj4.Checked = True
		Else
			Obj4.Checked = False
		End If
	End Sub
	
	''' <summary>
	''' Maps the three boxes to one code, with age 1 using its own codes. For example, boxes 1 and 3
	''' give "3", or "8" when Iage = 1. All seven non-empty combinations are covered, so the initial
	''' "" is never returned.
	''' </summary>
	Public Function AcquFutanKuBoxInsu(ByRef Obj1 As System.Windows.Forms.CheckBox, ByRef Obj2 As System.Windows.Forms.CheckBox, ByRef Obj3 As System.Windows.Forms.CheckBox, ByVal Iage As Integer) As String
		
		AcquFutanKuBoxInsu = ""
		
		If Obj1.Checked = True And Obj2.Checked = False And Obj3.Checked = False Then
			AcquFutanKuBoxInsu = "1"
		ElseIf Obj1.Checked = True And Obj2.Checked = True And Obj3.Checked = False Then 
			If Iage = 1 Then
				AcquFutanKuBoxInsu = "3"
			Else
				AcquFutanKuBoxInsu = "2"
			End If
		ElseIf Obj1.Checked = True And Obj2.Checked = False And Obj3.Checked = True Then 
			If Iage = 1 Then
				AcquFutanKuBoxInsu = "8"
			Else
				AcquFutanKuBoxInsu = "3"
			End If
		ElseIf Obj1.Checked = True And Obj2.Checked = True And Obj3.Checked = True Then 
			If Iage = 1 Then
				AcquFutanKuBoxInsu = "A"
			Else
				AcquFutanKuBoxInsu = "4"
			End If
		ElseIf Obj1.Checked = False And Obj2.Checked = True And Obj3.Checked = False Then 
			If Iage = 1 Then
				AcquFutanKuBoxInsu = "6"
			Else
				AcquFutanKuBoxInsu = "5"
			End If
		ElseIf Obj1.Checked = False And Obj2.Checked = False And Obj3.Checked = True Then 
			If Iage = 1 Then
				AcquFutanKuBoxInsu = "F"
			Else
				AcquFutanKuBoxInsu = "6"
			End If
		ElseIf Obj1.Checked = False And Obj2.Checked = True And Obj3.Checked = True Then 
			If Iage = 1 Then
				AcquFutanKuBoxInsu = "D"
			Else
				AcquFutanKuBoxInsu = "7"
			End If
		Else
			' Reached only when no box is checked.
			AcquFutanKuBoxInsu = "0"
		End If
	End Function
	
	''' <summary>
	''' Edits the receipt's remarks field, stored as a comma-separated list. It returns the new
	''' stored string, or "" when the dialog is cancelled, nothing is written, or an error occurs.
	''' </summary>
	Public Function TekiyouWriteInsu(ByRef yr_twiCON As OleDbConnection, ByVal Sre_id As String) As String
		
		Dim yr_twiCMD As New OleDbCommand
		Dim Sstr, Sqlstr As String
		Dim Ltorikesi As Integer
		Dim Ltxt, Sbangou, S As String
		Dim yr_twiREC As OleDbDataReader
		
		' ---< SQLコマンド初期設定 >---
		yr_twiCMD.Connection = yr_twiCON
		
		Sstr = ""
		Ltxt = ""
		Sbangou = ""
		S = ""
		Sqlstr = ""
		
		Try
			yr_twiCMD.CommandText = ReceptSQL("RE_tekiyou", Sre_id, 1)
			yr_twiREC = yr_twiCMD.ExecuteReader
			
			' If the query returns several rows, the last row's value is used.
			While yr_twiREC.Read = True
				Sstr = StrCheck(yr_twiREC.Item("RE_tekiyou"))
			End While


            ' The reader is closed before the same command runs its UPDATE statements.
            If Not yr_twiREC.IsClosed Then yr_twiREC.Close()


            If Len(Sstr) > 0 Then
                S = ""
                Ltxt = Sstr
                ' Each comma item is turned into a display line by AcquTekiyouRese for the
                ' confirmation prompt.
                While Ltxt <> ""
                    Sbangou = LeftStrS(Ltxt, ",")
                    Ltxt = RightStr(Ltxt, ",")
                    S = S & AcquTekiyouRese(Sbangou) & vbNewLine
                End While
                ' Yes clears the stored field and empties Sstr, so the new entry replaces the old
                ' ones instead of being appended.
                If MsgBox("現在、摘要欄に、" & vbNewLine & S & "が入力されています。この内容を空白にして新しく登録する場合は「はい」、この内容に追加して登録する場合は「いいえ」、をクリックしてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    yr_twiCMD.CommandText = "UPDATE recepts SET RE_tekiyou='' WHERE RE_ID=?"
                    yr_twiCMD.Parameters.Clear()
                    yr_twiCMD.Parameters.AddWithValue("?", Sre_id)
                    Ltorikesi = yr_twiCMD.ExecuteNonQuery
                    Sstr = ""
                    MsgBox("摘要欄に時間外加算や在宅患者訪問薬剤管理指導日などが入力されていた場合、「再まとめ」を行ってください。")
                End If
            End If

			' Ikubun_form = 8 and Skubun_form(2) tell the shared KubunF dialog what to edit. Its
			' results come back in Skubun_form(0), Skubun_form(4) and Bkubun_cancel.
			Ikubun_form = 8
			Skubun_mozi = " 摘要欄編集"
            Skubun_form(2) = Sstr
			KubunF.ShowDialog()
            If Bkubun_cancel = False Then
                ' The condition reduces to: the code's characters 2 and 3 are "20", or the entered
                ' text is not empty. The entry is appended as "code;text," to the existing list.
                If Mid(Skubun_form(0), 2, 2) = "20" Or (Mid(Skubun_form(0), 2, 2) <> "20" And Len(Skubun_form(4)) > 0) Then
                    Sqlstr = Sstr & Skubun_form(0) & ";" & Skubun_form(4) & ","
                    yr_twiCMD.CommandText = "UPDATE recepts SET RE_tekiyou=? WHERE RE_ID=?"
                    yr_twiCMD.Parameters.Clear()
                    yr_twiCMD.Parameters.AddWithValue("?", Sqlstr)
                    yr_twiCMD.Parameters.AddWithValue("?", Sre_id)
                    Ltorikesi = yr_twiCMD.ExecuteNonQuery
                End If
            Else
                ' The global cancel flag is reset so the next dialog use does not appear
                ' cancelled.
                Bkubun_cancel = False
            End If
		
		Catch yr_twiERR As Exception
			MessageBox.Show(yr_twiERR.ToString)
			' After an error the caller receives "", even if an UPDATE already ran.
			Sqlstr = ""
		Finally
			If Not (yr_twiCMD Is Nothing) Then
                yr_twiCMD.Dispose()
			End If
		End Try
		
		TekiyouWriteInsu = Sqlstr
		
	End Function
	
	''' <summary>
	''' Walks the comma list of addition items. Iflug selects the output: 1 gives symbols only, 2
	''' gives symbols plus the point total, 3 gives the total only, 4 gives the total and rewrites
	''' Sdata with each item's points. Items without "y" are priced here; items with "y" reuse the
	''' code and points already stored in them.
	''' </summary>
	Public Function ConvDrugKasanInsu(ByRef Sdata As String, ByVal Ltyou As Integer, ByVal SIsuu As Single, ByVal Iflug As Integer) As String
		Dim Sidata, Sdata1, Stext, Sdata2, Sbangou As String
		Dim Ltpoint, Lttext As Integer
		
		Sidata = ""
		Sdata1 = ""
		Stext = ""
		Sdata2 = ""
		Sbangou = ""
		ConvDrugKasanInsu = ""
		If Sdata <> "" Then
			Sidata = Sdata
			While Sidata <> ""
				If InStr(Sidata, ",") > 0 Then
					Sdata1 = LeftStr(Sidata, ",")
				Else
					Sdata1 = Sidata
				End If
				Sidata = RightStr(Sidata, ",")
				If InStr(Sdata1, "y") < 1 Then
					Sbangou = RightStrS(Sdata1, "x")
					If Iflug < 3 Then
						Stext = Stext & " " & AcquKigouRese(Sbangou)
					End If
					If Iflug > 1 Then
						Ltpoint = 0
						' Points depend on master fields 10 and 21. For type 5 they use Ltyou. For
						' two specific codes they use the date count when it is positive.
						' Otherwise they use SIsuu, which CShort rounds to the nearest integer
						' (half to even).
						If AcquTyouMastRese(Sbangou, 10) = "5" And AcquTyouMastRese(Sbangou, 21) = "21" Then
							Ltpoint = AcquKasanPointInsu(Sbangou, CShort(Ltyou))
						ElseIf AcquTyouMastRese(Sbangou, 21) = "21" Then 
							If InStr(Sbangou, "430004770") > 0 Or InStr(Sbangou, "430004870") > 0 Then
								If Iihhou_date(IpresNo) > 0 Then
									Ltpoint = AcquKasanPointInsu(Sbangou, CShort(Iihhou_date(IpresNo)))
								Else
									Ltpoint = AcquKasanPointInsu(Sbangou, CShort(SIsuu))
								End If
							Else
								Ltpoint = AcquKasanPointInsu(Sbangou, CShort(SIsuu))
							End If
						End If
						'1種類(総合時間外加算)の薬剤に時間外共同指導料の点数が在った場合の処置 2009/11/13追加
						If Ipres_houkatu(IpresNo) = 1 Then
							'包括時
							If Val(AcquTyouMastRese(Sbangou, 22)) = 2 Then
								' Under bundled pricing, items whose master field 22 is 2 add no
								' points.
								Ltpoint = 0
							End If
						End If
						Lttext = Lttext + Ltpoint
					End If
					If Iflug = 4 Then
						' For example, an item priced at 12 is written back as the item followed
						' by "y12,", which AcquFutanbetuKasanInsu later reads.
						Sdata2 = Sdata2 & Sdata1 & "y" & Format(Ltpoint, "") & ","
					End If
				Else
					If Iflug < 3 Then
						Stext = Stext & " " & AcquKigouRese(AcquKasanSplitInsu(Sdata1, 2))
					End If
					If Iflug > 1 Then
						' Already-priced items add their stored points without looking up the
						' master again.
						Lttext = Lttext + CShort(AcquKasanSplitInsu(Sdata1, 3))
					End If
					If Iflug = 4 Then
						Sdata2 = Sdata2 & Sdata1 & ","
					End If
				End If
			End While
			
			Select Case Iflug
				Case 1
					ConvDrugKasanInsu = Stext
				Case 2
					' Format with "###" prints nothing for zero, so a zero total leaves just the
					' symbols and a trailing space.
					ConvDrugKasanInsu = Stext & " " & Format(Lttext, "###")
				Case 3
					ConvDrugKasanInsu = Format(Lttext, "")
				Case 4
					ConvDrugKasanInsu = Format(Lttext, "")
					' Only mode 4 changes the caller's string, replacing it with the priced list.
					Sdata = Sdata2
			End Select
		End If
	End Function
	
	''' <summary>
	''' Sums the "y" points of each priced item into five totals. The burden code is the part before
	''' "x", tested with the current prescription's customer age. Items without "y" are skipped, and
	''' the result is always True.
	''' </summary>
	Public Function AcquFutanbetuKasanInsu(ByVal Sdata As String, ByRef Lten As Integer, ByRef Lten1 As Integer, ByRef Lten2 As Integer, ByRef Lten3 As Integer, ByRef Lten4 As Integer) As Boolean
		
		Dim Sidata, Sdata1, Sdata2 As String
		
		Lten = 0
		Lten1 = 0
		Lten2 = 0
		Lten3 = 0
		Lten4 = 0
		If Sdata <> "" Then
			Sidata = Sdata
			While Sidata <> ""
				If InStr(Sidata, ",") > 0 Then
					Sdata1 = LeftStr(Sidata, ",")
				Else
					Sdata1 = Sidata
				End If
				Sidata = RightStr(Sidata, ",")
				If InStr(Sdata1, "y") > 0 Then
					Sdata2 = LeftStr(Sdata1, "x")
					' Here index 0 feeds Lten, whereas DivaidFutanKuNoInsu puts index 0 into its
					' sixth slot.
					If BoolFutanInsu(Sdata2, 0, Icust_aged(IpresNo)) Then
						Lten = Lten + Val(RightStr(Sdata1, "y"))
					End If
					If BoolFutanInsu(Sdata2, 1, Icust_aged(IpresNo)) Then
						Lten1 = Lten1 + Val(RightStr(Sdata1, "y"))
					End If
					If BoolFutanInsu(Sdata2, 2, Icust_aged(IpresNo)) Then
						Lten2 = Lten2 + Val(RightStr(Sdata1, "y"))
					End If
					If BoolFutanInsu(Sdata2, 3, Icust_aged(IpresNo)) Then
						Lten3 = Lten3 + Val(RightStr(Sdata1, "y"))
					End If
					If BoolFutanInsu(Sdata2, 4, Icust_aged(IpresNo)) Then
						Lten4 = Lten4 + Val(RightStr(Sdata1, "y"))
					End If
				End If
			End While
		End If
		AcquFutanbetuKasanInsu = True
	End Function
	
	''' <summary>
	''' Uses the current clock. Sunday is always True, Saturday outside 08:00 to 13:00, and other
	''' days outside 08:00 to 19:00. Anything else returns the default False.
	''' </summary>
	Public Function BoolYakanKyuuzituInsu() As Boolean
		
		Dim dat As String
		Dim tym As String
		
		' The abbreviated day name comes from the current culture, so "日" and "土" match only under
		' Japanese day names.
		dat = Format(Now, "ddd")
        If dat = "日" Then
            BoolYakanKyuuzituInsu = True
        ElseIf dat = "土" Then 
            tym = Format(Now, "HHmm")
            ' Zero-padded HHmm strings compare correctly as text. "1300" is not greater than
            ' "1300", so 13:00 is inside hours and 13:01 is outside.
            If tym < "0800" Or tym > "1300" Then
                BoolYakanKyuuzituInsu = True
            End If
        Else
            tym = Format(Now, "HHmm")
            If tym < "0800" Or tym > "1900" Then
                BoolYakanKyuuzituInsu = True
            End If
        End If
	End Function
	
	''' <summary>
	''' True for the eight countable units listed; any other unit returns the default False.
	''' </summary>
	Public Function BoolKeizyouKosuuInsu(ByVal Stani_y As String) As Boolean
		Select Case Stani_y
			Case "錠"
				BoolKeizyouKosuuInsu = True
			Case "カプセル"
				BoolKeizyouKosuuInsu = True
			Case "個"
				BoolKeizyouKosuuInsu = True
			Case "包"
				BoolKeizyouKosuuInsu = True
			Case "瓶"
				BoolKeizyouKosuuInsu = True
			Case "袋"
				BoolKeizyouKosuuInsu = True
			Case "枚"
				BoolKeizyouKosuuInsu = True
			Case "本"
				BoolKeizyouKosuuInsu = True
		End Select
	End Function
	
	''' <summary>
	''' Five units become single letters, three are kept as they are, and others pass through
	''' ChrCndK.
	''' </summary>
	Public Function ConvUnitPrintInsu(ByVal Stani_y As String) As String
		
		Select Case Stani_y
			Case "錠" : ConvUnitPrintInsu = "T"
			Case "カプセル" : ConvUnitPrintInsu = "C"
			Case "個" : ConvUnitPrintInsu = "P"
			Case "包" : ConvUnitPrintInsu = "H"
			Case "瓶" : ConvUnitPrintInsu = "B"
			Case "袋" : ConvUnitPrintInsu = "袋"
			Case "枚" : ConvUnitPrintInsu = "枚"
			Case "本" : ConvUnitPrintInsu = "本"
			Case Else
				ConvUnitPrintInsu = ChrCndK(Stani_y)
		End Select
	End Function
	
	''' <summary>
	''' Updates and returns the combined-use state Ihei, with later rules overriding earlier ones.
	''' For example, both flags with Lpoint3 = 5 give 3. A state of 3 survives the first two rules.
	''' When Lpoint3 = 0, Bkou1 with Lpoint2 &gt; 0 gives 4 whatever the input state.
	''' </summary>
	Public Function AcquHeiyouInsu(ByVal Bkou1 As Boolean, ByVal Bkou2 As Boolean, ByVal Lpoint1 As Integer, ByVal Lpoint2 As Integer, ByVal Lpoint3 As Integer, ByVal Ihei As Integer) As Integer
		
		If Bkou1 = True And Bkou2 = False And Lpoint3 > 0 And Ihei < 3 Then
			Ihei = 1
		End If
		If Bkou1 = False And Bkou2 = True And Lpoint3 > 0 And Ihei < 3 Then
			Ihei = 2
		End If
		' With Lpoint3 = 0, the first two rules are skipped, so a state of 1 followed by Bkou2
		' alone becomes 3 here. If Lpoint1 > 0, the next rule then turns it into 4.
		If Bkou1 = True And Bkou2 = True And Lpoint3 > 0 Or Bkou2 = True And Ihei = 1 Or Bkou1 = True And Ihei = 2 Then
			Ihei = 3
		End If
		If (Bkou1 = True And Lpoint2 > 0 Or Bkou2 = True And Lpoint1 > 0) And Lpoint3 = 0 Then
			Ihei = 4
		End If
		AcquHeiyouInsu = Ihei
	End Function

End Module
