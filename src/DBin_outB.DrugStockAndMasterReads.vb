' Module-level helpers move drug, stock, doctor, department and hospital data between OleDb
' connections and module-wide variables. SynchroDrugStockIDInOut lets the user pick, through
' synchroF, a stock-database drug that matches the prescription drug by name fragment and
' standard. Depending on the answer, it then either overwrites that stock record with the
' prescription drug's data or rewrites past dispensing records and customer lists to the stock
' drug's code. StockRenewAddDeductInOut adjusts or creates a drug's stocks row. ReadDrugDataInOut
' fills one column of Sdrug_pres_Data for prescription IpresNo, while the clear routines blank
' those shared stores.
Option Strict Off
Option Explicit On
Partial Module DBin_outB


	''' <summary>
	''' Returns the chosen stock DR_ID, or 0 when no row matched or nothing was chosen. The ByRef
	''' Sdr_id, Sdr_name and Sdr_kizyun are replaced by the stock drug's values only when the user
	''' answers No to the first prompt.
	''' </summary>
	Function SynchroDrugStockIDInOut(ByRef yr_sdsiCON As OleDb.OleDbConnection, ByRef dr_sdsiCON As OleDb.OleDbConnection, ByRef st_sdsiCON As OleDb.OleDbConnection, ByRef Sdr_id As String, ByRef Sdr_name As String, ByRef Sdr_kizyun As String) As Long
		'在庫データベースの変更時に医薬品データベースも変更するか確認する
		'                                                        2016/05/30
		
		Dim YrCOM, DrCOM, DrCOM2, StCOM As OleDb.OleDbCommand
		Dim DrREA As OleDb.OleDbDataReader
		Dim Sdr_kana As String = ""
		Dim Sdr_keikaDate As String = ""
		Dim Siti As Integer
		Dim Ldr_ID As Long

		Dim Sst_drugs As String = ""
		Dim Sst_drCode As String = ""
		Dim Sst_drstan As String = ""
		Dim Sdr_keikaDate3 As String = ""

		Dim Sdr_name2 As String

		Dim ChouREA As OleDb.OleDbDataReader
		Dim LSynchroDrugID As Long = 0

		YrCOM = New OleDb.OleDbCommand
		DrCOM = New OleDb.OleDbCommand
		DrCOM2 = New OleDb.OleDbCommand
		StCOM = New OleDb.OleDbCommand
		YrCOM.Connection = yr_sdsiCON
		' DrCOM shares yr_sdsiCON with YrCOM, so the drug_regis and insu_custs updates run on that
		' connection. DrCOM2 is the only command bound to dr_sdsiCON.
		DrCOM.Connection = yr_sdsiCON
		DrCOM2.Connection = dr_sdsiCON
		StCOM.Connection = st_sdsiCON

		Ldr_ID = 0
		Sdr_name2 = KanaChoice(Sdr_name)
		' The name search runs only when the KanaChoice result is longer than 4 characters and
		' longer than 40% of the full name; for a 20-character name, the result must be at least 9
		' characters long.
		If Len(Sdr_name2) > 4 And Len(Sdr_name2) > Len(Sdr_name) * 0.4 Then
			' Matches stock rows whose DR_name contains the fragment and whose DR_standard shares
			' its first 9 characters with Sdr_kizyun. Single quotes are doubled so the values stay
			' inside the SQL literals.
			StCOM.CommandText = StockDrugSQL("*", "INSTR(DR_name,'" & Replace(Sdr_name2, "'", "''") & "') AND Left(DR_standard,9)=Left('" & Replace(Sdr_kizyun, "'", "''") & "', 9) ORDER BY DR_furigana", 3)
			ChouREA = StCOM.ExecuteReader
			If ChouREA.HasRows = True Then
				' The reader is handed over through the shared synchroREA, and SsynchroID is
				' cleared before the dialog opens. Afterwards, a non-empty SsynchroID is taken as
				' the chosen DR_ID, while an empty one leaves Ldr_ID at 0.
				synchroREA = ChouREA
				If synchroREA IsNot Nothing Then
					'まずは名称と規格で探す　２以上の差異が出た場合はその中で、通用名が持つにしてその中で最初の同一薬剤を在庫更新対象に提示する
					IsynchroFlug = 2
					SsynchroID = ""
					synchroF.ShowDialog()
				End If
				synchroREA = Nothing
				If Len(SsynchroID) > 0 Then
					' Val turns non-numeric text into 0, which sends control on to the
					' standard-only search below.
					Ldr_ID = Val(SsynchroID)
				End If
			End If
			If ChouREA.IsClosed = False Then
				ChouREA.Close()
			End If
		End If
		' This is the fallback when the name search was skipped, found no rows or ended without a
		' choice: it matches on the first 9 characters of the standard alone.
		If Ldr_ID = 0 Then
			StCOM.CommandText = StockDrugSQL("*", "Left(DR_standard,9)=Left('" & Replace(Sdr_kizyun, "'", "''") & "', 9) ORDER BY DR_furigana", 3)
			ChouREA = StCOM.ExecuteReader
			If ChouREA.HasRows = True Then
				synchroREA = ChouREA
				If synchroREA IsNot Nothing Then
					'次に規格が一致する医薬品を探す　２以上の差異が出た場合はその中で、通用名が持つ文字コードの中で最初の同一薬剤を在庫更新対象に提示する
					IsynchroFlug = 2
					SsynchroID = ""
					synchroF.ShowDialog()
				End If
				synchroREA = Nothing
				If Len(SsynchroID) > 0 Then
					Ldr_ID = Val(SsynchroID)
				End If
			End If
			If ChouREA.IsClosed = False Then
				ChouREA.Close()
			End If
		End If

		' LSynchroDrugID is set before any prompt, so the chosen ID is returned even when the user
		' later picks Cancel.
		If Ldr_ID > 0 Then '同じ規格を見つけた場合
			LSynchroDrugID = Ldr_ID
			
			' Reads kana and keikaDate for the prescription drug from the drug database. If
			' several rows come back, the last row read wins.
			DrCOM2.CommandText = DrugSQL("*", "'" & Replace(Sdr_id, "'", "''") & "'", 1)
			DrREA = DrCOM2.ExecuteReader
			If DrREA.HasRows Then
				Do While DrREA.Read
					Sdr_kana = StrCheck(DrREA("D_kana"))
					Sdr_keikaDate = StrCheck(DrREA("D_keikaDate"))
				Loop
			End If
			If DrREA.IsClosed = False Then
				DrREA.Close()
			End If
			' Sst_drugs takes the stock row's DR_resecode. The later steps use that value as the
			' drug code to search for in drug_regis and in the customer fields.
			StCOM.CommandText = StockDrugSQL("*", Ldr_ID, 1)
			ChouREA = StCOM.ExecuteReader
			If ChouREA.HasRows = True Then
				Do While ChouREA.Read
					Sst_drugs = StrCheck(ChouREA("DR_resecode"))
					Sst_drCode = StrCheck(ChouREA("DR_name"))
					Sst_drstan = StrCheck(ChouREA("DR_standard"))
					Sdr_keikaDate3 = StrCheck(ChouREA("DR_keikaDate"))
				Loop
			End If
			If ChouREA.IsClosed = False Then
				ChouREA.Close()
			End If
			' Yes overwrites the stock row with the prescription drug's data. No moves past usage
			' of the prescription code over to the stock code. Cancel changes nothing in the
			' databases.
			Siti = MsgBox("選択した在庫データベースの医薬品データを、処方入力時に選択した医薬品のデータに変更します。(調剤支援の医薬品データの方が新しい{DO処方時シンクロボックスで新しい医薬品を選択した場合を含む})・・・「はい」" & vbCrLf & "処方入力時に選択した医薬品のデータを過去に調剤されたものも含め、選択した在庫データベースの医薬品データに変更する。(AtTyanの医薬品データの方が新しい)・・・「いいえ」" & vbCrLf & "何もしない場合。(在庫修正必要)・・・「キャンセル」" & vbCrLf & vbCrLf & "同じ医薬品であるが、処方入力時に選択した医薬品が新しい医薬品データで、シンクロボックスで選択した在庫データベースの医薬品が古い医薬品データであった場合・・・「はい」" & vbCrLf & "同じ医薬品であるが、処方入力時に選択した医薬品が古い医薬品データで、シンクロボックスで選択した在庫データベースの医薬品が新しい医薬品データであった場合・・・「いいえ」" & vbCrLf & vbCrLf & "処方入力時に選択した医薬品・・・" & Sdr_name & "　経過措置" & Sdr_keikaDate & vbCrLf & "選択した在庫データベースの医薬品・・・" & Sst_drCode & "　経過措置" & Sdr_keikaDate3, MsgBoxStyle.YesNoCancel)
			If Siti = MsgBoxResult.Yes Then
				' The stock row is rewritten only when Sdr_id is non-empty. DR_recerve is stamped
				' with today's date in yyyy/MM/dd form.
				If Len(Sdr_id) > 0 Then
					YrCOM.CommandText = "UPDATE drugs SET DR_name='" & Replace(Sdr_name, "'", "''") & "',DR_furigana='" & Replace(Sdr_kana, "'", "''") & "',DR_resecode='" & Replace(Sdr_id, "'", "''") & "',DR_keikaDate='" & Replace(Sdr_keikaDate, "'", "''") & "',DR_standard='" & Replace(Sdr_kizyun, "'", "''") & "',DR_recerve='" & Format(Now, "yyyy/MM/dd") & "' WHERE DR_ID=" & Ldr_ID
					Siti = YrCOM.ExecuteNonQuery
				End If
				' Bflug becomes True if the old stock code equals a D_ID in drug_regis or occurs
				' inside any customer's IC_dr_allergy or IC_heiyou. Only then does the second
				' confirmation appear.
				Dim Bflug As Boolean = False
				YrCOM.CommandText = "SELECT D_ID FROM drug_regis WHERE D_ID='" & Replace(Sst_drugs, "'", "''") & "'"
				ChouREA = YrCOM.ExecuteReader
				If ChouREA.HasRows Then
					Bflug = True
				End If
				If ChouREA.IsClosed = False Then
					ChouREA.Close()
				End If
				YrCOM.CommandText = SdataCustSQL("IC_custTelID,IC_dr_allergy", "INSTR(IC_dr_allergy,'" & Replace(Sst_drugs, "'", "''") & "')>0", 3)
				ChouREA = YrCOM.ExecuteReader
				If ChouREA.HasRows = True Then
					Bflug = True
				End If
				If ChouREA.IsClosed = False Then
					ChouREA.Close()
				End If
				YrCOM.CommandText = SdataCustSQL("IC_custTelID,IC_heiyou", "INSTR(IC_heiyou,'" & Replace(Sst_drugs, "'", "''") & "')>0", 3)
				ChouREA = YrCOM.ExecuteReader
				If ChouREA.HasRows = True Then
					Bflug = True
				End If
				If ChouREA.IsClosed = False Then
					ChouREA.Close()
				End If
				If Bflug = True Then '使用実績があったら、確認する
					Siti = MsgBox("現在まで調剤データベースに登録している [ " & Sst_drCode & "　経過措置" & Sdr_keikaDate3 & " ] を過去にさかのぼって、すべて [ " & Sdr_name & "　経過措置" & Sdr_keikaDate & " ] に変更します。" & vbCrLf & "宜しいですか?", MsgBoxStyle.YesNo)
					If Siti = MsgBoxResult.Yes Then
						' drug_regis is updated by exact D_ID match. The customer fields are
						' matched by INSTR, so each matching row is re-read, its text is passed
						' through StrChangeAll with the old and new codes, and the result is
						' written back by IC_custTelID.
						DrCOM.CommandText = "UPDATE drug_regis SET D_ID='" & Replace(Sdr_id, "'", "''") & "' WHERE D_ID='" & Replace(Sst_drugs, "'", "''") & "'"
						Siti = DrCOM.ExecuteNonQuery
						YrCOM.CommandText = SdataCustSQL("IC_custTelID,IC_dr_allergy", "INSTR(IC_dr_allergy,'" & Replace(Sst_drugs, "'", "''") & "')>0", 3)
						ChouREA = YrCOM.ExecuteReader
						If ChouREA.HasRows = True Then
							Do While ChouREA.Read
								DrCOM.CommandText = "UPDATE insu_custs SET IC_dr_allergy='" & Replace(StrChangeAll(ChouREA("IC_dr_allergy"), Sst_drugs, Sdr_id), "'", "''") & "' WHERE IC_custTelID='" & Replace(CStr(ChouREA("IC_custTelID")), "'", "''") & "'"
								Siti = DrCOM.ExecuteNonQuery
							Loop
						End If
						If ChouREA.IsClosed = False Then
							ChouREA.Close()
						End If
						YrCOM.CommandText = SdataCustSQL("IC_custTelID,IC_heiyou", "INSTR(IC_heiyou,'" & Replace(Sst_drugs, "'", "''") & "')>0", 3)
						ChouREA = YrCOM.ExecuteReader
						If ChouREA.HasRows = True Then
							Do While ChouREA.Read
								DrCOM.CommandText = "UPDATE insu_custs SET IC_heiyou='" & Replace(StrChangeAll(ChouREA("IC_heiyou"), Sst_drugs, Sdr_id), "'", "''") & "' WHERE IC_custTelID='" & Replace(CStr(ChouREA("IC_custTelID")), "'", "''") & "'"
								Siti = DrCOM.ExecuteNonQuery
							Loop
						End If
						If ChouREA.IsClosed = False Then
							ChouREA.Close()
						End If
					End If
				End If
			Else
				' This branch mirrors the Yes branch with the codes swapped: usage of Sdr_id is
				' looked up and, after confirmation, moved to Sst_drugs.
				If Siti = MsgBoxResult.No Then
					Dim Bflug As Boolean = False
					YrCOM.CommandText = "SELECT D_ID FROM drug_regis WHERE D_ID='" & Replace(Sdr_id, "'", "''") & "'"
					ChouREA = YrCOM.ExecuteReader
					If ChouREA.HasRows Then
						Bflug = True
					End If
					If ChouREA.IsClosed = False Then
						ChouREA.Close()
					End If
					YrCOM.CommandText = SdataCustSQL("IC_custTelID,IC_dr_allergy", "INSTR(IC_dr_allergy,'" & Replace(Sdr_id, "'", "''") & "')>0", 3)
					ChouREA = YrCOM.ExecuteReader
					If ChouREA.HasRows = True Then
						Bflug = True
					End If
					If ChouREA.IsClosed = False Then
						ChouREA.Close()
					End If
					YrCOM.CommandText = SdataCustSQL("IC_custTelID,IC_heiyou", "INSTR(IC_heiyou,'" & Replace(Sdr_id, "'", "''") & "')>0", 3)
					ChouREA = YrCOM.ExecuteReader
					If ChouREA.HasRows = True Then
						Bflug = True
					End If
					If ChouREA.IsClosed = False Then
						ChouREA.Close()
					End If
					If Bflug = True Then '使用実績があったら、確認する
						Siti = MsgBox("現在まで調剤データベースに登録している [ " & Sdr_name & "　経過措置" & Sdr_keikaDate & " ] を過去にさかのぼって、すべて [ " & Sst_drCode & "　経過措置" & Sdr_keikaDate3 & " ] に変更します。" & vbCrLf & "宜しいですか?", MsgBoxStyle.YesNo)
						If Siti = MsgBoxResult.Yes Then
							DrCOM.CommandText = "UPDATE drug_regis SET D_ID='" & Replace(Sst_drugs, "'", "''") & "' WHERE D_ID='" & Replace(Sdr_id, "'", "''") & "'"
							Siti = DrCOM.ExecuteNonQuery
							YrCOM.CommandText = SdataCustSQL("IC_custTelID,IC_dr_allergy", "INSTR(IC_dr_allergy,'" & Replace(Sdr_id, "'", "''") & "')>0", 3)
							ChouREA = YrCOM.ExecuteReader
							If ChouREA.HasRows = True Then
								Do While ChouREA.Read
									DrCOM.CommandText = "UPDATE insu_custs SET IC_dr_allergy='" & Replace(StrChangeAll(ChouREA("IC_dr_allergy"), Sdr_id, Sst_drugs), "'", "''") & "' WHERE IC_custTelID='" & Replace(CStr(ChouREA("IC_custTelID")), "'", "''") & "'"
									Siti = DrCOM.ExecuteNonQuery
								Loop
							End If
							If ChouREA.IsClosed = False Then
								ChouREA.Close()
							End If
							YrCOM.CommandText = SdataCustSQL("IC_custTelID,IC_heiyou", "INSTR(IC_heiyou,'" & Replace(Sdr_id, "'", "''") & "')>0", 3)
							ChouREA = YrCOM.ExecuteReader
							If ChouREA.HasRows = True Then
								Do While ChouREA.Read
									DrCOM.CommandText = "UPDATE insu_custs SET IC_heiyou='" & Replace(StrChangeAll(ChouREA("IC_heiyou"), Sdr_id, Sst_drugs), "'", "''") & "' WHERE IC_custTelID='" & Replace(CStr(ChouREA("IC_custTelID")), "'", "''") & "'"
									Siti = DrCOM.ExecuteNonQuery
								Loop
							End If
							If ChouREA.IsClosed = False Then
								ChouREA.Close()
							End If
						End If
					End If

					' The caller's code, name and standard become the stock drug's values. This
					' happens whether or not any usage existed and whether the second confirmation
					' was accepted.
					Sdr_id = Sst_drugs
					Sdr_name = Sst_drCode
					Sdr_kizyun = Sst_drstan

				End If
			End If
		End If

		' Only the commands are disposed here; the readers were closed earlier, and the
		' connections stay open for the caller.
		If (YrCOM IsNot Nothing) Then
			YrCOM.Dispose()
		End If
		If (DrCOM IsNot Nothing) Then
			DrCOM.Dispose()
		End If
		If (DrCOM2 IsNot Nothing) Then
			DrCOM2.Dispose()
		End If
		If (StCOM IsNot Nothing) Then
			StCOM.Dispose()
		End If

		SynchroDrugStockIDInOut = LSynchroDrugID
	End Function

	''' <summary>
	''' Returns the expected new stock: the prior ST_number plus SIsuu when SHflug is 1 or 2, and
	''' minus SIsuu otherwise. For example, a stock of 10 with SIsuu 3 and SHflug 3 returns 7.
	''' SIstock receives the prior ST_number, or 0 when the drug has no row.
	''' </summary>
	Function StockRenewAddDeductInOut(ByRef stock2CON As OleDb.OleDbConnection, ByVal Idr_ID As Integer, ByVal Ddate As Date, ByVal SHflug As Integer, ByVal SIregulations As Single, ByVal SIsuu As Single, ByRef SIstock As Single) As Single
		'便利
		'在庫データベースを増加、減算する
		'必要な情報
		'           stock2CON           対象データベース
		'           Idr_ID              ドラッグID
		'           Ddate               処理日
		'           SHflug              処理符号
		'           SIregulations       包装数
		'           SIsuu               数量
		'                                        2014/07/06

		Dim StockCOM As New OleDb.OleDbCommand
		Dim StockREA As OleDb.OleDbDataReader
		Dim StockCOM2 As New OleDb.OleDbCommand
		Dim Siti As Integer
		Dim bFlug As Boolean
		Dim Ssyoriflug As Single
		StockCOM.Connection = stock2CON
		StockCOM2.Connection = stock2CON

		SIstock = 0
		bFlug = False
		StockCOM.CommandText = StockSQL("ST_number", Format(Idr_ID, ""), 1)
		StockREA = StockCOM.ExecuteReader
		Do While StockREA.Read
			bFlug = True
			SIstock = StockREA("ST_number")
			If SHflug = 1 Or SHflug = 2 Then
				Ssyoriflug = SIstock + SIsuu
				' The adjustment is made in SQL from the stored ST_number rather than from
				' SIstock. ST_date gets Now, while Ddate is used only when a new row is inserted.
				StockCOM2.CommandText = "UPDATE stocks SET ST_date='" & Now & "',ST_regulations=" & SIregulations & ",ST_number=ST_number+" & SIsuu & " WHERE ST_dr_ID=" & Idr_ID
				Siti = StockCOM2.ExecuteNonQuery
			Else
				Ssyoriflug = SIstock - SIsuu
				StockCOM2.CommandText = "UPDATE stocks SET ST_date='" & Now & "',ST_regulations=" & SIregulations & ",ST_number=ST_number-" & SIsuu & " WHERE ST_dr_ID=" & Idr_ID
				Siti = StockCOM2.ExecuteNonQuery
			End If
		Loop
		If StockREA.IsClosed = False Then
			StockREA.Close()
		End If
		' Without an existing row, only SHflug 1 inserts one, with ST_number set to SIsuu and
		' ST_lastNumber and ST_nowNumber set to zero. Any other flag inserts nothing and returns
		' the default 0.
		If bFlug = False Then '物がない
			If SHflug = 1 Then
				StockCOM.CommandText = "INSERT INTO stocks (ST_dr_ID,ST_regulations,ST_number,ST_date,ST_lastNumber,ST_nowNumber) VALUES (" & Idr_ID & "," & SIregulations & "," & SIsuu & ",'" & Ddate & "',0,0)"
				Siti = StockCOM.ExecuteNonQuery
				Ssyoriflug = SIsuu
			End If

		End If
		If (StockCOM IsNot Nothing) Then
			StockCOM.Dispose()
		End If
		If (StockCOM2 IsNot Nothing) Then
			StockCOM2.Dispose()
		End If

		StockRenewAddDeductInOut = Ssyoriflug
	End Function

	''' <summary>
	''' The caller must already have advanced yrREA to a row. Unlike the furigana and flag fields,
	''' the ID and name are assigned without StrCheck.
	''' </summary>
	Sub DataDoctInOut(ByRef yrREA As OleDb.OleDbDataReader)
		SdoctS_ID = yrREA("DO_doctID")
		SdoctS_name = yrREA("DO_name")

		SdoctS_furigana = StrCheck(yrREA("DO_furigana"))
		IdoctS_hyouzi = ValCheck(yrREA("DO_flugs"))
	End Sub

	Sub DataDepaInOut(ByRef yrREA As OleDb.OleDbDataReader)
		IdepaS_ID = ValCheck(yrREA("DE_ID"))
		SdepaS_name = StrCheck(yrREA("DE_name"))
		SdepaS_furigana = StrCheck(yrREA("DE_furigana"))
	End Sub

	''' <summary>
	''' Fills the same seven ShospS fields that ClearHospInOut resets.
	''' </summary>
	Sub DataHospInOut(ByRef yrREA As OleDb.OleDbDataReader)
		ShospS_tel = StrCheck(yrREA("HO_telID"))
		ShospS_name = StrCheck(yrREA("HO_medical"))
		ShospS_furigana = StrCheck(yrREA("HO_furigana"))
		ShospS_address = StrCheck(yrREA("HO_address"))
		ShospS_ken = StrCheck(yrREA("HO_ken"))
		ShospS_ten = StrCheck(yrREA("HO_tensuu"))
		ShospS_code = StrCheck(yrREA("HO_code"))
	End Sub
	''' <summary>
	''' For prescription Ino, every first-dimension slot of Sdrug_pres_Data is blanked across drug
	''' columns 0 to 79.
	''' </summary>
	Sub ClearDrugDataInOut(ByVal Ino As Integer)
		'//ドラッグデータを削除する

		Dim Iinc, Iindex As Integer
		For Iindex = 0 To UBound(Sdrug_pres_Data, 2)
			For Iinc = 0 To 79
				Sdrug_pres_Data(Ino, Iindex, Iinc) = ""
			Next
		Next
	End Sub
	''' <summary>
	''' Writes slots 0 to 9 of column Iindex for the module-wide IpresNo, not for a parameter. A
	''' numeric Sdrug is looked up with mode 1 and any other value with mode 2. If no row is found,
	''' the column keeps whatever it held before.
	''' </summary>
	Sub ReadDrugDataInOut(ByRef dr_rddCON As OleDb.OleDbConnection, ByVal Sdrug As String, ByVal Iindex As Integer)
		Dim dr_rddCOM As New OleDb.OleDbCommand
		Dim dr_rddREA As OleDb.OleDbDataReader

		dr_rddCOM.Connection = dr_rddCON
		If IsNumeric(Sdrug) = True Then
			dr_rddCOM.CommandText = DrugSQL("*", "'" & Replace(Sdrug, "'", "''") & "'", 1)
		Else
			dr_rddCOM.CommandText = DrugSQL("*", "'" & Replace(Sdrug, "'", "''") & "'", 2)
		End If

		dr_rddREA = dr_rddCOM.ExecuteReader
		Do While dr_rddREA.Read
			Sdrug_pres_Data(IpresNo, 0, Iindex) = StrCheck(dr_rddREA("D_ID"))
			Sdrug_pres_Data(IpresNo, 1, Iindex) = StrCheck(dr_rddREA("D_name"))
			Sdrug_pres_Data(IpresNo, 2, Iindex) = StrCheck(dr_rddREA("D_kizyunCode"))
			Sdrug_pres_Data(IpresNo, 3, Iindex) = ConvTaniRese(StrCheck(dr_rddREA("D_tani")))
			If Len(StrCheck(dr_rddREA("D_picture"))) > 0 Then
				Sdrug_pres_Data(IpresNo, 4, Iindex) = Trim(StrCheck(dr_rddREA("D_picture"))) & ".jpg"
			Else
				Sdrug_pres_Data(IpresNo, 4, Iindex) = ""
			End If
			Sdrug_pres_Data(IpresNo, 5, Iindex) = StrCheck(dr_rddREA("D_data"))
			Sdrug_pres_Data(IpresNo, 6, Iindex) = StrCheck(dr_rddREA("D_color"))

			' Slot 7 is left untouched when D_flug is "_", so an earlier value survives unless
			' ClearDrugDataInOut ran first.
			If StrCheck(dr_rddREA("D_flug")) <> "_" Then
				Sdrug_pres_Data(IpresNo, 7, Iindex) = StrCheck(dr_rddREA("D_flug"))
			End If
			Sdrug_pres_Data(IpresNo, 8, Iindex) = StrCheck(dr_rddREA("D_taiRevise"))

			' Slot 9 is set as follows. If the 6th character of D_data is "1", it becomes "3"; for
			' example, D_data "000001" gives "3". Otherwise, BoolKouhatuInsu for the D_ID decides
			' between "2" (True) and "1" (False).
			If Mid(StrCheck(dr_rddREA("D_data")), 6, 1) <> "1" And BoolKouhatuInsu(dr_rddCON, StrCheck(dr_rddREA("D_ID")), 1) = False Then
				Sdrug_pres_Data(IpresNo, 9, Iindex) = "1"
			ElseIf Mid(StrCheck(dr_rddREA("D_data")), 6, 1) <> "1" And BoolKouhatuInsu(dr_rddCON, StrCheck(dr_rddREA("D_ID")), 1) = True Then
				Sdrug_pres_Data(IpresNo, 9, Iindex) = "2"
			ElseIf Mid(StrCheck(dr_rddREA("D_data")), 6, 1) = "1" Then
				Sdrug_pres_Data(IpresNo, 9, Iindex) = "3"
			End If
			' When NoPrivate is True, the stored yakka is D_yakka plus 1; for example, 12.5 is
			' stored as 13.5.
			If NoPrivate = True Then
				SIdrug_pres_yakka(IpresNo, Iindex) = CSng(ValCheck(dr_rddREA("D_yakka"))) + 1
			Else
				SIdrug_pres_yakka(IpresNo, Iindex) = CSng(ValCheck(dr_rddREA("D_yakka")))
			End If

		Loop
		If dr_rddREA.IsClosed = False Then
			dr_rddREA.Close()
		End If

		If (dr_rddCOM IsNot Nothing) Then
			dr_rddCOM.Dispose()
		End If
	End Sub

	''' <summary>
	''' Resets every hospital field that DataHospInOut fills to an empty string.
	''' </summary>
	Sub ClearHospInOut()
		ShospS_tel = ""
		ShospS_name = ""
		ShospS_furigana = ""
		ShospS_address = ""
		ShospS_ken = ""
		ShospS_ten = ""
		ShospS_code = ""
	End Sub
End Module
