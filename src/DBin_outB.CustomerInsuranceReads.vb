' Option Strict Off lets the Object values returned by the readers be assigned to typed module
' fields such as strings and integers without explicit conversions.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Module DBin_outB
	
	'患者________________________________________________________
	
	'患者保険_____________________________________________
	
	'_____________________________________________________
	
	'１．早いうちにイニシャったら危険ラインだよ
	
	Public Function DataCustInOut(ByRef yr_dcioCON As System.Data.OleDb.OleDbConnection, ByVal Sic_ID As String, ByVal Sdata As String, ByVal Sdate As String, ByVal Iflug As Integer) As Boolean
		' Looks up one customer by either key and copies the row into the module-level ScustS_ and
		' LcustS_ fields. With Iflug = 2 it also loads the linked insurance record, up to four
		' public records and the LO record into their own fields. It returns True when at least
		' one row was read. Otherwise it returns False after telling the user which key was not
		' found.
		Dim myCmd As OleDbCommand = New OleDbCommand
		Dim myCmdKoh As OleDbCommand = New OleDbCommand
		Dim Rs As OleDbDataReader
		Dim RsKoh As OleDbDataReader
		Try
			
			myCmd.Connection = yr_dcioCON
			' A key of zero or one character counts as absent. Sic_ID is checked second, so its
			' query text replaces the Sdata text when both are given. The positional parameter
			' added here stays on the command either way.
			If Len(Sdata) > 1 Then
				myCmd.CommandText = SqlB.SdataCustSQL("*", Sdata, 2)
				myCmd.Parameters.AddWithValue("?", Sdata)
			End If
			If Len(Sic_ID) > 1 Then
				myCmd.CommandText = SqlB.SdataCustSQL("*", Sic_ID, 1)
			End If
			' dataflug records whether any row was read, kept apart from the return value, so the
			' not-found messages can be chosen after the loop.
			Dim dataflug As Boolean
			dataflug = False
			' With neither key given the command has no text and nothing runs. The function then
			' returns False with no message, because both message checks below use the same length
			' rule.
			If Len(myCmd.CommandText) > 0 Then
				Rs = myCmd.ExecuteReader
				' Every row overwrites the same fields, so when several rows match, the last row
				' read wins.
				Do While Rs.Read
					
					ScustS_tel = Rs!IC_custTelID
					ScustS_name = Rs!IC_customer
					ScustS_furigana = StrCheck(Rs!IC_furigana)
					ScustS_disti = StrCheck(Rs!IC_distinction)
					ScustS_birth = StrCheck(Rs!IC_birthdate)
					' The stored kind is not copied directly: it is passed with Sdate through
					' InsuB.AcquGairaiInsu, and the field holds that function's result.
					ScustS_kind = InsuB.AcquGairaiInsu(Sdate, StrCheck(Rs!IC_kind))
                    ScustS_kubun = StrCheck(Rs!IC_kubun)
                    LcustS_in_id = ValCheck(Rs!IN_ID)
					LcustS_pu_1id = ValCheck(Rs!PU_1ID)
					LcustS_pu_2id = ValCheck(Rs!PU_2ID)
					LcustS_pu_3id = ValCheck(Rs!PU_3ID)
					LcustS_pu_4id = ValCheck(Rs!PU_4ID)
					LcustS_lo_id = ValCheck(Rs!LO_ID)
					ScustS_address = StrCheck(Rs!IC_address)
					ScustS_allergy = StrCheck(Rs!IC_allergy)
					ScustS_dr_allergy = StrCheck(Rs!IC_dr_allergy)
					ScustS_heiyou = StrCheck(Rs!IC_heiyou)
					ScustS_otc_heiyou = StrCheck(Rs!IC_otc_heiyou)
					ScustS_fukusayou = StrCheck(Rs!IC_fukusayou)
					ScustS_taisitu = StrCheck(Rs!IC_taisitu)
					ScustS_comment = StrCheck(Rs!IC_comment)
					ScustS_data = StrCheck(Rs!IC_data)
					ScustS_mode = StrCheck(Rs!IC_mode)
					ScustS_memo = StrCheck(Rs!IC_memo)
					ScustS_yakkyoku = StrCheck(Rs!IC_yakkyoku)
					ScustS_kakari_ya = StrCheck(Rs!IC_kakari_ya)
					IcustS_hyouzi = ValCheck(Rs!IC_flugs)
					
					
					
					' Linked records are fetched only in mode 2 and only for IDs above zero. A
					' zero ID leaves that slot's fields as they were, so values from an earlier
					' call remain unless ClearCustInOut(2) or ClearCustInOut(3) runs first.
					If Iflug = 2 Then
						If ValCheck(Rs!IN_ID) > 0 Then
							Call DataInsuInOut(yr_dcioCON, ValCheck(Rs!IN_ID))
						End If
						If ValCheck(Rs!PU_1ID) > 0 Then
							Call DataPub1InOut(yr_dcioCON, ValCheck(Rs!PU_1ID))
						End If
						If ValCheck(Rs!PU_2ID) > 0 Then
							Call DataPub2InOut(yr_dcioCON, ValCheck(Rs!PU_2ID))
						End If
						If ValCheck(Rs!PU_3ID) > 0 Then
							Call DataPub3InOut(yr_dcioCON, ValCheck(Rs!PU_3ID))
						End If
						If ValCheck(Rs!PU_4ID) > 0 Then
							Call DataPub4InOut(yr_dcioCON, ValCheck(Rs!PU_4ID))
						End If
						If ValCheck(Rs!LO_ID) > 0 Then
							
							myCmdKoh.Connection = yr_dcioCON
							' The LO ID is the numeric ValCheck result, concatenated into the SQL
							' text rather than passed as a parameter.
							myCmdKoh.CommandText = "SELECT * FROM lo_publics WHERE LO_ID =" & ValCheck(Rs!LO_ID)
							RsKoh = myCmdKoh.ExecuteReader
							Do While RsKoh.Read
								
								SloS_kigou = StrCheck(RsKoh("lo_kigou"))
                                SloS_No = StrCheck(RsKoh("LO_No"))
                                SloS_zyukyu = StrCheck(RsKoh("LO_bangou"))
                                IloS_futan = ValCheck(RsKoh("LO_wari"))
                                LloS_zyougen = ValCheck(RsKoh("LO_gendo"))
                                SloS_mozi = StrCheck(RsKoh("LO_mozi"))
                            Loop 
                            ' Closing the nested reader here lets myCmdKoh be executed again if
                            ' another customer row follows.
                            If Not RsKoh.IsClosed Then RsKoh.Close()
                        End If
                    End If
                    
                    
                    DataCustInOut = True
					dataflug = True
				Loop 
				If Not Rs.IsClosed Then Rs.Close()
			End If
			
			' Each supplied key gets its own message, so a lookup by both keys that finds nothing
			' shows two boxes.
			If dataflug = False Then
				If Len(Sdata) > 1 Then
					MsgBox(Sdata & " が、データベースに見あたりません。")
				End If
				If Len(Sic_ID) > 1 Then
					MsgBox(Sic_ID & " が、データベースに見あたりません。")
				End If
				DataCustInOut = False
			End If
			
			
		Catch ex As Exception
		Finally
			
			' The empty Catch swallows every exception, including those raised by the helper
			' loads. The caller then sees False if no row had been read yet, or True if the
			' failure came after one, because the return value keeps whatever was last assigned.
			' Both readers are closed and both commands disposed on every path.
			If Not (RsKoh Is Nothing) AndAlso Not RsKoh.IsClosed Then RsKoh.Close()
			If Not (Rs Is Nothing) AndAlso Not Rs.IsClosed Then Rs.Close()
			If Not (myCmd Is Nothing) Then myCmd.Dispose()
			If Not (myCmdKoh Is Nothing) Then myCmdKoh.Dispose()
		End Try
	End Function
	
	''' <summary>
	''' Loads the insurance record with ID L_ID into the SinsuS_ fields. For each such row it also
	''' loads the genmens rows into the SgenS_, IgenS_ and LgenS_ fields, and the last row read wins
	''' in both loops. There is no Catch, so a database error propagates; when called from
	''' DataCustInOut it ends in that function's empty Catch.
	''' </summary>
	Public Sub DataInsuInOut(ByRef yr_diCON As System.Data.OleDb.OleDbConnection, ByVal L_ID As Integer)
		
		Dim myCmd As OleDbCommand = New OleDbCommand
		Dim myCmdGen As OleDbCommand = New OleDbCommand
		Dim Rs As OleDbDataReader
		Dim RsGen As OleDbDataReader
		Dim DtData(1) As String
		Try
		myCmd.Connection = yr_diCON
		myCmd.CommandText = SqlB.InsuranceSQL("*", Format(L_ID), 1)
		Rs = myCmd.ExecuteReader
		Do While Rs.Read
			
			SinsuS_no = StrCheck(Rs!IN_insurance)
			SinsuS_kigou = StrCheck(Rs!IN_kigou)
			SinsuS_bangou = StrCheck(Rs!IN_bangou)
			SinsuS_koufu = StrCheck(Rs!IN_koufu_date)
			SinsuS_yuukou = StrCheck(Rs!IN_yuukou_date)
			IinsuS_futan = ValCheck(Rs!IN_rate)
			SinsuS_syoku = StrCheck(Rs!IN_syokumu)

			myCmdGen.Connection = yr_diCON
			' The genmens lookup keys on the IN_ID of the current row rather than on L_ID
			' directly.
			myCmdGen.CommandText = "SELECT * FROM genmens WHERE IN_ID =" & ValCheck(Rs!IN_ID)
			RsGen = myCmdGen.ExecuteReader
			Do While RsGen.Read
				
				SgenS_No = StrCheck(RsGen!GE_bangou)
				SgenS_kubun = StrCheck(RsGen!GE_kubun)
				IgenS_wari = ValCheck(RsGen!GE_wariai)
				LgenS_kin = ValCheck(RsGen!GE_kingaku)
				
			Loop 
			' RsGen is closed at the end of each pass so myCmdGen can be executed again for the
			' next insurance row.
			If Not RsGen.IsClosed Then RsGen.Close()
			
		Loop 
		Finally
		If Not (RsGen Is Nothing) AndAlso Not RsGen.IsClosed Then RsGen.Close()
		If Not (Rs Is Nothing) AndAlso Not Rs.IsClosed Then Rs.Close()
		If Not (myCmd Is Nothing) Then myCmd.Dispose()
		If Not (myCmdGen Is Nothing) Then myCmdGen.Dispose()
		End Try
		
	End Sub
	
	''' <summary>
	''' Copies the public record with ID L_ID into slot 1's fields. DataPub2InOut to DataPub4InOut
	''' run the same PublicSQL query and differ only in which numbered slot they write, which is how
	''' DataCustInOut keeps PU_1ID to PU_4ID apart. No matching row leaves the slot untouched, and
	''' errors propagate to the caller.
	''' </summary>
	Public Sub DataPub1InOut(ByRef yr_dp1CON As System.Data.OleDb.OleDbConnection, ByVal L_ID As Integer)
		Dim myCmd As OleDbCommand = New OleDbCommand
		Dim Rs As OleDbDataReader
		
		Try
		myCmd.Connection = yr_dp1CON
		myCmd.CommandText = SqlB.PublicSQL("*", Format(L_ID), 1)
		Rs = myCmd.ExecuteReader
		Do While Rs.Read
			
            SpubS1_No = StrCheck(Rs!PU_No)
            SpubS1_zyukyu = StrCheck(Rs!PU_bangou)
            IpubS1_futan = ValCheck(Rs!PU_rate)
            SpubS1_nini = StrCheck(Rs!PU_nini)
            LpubS1_zyou = ValCheck(Rs!PU_itibu)
            
        Loop 
		Finally
        If Not (Rs Is Nothing) AndAlso Not Rs.IsClosed Then Rs.Close()
		If Not (myCmd Is Nothing) Then myCmd.Dispose()
		End Try

    End Sub
	
	''' <summary>
	''' Same query as DataPub1InOut; the result goes to the slot 2 fields.
	''' </summary>
	Public Sub DataPub2InOut(ByRef yr_dp2CON As System.Data.OleDb.OleDbConnection, ByVal L_ID As Integer)
		Dim myCmd As OleDbCommand = New OleDbCommand
		Dim Rs As OleDbDataReader
		
		Try
		myCmd.Connection = yr_dp2CON
        myCmd.CommandText = SqlB.PublicSQL("*", Format(L_ID), 1)
		Rs = myCmd.ExecuteReader
		Do While Rs.Read
			SpubS2_No = StrCheck(Rs!PU_No)
			SpubS2_zyukyu = StrCheck(Rs!PU_bangou)
			IpubS2_futan = ValCheck(Rs!PU_rate)
			SpubS2_nini = StrCheck(Rs!PU_nini)
			LpubS2_zyou = ValCheck(Rs!PU_itibu)
        Loop 
		Finally
        If Not (Rs Is Nothing) AndAlso Not Rs.IsClosed Then Rs.Close()
		If Not (myCmd Is Nothing) Then myCmd.Dispose()
		End Try

    End Sub
	
	''' <summary>
	''' Same query as DataPub1InOut; the result goes to the slot 3 fields.
	''' </summary>
	Public Sub DataPub3InOut(ByRef yr_dp3CON As System.Data.OleDb.OleDbConnection, ByVal L_ID As Integer)
		Dim myCmd As OleDbCommand = New OleDbCommand
		Dim Rs As OleDbDataReader
		
		Try
		myCmd.Connection = yr_dp3CON
        myCmd.CommandText = SqlB.PublicSQL("*", Format(L_ID), 1)
		Rs = myCmd.ExecuteReader
		Do While Rs.Read
			SpubS3_No = StrCheck(Rs!PU_No)
			SpubS3_zyukyu = StrCheck(Rs!PU_bangou)
			IpubS3_futan = ValCheck(Rs!PU_rate)
			SpubS3_nini = StrCheck(Rs!PU_nini)
			LpubS3_zyou = ValCheck(Rs!PU_itibu)
        Loop 
		Finally
        If Not (Rs Is Nothing) AndAlso Not Rs.IsClosed Then Rs.Close()
		If Not (myCmd Is Nothing) Then myCmd.Dispose()
		End Try

    End Sub
	
	''' <summary>
	''' Same query as DataPub1InOut; the result goes to the slot 4 fields.
	''' </summary>
	Public Sub DataPub4InOut(ByRef yr_dp4CON As System.Data.OleDb.OleDbConnection, ByVal L_ID As Integer)
		Dim myCmd As OleDbCommand = New OleDbCommand
		Dim Rs As OleDbDataReader
		
		Try
		myCmd.Connection = yr_dp4CON
        myCmd.CommandText = SqlB.PublicSQL("*", Format(L_ID), 1)
		Rs = myCmd.ExecuteReader
		Do While Rs.Read
			SpubS4_No = StrCheck(Rs!PU_No)
			SpubS4_zyukyu = StrCheck(Rs!PU_bangou)
			IpubS4_futan = ValCheck(Rs!PU_rate)
			SpubS4_nini = StrCheck(Rs!PU_nini)
			LpubS4_zyou = ValCheck(Rs!PU_itibu)
        Loop 
		Finally
        If Not (Rs Is Nothing) AndAlso Not Rs.IsClosed Then Rs.Close()
		If Not (myCmd Is Nothing) Then myCmd.Dispose()
		End Try

    End Sub
	
	''' <summary>
	''' Iflug selects what to reset: 1 clears the customer fields, 2 clears the insurance, genmens,
	''' public slot and LO fields, and 3 clears both. Any other value clears nothing.
	''' </summary>
	Public Sub ClearCustInOut(ByVal Iflug As Integer)
		If Iflug = 1 Or Iflug = 3 Then
			ScustS_tel = ""
			ScustS_name = ""
			ScustS_furigana = ""
			ScustS_birth = ""
			ScustS_disti = ""
			ScustS_kubun = ""
			ScustS_kind = ""
			LcustS_in_id = 0
			LcustS_pu_1id = 0
			LcustS_pu_2id = 0
			LcustS_pu_3id = 0
			LcustS_pu_4id = 0
			LcustS_lo_id = 0
			ScustS_address = ""
			ScustS_allergy = ""
			ScustS_dr_allergy = ""
			ScustS_heiyou = ""
			ScustS_otc_heiyou = ""
			ScustS_fukusayou = ""
			ScustS_taisitu = ""
			ScustS_comment = ""
			ScustS_data = ""
			ScustS_mode = ""
			ScustS_memo = ""
			ScustS_yakkyoku = ""
			ScustS_kakari_ya = ""
			' ScustI_kind is reset with the customer group, although DataCustInOut fills
			' ScustS_kind rather than this field.
			ScustI_kind = ""
		End If
		
		If Iflug = 2 Or Iflug = 3 Then
			SinsuS_no = ""
			SinsuS_kigou = ""
			SinsuS_bangou = ""
			SinsuS_koufu = ""
			SinsuS_yuukou = ""
			IinsuS_futan = 0
			SinsuS_syoku = ""
			SgenS_No = ""
			SgenS_kubun = ""
			IgenS_wari = 0
			LgenS_kin = 0
			SpubS1_No = ""
			SpubS1_zyukyu = ""
			IpubS1_futan = 0
			SpubS1_nini = ""
			LpubS1_zyou = 0
			SpubS2_No = ""
			SpubS2_zyukyu = ""
			IpubS2_futan = 0
			SpubS2_nini = ""
			LpubS2_zyou = 0
			SpubS3_No = ""
			SpubS3_zyukyu = ""
			IpubS3_futan = 0
			SpubS3_nini = ""
			LpubS3_zyou = 0
			SpubS4_No = ""
			SpubS4_zyukyu = ""
			IpubS4_futan = 0
			SpubS4_nini = ""
			LpubS4_zyou = 0
			SloS_kigou = ""
			SloS_No = ""
			SloS_zyukyu = ""
			IloS_futan = 0
			LloS_zyougen = 0
			SloS_mozi = ""
		End If
	End Sub
	
	''' <summary>
	''' Resets the Scons_, Is_, Ss_, Bs_ and Ls_ module fields to empty strings, zero or False.
	''' </summary>
	Public Sub ClearTyouzaiInOut()
		Scons_s_ID = ""
		Scons_s_date = ""
		Is_kubun = 0
		Ss_kihon = ""
		Ss_data = ""
		Is_kihon_1kou = 0
		Is_kihon_2kou = 0
		Is_kihon_3kou = 0
		Is_kihon_4kou = 0
		Is_kihon_5kou = 0
		
		Bs_kouhi = False
		Bs_hoken = False
		Bs_1kouhi = False
		Bs_2kouhi = False
		Bs_3kouhi = False
		Bs_4kouhi = False
		
		Dim I, J As Integer
		' The nested loops zero Ls_point rows 0 to 4 and columns 0 to 5, and Ls_futankin 0 to 4.
		' Those arrays must be declared at least that large, or the assignment throws
		' IndexOutOfRangeException. A larger array keeps its extra entries unchanged.
		For I = 0 To 4
			For J = 0 To 5
				Ls_point(I, J) = 0
			Next 
			Ls_futankin(I) = 0
		Next 

        Ss_bas_add = ""
        Ss_co_add = ""
        Ls_siharai = 0
    End Sub
End Module
