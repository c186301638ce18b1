' Saves edits to the patient shown on the main form and loads earlier data for a new prescription.
' CustDxUpdate compares the patient controls with the InsuDataB arrays for slot Ino. Only if
' something differs and the user agrees does it write through DBin_outB.UpdateCustInOut, and
' optionally to a mirror Prepare12.mdb. It then reloads the patient with CUST_YOMIKOMI and
' redisplays it. HyouziDHD shows doctor and hospital data and, for a continued prescription, may
' call DoSyhou, which offers the newest dispensing record at the same hospital and loads it
' through PRES_DATA into prepareDGV.
Imports System.Data.OleDb

Partial Class mainF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when nothing changed or the user declines to save. It also returns True after a
    ''' full save, reload and redisplay. It returns False when a save or the reload fails, or when
    ''' any error reaches ErrHand.
    ''' </summary>
    Private Function CustDxUpdate(ByRef yr_cduCON As OleDbConnection, ByRef dr_cduCON As OleDbConnection, ByVal Sdata As String, ByVal Ino As Integer) As Boolean
        ' Starts False as a local Boolean and is only ever set to True, so a single differing
        ' field is enough to trigger the save prompt.
        Dim Bcustomer_update As Boolean
        ' Stays Nothing unless the mirror branch opens it; ErrHand tests for Nothing before
        ' closing.
        Dim mr_cduCON As OleDbConnection = Nothing
        ' Supdateda(0) carries the converted sex value and Supdateda(1) the kubun value.
        ' Iinsu_futan holds five burden rates: index 0 for the main insurance and 1 to 4 for the
        ' four public programs.
        Dim Supdateda(3) As String, Iinsu_futan(4) As Integer

        On Error GoTo ErrHand

        ' Every early "Return CustDxUpdate" below therefore reports False.
        CustDxUpdate = False
        ' The five number fields are passed through Usefle.ChrCndA and written back before
        ' comparison, so the comparison and the saved values use the same converted text.
        custT5.Text = Usefle.ChrCndA(custT5.Text)
        custT8.Text = Usefle.ChrCndA(custT8.Text)
        custT11.Text = Usefle.ChrCndA(custT11.Text)
        custT14.Text = Usefle.ChrCndA(custT14.Text)
        custT17.Text = Usefle.ChrCndA(custT17.Text)
        ' Comparisons use the untrimmed control text, while the save passes Trim'd values, so
        ' added spaces count as a change. custT1, custT2 and custT4 are saved but never compared.
        If custT0.Text <> InsuDataB.Scust_pres_name(Ino) Then Bcustomer_update = True

        Supdateda(0) = MG_reseB7.ConvSeibetuMG(True, custT4.Text)
        If cust_kindCO.Text <> InsuDataB.Scust_pres_kind(Ino) Then Bcustomer_update = True

        If InsuDataB.Scust_pres_kubun(Ino) = "0" Then
            ' A kubun change is detected only when the stored value is "0" or "1" and the matching
            ' option button is no longer checked.
            If kubunOP0.Checked <> True Then Bcustomer_update = True
            Supdateda(1) = "1"
        ElseIf InsuDataB.Scust_pres_kubun(Ino) = "1" Then
            If kubunOP1.Checked <> True Then Bcustomer_update = True
            Supdateda(1) = "0"
        End If

        If custT5.Text <> InsuDataB.Sinsu_pres_no(Ino) Then Bcustomer_update = True
        If custT6k.Text <> InsuDataB.Sinsu_pres_kigou(Ino) Then Bcustomer_update = True
        If custT6b.Text <> InsuDataB.Sinsu_pres_bangou(Ino) Then Bcustomer_update = True
        ' The stored rate is expected only when an insurer number is stored. For example, a stored
        ' number with rate 30 expects "30", while no stored number expects "", so any rate typed
        ' against an empty insurer counts as a change.
        If custT7.Text <> CStr(IIf(Len(InsuDataB.Sinsu_pres_no(Ino)) > 0, InsuDataB.Iinsu_pres_futan(Ino), "")) Then Bcustomer_update = True
        ' Val reads the leading number, so "30%" gives 30, and empty or non-numeric text gives 0.
        Iinsu_futan(0) = Val(custT7.Text)

        ' The four public programs repeat the insurer pattern: number, recipient number, then a
        ' rate compared only when a number is stored.
        If custT8.Text <> InsuDataB.Spub1_pres_No(Ino) Then Bcustomer_update = True
        If custT9.Text <> InsuDataB.Spub1_pres_zyukyu(Ino) Then Bcustomer_update = True
        If custT10.Text <> CStr(IIf(Len(InsuDataB.Spub1_pres_No(Ino)) > 0, InsuDataB.Ipub1_pres_futan(Ino), "")) Then Bcustomer_update = True
        Iinsu_futan(1) = Val(custT10.Text)

        If custT11.Text <> InsuDataB.Spub2_pres_No(Ino) Then Bcustomer_update = True
        If custT12.Text <> InsuDataB.Spub2_pres_zyukyu(Ino) Then Bcustomer_update = True
        If custT13.Text <> CStr(IIf(Len(InsuDataB.Spub2_pres_No(Ino)) > 0, InsuDataB.Ipub2_pres_futan(Ino), "")) Then Bcustomer_update = True
        Iinsu_futan(2) = Val(custT13.Text)

        If custT14.Text <> InsuDataB.Spub3_pres_No(Ino) Then Bcustomer_update = True
        If custT15.Text <> InsuDataB.Spub3_pres_zyukyu(Ino) Then Bcustomer_update = True
        If custT16.Text <> CStr(IIf(Len(InsuDataB.Spub3_pres_No(Ino)) > 0, InsuDataB.Ipub3_pres_futan(Ino), "")) Then Bcustomer_update = True
        Iinsu_futan(3) = Val(custT16.Text)

        If custT17.Text <> InsuDataB.Spub4_pres_No(Ino) Then Bcustomer_update = True
        If custT18.Text <> InsuDataB.Spub4_pres_zyukyu(Ino) Then Bcustomer_update = True
        If custT19.Text <> CStr(IIf(Len(InsuDataB.Spub4_pres_No(Ino)) > 0, InsuDataB.Ipub4_pres_futan(Ino), "")) Then Bcustomer_update = True
        Iinsu_futan(4) = Val(custT19.Text)

        If commentT.Text <> InsuDataB.Scust_pres_comment(Ino) Then Bcustomer_update = True
        ' heiyouT is converted through the drug connection before comparison, and the same
        ' conversion is repeated in both save calls, so the stored form is the converted text.
        If InsuB.ConvDrugComRetInsu(dr_cduCON, heiyouT.Text) <> InsuDataB.Scust_pres_heiyou(Ino) Then Bcustomer_update = True
        If allergyT.Text <> InsuDataB.Scust_pres_allergy(Ino) Then Bcustomer_update = True

        If Bcustomer_update Then
            ' On No, the edited controls are left as typed and nothing is written.
            If MsgBox("患者データが変更されています。変更を保存しますか。", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Return True
            ' An unrecognizable birth date in custT2 makes DateValue raise error 13, which
            ' ErrHand reports.
            If DBin_outB.UpdateCustInOut(yr_cduCON, Trim(custT1.Text), Trim(custT0.Text), "", Supdateda(0),
                   Format(DateValue(Trim(custT2.Text)), "yyyy/MM/dd"), Strings.Left(Trim(cust_kindCO.Text), 1), Supdateda(1), "",
                   Trim(allergyT.Text), "", InsuB.ConvDrugComRetInsu(dr_cduCON, heiyouT.Text), "", "", "", Trim(commentT.Text), "", "", "", "", "",
                   Trim(custT5.Text), Supdateda(2), Supdateda(3), "", "", Format(Iinsu_futan(0), ""), "", "", "", "", "",
                   Trim(custT8.Text), Trim(custT9.Text), Format(Iinsu_futan(1), ""), "", 0,
                   Trim(custT11.Text), Trim(custT12.Text), Format(Iinsu_futan(2), ""), "", 0,
                   Trim(custT14.Text), Trim(custT15.Text), Format(Iinsu_futan(3), ""), "", 0,
                   Trim(custT17.Text), Trim(custT18.Text), Format(Iinsu_futan(4), ""), "", 0,
                   "", "", "", "", "", "", InsuDataB.Scust_pres_tel(Ino), InsuDataB.Scust_pres_name(Ino), 2) = False Then Return CustDxUpdate

            ' The mirror is written only when IniB.Bmirror is set. The file name is appended
            ' directly to Smirror_folder, so the folder setting needs a trailing separator. The
            ' argument list matches the main save.
            If IniB.Bmirror Then
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") Then
                    mr_cduCON = New OleDbConnection()
                    mr_cduCON.ConnectionString = mainB.ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "")
                    mr_cduCON.Open()
                    ' A failed mirror write returns False even though the main database has
                    ' already been written.
                    If DBin_outB.UpdateCustInOut(mr_cduCON, Trim(custT1.Text), Trim(custT0.Text), "", Supdateda(0),
                        Format(DateValue(Trim(custT2.Text)), "yyyy/MM/dd"), Strings.Left(Trim(cust_kindCO.Text), 1), Supdateda(1), "",
                        Trim(allergyT.Text), "", InsuB.ConvDrugComRetInsu(dr_cduCON, heiyouT.Text), "", "", "", Trim(commentT.Text), "", "", "", "", "",
                        Trim(custT5.Text), Supdateda(2), Supdateda(3), "", "", Format(Iinsu_futan(0), ""), "", "", "", "", "",
                        Trim(custT8.Text), Trim(custT9.Text), Format(Iinsu_futan(1), ""), "", 0,
                        Trim(custT11.Text), Trim(custT12.Text), Format(Iinsu_futan(2), ""), "", 0,
                        Trim(custT14.Text), Trim(custT15.Text), Format(Iinsu_futan(3), ""), "", 0,
                        Trim(custT17.Text), Trim(custT18.Text), Format(Iinsu_futan(4), ""), "", 0,
                        "", "", "", "", "", "", InsuDataB.Scust_pres_tel(Ino), InsuDataB.Scust_pres_name(Ino), 2) = False Then mr_cduCON.Close() : Return CustDxUpdate
                    If mr_cduCON IsNot Nothing Then mr_cduCON.Close()
                ElseIf mainB.Bmirror_msg = False Then
                    ' The warning repeats on every save while the mirror file is missing, until
                    ' the user answers Yes and sets mainB.Bmirror_msg. The default button is No.
                    If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & "今後、このメッセージを表示しなくしますか?",
                                  MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                        mainB.Bmirror_msg = True
                    End If
                End If
            End If

            ' After the save, the customer combo is refreshed and the patient is reread by the
            ' trimmed name, so the redisplay reflects what the database now holds.
            DataHyouziB.SetCustComboDaHy(cons_custCO0, False, False, InsuB.Bitti_combo)
            ' A failed reload resets the cursor and returns False, with the database already
            ' written.
            If CUST_YOMIKOMI(yr_cduCON, Trim(custT0.Text)) = False Then Cursor.Current = Cursors.Default : Return CustDxUpdate
            InsuDataB.ReplaceCustPresDataInDa(Ino)
            ' HyouziCustDaHy runs after ReplaceCustPresDataInDa, and the label below uses
            ' Scust_pres_name(Ino) only after both, so it shows the name as it stands after the
            ' reload steps.
            DataHyouziB.HyouziCustDaHy(dr_cduCON, Ino)
            ' A label named cust_selectL followed by Ino, e.g. cust_selectL2, must exist on the
            ' form. Otherwise the Text assignment fails into ErrHand.
            DirectCast(Controls("cust_selectL" & Ino.ToString), Label).Text = InsuDataB.Scust_pres_name(Ino)

        End If
        Return True

ErrHand:
        ' Closing here covers an error raised between opening the mirror connection and the normal
        ' close.
        If mr_cduCON IsNot Nothing Then mr_cduCON.Close()
        ' Exit Function leaves the result at False, as do all other errors after their message.
        If Err.Number = 13 Then MsgBox("生年月日が認識できません。") : custT2.Focus() : Exit Function
        MsgBox(ErrorToString)
    End Function

    ''' <summary>
    ''' Returns True only when DataCustInOut finds the patient and the user does not choose to go
    ''' back and edit after a check message. Scu_name is passed ByRef but is not changed here.
    ''' </summary>
    Public Function CUST_YOMIKOMI(ByRef yr_cyCON As OleDbConnection, ByRef Scu_name As String) As Boolean
        Dim Bcust_alrigh As Boolean, Scu_select_sql As String
        Bcust_alrigh = False

        '患者情報（顧客）配列クリア()
        DBin_outB.ClearCustInOut(3)

        ' The lookup is by name, with an empty first argument and today's date formatted
        ' yyyy/MM/dd.
        If DBin_outB.DataCustInOut(yr_cyCON, "", Scu_name, Format(Now, "yyyy/MM/dd"), 2) Then

            ' CustMoreChackDX returns message text, empty when it finds nothing. The text is shown
            ' only when IniB.Bmsgbox is True, so with messages off every warning is ignored and
            ' loading continues.
            Scu_select_sql = DX_BasB.CustMoreChackDX(DBin_outB.ScustS_name, DBin_outB.ScustS_birth, DBin_outB.ScustS_disti, DBin_outB.IinsuS_futan, DBin_outB.ScustS_kind, DBin_outB.SinsuS_no, DBin_outB.SinsuS_bangou, DBin_outB.SinsuS_koufu, DBin_outB.SinsuS_yuukou, DBin_outB.SpubS1_No, DBin_outB.SpubS1_zyukyu, DBin_outB.SpubS2_No, DBin_outB.SpubS2_zyukyu, DBin_outB.SpubS3_No, DBin_outB.SpubS3_zyukyu, DBin_outB.SpubS4_No, DBin_outB.SpubS4_zyukyu)
            If Scu_select_sql <> "" And IniB.Bmsgbox Then
                GuideB7.GuideIndicateGu("Useful6")
                ' Yes sets mainB.IformShow and IformProp and leaves before the result is assigned,
                ' so the function returns False. CustDxUpdate then reports failure even though its
                ' save already happened.
                If MsgBox(Scu_select_sql & vbCrLf & "患者データを修正し、再入力しますか?" & vbCrLf & "データが正しいのに表示された場合、「いいえ」を選択しそのまま進めてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then mainB.IformShow = 31 : mainB.IformProp = 11 : Exit Function
            End If

            ' The second check, CustChackDX, also receives today's date and uses the same prompt
            ' handling as the first.
            Scu_select_sql = DX_BasB.CustChackDX(3, DBin_outB.ScustS_name, DBin_outB.ScustS_birth, DBin_outB.ScustS_disti, DBin_outB.IinsuS_futan, DBin_outB.ScustS_kind, DBin_outB.SinsuS_no, DBin_outB.SinsuS_bangou, DBin_outB.SinsuS_koufu, DBin_outB.SinsuS_yuukou, DBin_outB.SpubS1_No, DBin_outB.SpubS1_zyukyu, DBin_outB.SpubS2_No, DBin_outB.SpubS2_zyukyu, DBin_outB.SpubS3_No, DBin_outB.SpubS3_zyukyu, DBin_outB.SpubS4_No, DBin_outB.SpubS4_zyukyu, Format(Now, "yyyy/MM/dd"))
            If Scu_select_sql <> "" And IniB.Bmsgbox Then
                GuideB7.GuideIndicateGu("Useful6")
                If MsgBox(Scu_select_sql & vbCrLf & "患者データを修正し、再入力しますか?" & vbCrLf & "データが正しいのに表示された場合、「いいえ」を選択しそのまま進めてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then mainB.IformShow = 31 : mainB.IformProp = 11 : Exit Function
            End If

            ' The 5 x 2 Shutan_DX table is emptied before success is recorded.
            For MG As Integer = 0 To 4
                For M As Integer = 0 To 1
                    Shutan_DX(MG, M) = "" 'bhokenja_no,bkigou
                Next
            Next
            Bcust_alrigh = True
        End If

        CUST_YOMIKOMI = Bcust_alrigh
    End Function

    ''' <summary>
    ''' Loads doctor, hospital and department data for slot Ino, shows it, hides cons_hospCO and
    ''' sets Bpres_change. Any exception goes to the empty Catch, leaving whatever was already
    ''' updated.
    ''' </summary>
    Public Sub HyouziDHD(ByRef yr_hdhdCON As OleDbConnection, ByRef dr_hdhdCON As OleDbConnection, ByRef st_hdhdCON As OleDbConnection, ByVal Ino As Integer, ByVal Bflug As Boolean)
        Try
            '医者配列クリア()
            Dim iyr_dhdR As OleDbDataReader = Nothing
            DBin_outB.AcquDHDsDataInOut(yr_hdhdCON, iyr_dhdR, InsuDataB.Ldhd_pres_ID(Ino), False, InsuDataB.Sdoct_pres_ID(Ino), InsuDataB.Shosp_pres_tel(Ino), InsuDataB.Idepa_pres_ID(Ino), 0, 1, 1)
            ' The reader may come back Nothing or already closed, so it is closed only when still
            ' open.
            If iyr_dhdR IsNot Nothing Then If iyr_dhdR.IsClosed = False Then iyr_dhdR.Close()

            cons_doctT.Text = InsuDataB.Sdoct_pres_name(Ino) : cons_depaCO.Text = InsuDataB.Sdepa_pres_depart(Ino)
            DataHyouziB.HyouziHospDaHy(Ino)
            cons_hospCO.Visible = False
            InsuDataB.Bpres_change = True
            ' Earlier records are consulted only when I_ii_continue(Ino) is 1.
            If I_ii_continue(Ino) = 1 Then '前回調剤参照して処方作成
                ' DoSyhou runs when Bflug is True and either the slot has no first drug entry or
                ' Bteisei_kako(Ino) is False. VB Or and And evaluate both sides here, which is
                ' harmless because both are plain reads.
                If (Len(InsuDataB.Spres_drug(Ino, 1, 0)) = 0 Or Bteisei_kako(Ino) = False) And Bflug = True Then  '処方データ
                    DoSyhou(yr_hdhdCON, dr_hdhdCON, st_hdhdCON)
                ElseIf Len(InsuDataB.Spres_zai(Ino, 2, 0)) > 0 And Bteisei_kako(Ino) Then
                    ' CLng raises on non-numeric text, which ends in the Catch.
                    If CLng(InsuDataB.Spres_zai(Ino, 2, 0)) <> InsuDataB.Ldhd_pres_ID(Ino) Then
                        '定型点数登録後、処方でドクター情報が違った時の対応
                        For Izai As Integer = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                            ' Each zai row from 0 through the stored count gets the current ID as
                            ' text; for example, ID 15 becomes "15".
                            InsuDataB.Spres_zai(Ino, 2, Izai) = Format(InsuDataB.Ldhd_pres_ID(Ino), "")
                        Next
                    End If
                End If
                If cons_pr_dateT.Enabled = True Then cons_pr_dateT.Focus()
            End If

        Catch Ex As Exception

        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Works on slot InsuDataB.IpresNo. Only the newest matching record is ever offered, because
    ''' the outer loop always exits after its first row.
    ''' </summary>
    Public Sub DoSyhou(ByRef yr_dsCON As OleDbConnection, ByRef dr_dsCON As OleDbConnection, ByRef st_dsCON As OleDbConnection)
        Dim dosyhou_Wbtn As Short
        Dim myReader_dosyobou2 As OleDbDataReader = Nothing, myReader_dosyobou3 As OleDbDataReader = Nothing
        On Error GoTo DoError ' ユーザー定義エラー処理を設定します。

        Dim comm_yr As New OleDbCommand
        Dim comm_yr2 As New OleDbCommand
        comm_yr.Connection = yr_dsCON
        comm_yr2.Connection = yr_dsCON
        With comm_yr
            ' OleDb binds ? placeholders by position, so the AddWithValue calls must stay in this
            ' order; their names are ignored. Appending "" turns Nothing into an empty string.
            .CommandText = "SELECT CO_ID,CO_consdate,CO_add,HO_medical FROM considerations,hospitals WHERE considerations.HO_telID=hospitals.HO_telID  AND IC_custTelID=? AND considerations.HO_telID=? ORDER BY CO_consdate DESC"
            .Parameters.AddWithValue("@IC_custTelID", InsuDataB.Scust_pres_tel(InsuDataB.IpresNo) & "")
            .Parameters.AddWithValue("@HO_telID", InsuDataB.Shosp_pres_tel(InsuDataB.IpresNo) & "")
            myReader_dosyobou2 = comm_yr.ExecuteReader

            While myReader_dosyobou2.Read()
                ' The cursor is reset before each dialog and set back to the wait cursor after Yes
                ' or No.
                Cursor.Current = Cursors.Default
                If MsgBox(myReader_dosyobou2.Item("HO_medical") & "における前回の調剤記録を参照しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor
                    comm_yr2.CommandText = SqlB.ConsRegiSQL("*", myReader_dosyobou2.Item("CO_ID"))
                    myReader_dosyobou3 = comm_yr2.ExecuteReader
                    While myReader_dosyobou3.Read()
                        ' The first row whose CR_bunkatu contains T, B or D triggers a single
                        ' question. Either answer ends the scan, and rows without these letters
                        ' are skipped.
                        If InStr(myReader_dosyobou3.Item("CR_bunkatu"), "T") > 0 Or InStr(myReader_dosyobou3.Item("CR_bunkatu"), "B") > 0 Or InStr(myReader_dosyobou3.Item("CR_bunkatu"), "D") > 0 Then
                            If MsgBox("分割調剤の２回目以降の処方ですか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                ' Yes replaces the prescription date with the earlier one and sets
                                ' Bdo_bunkatu. D maps to 1, B to 2 and T to 3, tested in that
                                ' order, so "DB" gives 1.
                                cons_pr_dateT.Text = Usefle.StrCheck(myReader_dosyobou3.Item("CR_presdate"))
                                Dpr_Date(InsuDataB.IpresNo) = DateValue(cons_pr_dateT.Text)
                                Bdo_bunkatu(InsuDataB.IpresNo) = True
                                If InStr(myReader_dosyobou3.Item("CR_bunkatu"), "D") > 0 Then
                                    InsuDataB.Ipres_bunkatu(InsuDataB.IpresNo) = 1 'bunkatu_ij(false)
                                ElseIf InStr(myReader_dosyobou3.Item("CR_bunkatu"), "B") > 0 Then
                                    InsuDataB.Ipres_bunkatu(InsuDataB.IpresNo) = 2 'bunkatu_ij(1)
                                ElseIf InStr(myReader_dosyobou3.Item("CR_bunkatu"), "T") > 0 Then
                                    InsuDataB.Ipres_bunkatu(InsuDataB.IpresNo) = 3
                                End If
                                Exit While
                            Else : Exit While
                            End If
                        End If
                    End While
                    If myReader_dosyobou3.IsClosed = False Then myReader_dosyobou3.Close()
                    ' The prescription date comes from cons_pr_dateT, which may have just been
                    ' replaced, and the consultation date from cons_co_dateT. Unparseable text in
                    ' either field goes to DoError.
                    If PRES_DATA(yr_dsCON, dr_dsCON, st_dsCON, Usefle.StrCheck(myReader_dosyobou2.Item("CO_ID")), "", Usefle.StrCheck(myReader_dosyobou2.Item("CO_add")), Format(DateValue(cons_pr_dateT.Text), "yyyy/MM/dd"), Format(DateValue(cons_co_dateT.Text), "yyyy/MM/dd"), InsuDataB.Sdoct_pres_name(InsuDataB.IpresNo), False, I_ii_continue(InsuDataB.IpresNo)) = False Then myReader_dosyobou2.Close() : comm_yr.Dispose() : comm_yr2.Dispose() : Exit Sub
                    ' After a successful load, the grid is filled and the consideration fields are
                    ' cleared from 0 to 8, whereas No clears only 0 to 5.
                    DataHyouziB.GridShowConsDaHy(yr_dsCON, dr_dsCON, st_dsCON, Me, prepareDGV, 4, InsuDataB.Izai_array_suu(InsuDataB.IpresNo), InsuDataB.Idrug_array_suu(InsuDataB.IpresNo))
                    DataHyouziB.ClearConsiderationDaHy(0, 8)
                    enoughT.Text = ""
                    GuideB7.GuideIndicateGu("PrDiIn")
                Else
                    Cursor.Current = Cursors.WaitCursor
                    DataHyouziB.ClearConsiderationDaHy(0, 5)
                    GuideB7.GuideIndicateGu("PrIn5")
                End If
                Exit While
            End While
            If myReader_dosyobou2.IsClosed = False Then myReader_dosyobou2.Close()
        End With
        Cursor.Current = Cursors.Default
        If cons_doctCO1.Items.Count > 0 Then cons_doctCO1.Items.Clear()
        If InsuDataB.IpresINstate(InsuDataB.IpresNo) = 1 And cons_pr_dateT.Enabled = True Then cons_pr_dateT.Focus()
        If comm_yr IsNot Nothing Then comm_yr.Dispose()
        If comm_yr2 IsNot Nothing Then comm_yr2.Dispose()

        Exit Sub

DoError:
        ' Retry re-runs the failing statement and Ignore continues with the next one. Abort resets
        ' the cursor, closes any open reader and disposes both commands before leaving.
        dosyhou_Wbtn = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case dosyhou_Wbtn
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                If myReader_dosyobou3 IsNot Nothing Then If myReader_dosyobou3.IsClosed = False Then myReader_dosyobou3.Close()
                If myReader_dosyobou2 IsNot Nothing Then If myReader_dosyobou2.IsClosed = False Then myReader_dosyobou2.Close()
                If comm_yr IsNot Nothing Then comm_yr.Dispose()
                If comm_yr2 IsNot Nothing Then comm_yr2.Dispose()
                Exit Sub
        End Select

    End Sub

End Class
