' Writes patient, hospital and doctor edits to an OLE DB database. UpdateCustInOut first runs
' interactive checks on patient input. Inside one ReadCommitted transaction it then resolves the
' insurance record, the reduction row and the public-aid IDs, collects them in saveID and writes
' them into the insu_custs row found by the old patient ID. When the history database file exists,
' it also renames the patient ID there. DeleteDoctInOut removes a doctor's consultations and then
' the doctor row in one transaction, while UpdateHospInOut updates one hospitals row without a
' transaction. All of them bind positional parameters through SetSqlParameters, so the order of
' the values must follow the order of the ? marks.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module DBin_outB
    ''' <summary>
    ''' Returns True only when the transaction commits. Iflug below 3 runs the interactive checks
    ''' first. Any GoTo DBErrPoint leaves Bresult False, and Finally still disposes the command.
    ''' </summary>
    Public Function UpdateCustInOut(ByRef yr_ucioCON As OleDbConnection, ByRef Scust_tel As String, ByRef Scust_name As String, ByRef Scust_furigana As String, ByVal Scust_disti As String, ByVal Scust_birth As String, ByVal Scust_kind As String, ByVal Scust_kubun As String, ByVal Scust_address As String, ByVal Scust_allergy As String, ByVal Scust_dr_allergy As String, ByVal Scust_heiyou As String, ByVal Scust_otc_heiyou As String, ByVal Scust_fukusayou As String, ByVal Scust_taisitu As String, ByVal Scust_comment As String, ByVal Scust_yakkyoku As String, ByVal Scust_kakari_ya As String, ByVal Scust_data As String, ByVal Scust_mode As String, ByVal Scust_memo As String, ByVal Sinsu_no As String, ByVal Sinsu_kigou As String, ByVal Sinsu_bangou As String, ByVal Sinsu_koufu As String, ByVal Sinsu_yuukou As String, ByVal Sinsu_futan As String, ByVal Sinsu_syoku As String, ByVal Sgen_No As String, ByVal Sgen_kubun As String, ByVal Sgen_wari As String, ByVal Sgen_kin As String, ByVal Spub1_No As String, ByVal Spub1_zyukyu As String, ByVal Spub1_futan As String, ByVal Spub1_nini As String, ByVal Spub1_zyou As String, ByVal Spub2_No As String, ByVal Spub2_zyukyu As String, ByVal Spub2_futan As String, ByVal Spub2_nini As String, ByVal Spub2_zyou As String, ByVal Spub3_No As String, ByVal Spub3_zyukyu As String, ByVal Spub3_futan As String, ByVal Spub3_nini As String, ByVal Spub3_zyou As String, ByVal Spub4_No As String, ByVal Spub4_zyukyu As String, ByVal Spub4_futan As String, ByVal Spub4_nini As String, ByVal Spub4_zyou As String, ByVal Slo_kigou As String, ByVal Slo_No As String, ByVal Slo_zyukyu As String, ByVal Slo_futan As String, ByVal Slo_zyougen As String, ByVal Slo_mozi As String, ByVal Sic_ID As String, ByVal Sic_name As String, ByVal Iflug As Integer) As Boolean
        ''登録成功==True
        Dim i, j, Ilen, Ija As Integer
        Dim yr_ucioCOM As New OleDbCommand
        Dim yr_ucioREC As OleDbDataReader
        Dim yr_ucioTRA As OleDbTransaction = Nothing
        ' These are the foreign keys written into insu_custs: slot 0 is the insurance IN_ID, slots
        ' 1 to 4 are PU_1ID to PU_4ID, and slot 5 is LO_ID. A slot never filled is written as 0,
        ' for example IN_ID=0 when Sinsu_no is empty.
        Dim saveID(5) As Integer
        ' newinID holds an exact matching insurance row, Iinid the insurance row already linked to
        ' the old ID, and Ilocalpub the ID of an existing reduction row.
        Dim newinID, Iinid, Ilocalpub As Integer
        Dim Sguide As String
        Dim Bresult As Boolean

        ' Bresult starts False, so every GoTo exit and every caught exception returns False.
        newinID = 0 : Iinid = 0 : Ilocalpub = 0 : Bresult = False

        Try
            yr_ucioCOM.Connection = yr_ucioCON

            ' The warnings and the ID and name uniqueness checks run only when Iflug is below 3.
            ' Callers passing 3 or more go straight to the transaction with the values as given.
            If Iflug < 3 Then '更新の場合
                '確認事項チェック
                Sguide = CustMoreChackDX(Scust_name, Scust_birth, Scust_disti, Sinsu_futan, Scust_kind, Sinsu_no, Sinsu_bangou, Sinsu_koufu, Sinsu_yuukou, Spub1_No, Spub1_zyukyu, Spub2_No, Spub2_zyukyu, Spub3_No, Spub3_zyukyu, Spub4_No, Spub4_zyukyu)
                ' A non-empty guide text means the check found something. When Bmsgbox is False
                ' the warning is skipped and saving continues. Yes returns False so the user can
                ' re-enter the data; No carries on.
                If Sguide <> "" And Bmsgbox = True Then
                    GuideIndicateGu("Useful6", 1)

                    If MsgBox(Sguide & vbCrLf & "再入力しますか。" & vbCrLf & _
                        "データが正しいのに表示された場合、「いいえ」を選択しそのまま進めてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then '75
                        GoTo DBErrPoint
                    End If
                End If

                '次に重複チェック
                Sguide = CustChackDX(2, Scust_name, Scust_birth, Scust_disti, Sinsu_futan, Scust_kind, Sinsu_no, Sinsu_bangou, Sinsu_koufu, Sinsu_yuukou, Spub1_No, Spub1_zyukyu, Spub2_No, Spub2_zyukyu, Spub3_No, Spub3_zyukyu, Spub4_No, Spub4_zyukyu, Format(Now, "yyyy/MM/dd")) '■郵送時追加
                ' The duplicate check gets mode 2 and today's date as yyyy/MM/dd. Its result is
                ' handled with the same Yes/No rule as the check above.
                If Sguide <> "" And Bmsgbox = True Then '■郵送時追加
                    GuideIndicateGu("Useful6", 1)
                    If MsgBox(Sguide & vbCrLf & "再入力しますか。" & vbCrLf & _
                        "データが正しいのに表示された場合、「いいえ」を選択しそのまま進めてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then '73
                        GoTo DBErrPoint
                    End If
                End If

                'insu_custsの文字列長チェック
                If InsuB.BoolFieldBytInsu(yr_ucioCON, "insu_custs", "IC_custTelID", Scust_tel) = True Then
                    ' The ID and name lengths are checked by InsuB against the insu_custs columns.
                    ' Allergy, concomitant drugs, OTC drugs and address use fixed Len limits of
                    ' 50, 100, 50 and 50. Only the first failing field is reported.
                    MsgBox("IDの項目を15文字以下にしてください。") : GoTo DBErrPoint
                ElseIf InsuB.BoolFieldBytInsu(yr_ucioCON, "insu_custs", "IC_customer", Scust_name) = True Then
                    MsgBox("患者名の項目を15文字以下にしてください。") : GoTo DBErrPoint
                ElseIf Len(Scust_allergy) > 50 Then
                    MsgBox("アレルギーの項目を50文字以下にしてください。") : GoTo DBErrPoint
                ElseIf Len(Scust_heiyou) > 100 Then
                    MsgBox("併用薬の項目を100文字以下にしてください。") : GoTo DBErrPoint
                ElseIf Len(Scust_otc_heiyou) > 50 Then
                    MsgBox("OTC併用薬の項目を50文字以下にしてください。") : GoTo DBErrPoint
                ElseIf Len(Scust_address) > 50 Then
                    MsgBox("住所の項目を50文字以下にしてください。") : GoTo DBErrPoint
                End If

                '-----分けた-----------------
                '追加-ID
                If Scust_tel <> Sic_ID Then '追加
                    ' This runs only when the ID changed, so an unchanged ID never collides with
                    ' its own row. On each collision the last two characters are read as a number
                    ' and i is added to it, so the increments add up across tries.
                    For i = 1 To 99
                        If SameData(yr_ucioCON, "insu_custs", "IC_custTelID", Scust_tel) = False Then
                            Exit For
                        Else
                            ' For example, "1234567" is taken, so i=1 gives "12345"&68 =
                            ' "1234568". If that is also taken, i=2 reads 68+2 and gives
                            ' "1234570". A non-numeric tail is read as 0 by Val.
                            Scust_tel = Microsoft.VisualBasic.Left(Scust_tel, Math.Max(Len(Scust_tel) - 2, 0)) & Format(Val(Microsoft.VisualBasic.Right(Scust_tel, 2)) + i, "")
                            ' After the 99th altered ID the loop gives up: it warns the user,
                            ' focuses the ID box when the prescription form is not shown, and
                            ' returns False.
                            If i = 99 Then
                                MsgBox("同じ患者IDの人がすでに登録されています。患者IDを変更してください。")
                                If Bprescrip_show = False Then
                                    If CustDataF.cust_telT.Enabled = True Then CustDataF.cust_telT.Focus()
                                End If
                                GoTo DBErrPoint
                            End If
                        End If
                    Next
                End If

                '追加-Name
                Scust_name = Scust_name.Replace(" ", "　")
                ' Both names get full-width spaces, so the comparison and the duplicate lookup see
                ' the same form the other input paths store.
                Sic_name = Sic_name.Replace(" ", "　") '20090320追加-他のところは入力時に変換--''''''

                ' The duplicate-name check runs only when the name differs from the stored one.
                ' This way, resaving a patient does not match the patient's own row.
                If Scust_name <> Sic_name Then '追加
                    If SameData(yr_ucioCON, "insu_custs", "IC_customer", Scust_name) = True Then
                        MsgBox("同姓同名の人がすでに登録されています。(○○　太郎_1丁目)等、(_)の後ろに地区などの区別できる文字を入れてください。")
                        ' An underscore is added to the name box so the user can type a
                        ' distinguishing suffix. Focus goes to the prescription combo when that
                        ' form is shown and the combo is enabled, and otherwise to the name box.
                        CustDataF.cust_nameT.Text = CustDataF.cust_nameT.Text & "_"
                        If Bprescrip_show = True Then
                            If PrescriptionF.custNameCO.Enabled = False Then
                            Else
                                PrescriptionF.custNameCO.Focus()
                            End If
                        Else
                            If CustDataF.cust_nameT.Enabled = True Then CustDataF.cust_nameT.Focus()
                        End If
                        GoTo DBErrPoint
                    End If
                End If
                '-------------------------------------
            End If

            'トランザク開始
            yr_ucioTRA = yr_ucioCON.BeginTransaction(IsolationLevel.ReadCommitted)
            ' Every statement from here on runs through yr_ucioCOM inside this transaction. All
            ' the GoTo exits above happen before it starts, so none of them leaves a transaction
            ' open.
            yr_ucioCOM.Transaction = yr_ucioTRA

            '保険証(Iin)
            If Sinsu_no <> "" Then '86追加
                '保険の高速化
                SetSqlParameters(yr_ucioCOM, Sinsu_no, Sinsu_kigou, Sinsu_bangou, Val(Sinsu_futan), Sinsu_syoku, Sinsu_koufu, Sinsu_yuukou)
                ' This looks for an insurances row equal in all seven fields. The burden rate goes
                ' through Val, so an empty rate is matched as 0. If several rows match, the loop
                ' keeps the last IN_ID read.
                yr_ucioCOM.CommandText = "SELECT * FROM insurances WHERE IN_insurance=?" _
                    & " AND IN_kigou=? AND IN_bangou=?" _
                    & " AND IN_rate=? AND IN_syokumu=? AND IN_koufu_date=?" _
                    & " AND IN_yuukou_date=?"
                yr_ucioREC = yr_ucioCOM.ExecuteReader()
                While yr_ucioREC.Read
                    newinID = Convert.ToInt32(ValCheck(yr_ucioREC.Item("IN_ID")))
                End While
                If yr_ucioREC.IsClosed = False Then : yr_ucioREC.Close() : End If
                ' The parameters are cleared so the next query, which has no ? marks, runs without
                ' leftover values.
                yr_ucioCOM.Parameters.Clear()

                ' Ija picks the case: 1 reuses an identical row, 2 inserts a new row, and 3
                ' overwrites the row currently linked to this patient.
                If newinID > 0 Then
                    Ija = 1
                Else

                    ' With no identical row, the IN_ID already linked to the old ID Sic_ID is
                    ' read. If one exists the user chooses between a new record (Yes gives 2) and
                    ' overwriting it (No gives 3). If none exists, a new row is always inserted.
                    yr_ucioCOM.CommandText = SdataCustSQL("IN_ID", Sic_ID, 1) '88追加'IN_ID
                    yr_ucioREC = yr_ucioCOM.ExecuteReader()
                    While yr_ucioREC.Read
                        Iinid = Convert.ToInt32(ValCheck(yr_ucioREC.Item("IN_ID")))
                    End While
                    If yr_ucioREC.IsClosed = False Then : yr_ucioREC.Close() : End If

                    If Iinid > 0 Then

                        GuideIndicateGu("DaMaCuIn13", 1)
                        If MsgBox("保険が変更されています。新しい保険として(別レセプトとする)登録しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            Ija = 2
                        Else
                            Ija = 3
                        End If
                    Else
                        Ija = 2
                    End If
                End If


                If Ija = 1 Then
                    saveID(0) = newinID
                ElseIf Ija = 2 Then
                    SetSqlParameters(yr_ucioCOM, Sinsu_no, Sinsu_kigou, Sinsu_bangou, Val(Sinsu_futan), Sinsu_syoku, Sinsu_koufu, Sinsu_yuukou)
                    yr_ucioCOM.CommandText = "INSERT INTO insurances (IN_insurance,IN_kigou,IN_bangou,IN_rate,IN_syokumu,IN_koufu_date,IN_yuukou_date,IN_recerve) VALUES (" _
                        & "?,?,?,?,?," _
                        & "?,?,'" & "" & "')"
                    i = yr_ucioCOM.ExecuteNonQuery() '追加--
                    yr_ucioCOM.Parameters.Clear()
                    System.Windows.Forms.Application.DoEvents()


                    ' The new row's ID is taken as the largest IN_ID. The read uses the same
                    ' transaction, so the insert just made is visible to it.
                    yr_ucioCOM.CommandText = "SELECT MAX(IN_ID) AS max_ID FROM insurances" '追加-レセ--120320
                    yr_ucioREC = yr_ucioCOM.ExecuteReader()
                    While yr_ucioREC.Read
                        saveID(0) = yr_ucioREC.Item("max_ID")
                    End While
                    If yr_ucioREC.IsClosed = False Then : yr_ucioREC.Close() : End If

                ElseIf Ija = 3 Then

                    'insurancesフィールドに値を書き込みます
                    SetSqlParameters(yr_ucioCOM, Sinsu_no, Sinsu_kigou, Sinsu_bangou, Val(Sinsu_futan), Sinsu_syoku, Sinsu_koufu, Sinsu_yuukou)
                    ' The linked row is changed in place and keeps its ID, so saveID(0) becomes
                    ' Iinid.
                    yr_ucioCOM.CommandText = "UPDATE insurances SET IN_insurance=?" _
                        & ",IN_kigou=?,IN_bangou=?" _
                        & ",IN_rate=?,IN_syokumu=?,IN_koufu_date=?" _
                        & ",IN_yuukou_date=? WHERE IN_ID=" & Iinid

                    i = yr_ucioCOM.ExecuteNonQuery() '追加--
                    yr_ucioCOM.Parameters.Clear()
                    saveID(0) = Iinid
                End If


                '''''------------------------------------------------------------------------
                '減免(その他欄)
                If Sgen_kubun <> "" Then
                    '重複(IN_ID+GE_kubun)
                    Ilocalpub = Val(SdataGenmenSQL(yr_ucioCON, yr_ucioTRA, "GE_ID", Format(saveID(0), ""), 2))
                    ' An existing reduction row is updated and relinked to saveID(0); otherwise a
                    ' new one is inserted. Only the first character of Sgen_kubun is stored. Rate
                    ' and amount go through Val, so non-numeric text becomes 0.
                    If Ilocalpub > 0 Then
                        SetSqlParameters(yr_ucioCOM, Sgen_No, Microsoft.VisualBasic.Left(Sgen_kubun, 1))
                        yr_ucioCOM.CommandText = "UPDATE genmens SET IN_ID='" & saveID(0) _
                            & "',GE_bangou=?" _
                            & ",GE_kubun=?,GE_wariai=" & Val(Sgen_wari) _
                            & ",GE_kingaku=" & Val(Sgen_kin) & " WHERE GE_ID=" & Ilocalpub
                        i = yr_ucioCOM.ExecuteNonQuery() '追加--
                        yr_ucioCOM.Parameters.Clear()
                    Else '無い場合
                        SetSqlParameters(yr_ucioCOM, Sgen_No, Microsoft.VisualBasic.Left(Sgen_kubun, 1))
                        yr_ucioCOM.CommandText = "INSERT INTO genmens (IN_ID,GE_bangou,GE_kubun,GE_wariai,GE_kingaku,GE_recerve) VALUES ('" _
                            & saveID(0) & "',?,?," & Val(Sgen_wari) & "," & Val(Sgen_kin) & ",'')"
                        i = yr_ucioCOM.ExecuteNonQuery() '追加--
                        yr_ucioCOM.Parameters.Clear()
                    End If
                Else
                    ' With no reduction category entered, any reduction row still tied to this
                    ' insurance is deleted.
                    Ilocalpub = Val(SdataGenmenSQL(yr_ucioCON, yr_ucioTRA, "GE_ID", Format(saveID(0), ""), 2))
                    If Ilocalpub > 0 Then
                        yr_ucioCOM.CommandText = "DELETE FROM genmens WHERE GE_ID=" & Ilocalpub
                        i = yr_ucioCOM.ExecuteNonQuery()
                    End If
                End If
            End If


            '公費・自治体助成(pubic,locals)
            If Len(Spub1_No) > 0 Or Len(Spub2_No) > 0 Or Len(Spub3_No) > 0 Or Len(Spub4_No) > 0 Then
                '2021/12/05
                GuideIndicateGu("DaMaCu_1", 1)
                ' No is the default button. When Bmsgbox is False the prompt is skipped and each
                ' slot is saved on its own below.
                If Bmsgbox = True AndAlso MsgBox("公費の順番を揃えますか?　(必要がない場合は「いいえ｣をクリック)", MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' This receives saveID(1) to saveID(5). A False result only shows a message;
                    ' the transaction still goes on to commit.
                    If UpdateCustPubInOut(yr_ucioCOM, Sinsu_no, Sinsu_koufu, Spub1_No, Spub1_zyukyu, Spub1_futan, Spub1_nini, Spub1_zyou, Spub2_No, Spub2_zyukyu, Spub2_futan, Spub2_nini, Spub2_zyou, Spub3_No, Spub3_zyukyu, Spub3_futan, Spub3_nini, Spub3_zyou, Spub4_No, Spub4_zyukyu, Spub4_futan, Spub4_nini, Spub4_zyou, saveID(1), saveID(2), saveID(3), saveID(4), saveID(5)) = False Then
                        MsgBox("公費データの更新に失敗しました。")
                    End If
                Else
                    ' Each of the four slots takes the ID returned for its own number, using the
                    ' same command and therefore the same transaction.
                    saveID(1) = EditPublicInOut(yr_ucioCOM, Spub1_No, Spub1_zyukyu, Spub1_futan, Spub1_nini, Spub1_zyou)
                    saveID(2) = EditPublicInOut(yr_ucioCOM, Spub2_No, Spub2_zyukyu, Spub2_futan, Spub2_nini, Spub2_zyou)
                    saveID(3) = EditPublicInOut(yr_ucioCOM, Spub3_No, Spub3_zyukyu, Spub3_futan, Spub3_nini, Spub3_zyou)
                    saveID(4) = EditPublicInOut(yr_ucioCOM, Spub4_No, Spub4_zyukyu, Spub4_futan, Spub4_nini, Spub4_zyou)
                End If
            End If

            ' The local-aid ID is resolved even when no public-aid number was entered, and it
            ' replaces whatever slot 5 held.
            saveID(5) = EditLocalPublicInOut(yr_ucioCOM, Slo_kigou, Slo_No, Slo_zyukyu, Slo_futan, Slo_zyougen, Slo_mozi)

            ' Iflug 1 writes the full patient row, and Iflug above 2 writes a reduced set of
            ' columns. With Iflug 2 or below 1, only the insurance and aid rows are saved and
            ' insu_custs is left as it was.
            If Iflug = 1 Then '、2=シールのコピー

                '患者(insu_custs)
                SetSqlParameters(yr_ucioCOM, Scust_tel, Scust_name, Scust_furigana, Scust_disti, Scust_birth, Scust_kind, Scust_kubun, _
                    Scust_allergy, Scust_dr_allergy, Scust_heiyou, Scust_otc_heiyou, Scust_fukusayou, Scust_taisitu, Scust_address, Scust_data, _
                    Scust_mode, Scust_memo, Scust_comment, Scust_yakkyoku, Scust_kakari_ya, Sic_ID)
                yr_ucioCOM.CommandText = "UPDATE insu_custs SET IC_custTelID=?" _
                    & ",IC_customer=?,IC_furigana=?,IC_distinction=?" _
                    & ",IC_birthdate=?,IC_kind=?" _
                    & ",IC_kubun=?" _
                    & ",IN_ID=" & saveID(0) & ",PU_1ID=" & saveID(1) & ",PU_2ID=" & saveID(2) _
                    & ",PU_3ID=" & saveID(3) & ",PU_4ID=" & saveID(4) & ",LO_ID=" & saveID(5) _
                    & ",IC_allergy=?,IC_dr_allergy=?" _
                    & ",IC_heiyou=?" _
                    & ",IC_otc_heiyou=?,IC_fukusayou=?" _
                    & ",IC_taisitu=?,IC_address=?,IC_data=?" _
                    & ",IC_mode=?,IC_memo=?" _
                    & ",IC_comment=?,IC_yakkyoku=?" _
                    & ",IC_kakari_ya=?" _
                    & " WHERE IC_custTelID=?"
                i = yr_ucioCOM.ExecuteNonQuery() '追加--
            ElseIf Iflug > 2 Then
                '患者(insu_custs)
                SetSqlParameters(yr_ucioCOM, Scust_tel, Scust_name, Scust_disti, Scust_birth, Scust_kind, Scust_kubun, _
                    Scust_allergy, Scust_heiyou, Scust_memo, Scust_comment, Sic_ID)
                yr_ucioCOM.CommandText = "UPDATE insu_custs SET IC_custTelID=?" _
                    & ",IC_customer=?,IC_distinction=?" _
                    & ",IC_birthdate=?,IC_kind=?" _
                    & ",IC_kubun=?" _
                    & ",IN_ID=" & saveID(0) & ",PU_1ID=" & saveID(1) & ",PU_2ID=" & saveID(2) _
                    & ",PU_3ID=" & saveID(3) & ",PU_4ID=" & saveID(4) & ",LO_ID=" & saveID(5) _
                    & ",IC_allergy=?" _
                    & ",IC_heiyou=?" _
                    & ",IC_memo=?" _
                    & ",IC_comment=?" _
                    & " WHERE IC_custTelID=?"
                i = yr_ucioCOM.ExecuteNonQuery() '追加--
            End If

            '90528ADD ↓
            If My.Computer.FileSystem.FileExists(IniB.SrekiDB_Sien) = True Then

                Dim Yr_mdioCON As OleDbConnection = OpenNewRekiCON()
                Dim Yr_mdioCOM As New OleDbCommand()

                Yr_mdioCOM.Connection = Yr_mdioCON

                SetSqlParameters(Yr_mdioCOM, Scust_tel, Sic_ID)
                Yr_mdioCOM.CommandText = "UPDATE yakurekis SET YA_custTelID=?" _
                                    & " WHERE YA_custTelID=?"
                i = Yr_mdioCOM.ExecuteNonQuery
                If Yr_mdioCOM IsNot Nothing Then Yr_mdioCOM.Dispose()
                CloseNewRekiCON(Yr_mdioCON)
            End If
            '90528ADD ↑


            yr_ucioTRA.Commit()
            ' This is reached only after Commit succeeds, which is the one path that returns True.
            Bresult = True

        Catch ex As Exception

            ' After Commit or Rollback the transaction's Connection becomes Nothing, so this rolls
            ' back only while the transaction is still pending.
            If yr_ucioTRA IsNot Nothing AndAlso yr_ucioTRA.Connection IsNot Nothing Then
                yr_ucioTRA.Rollback()
            End If
            ' The full exception text is shown and the function then returns False.
            MessageBox.Show(ex.ToString())
        Finally
            If yr_ucioCOM IsNot Nothing Then yr_ucioCOM.Dispose()
        End Try
' Both the GoTo exits and the normal flow end here, and Finally has already run for exits from
' inside Try.
DBErrPoint:
        Return Bresult
    End Function


    ''' <summary>
    ''' Returns True only when the doctor delete commits. If consultations are linked to the doctor,
    ''' the user must confirm once, and a second time when Bmsgbox is True. Declining rolls back and
    ''' returns False. With no linked consultations no prompt is shown and only the doctor row is
    ''' deleted.
    ''' </summary>
    Public Function DeleteDoctInOut(ByRef yr_ddioCON As OleDbConnection, ByRef st_ddioCON As OleDbConnection, ByVal Sdo_ID As String, ByVal Sdo_name As String) As Boolean

        Dim Bkassei As Boolean
        Dim Tt_ddioTRA As OleDbTransaction = Nothing

        Bkassei = False

        Try
            Dim yr_dioCOM As New OleDbCommand
            Dim yr_dioREC As OleDbDataReader


            yr_dioCOM.Connection = yr_ddioCON
            Tt_ddioTRA = yr_ddioCON.BeginTransaction(IsolationLevel.ReadCommitted)
            ''''trandel110320
            yr_dioCOM.Transaction = Tt_ddioTRA


            SetSqlParameters(yr_dioCOM, Sdo_ID)
            ' Consultations are reached through DHDs by joining CR_dhdID to DHD_ID. DISTINCT makes
            ' each CO_ID come up once, so each consultation is deleted once.
            yr_dioCOM.CommandText = "SELECT DISTINCT CO_ID FROM cons_regis,DHDs WHERE CR_dhdID=DHD_ID AND DO_kID=?"

            yr_dioREC = yr_dioCOM.ExecuteReader()
            If yr_dioREC.HasRows = True Then
                If MsgBox("このデータを削除すると、過去の「" & Sdo_name & "」医師によるデータがすべて削除されます。それでもよろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    yr_dioREC.Close() : Tt_ddioTRA.Rollback()
                    GoTo ddioEnd
                ElseIf Bmsgbox = True Then
                    If MsgBox("データを削除します。", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        yr_dioREC.Close() : Tt_ddioTRA.Rollback()
                        GoTo ddioEnd
                    End If
                End If

                Do While yr_dioREC.Read()
                    ' The transaction and both connections are passed on so the cascading deletes
                    ' join this transaction and commit or roll back with it.
                    DeleteConsInOut(yr_ddioCON, st_ddioCON, Tt_ddioTRA, yr_dioREC.Item("CO_ID"), False, True, False) '■でtr送り一応OK00512
                Loop
            End If
            If yr_dioREC.IsClosed = False Then : yr_dioREC.Close() : End If

            ' SetSqlParameters clears the earlier parameter before binding Sdo_ID again for the
            ' DELETE.
            SetSqlParameters(yr_dioCOM, Sdo_ID)
            yr_dioCOM.CommandText = "DELETE FROM doctors WHERE DO_doctID=?"
            Dim rtncntD As Integer
            ' The row count is not checked, so the method commits and returns True even when no
            ' doctor row matched.
            rtncntD = yr_dioCOM.ExecuteNonQuery()

            If yr_dioCOM IsNot Nothing Then yr_dioCOM.Dispose()

            Tt_ddioTRA.Commit()
            Bkassei = True


        Catch ex As Exception
            ' The rollback happens only if the transaction is still pending. The exception is then
            ' shown and the method returns False.
            If Tt_ddioTRA IsNot Nothing AndAlso Tt_ddioTRA.Connection IsNot Nothing Then
                Tt_ddioTRA.Rollback()
            End If
            MessageBox.Show(ex.ToString())
        Finally
        End Try
ddioEnd:

        Return Bkassei
    End Function


    ''' <summary>
    ''' Returns True once the UPDATE has run, whatever row count it reports. It returns False when
    ''' the name or ID is empty or a field is too long for its column. It uses no transaction and no
    ''' Try, so database exceptions reach the caller. Matching on Sho_ID lets a changed Shosp_id
    ''' rename the row.
    ''' </summary>
    Public Function UpdateHospInOut(ByRef yr_uhioCON As OleDbConnection, ByVal Shosp_id As String, ByVal Shosp_name As String, ByVal Shosp_furigana As String, ByVal Shosp_addr As String, ByVal Shosp_ken As String, ByVal Shosp_ten As String, ByVal Shosp_code As String, ByVal Sho_ID As String) As Boolean

        Dim Basserted As Boolean
        Dim i, k As Integer

        Basserted = False


        ' The name is checked before the ID, so when both are empty only the name message appears.
        If Shosp_name = "" Then '入力されて無い場合
            MsgBox("医療機関名が入力されていません。")
            GoTo uhoEnd

        ElseIf Shosp_id = "" Then '入力されて無い場合
            MsgBox("医療機関IDが入力されていません。")
            GoTo uhoEnd
        End If

        '文字列長チェック、できない場合はブレーク
        If InsuB.BoolField2BytInsu(yr_uhioCON, "hospitals", "HO_medical", Shosp_name) = True Then
            ' Name and address are checked with BoolField2BytInsu and the ID with
            ' BoolFieldBytInsu. On a failure this method shows no message itself; it only resets
            ' the cursor and returns False.
            Cursor.Current = Cursors.Default
            GoTo uhoEnd
        ElseIf InsuB.BoolField2BytInsu(yr_uhioCON, "hospitals", "HO_address", Shosp_addr) = True Then

            Cursor.Current = Cursors.Default
            GoTo uhoEnd
        ElseIf InsuB.BoolFieldBytInsu(yr_uhioCON, "hospitals", "HO_telID", Shosp_id) = True Then

            Cursor.Current = Cursors.Default
            GoTo uhoEnd
        End If

        Dim yr_uhioCOM As New OleDbCommand

        yr_uhioCOM.Connection = yr_uhioCON

        ' The eight values match the seven SET marks in order, with Sho_ID last for the WHERE.
        SetSqlParameters(yr_uhioCOM, Shosp_id, Shosp_name, Shosp_furigana, Shosp_addr, Shosp_ken, Shosp_ten, Shosp_code, Sho_ID)
        yr_uhioCOM.CommandText = "UPDATE hospitals SET HO_telID=?,HO_medical=?" _
            & ",HO_furigana=?,HO_address=?" _
            & ",HO_ken=?,HO_tensuu=?" _
            & ",HO_code=?" _
            & " WHERE HO_telID=?"
        k = yr_uhioCOM.ExecuteNonQuery() '追加--
        If yr_uhioCOM IsNot Nothing Then yr_uhioCOM.Dispose()

        Basserted = True '1件、登録成功==True
uhoEnd:
        Return Basserted
    End Function

    ''' <summary>
    ''' Replaces the command's parameters with one unnamed parameter per value, in argument order.
    ''' OLE DB binds ? marks by position, so the order is what matters, not the names. Nothing is
    ''' sent as an empty string, not DBNull. AddWithValue infers each type, so Val results are sent
    ''' as Double.
    ''' </summary>
    Private Sub SetSqlParameters(ByVal cmd As OleDbCommand, ByVal ParamArray values() As Object)
        cmd.Parameters.Clear()
        For Each value As Object In values
            cmd.Parameters.AddWithValue("?", If(value, ""))
        Next
    End Sub

End Module
