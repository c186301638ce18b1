Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

#Region "処方の読込(Do処方・過去の調剤データ)"
    ''' <summary>
    ''' Loads the stored prescription Sco_id (cons_regis and drug_regis) into the current slot.
    ''' With Bflug the record is shown as it was stored: dispensing data, add-ons, comments, doctor,
    ''' hospital and department come too, and the slot is put in the reference state. Without Bflug
    ''' it is a Do prescription: the given dates replace the stored ones, the groups take the current
    ''' doctor when Sdoct is given (or the typed name when no DHD is chosen yet), and Icontinue moves
    ''' from 1 to 2 once drugs are in. With no doctor given, the stored doctor, hospital and
    ''' department are read into DBin_outB. Returns False when reading fails.
    ''' </summary>
    Public Function PRES_DATA(ByRef yr_pdCON As OleDbConnection, ByRef dr_pdCON As OleDbConnection, ByRef st_pdCON As OleDbConnection, _
                              ByVal Sco_id As String, ByVal Sbas_add As String, ByVal Sco_add As String, _
                              ByVal Spr_date As String, ByVal Sco_date As String, ByVal Sdoct As String, _
                              ByVal Bflug As Boolean, ByRef Icontinue As Integer) As Boolean
        Dim Izai, Idrug, Icr As Integer
        Dim Ldhd As Integer
        Dim dhdREA As OleDbDataReader = Nothing
        Dim pdCMD As New OleDbCommand
        Dim pdREA As OleDbDataReader
        Dim Lcr_id() As Integer

        ' The result stays False until every step has run; any exception goes to Catch and leaves
        ' it False.
        PRES_DATA = False
        Try
            ' 調剤区分(CR_C_kubun)と点数は、そのままの表示の時だけ読む
            If ReadConsPresDataInDa(yr_pdCON, IpresNo, Sco_id, Bflug, Bflug) = False Then Exit Function

            ' Ldhd is the doctor entry in column 2 of the first group. Val turns a typed name or
            ' an empty entry into 0, so the stored-doctor lookup below runs only for a numeric id.
            ' For example, "12" gives 12 and a name gives 0.
            Ldhd = CInt(Val(Spres_zai(IpresNo, 2, 0)))
            ' This runs only when no doctor is supplied. The three holders in DBin_outB are
            ' cleared first, so the lookup does not mix with values left from an earlier call.
            If Len(Sdoct) = 0 And Ldhd > 0 Then
                DBin_outB.ClearDoctInOut()
                DBin_outB.ClearHospInOut()
                DBin_outB.ClearDepaInOut()
                DBin_outB.AcquDHDsDataInOut(yr_pdCON, dhdREA, Ldhd, True, "", "", "", 4, 0, 2)
                ' In the as-stored view, the looked-up doctor, hospital and department are copied
                ' into the slot and shown. For a Do prescription they stay only in DBin_outB.
                If Bflug Then
                    ReplaceDoctPresDataInDa(IpresNo)
                    ReplaceHospPresDataInDa(IpresNo)
                    ReplaceDepaPresDataInDa(IpresNo)
                    Ldhd_pres_ID(IpresNo) = Ldhd
                    cons_doctT.Text = Sdoct_pres_name(IpresNo)
                    cons_depaCO.Text = Sdepa_pres_depart(IpresNo)
                    DataHyouziB.HyouziHospDaHy(IpresNo)
                End If
            End If

            ' 混合の通し番号は読み込んだ最後の番号から続ける
            I_A_index(IpresNo) = 0
            ' The scan runs up to Idrug_array_suu inclusive over column 5 and keeps the largest
            ' value. For example, "", "2" and "1" give 2; an empty value counts as 0.
            For Idrug = 0 To Idrug_array_suu(IpresNo)
                If Val(Spres_drug(IpresNo, 5, Idrug)) > I_A_index(IpresNo) Then I_A_index(IpresNo) = CInt(Val(Spres_drug(IpresNo, 5, Idrug)))
            Next

            ' The Do-prescription branch overwrites the stored group data with the current dates,
            ' doctor and continuation state.
            If Not Bflug Then
                For Izai = 0 To Izai_array_suu(IpresNo)
                    ' An empty date argument keeps the stored date instead of clearing it.
                    If Len(Spr_date) > 0 Then Spres_zai(IpresNo, 3, Izai) = Spr_date
                    If Len(Sco_date) > 0 Then Spres_zai(IpresNo, 4, Izai) = Sco_date
                    If Len(Sdoct) > 0 Then
                        ' A chosen DHD id wins over the typed name. Format with an empty pattern
                        ' writes the id as plain digits (37 gives "37"), which Val reads back the
                        ' same way above.
                        If Ldhd_pres_ID(IpresNo) > 0 Then
                            Spres_zai(IpresNo, 2, Izai) = Format(Ldhd_pres_ID(IpresNo), "")
                        Else
                            Spres_zai(IpresNo, 2, Izai) = Sdoct
                        End If
                    End If
                    ' 分割調剤の続きでなければ、前回の分割の記録は引き継がない
                    If Not Bdo_bunkatu(IpresNo) Then Spres_zai(IpresNo, 18, Izai) = ""
                Next
                ' The source CO_ID is remembered for the slot.
                Scons_presDo_ID(IpresNo) = Sco_id
                ' Icontinue advances only from 1, and only when the first drug row has a drug
                ' code; any other value is left unchanged.
                If Icontinue = 1 And Len(Spres_drug(IpresNo, 1, 0)) > 0 Then Icontinue = 2
            End If

            ' 基本料加算・薬学管理料の選択
            If Len(Sbas_add) > 0 Then
                ' The list is filled from the argument in mode 1, and Sbas_add_keep is read back
                ' from the list in mode 2. The kept string is therefore whatever the list yields,
                ' not the raw argument.
                Bas_Co_Hensyuu(bas_addLI, Sbas_add, 1, ",")
                Sbas_add_keep(IpresNo) = Bas_Co_Hensyuu(bas_addLI, "", 2, ",")
            End If
            ' Unlike the basic add-ons, this list is rebuilt on every call, even from an empty
            ' Sco_add.
            Bas_Co_Hensyuu(co_addLI, Sco_add, 1, ",")
            Sco_add_keep(IpresNo) = Bas_Co_Hensyuu(co_addLI, "", 2, ",")
            ' InStr finds the code anywhere in the kept comma list, so its position in the list
            ' does not matter.
            If InStr(Sco_add_keep(IpresNo), "440004510") > 0 Then
                Ipres_houkatu(IpresNo) = 1
            Else
                Ipres_houkatu(IpresNo) = 0
            End If

            If Bflug Then
                ' コメントは剤の最初の薬品に付ける
                Icomm_suu(IpresNo) = 0
                ' The array is sized to the group count, so at most one CR_ID per group is kept.
                ReDim Lcr_id(Izai_array_suu(IpresNo))
                pdCMD.Connection = yr_pdCON
                pdCMD.CommandText = "SELECT CR_ID FROM cons_regis WHERE CO_ID=? ORDER BY CR_ID"
                ' A Nothing Sco_id is bound as an empty string rather than a null value.
                pdCMD.Parameters.AddWithValue("?", If(Sco_id, ""))
                pdREA = pdCMD.ExecuteReader
                Icr = 0
                ' Reading stops at the last group index even if more rows exist, so Lcr_id cannot
                ' overflow. Icr ends as the number of rows kept.
                Do While pdREA.Read And Icr <= Izai_array_suu(IpresNo)
                    Lcr_id(Icr) = CInt(ValCheck(pdREA("CR_ID")))
                    Icr += 1
                Loop
                If pdREA.IsClosed = False Then pdREA.Close()
                ' The same command is reused for every group, and its single parameter is cleared
                ' before each CR_ID is bound.
                pdCMD.CommandText = "SELECT CM_code,CM_comment FROM comments WHERE CR_ID=? ORDER BY CM_ID"
                For Izai = 0 To Icr - 1
                    pdCMD.Parameters.Clear()
                    pdCMD.Parameters.AddWithValue("?", Lcr_id(Izai))
                    pdREA = pdCMD.ExecuteReader
                    Do While pdREA.Read
                        ' Each comment of group Izai is tied to the first drug row whose column 0
                        ' equals the group's position. For example, group 1 with drugs in rows 2
                        ' and 3 stores "2".
                        For Idrug = 0 To Idrug_array_suu(IpresNo)
                            If Spres_drug(IpresNo, 0, Idrug) = Format(Izai, "") Then Exit For
                        Next
                        Scomm_data(IpresNo, 0, Icomm_suu(IpresNo)) = Format(Idrug, "")
                        Scomm_data(IpresNo, 1, Icomm_suu(IpresNo)) = StrCheck(pdREA("CM_code"))
                        Scomm_data(IpresNo, 2, Icomm_suu(IpresNo)) = StrCheck(pdREA("CM_comment"))
                        Icomm_suu(IpresNo) += 1
                    Loop
                    If pdREA.IsClosed = False Then pdREA.Close()
                Next
                ' 過去のデータ参照
                ENABLED_Control(IpresNo, 4)
                ENABLED_InCmmand(IpresNo, 4)
            End If

            PRES_DATA = True
        Catch ex As Exception
            ' The error is shown only when Bmsgbox is set; otherwise the function returns False
            ' without a message.
            If Bmsgbox Then MsgBox(ex.Message)
        Finally
            ' Readers are closed inside Try; only the command is disposed here, whether or not an
            ' error occurred.
            If pdCMD IsNot Nothing Then pdCMD.Dispose()
        End Try
    End Function
#End Region

#Region "処方の登録"
    ''' <summary>
    ''' Stores the current slot's prescription under Scons_pres_ID as a new record in
    ''' considerations, cons_regis (one row per group), drug_regis, comments, kouhi1s to kouhi4s
    ''' (each public payer that bears points) and hokens (the insurance part when public payers are
    ''' involved), all in one transaction. Sbui becomes CO_reserve. For the main database (Bmain) the
    ''' drugs are also booked out of stock when a stock database is open, and the history of the
    ''' prescription deleted just before (Sdel_ID) is moved to this record. Returns False when the
    ''' record could not be stored.
    ''' </summary>
    Private Function CoAddOk(ByRef yr_caoCON As OleDbConnection, ByRef dr_caoCON As OleDbConnection, ByRef st_caoCON As OleDbConnection, _
                             ByVal Sbui As String, ByVal Bmain As Boolean) As Boolean
        Dim caoCMD As New OleDbCommand
        Dim caoREA As OleDbDataReader
        Dim caoTRN As OleDbTransaction = Nothing
        Dim Izai, Idrug, Ik As Integer
        ' One CR_ID is kept per group. Entries are filled as groups are inserted and are used
        ' later for drugs, comments and stock.
        Dim Lcr_id(Izai_array_suu(IpresNo)) As Integer
        Dim Smemo, Sco_date, Sko(4) As String
        Dim SIsuu As Single

        CoAddOk = False
        Try
            ' The slot's date wins. Otherwise the form's date is reformatted; CDate throws on
            ' unparsable text, which reaches Catch before any transaction exists.
            Sco_date = Scons_pres_date(IpresNo)
            If Len(Sco_date) = 0 Then Sco_date = Format(CDate(cons_co_dateT.Text), "yyyy/MM/dd")
            ' 減額(g)・老人減額(r)・職務上(s)・他医療機関受診(t1～t3)
            Smemo = ""
            If Bkokugen(IpresNo) Then Smemo = Smemo & "g"
            If Brougen(IpresNo) Then Smemo = Smemo & "r"
            If Bsyokumu(IpresNo) Then Smemo = Smemo & "s"
            ' The flags are added in the order g, r, s, t. For example, a national reduction with
            ' other-clinic class 2 gives "gt2".
            If Ipres_tairyou(IpresNo) > 0 Then Smemo = Smemo & "t" & Format(Ipres_tairyou(IpresNo), "")

            ' Every write up to Commit runs in this one transaction on yr_caoCON. The stock and
            ' history updates further down run only after the commit and outside it.
            caoTRN = yr_caoCON.BeginTransaction(IsolationLevel.ReadCommitted)
            caoCMD.Connection = yr_caoCON
            caoCMD.Transaction = caoTRN

            caoCMD.CommandText = "INSERT INTO considerations (CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun,CO_insu,CO_lo_pub," & _
                "CO_wari,CO_bas_kubun,CO_basis,CO_cons_add,CO_dr_add,CO_yakuzai,CO_tyouzai,CO_bas_add,CO_add,CO_point,CO_hutan_wari," & _
                "CO_except,CO_bear,CO_lo_bear,CO_kind,CO_memo,CO_gengaku,CO_tekiyou,CO_reserve,RE_ID,CO_data) " & _
                "VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            ' Values must follow the column order of the INSERT. CO_cons_add takes point slot 3,
            ' CO_dr_add slot 2, yakuzai 0, tyouzai 1 and CO_point 4. The local payer fields are 0
            ' unless Bpres_local is set. For CO_kind, Val then Format strips leading zeros, so
            ' "01" becomes "1".
            CoAddParam(caoCMD, Scons_pres_ID(IpresNo), Scust_pres_tel(IpresNo), Shosp_pres_tel(IpresNo), Sco_date, _
                Ipres_kubun(IpresNo), Lcust_pres_in_id(IpresNo), If(Bpres_local(IpresNo), Lcust_pres_lo_id(IpresNo), 0), _
                Iinsu_pres_futan(IpresNo), If(Sbasis_ku(IpresNo), ""), If(Spres_kihon(IpresNo), ""), _
                Lpres_point(IpresNo, 3, 0), Lpres_point(IpresNo, 2, 0), Lpres_point(IpresNo, 0, 0), Lpres_point(IpresNo, 1, 0), _
                If(Spres_bas_add(IpresNo), ""), If(Spres_co_add(IpresNo), ""), Lpres_point(IpresNo, 4, 0), Lpres_futankin(IpresNo, 0), _
                Lpres_except(IpresNo), Lpres_siharai(IpresNo), If(Bpres_local(IpresNo), Llocal_bear(IpresNo), 0), _
                Format(Val(Scust_insu_kind(IpresNo)), "") & Format(Val(Scust_pres_kind(IpresNo)), "") & Scust_pres_kubun(IpresNo), _
                Smemo, Lkokugen_kin(IpresNo), If(Stekisidou(IpresNo), ""), If(Sbui, ""), "", If(Spres_data(IpresNo), ""))
            caoCMD.ExecuteNonQuery()

            For Izai = 0 To Izai_array_suu(IpresNo)
                ' A group with no index in column 0 is skipped, so its Lcr_id stays 0.
                If Len(Spres_zai(IpresNo, 0, Izai)) = 0 Then Continue For
                ' 負担者別の点数: a薬剤料 b調剤料 c加算料。1文字目は剤の負担区分
                For Ik = 0 To 4
                    Sko(Ik) = ""
                    If Bpres_futan(IpresNo, Ik) Then
                        Sko(Ik) = Spres_zai(IpresNo, 10, Izai) & "a" & Format(Lpres_yakuzairyou(IpresNo, If(Ik = 0, 5, Ik), Izai), "") & _
                            "b" & Format(Lpres_tyouzairyou(IpresNo, If(Ik = 0, 5, Ik), Izai), "") & _
                            "c" & Format(Lpres_kasanryou(IpresNo, If(Ik = 0, 5, Ik), Izai), "")
                    End If
                Next
                caoCMD.CommandText = "INSERT INTO cons_regis (CO_ID,CR_CD_index,CR_C_index,CR_dhdID,CR_presdate,CR_consdate,CR_duringday," & _
                    "CR_kata,CR_nomikata,CR_kaisuu,CR_C_kubun,CR_C_charge,CR_D_charge,CR_add,CR_kouhi1,CR_kouhi2,CR_kouhi3,CR_kouhi4," & _
                    "CR_hoken,CR_bunkatu,CR_reserve) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                ' CR_C_kubun joins column 10, the first character of column 11, and column 12.
                ' Days (column 5) and doctor (column 2) are stored as integers, so a typed doctor
                ' name is stored as 0.
                CoAddParam(caoCMD, Scons_pres_ID(IpresNo), Spres_zai(IpresNo, 0, Izai), Format(Val(Spres_zai(IpresNo, 1, Izai)), ""), _
                    CInt(Val(Spres_zai(IpresNo, 2, Izai))), Spres_zai(IpresNo, 3, Izai), Spres_zai(IpresNo, 4, Izai), _
                    CInt(Val(Spres_zai(IpresNo, 5, Izai))), Spres_zai(IpresNo, 6, Izai), Spres_zai(IpresNo, 7, Izai), _
                    CStr(Val(Spres_zai(IpresNo, 8, Izai))), _
                    Spres_zai(IpresNo, 10, Izai) & Strings.Left(Spres_zai(IpresNo, 11, Izai), 1) & Spres_zai(IpresNo, 12, Izai), _
                    Lpres_tyouzairyou(IpresNo, 0, Izai), Lpres_yakuzairyou(IpresNo, 0, Izai), If(Spres_zai(IpresNo, 9, Izai), ""), _
                    Sko(1), Sko(2), Sko(3), Sko(4), Sko(0), If(Spres_zai(IpresNo, 18, Izai), ""), "")
                caoCMD.ExecuteNonQuery()
                ' The parameters are cleared by hand because the SELECT below binds none and
                ' CoAddParam is not used for it.
                caoCMD.Parameters.Clear()
                ' The new group's CR_ID is read as the highest CR_ID in the table, inside the same
                ' transaction.
                caoCMD.CommandText = "SELECT MAX(CR_ID) AS max_ID FROM cons_regis"
                caoREA = caoCMD.ExecuteReader
                Do While caoREA.Read
                    Lcr_id(Izai) = CInt(ValCheck(caoREA("max_ID")))
                Loop
                If caoREA.IsClosed = False Then caoREA.Close()

                For Idrug = 0 To Idrug_array_suu(IpresNo)
                    ' A drug belongs to this group when its column 0 equals the group index; rows
                    ' with no drug code are skipped.
                    If Len(Spres_drug(IpresNo, 1, Idrug)) > 0 And Spres_drug(IpresNo, 0, Idrug) = Spres_zai(IpresNo, 0, Izai) Then
                        caoCMD.CommandText = "INSERT INTO drug_regis (CR_ID,D_ID,DR_yakka,DR_kosuu,DR_futan,DR_data,DR_asa,DR_syohou) VALUES (?,?,?,?,?,?,?,?)"
                        ' Only the first character of the burden class and the first three
                        ' characters of the mixing number are stored.
                        CoAddParam(caoCMD, Lcr_id(Izai), Spres_drug(IpresNo, 1, Idrug), CStr(SIdrug_pres_yakka(IpresNo, Idrug)), _
                            CStr(Val(Spres_drug(IpresNo, 2, Idrug))), Strings.Left(Spres_drug(IpresNo, 4, Idrug), 1), _
                            Strings.Left(Spres_drug(IpresNo, 5, Idrug), 3), If(Spres_drug(IpresNo, 11, Idrug), ""), If(Spres_drug(IpresNo, 12, Idrug), ""))
                        caoCMD.ExecuteNonQuery()
                    End If
                Next
            Next

            ' コメントは薬品の剤に付ける
            For Ik = 0 To Icomm_suu(IpresNo) - 1
                ' Each comment stores its drug row. PZdataIDInDa maps that drug's group index to
                ' the group position whose CR_ID receives the comment.
                Idrug = CInt(Val(Scomm_data(IpresNo, 0, Ik)))
                Izai = PZdataIDInDa(IpresNo, Spres_drug(IpresNo, 0, Idrug), 0)
                caoCMD.CommandText = "INSERT INTO comments (CR_ID,CM_code,CM_comment) VALUES (?,?,?)"
                CoAddParam(caoCMD, Lcr_id(Izai), If(Scomm_data(IpresNo, 1, Ik), ""), If(Scomm_data(IpresNo, 2, Ik), ""))
                caoCMD.ExecuteNonQuery()
            Next

            For Ik = 1 To 4
                If Bpres_futan(IpresNo, Ik) Then
                    ' Table and column names are built from Ik; for example, Ik 2 writes kouhi2s
                    ' with K2_basis, K2_yakuzai and so on.
                    caoCMD.CommandText = "INSERT INTO kouhi" & Format(Ik, "") & "s (CO_ID,PU_ID,K" & Format(Ik, "") & "_basis,K" & Format(Ik, "") & "_yakuzai," & _
                        "K" & Format(Ik, "") & "_tyouzai,K" & Format(Ik, "") & "_co_add,K" & Format(Ik, "") & "_dr_add,K" & Format(Ik, "") & "_point," & _
                        "K" & Format(Ik, "") & "_hutan_wari,K" & Format(Ik, "") & "_memo,K" & Format(Ik, "") & "_reserve) VALUES (?,?,?,?,?,?,?,?,?,?,?)"
                    ' Choose is 1-based, so Ik selects the matching payer's id and, further on,
                    ' its memo.
                    CoAddParam(caoCMD, Scons_pres_ID(IpresNo), Choose(Ik, Lcust_pres_pu_1id(IpresNo), Lcust_pres_pu_2id(IpresNo), _
                        Lcust_pres_pu_3id(IpresNo), Lcust_pres_pu_4id(IpresNo)), Lbase(IpresNo, Ik), Lpres_point(IpresNo, 0, Ik), _
                        Lpres_point(IpresNo, 1, Ik), Lpres_point(IpresNo, 3, Ik), Lpres_point(IpresNo, 2, Ik), Lpres_point(IpresNo, 4, Ik), _
                        Lpres_futankin(IpresNo, Ik), If(Choose(Ik, Spub1_pres_nini(IpresNo), Spub2_pres_nini(IpresNo), _
                        Spub3_pres_nini(IpresNo), Spub4_pres_nini(IpresNo)), ""), "")
                    caoCMD.ExecuteNonQuery()
                End If
            Next
            ' The insurance part gets its own row only when public payers are involved and
            ' insurance bears points. Its figures come from slot 5.
            If Bpres_kouhi(IpresNo) And Bpres_futan(IpresNo, 0) Then
                caoCMD.CommandText = "INSERT INTO hokens (CO_ID,IH_ID,HK_basis,HK_yakuzai,HK_tyouzai,HK_co_add,HK_dr_add,HK_point," & _
                    "HK_hutan_wari,HK_memo,HK_reserve) VALUES (?,?,?,?,?,?,?,?,?,?,?)"
                CoAddParam(caoCMD, Scons_pres_ID(IpresNo), Lcust_pres_in_id(IpresNo), Lbase(IpresNo, 5), Lpres_point(IpresNo, 0, 5), _
                    Lpres_point(IpresNo, 1, 5), Lpres_point(IpresNo, 3, 5), Lpres_point(IpresNo, 2, 5), Lpres_point(IpresNo, 4, 5), _
                    Lpres_futankin(IpresNo, 5), "", "")
                caoCMD.ExecuteNonQuery()
            End If
            caoTRN.Commit()
        Catch ex As Exception
            ' Rollback runs only when a transaction was begun and is still bound to a connection.
            ' The command is disposed here because Exit Function skips the dispose below.
            If caoTRN IsNot Nothing AndAlso caoTRN.Connection IsNot Nothing Then caoTRN.Rollback()
            If Bmsgbox Then MsgBox(ex.Message)
            If caoCMD IsNot Nothing Then caoCMD.Dispose()
            Exit Function
        End Try
        If caoCMD IsNot Nothing Then caoCMD.Dispose()

        ' The main-database extras run only after a successful commit, so a failed store books no
        ' stock and moves no history.
        If Bmain Then
            ' 在庫の出庫: 在庫マスタにある薬品はすぐに出庫し、ないものは記録しておく
            If BdbStock And st_caoCON IsNot Nothing Then
                For Idrug = 0 To Idrug_array_suu(IpresNo)
                    If Len(Spres_drug(IpresNo, 1, Idrug)) = 0 Then Continue For
                    Izai = PZdataIDInDa(IpresNo, Spres_drug(IpresNo, 0, Idrug), 0)
                    ' For these dosage forms the amount is multiplied by the days in column 5; for
                    ' example, 3 for 14 days books 42. Other forms book the amount as entered.
                    Select Case Spres_zai(IpresNo, 6, Izai)
                        Case "内服", "一包", "屯服", "浸煎", "湯", "内服_1"
                            SIsuu = Val(Spres_zai(IpresNo, 5, Izai)) * Val(Spres_drug(IpresNo, 2, Idrug))
                        Case Else
                            SIsuu = Val(Spres_drug(IpresNo, 2, Idrug))
                    End Select
                    ' Stock_No_Entry is called once per drug with its code, name, quantity, group
                    ' CR_ID and CO_ID. Stock_Reflect_No_Entry then runs once after the loop.
                    Stock_No_Entry(Spres_drug(IpresNo, 1, Idrug), ConvDrugInsu(dr_caoCON, Spres_drug(IpresNo, 1, Idrug), 1), SIsuu, Lcr_id(Izai), Scons_pres_ID(IpresNo))
                Next
                Stock_Reflect_No_Entry(st_caoCON)
            End If
            ' 直前に削除した処方の薬歴を、この処方の薬歴とする
            If Len(Sdel_ID) > 0 And Igrade > 1 Then
                Dim rekiCON As OleDbConnection = OpenNewRekiCON()
                If rekiCON IsNot Nothing Then
                    Dim rekiCMD As New OleDbCommand("UPDATE yakurekis SET YA_ID=? WHERE YA_ID=?", rekiCON)
                    ' The new CO_ID comes first and the deleted ID second, matching the SET and
                    ' WHERE markers.
                    CoAddParam(rekiCMD, Scons_pres_ID(IpresNo), Sdel_ID)
                    rekiCMD.ExecuteNonQuery()
                    rekiCMD.Dispose()
                    CloseNewRekiCON(rekiCON)
                End If
                Sdel_ID = ""
            End If
        End If

        CoAddOk = True
    End Function

    ''' <summary>
    ''' Replaces the parameters of cmd with the values, bound in order to the ? markers.
    ''' </summary>
    Private Sub CoAddParam(ByVal cmd As OleDbCommand, ByVal ParamArray Ovalue() As Object)
        ' Clearing first lets one command be reused across many statements. OleDb binds ? markers
        ' by position, so the argument order must match the SQL. Nothing becomes an empty string.
        cmd.Parameters.Clear()
        For Each O As Object In Ovalue
            cmd.Parameters.AddWithValue("?", If(O, ""))
        Next
    End Sub
#End Region

#Region "薬剤加算の点数"
    ''' <summary>
    ''' Prices the add-on codes that CDS_DR_ADD_TYUKASAN put in Spres_zai(,9,) of each group:
    ''' unpriced entries are stamped "y" plus their points, and the points go to
    ''' Lpres_kasanryou(, 0, group) in total and to the payer slots 1 to 4 (public) and 5
    ''' (insurance), which CDS_TENSU_MATOME adds up.
    ''' </summary>
    Private Sub CDS_DR_ADD_KEISAN()
        Dim Izai, Ik As Integer
        ' All six slots are zeroed first, so a group whose add-on column was cleared ends with 0
        ' points.
        For Izai = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            For Ik = 0 To 5
                InsuDataB.Lpres_kasanryou(InsuDataB.IpresNo, Ik, Izai) = 0
            Next
            If Len(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Izai)) > 0 Then
                ' The total is derived from the add-on codes, the group's dispensing fee and the
                ' days in column 5. A non-numeric result becomes 0 through Val.
                InsuDataB.Lpres_kasanryou(InsuDataB.IpresNo, 0, Izai) = CInt(Val(InsuB.ConvDrugKasanInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Izai), _
                    InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 0, Izai), CSng(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Izai))), 4)))
                ' The split is passed in the order insurance (slot 5), then public payers 1 to 4.
                InsuB.AcquFutanbetuKasanInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Izai), InsuDataB.Lpres_kasanryou(InsuDataB.IpresNo, 5, Izai), _
                    InsuDataB.Lpres_kasanryou(InsuDataB.IpresNo, 1, Izai), InsuDataB.Lpres_kasanryou(InsuDataB.IpresNo, 2, Izai), _
                    InsuDataB.Lpres_kasanryou(InsuDataB.IpresNo, 3, Izai), InsuDataB.Lpres_kasanryou(InsuDataB.IpresNo, 4, Izai))
            End If
        Next
    End Sub
#End Region

#Region "調剤表のクリック"
    ''' <summary>
    ''' Handles a click or Enter on prepareDGV. The cell's row is kept in Iclick_row for the delete,
    ''' comment and group buttons. While a prescription is entered (state 2) or corrected (state 5),
    ''' an editable cell opens an input box with the stored value: a group row edits the doctor (by
    ''' name), days or column 11, a drug row the drug (by name), amount or burden class, and its
    ''' add-on cell takes the items selected in dr_addLI. While correcting, the fee column of a
    ''' group row sets a dispensing fee that replaces the table points. The grid is then redrawn.
    ''' </summary>
    Private Sub CLICK_prepareDGV(ByRef yr_cpCON As OleDbConnection, ByRef dr_cpCON As OleDbConnection, ByRef st_cpCON As OleDbConnection)
        Dim Bzai As Boolean
        Dim Iarray1, Iarray2 As Integer
        Dim Sdata, Sold As String
        Dim Ldhd As Integer
        Dim dhdREA As OleDbDataReader = Nothing

        If prepareDGV.CurrentCell Is Nothing Then Exit Sub
        Iclick_col = prepareDGV.CurrentCell.ColumnIndex
        Iclick_row = prepareDGV.CurrentCell.RowIndex
        ' The click position is stored before any state check, so the buttons see the row even
        ' when editing is not allowed.
        Bgrid_change = True
        If IpresINstate(IpresNo) = 2 Then cons_deleteB.Enabled = True
        If IpresINstate(IpresNo) <> 2 And IpresINstate(IpresNo) <> 5 Then Exit Sub

        Bzai = False
        ' The fee path is taken only while correcting and only for columns from index 6 on.
        If IpresINstate(IpresNo) = 5 And Iclick_col >= 6 Then
            ' 訂正中の調剤料の指定
            If CC_Click_2_Array(Iclick_col, Iclick_row, Bzai, Iarray1, Iarray2) = False Or Iarray1 <> 100 Then Exit Sub
            Sdata = Trim(InputBox(prepareDGV.Columns(Iclick_col).HeaderText, "調剤表", Spres_zai(IpresNo, 19, Iarray2)))
            ' InputBox returns an empty string on Cancel, so cancelling changes nothing and skips
            ' the redraw.
            If Len(Sdata) = 0 Then Exit Sub
            CC_prepareDGV_2_DATA(ChrCnd(Sdata), Bzai, Iarray1, Iarray2)
        Else
            If CC_Click_Array(Iclick_col, Iclick_row, Bzai, Iarray1, Iarray2) = False Then Exit Sub
            ' 剤型の表示は変更できない
            If Iarray1 = 3006 Then Exit Sub
            ' Iarray1 7 on a drug row is the add-on cell; it is handled by CC_prepareDGV_Add_DATA
            ' instead of an input box.
            If Bzai = False And Iarray1 = 7 Then
                CC_prepareDGV_Add_DATA(Spres_drug(IpresNo, 7, Iarray2), Iarray2)
            Else
                If Bzai Then
                    Sold = Spres_zai(IpresNo, Iarray1, Iarray2)
                    ' A numeric doctor entry is a DHD id and is shown as the doctor's name; a
                    ' typed name is shown as it is.
                    If Iarray1 = 2 And IsNumeric(Sold) Then Sold = AcquNameInsu(ConvDHDInsu(yr_cpCON, Sold, 0))
                Else
                    Sold = Spres_drug(IpresNo, Iarray1, Iarray2)
                    ' The stored drug code is shown as the drug's name through mode 1.
                    If Iarray1 = 1 Then Sold = ConvDrugInsu(dr_cpCON, Sold, 1)
                End If
                Sdata = Trim(InputBox(prepareDGV.Columns(Iclick_col).HeaderText, "調剤表", Sold))
                ' Empty or unchanged input ends here, without storing anything or redrawing.
                If Len(Sdata) = 0 Or Sdata = Sold Then Exit Sub
                If Bzai = False And Iarray1 = 1 Then
                    ' The typed name is converted back to a code. A non-numeric result means the
                    ' drug was not found, and nothing is stored.
                    Sdata = ConvDrugInsu(dr_cpCON, Sdata, 0, True)
                    If Not IsNumeric(Sdata) Then Exit Sub
                ElseIf Bzai And Iarray1 = 2 Then
                    ' 医師名から、この医療機関・診療科のDHDを探す
                    If DBin_outB.AcquDHDsDataInOut(yr_cpCON, dhdREA, Ldhd, False, Sdata, Shosp_pres_name(IpresNo), Sdepa_pres_depart(IpresNo), 0, 1, 0) <> 1 Then
                        MsgBox(Sdata & " は、" & Shosp_pres_name(IpresNo) & " の医師として登録されていません。")
                        Exit Sub
                    End If
                    Sdata = Format(Ldhd, "")
                End If
                CC_prepareDGV_DATA(Sdata, Bzai, Iarray1, Iarray2)
            End If
        End If

        ' The grid is redrawn in mode 2 while correcting and in mode 1 while entering.
        If IpresINstate(IpresNo) = 5 Then
            GridShowConsDaHy(yr_cpCON, dr_cpCON, st_cpCON, Me, prepareDGV, 2, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
        Else
            GridShowConsDaHy(yr_cpCON, dr_cpCON, st_cpCON, Me, prepareDGV, 1, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
        End If
    End Sub

    ''' <summary>
    ''' A drug chosen in the generic-drug picker cell replaces the drug of that row. Detail lines of
    ''' the picker start with a space and are ignored.
    ''' </summary>
    Private Sub DGVDC_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Sname As String
        Dim Idrug As Integer
        Dim drugCON As OleDbConnection

        ' BdatagridCO gates the handler, so index changes made while the picker is being filled
        ' are ignored.
        If BdatagridCO = False Then Exit Sub
        Sname = CType(sender, ComboBox).Text
        If Len(Sname) = 0 Or Strings.Left(Sname, 1) = " " Then Exit Sub
        ' The handler is removed and the flag cleared before any data changes, so later index
        ' changes of the same picker do not re-enter.
        RemoveHandler dataGridViewComboBox.SelectedIndexChanged, AddressOf DGVDC_SelectedIndexChanged
        BdatagridCO = False
        For Idrug = 0 To Idrug_array_suu(IpresNo)
            ' The drug is found by its grid row in column 10 matching IrowDrug, and only the first
            ' match changes.
            If Spres_drug(IpresNo, 10, Idrug) = Format(IrowDrug, "") Then
                drugCON = OpenNewDrugCON()
                Sname = ConvDrugInsu(drugCON, Sname, 0, True)
                CloseNewDrugCON(drugCON)
                ' An unknown name leaves the old drug code in place.
                If IsNumeric(Sname) Then Spres_drug(IpresNo, 1, Idrug) = Sname
                Exit For
            End If
        Next
        ' The grid is rebuilt once the picker has closed.
        BeginInvoke(New MethodInvoker(AddressOf DGVDC_Redraw))
    End Sub

    Private Sub DGVDC_Redraw()
        ' The redraw runs later through BeginInvoke without the caller's connections, so it opens
        ' and closes its own three.
        Dim tyouzaiCON As OleDbConnection = OpenNewTyouzaiCON()
        Dim drugCON As OleDbConnection = OpenNewDrugCON()
        Dim stockCON As OleDbConnection = OpenNewStockCON()
        GridShowConsDaHy(tyouzaiCON, drugCON, stockCON, Me, prepareDGV, 1, Izai_array_suu(IpresNo), Idrug_array_suu(IpresNo))
        CloseNewTyouzaiCON(tyouzaiCON)
        CloseNewDrugCON(drugCON)
        CloseNewStockCON(stockCON)
    End Sub
#End Region

#Region "分割調剤・他医療機関受診"
    Private Sub DispensRB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DispensRB0.CheckedChanged, DispensRB1.CheckedChanged, DispensRB2.CheckedChanged, DispensRB3.CheckedChanged
        ' 0:該当せず 1:医師の指示(D) 2:長期投薬(B) 3:後発医薬品(T)
        If CType(sender, RadioButton).Checked Then Ipres_bunkatu(IpresNo) = CInt(Val(Strings.Right(CType(sender, RadioButton).Name, 1)))
    End Sub

    Private Sub otherMediRB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles otherMediRB0.CheckedChanged, otherMediRB1.CheckedChanged, otherMediRB2.CheckedChanged, otherMediRB3.CheckedChanged
        ' 他医療機関受診の区分は、CO_memoに t1～t3 として残る
        If CType(sender, RadioButton).Checked Then Ipres_tairyou(IpresNo) = CInt(Val(Strings.Right(CType(sender, RadioButton).Name, 1)))
    End Sub

    Private Sub dispe_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dispeT0.Enter, dispeT1.Enter, dispeT2.Enter, dispeT3.Enter, dispeCO0.Enter
        ' dispeCO0 is the only combo box wired here; every other sender is a text box.
        If TypeOf sender Is TextBox Then
            Usefle.SelCtlTe(CType(sender, TextBox))
        Else
            Usefle.SelCtlCo(CType(sender, ComboBox))
        End If
    End Sub

    Private Sub dispeT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dispeT0.KeyPress, dispeT1.KeyPress, dispeT2.KeyPress
        ' Enter moves on: 全数量 → 指示回数, 調剤済数量 → 受付回, 調剤数量 → 数量反映
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Handled stops the Enter key from being processed further by the text box.
            e.Handled = True
            If sender Is dispeT0 Then
                dispeCO0.Focus()
            ElseIf sender Is dispeT1 Then
                dispeCO1.Focus()
            Else
                dispeB.Focus()
            End If
        End If
    End Sub

    Private Sub dispeCO0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dispeCO0.TextChanged
        ' 1回の調剤数量 = 全数量 / 指示回数
        If Val(dispeCO0.Text) > 0 And Val(dispeT0.Text) > 0 Then dispeT2.Text = Format(Int(Val(dispeT0.Text) / Val(dispeCO0.Text)), "")
    End Sub

    Private Sub dispeCO1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dispeCO1.TextChanged
        ' 調剤済数量 = 調剤数量 × (受付回 - 1)
        If Val(dispeCO1.Text) > 0 And Val(dispeT2.Text) > 0 Then dispeT1.Text = Format(Val(dispeT2.Text) * (Val(dispeCO1.Text) - 1), "")
    End Sub

    Private Sub dispeT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dispeT0.TextChanged, dispeT1.TextChanged, dispeT2.TextChanged, dispeT3.TextChanged
        ' 未調剤数量 = 全数量 - 調剤済数量 - 調剤数量
        If Val(dispeT0.Text) > 0 Then
            dispeT3.Text = Format(Val(dispeT0.Text) - Val(dispeT1.Text) - Val(dispeT2.Text), "")
        End If
    End Sub

    Private Sub dispeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dispeB.Click
        ' 数量反映: 日数欄に「調剤数量/全数量」を入れる
        If Val(dispeT0.Text) > 0 AndAlso Val(dispeT2.Text) > 0 Then
            ' The days box receives a value such as "30/100".
            cons_dr_suuT.Text = dispeT2.Text & "/" & dispeT0.Text
            If cons_dr_suuT.Enabled Then cons_dr_suuT.Focus()
        End If
    End Sub
#End Region

#Region "その他のコントロール"
    Private Sub TaToTimerB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaToTimerB.Click
        ' Without a timer the button does nothing; otherwise it toggles the timer and the caption
        ' shows the action the next click will take.
        If TaToReadTI Is Nothing Then Exit Sub
        TaToReadTI.Enabled = Not TaToReadTI.Enabled
        If TaToReadTI.Enabled Then
            TaToTimerB.Text = "タイマーオフ"
        Else
            TaToTimerB.Text = "タイマーオン"
        End If
    End Sub

    Private Sub custT0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles custT0.TextChanged
        ' 入力中の処方枠のラベルに患者名を出す
        If IpresNo <= 2 AndAlso I_ii_continue(IpresNo) > 0 Then
            CType(Controls("cust_selectL" & IpresNo.ToString), Label).Text = custT0.Text
        End If
    End Sub

    Private Sub dr_add_decisionB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dr_add_decisionB.Click
        ' 編集した薬剤加算を、クリックした行の剤に決定する
        Dim Izai, Idrug As Integer
        ' A group row at Iclick_row (column 16) is tried first; failing that, a drug row (column
        ' 10) is mapped to its group. When nothing matches, Izai ends one past the last index,
        ' which the check below detects.
        For Izai = 0 To Izai_array_suu(IpresNo)
            If Spres_zai(IpresNo, 16, Izai) = Format(Iclick_row, "") Then Exit For
        Next
        If Izai > Izai_array_suu(IpresNo) Then
            For Idrug = 0 To Idrug_array_suu(IpresNo)
                If Spres_drug(IpresNo, 10, Idrug) = Format(Iclick_row, "") Then
                    Izai = PZdataIDInDa(IpresNo, Spres_drug(IpresNo, 0, Idrug), 0)
                    Exit For
                End If
            Next
        End If
        If Izai > Izai_array_suu(IpresNo) Then
            MsgBox("「調剤表」より、加算を決定する行をクリックしてください。")
            Exit Sub
        End If
        ' Only the code list is stored here; CDS_DR_ADD_KEISAN prices the entries of this column.
        Spres_zai(IpresNo, 9, Izai) = Trim(dr_add_editT.Text)
    End Sub

    Private Sub historyDGV_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles historyDGV.LostFocus
        ' 一覧を表示したときに隠した歴／Doボタンを戻す
        If IpresINstate(IpresNo) < 2 Then
            doB.Visible = True
            do2B.Visible = True
        End If
    End Sub

    Private Sub j_EnglishCB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles j_EnglishCB.Click
        ' 英文の薬剤情報に切り替えて表示し直す
        Benglish(IpresNo) = j_EnglishCB.Checked
        ' With no first drug there is nothing to show, so only the flag is kept.
        If Len(Spres_drug(IpresNo, 1, 0)) < 1 Then Exit Sub
        Dim CS As OleDbConnection = OpenNewDrugCON()
        JyouhouShow(CS)
        CloseNewDrugCON(CS)
    End Sub

    Private Sub no_memoT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles no_memoT.LostFocus
        ' The memo is written as Shift_JIS and replaces the file's content.
        If MsgBox("メモ内容を保存しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            My.Computer.FileSystem.WriteAllText(SinfoDir + "\TaData\State\NoteMemo.dat", no_memoT.Text, False, System.Text.Encoding.GetEncoding("shift_jis"))
        End If
    End Sub

    Private Sub no_stEffectCH_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles no_stEffectCH.CheckStateChanged
        ' 手帳の見本を描き直す
        no_paperP.Invalidate()
    End Sub

    Private Sub no_stPreserveB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles no_stPreserveB.Click
        ' 手帳の印刷様式を NoteStyl.dat に保存する(pre_noteB_Click が1～10番目の項目を読む)
        Dim Snote As String
        ' The field order must match the reader: the tag comes first, then ten values. CStr writes
        ' each Boolean as True or False.
        Snote = "NoteStyl," & CStr(no_stGeneCH.Checked) & "," & CStr(no_stEffectCH.Checked) & "," & CStr(no_stPicturCH.Checked) & "," & _
            CStr(no_stInterCH.Checked) & "," & no_stCoNumCO.Text & "," & CStr(no_stCoSayouCH.Checked) & "," & CStr(no_stCoTyuuiCH.Checked) & "," & _
            CStr(no_stCoInputRB.Checked) & "," & CStr(no_stCoDangerRB.Checked) & "," & CStr(no_stCoRandRB.Checked)
        My.Computer.FileSystem.WriteAllText(SinfoDir & "\TaData\State\NoteStyl.dat", Snote, False, System.Text.Encoding.GetEncoding("shift_jis"))
    End Sub

    Private Sub raikyokuL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles raikyokuL.TextChanged
        ' The label is hidden whenever it holds no text.
        raikyokuL.Visible = Len(raikyokuL.Text) > 0
    End Sub

    Private Sub tekiyouCO_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles tekiyouCO.SelectionChangeCommitted
        ' 摘要の区分は Spres_data の1文字目(CO_data)
        Spres_data(IpresNo) = ConvPresDataInsu(Spres_data(IpresNo), 1, 1, Format(tekiyouCO.SelectedIndex, ""), 2)
    End Sub
#End Region

End Class
