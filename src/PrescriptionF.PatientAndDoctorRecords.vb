' Finds or creates the patient, hospital, doctor and department records that match what was typed
' on the prescription form, and shows them on the form. Lookups and inserts go through the OleDb
' connections passed in. The loaded record is held in the shared DBin_outB object. The
' ReplaceXxxPresDataInDa calls then copy it from there onto prescription IpresNo. Each lookup
' reads the result set once only to count rows, then runs the same command again to fill the
' matching combo box. Only a single match is loaded into DBin_outB. When nothing matches, the
' record is inserted into the main database and, if mirroring is on, into the mirror Prepare12.mdb
' as well. The Hyouzi subs only copy values already held in DBin_outB into the controls, so they
' rely on an earlier load.
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Data.OleDb

Partial Public Class PrescriptionF
    Inherits Form

#Region "DB対応"
    ''' <summary>
    ''' Fills the patient controls from the patient currently held in DBin_outB. It never reads the
    ''' database, so it shows whatever the last DataCustInOut load left there.
    ''' </summary>
    Private Sub CustHyouzi()
        custFuriT.Text = DBin_outB.ScustS_furigana
        ' CDate throws on an empty or non-date ScustS_birth, and this Sub has no error handler, so
        ' a loaded birth date is expected. The trailing space in the format string ends up in the
        ' text box.
        custBirthT.Text = Format(CDate(DBin_outB.ScustS_birth), "yyyy年M月d日 ")
        ' Any code other than "1" or "2", including an empty string, leaves both buttons unchecked
        ' instead of keeping the previous choice.
        If DBin_outB.ScustS_disti = "1" Then
            custDistiRB0.Checked = True
        ElseIf DBin_outB.ScustS_disti = "2" Then
            custDistiRB1.Checked = True
        Else
            custDistiRB0.Checked = False
            custDistiRB1.Checked = False
        End If
        ' Same scheme as above, with codes "0" and "1".
        If DBin_outB.ScustS_kubun = "0" Then
            custKubunRB0.Checked = True
        ElseIf DBin_outB.ScustS_kubun = "1" Then
            custKubunRB1.Checked = True
        Else
            custKubunRB0.Checked = False
            custKubunRB1.Checked = False
        End If
        custKindCO.Text = DBin_outB.ScustS_kind

        insuNoT.Text = DBin_outB.SinsuS_no
        insuKigouT.Text = DBin_outB.SinsuS_kigou
        insuBangouT.Text = DBin_outB.SinsuS_bangou

        pub1NoT.Text = DBin_outB.SpubS1_No
        pub1ZyukyuT.Text = DBin_outB.SpubS1_zyukyu
        pub2NoT.Text = DBin_outB.SpubS2_No
        pub2ZyukyuT.Text = DBin_outB.SpubS2_zyukyu

        ' The shown burden comes from the public-expense records when a first public number
        ' exists, otherwise from the insurance record. With two public numbers the smaller value
        ' wins. For example, pub1 30 and pub2 10 shows 1, and equal values use pub1.
        If Len(DBin_outB.SpubS1_No) > 0 Then
            If Len(DBin_outB.SpubS2_No) > 0 Then
                If DBin_outB.IpubS1_futan > DBin_outB.IpubS2_futan Then
                    ' The division gives a Double that is converted to text, so 15 shows as "1.5"
                    ' and 30 as "3".
                    custFtanT.Text = (DBin_outB.IpubS2_futan / 10)
                Else
                    custFtanT.Text = (DBin_outB.IpubS1_futan / 10)
                End If
            Else
                custFtanT.Text = (DBin_outB.IpubS1_futan / 10)
            End If
        Else
            custFtanT.Text = (DBin_outB.IinsuS_futan / 10)
        End If

    End Sub

    ''' <summary>
    ''' Returns True once the patient is found or added and the prescription display is refreshed,
    ''' and False on a failed insert or any runtime error. yr_csCON serves every lookup and write,
    ''' and dr_csCON is used only for the final display call.
    ''' </summary>
    Private Function CustSyori(ByRef yr_csCON As OleDbConnection, ByRef dr_csCON As OleDbConnection) As Boolean
        Dim cmd As New OleDbCommand
        Dim Rs As OleDbDataReader
        Dim Sname, Sbirth As String
        Dim count, count_N As Integer
        Dim ret As Boolean

        count = 0
        count_N = 0

        ' Any runtime error jumps to catchE, which closes the reader, disposes the command and
        ' returns False. The caller therefore never sees an exception.
        On Error GoTo catchE

        ' Sname is matched with INSTR below, so any stored name that contains it counts as a
        ' match. An unreadable birth text makes DateValue raise error 13, which catchE reports as
        ' an unrecognised date.
        Sname = LeftStrS(custNameCO.Text, "_")
        Sbirth = Format(DateValue(custBirthT.Text), "yyyy/MM/dd")

        ' Clearing first means that when the lookup finds several patients, DBin_outB stays empty,
        ' because only a unique match is loaded.
        Call DBin_outB.ClearCustInOut(2)

        cmd.Connection = yr_csCON
        ' OleDb placeholders are positional and the parameter names are ignored. The AddWithValue
        ' calls must therefore stay in the same order as the ? marks: number, name, birth date.
        cmd.CommandText = "SELECT * FROM insu_custs,insurances WHERE insu_custs.IN_ID=insurances.IN_ID AND IN_bangou=?" _
                                        & " AND INSTR(IC_customer,?)>0 AND IC_birthdate=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@bangou", insuBangouT.Text)
        cmd.Parameters.AddWithValue("@customer", If(Sname, ""))
        cmd.Parameters.AddWithValue("@birthdate", Sbirth)
        ' This first pass only counts rows. The reader is closed and the same command is executed
        ' again, because the count decides whether a patient is loaded while the rows are listed.
        Rs = cmd.ExecuteReader

        If Rs.HasRows Then
            Do While Rs.Read = True
                count = count + 1
            Loop
        End If
        If Rs.IsClosed = False Then
            Rs.Close()
        End If

        '既存患者の時
        If count > 0 Then
            ' Each combo entry is the stored name, two spaces, then the comment. The list is
            ' rebuilt even when there is only one match.
            Rs = cmd.ExecuteReader
            If Rs.HasRows Then
                custNameCO.Items.Clear()
                Do While Rs.Read = True
                    custNameCO.Items.Add(StrCheck(Rs.Item("IC_customer")) & Space(2) & Rs.Item("IC_comment"))
                    ' With two or more matches nothing is loaded, and the user has to choose from
                    ' the combo box.
                    If count = 1 Then
                        '患者ＩＤをDBin_outBへ設定し、IDを取得
                        Call DBin_outB.DataCustInOut(yr_csCON, Rs.Item("IC_custTelID"), "", Now, 2)
                        ' Only when Bnew_click is False does AcquKouhi fill Sinsu_data from the
                        ' trimmed insurance and public-expense boxes. Otherwise Sinsu_data keeps
                        ' whatever it held before.
                        If Bnew_click = False Then
                            AcquKouhi(Trim(insuNoT.Text), Trim(custKindCO.Text), _
                                        Trim(custFtanT.Text), Trim(pub1NoT.Text), Trim(pub1ZyukyuT.Text), _
                                        Trim(pub2NoT.Text), Trim(pub2ZyukyuT.Text), Sinsu_data)
                        End If
                        ' Slots 3 and 6 are the same ones passed as the first and second public
                        ' numbers to AddCustInOut below. If either differs from the loaded record,
                        ' PubSyori writes the new data and the patient is reloaded so DBin_outB
                        ' shows the write.
                        If Sinsu_data(3) <> DBin_outB.SpubS1_No Or Sinsu_data(6) <> DBin_outB.SpubS2_No Then
                            Call PubSyori(yr_csCON)       'DBin_outﾃｰﾌﾞﾙに書き込む
                            '患者ＩＤをDBin_outBへ設定し、IDを取得
                            Call DBin_outB.DataCustInOut(yr_csCON, Rs.Item("IC_custTelID"), "", Now, 2)
                        End If
                    End If
                Loop
                '見つかった患者でコンボ設定
            End If
            If Rs.IsClosed = False Then
                Rs.Close()
            End If
        Else
            '患者名と生年月日が一致するか確かめる(古いデータ用)
            cmd.CommandText = "SELECT * FROM insu_custs WHERE INSTR(IC_customer,?)>0 AND IC_birthdate=?"
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@customer", If(Sname, ""))
            cmd.Parameters.AddWithValue("@birthdate", Sbirth)
            Rs = cmd.ExecuteReader
            If Rs.HasRows Then
                Do While Rs.Read
                    count_N = count_N + 1
                Loop
            End If
            If Rs.IsClosed = False Then
                Rs.Close()
            End If

            If count_N > 0 Then
                Rs = cmd.ExecuteReader
                If Rs.HasRows Then
                    custNameCO.Items.Clear()
                    Do While Rs.Read = True
                        custNameCO.Items.Add(StrCheck(Rs.Item("IC_customer")) & Space(2) & Rs.Item("IC_comment"))
                        ' As in the first branch, only a unique match is loaded and possibly
                        ' updated.
                        If count_N = 1 Then
                            '患者ＩＤをDBin_outBへ設定し、IDを取得
                            Call DBin_outB.DataCustInOut(yr_csCON, Rs.Item("IC_custTelID"), "", Now, 2)
                            '新しいデータ形式に更新する
                            If Len(DBin_outB.SinsuS_no) < 1 Then
                                ' Updates a matched record whose insurance number is empty with
                                ' the form's insurance and public-expense values, and keeps its
                                ' other stored fields. Kind is the first character of the kind
                                ' combo, and kubun is the box value minus one, so "2" is stored as
                                ' "1".
                                ret = DBin_outB.UpdateCustInOut(yr_csCON, DBin_outB.ScustS_tel, DBin_outB.ScustS_name, _
                                                DBin_outB.ScustS_furigana, DBin_outB.ScustS_disti, DBin_outB.ScustS_birth, _
                                                Strings.Left(Trim(custKindCO.Text), 1), Format(Val(custKubunT.Text) - 1, ""), DBin_outB.ScustS_address, _
                                                DBin_outB.ScustS_allergy, DBin_outB.ScustS_dr_allergy, DBin_outB.ScustS_heiyou, _
                                                DBin_outB.ScustS_otc_heiyou, DBin_outB.ScustS_fukusayou, DBin_outB.ScustS_taisitu, _
                                                DBin_outB.ScustS_comment, DBin_outB.ScustS_yakkyoku, DBin_outB.ScustS_kakari_ya, _
                                                DBin_outB.ScustS_data, DBin_outB.ScustS_mode, DBin_outB.ScustS_memo, Trim(insuNoT.Text), _
                                                Trim(insuKigouT.Text), Trim(insuBangouT.Text), "", "", Trim(custFtanT.Text), _
                                                "", "", "", "", "", Trim(pub1NoT.Text), Trim(pub1ZyukyuT.Text), _
                                                "", "", "", Trim(pub2NoT.Text), Trim(pub2ZyukyuT.Text), _
                                                "", "", "", "", "", "", "", "", "", "", "", "", "", _
                                                "", "", "", "", "", "", _
                                                DBin_outB.ScustS_tel, DBin_outB.ScustS_name, 3)
                                ' A failed update only shows a message. The method goes on and
                                ' still returns True.
                                If ret = False Then MsgBox("患者の保険データが更新できませんでした")
                                '患者ＩＤをDBin_outBへ設定し、IDを取得
                                Call DBin_outB.DataCustInOut(yr_csCON, Rs.Item("IC_custTelID"), "", Now, 2)
                            End If
                        End If
                    Loop
                    '見つかった患者でコンボ設定
                End If
                If Rs.IsClosed = False Then
                    Rs.Close()
                End If
            Else
                '新しく患者を追加
                If Len(Sqr_tel) > 0 Then
                    ' Dashes are removed and "01" is appended to build the new patient key, so
                    ' "03-1234-5678" becomes "031234567801". An empty Sqr_tel stays empty.
                    Sqr_tel = Sqr_tel.Replace("-", "")
                    Sqr_tel = Sqr_tel & "01"
                End If
                ' The new patient takes the form values plus Sinsu_data slots 0 to 8 for the
                ' insurance and public-expense details. Kind and kubun are derived as in the
                ' update above.
                ret = DBin_outB.AddCustInOut(yr_csCON, Sqr_tel, Trim(custNameCO.Text), Trim(custFuriT.Text), Trim(custDistiT.Text), _
                                                Format(DateValue(custBirthT.Text), "yyyy/MM/dd"), _
                                                Strings.Left(Trim(custKindCO.Text), 1), Format(Val(custKubunT.Text) - 1, ""), Sqr_address, _
                                                "", "", "", "", _
                                                "", "", "", _
                                                "", "", "0000000000", "2000000000", "", Trim(insuNoT.Text), _
                                                Trim(insuKigouT.Text), Trim(insuBangouT.Text), _
                                                Sinsu_data(0), Sinsu_data(1), Sinsu_data(2), _
                                                "", "", "", _
                                                "", "", Sinsu_data(3), _
                                                Sinsu_data(4), Sinsu_data(5), _
                                                "", "", Sinsu_data(6), _
                                                Sinsu_data(7), Sinsu_data(8), _
                                                "", "", "", "", "", "", "", "", "", "", "", "", "", _
                                                "", "", "", "", "")
                ' A failed main insert returns False before the mirror, combo and display steps,
                ' and DBin_outB is left cleared.
                If ret = False Then
                    Return False
                End If
                ' The mirror insert runs only when mirroring is on and Prepare12.mdb exists in the
                ' mirror folder. It opens its own connection. If it fails, the method returns
                ' False even though the main insert has already succeeded.
                If IniB.Bmirror = True Then
                    If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") = True Then
                        Dim mirror_CON As New System.Data.OleDb.OleDbConnection
                        mirror_CON.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "")
                        mirror_CON.Open()
                        '新しく患者を追加
                        ret = DBin_outB.AddCustInOut(mirror_CON, Sqr_tel, Trim(custNameCO.Text), Trim(custFuriT.Text), Trim(custDistiT.Text), _
                                                        Format(DateValue(custBirthT.Text), "yyyy/MM/dd"), _
                                                        Strings.Left(Trim(custKindCO.Text), 1), Format(Val(custKubunT.Text) - 1, ""), Sqr_address, _
                                                        "", "", "", "", _
                                                        "", "", "", _
                                                        "", "", "0000000000", "2000000000", "", Trim(insuNoT.Text), _
                                                        Trim(insuKigouT.Text), Trim(insuBangouT.Text), _
                                                        Sinsu_data(0), Sinsu_data(1), Sinsu_data(2), _
                                                        "", "", "", _
                                                        "", "", Sinsu_data(3), _
                                                        Sinsu_data(4), Sinsu_data(5), _
                                                        "", "", Sinsu_data(6), _
                                                        Sinsu_data(7), Sinsu_data(8), _
                                                        "", "", "", "", "", "", "", "", "", "", "", "", "", _
                                                        "", "", "", "", "")
                        If ret = False Then
                            mirror_CON.Close()
                            Return False
                        End If
                        If mirror_CON IsNot Nothing Then
                            mirror_CON.Close()
                        End If
                    Else
                        'ミラーリングのmdbファイルがない場合は何もしない
                        If Bmirror_msg = False Then
                            ' A missing mirror file only warns, and the main insert stands.
                            ' Answering Yes sets Bmirror_msg, so later mirror steps in this class
                            ' skip the warning.
                            If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                    "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                Bmirror_msg = True
                            End If
                        End If

                    End If
                End If
                'コンボをセット
                If FormLoad("mainF") = True Then
                    ' Each patient combo is rebuilt only when its form is loaded, so the new
                    ' patient shows up in that form's list.
                    DataHyouziB.SetCustComboDaHy(mainF.cons_custCO0, False, False, InsuB.Bitti_combo, 1, "", 0)
                End If
                If FormLoad("CustDataF") = True Then
                    DataHyouziB.SetCustComboDaHy(CustDataF.cust_nameCO0, False, False, InsuB.Bitti_combo, 1, "", 0)
                End If
                '新しく追加された患者の情報を取得
                Call DBin_outB.DataCustInOut(yr_csCON, "", Trim(custNameCO.Text), Now, 2)
            End If
        End If

        ' Every path that has not returned reaches this point. The prescription takes whatever
        ' patient DBin_outB now holds, which is nothing when several matches were only listed.
        Call ReplaceCustPresDataInDa(IpresNo)
        Call DataHyouziB.HyouziCustDaHy(dr_csCON, IpresNo)

        If cmd IsNot Nothing Then
            cmd.Dispose()
        End If
        Return True

' Error exit shared by every step above. Rs may still be Nothing if the error happened before the
' first query.
catchE:
        Cursor.Current = Cursors.Default
        If Rs IsNot Nothing AndAlso Rs.IsClosed = False Then Rs.Close()
        If cmd IsNot Nothing Then
            cmd.Dispose()
        End If
        ' Error 13 is a type mismatch. In this method it arises from DateValue or Format on an
        ' unreadable birth date.
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
            Return False
        End If
        MsgBox(ErrorToString(Err.Number))
        Return False
    End Function

    ''' <summary>
    ''' Sets the department combo for the doctor and hospital currently held in DBin_outB. One
    ''' department is applied directly, and several are offered in an opened drop-down.
    ''' </summary>
    Private Sub DepaSet(ByRef yr_dsCON As OleDbConnection)
        Dim Rs As OleDbDataReader = Nothing
        Dim intRet As Integer

        ' The return value is used as the number of rows found, and Rs is the reader returned
        ' through the ByRef argument.
        intRet = DBin_outB.AcquDHDsDataInOut(yr_dsCON, Rs, 0, False, DBin_outB.SdoctS_ID, DBin_outB.ShospS_tel, "", 0, 4, 1)
        ' With one row the combo text becomes that department's name, and ClickPresDepaCO then
        ' applies it to the prescription.
        If intRet = 1 Then
            Do While Rs.Read = True
                depaKamokuCO.Text = StrCheck(Rs.Item("DE_name"))
            Loop
            Call ClickPresDepaCO(yr_dsCON, depaKamokuCO, depaKamokuCO.Text)

        ElseIf intRet > 1 Then
            'コンボボックスに候補をセット
            depaKamokuCO.Items.Clear()
            ' With several rows the candidates replace the combo items. SendMessage with
            ' CB_SHOWDROPDOWN and wParam 1 opens the list so the user can choose.
            Do While Rs.Read = True
                depaKamokuCO.Items.Add(Rs.Item("DE_name"))
            Loop
            '先頭の項目をハイライトする
            depaKamokuCO.Focus()
            Call SendMessage(depaKamokuCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
            Cursor.Current = Cursors.Default
        Else
            '見つからない場合、何もしない
            If Len(DBin_outB.SdepaS_name) = 0 Then
                Call DataHyouziB.SetKamokuComboDaHy(depaKamokuCO, True)
                Call DBin_outB.ClearDepaInOut()

                depaKamokuCO.Focus()
                Call SendMessage(depaKamokuCO.Handle.ToInt32, CB_SHOWDROPDOWN, 1, 0)
                Cursor.Current = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resolves the hospital, then the doctor, then the department, and then their link row, in
    ''' that order. Each Replace call copies what DBin_outB holds at that moment onto the
    ''' prescription. Returns False on a failed insert or an error, and True once mainF has been
    ''' redrawn.
    ''' </summary>
    Private Function DoctHospSyori(ByRef yr_dhsCON As OleDbConnection) As Boolean
        Dim CON As OleDbConnection
        Dim dhdRs As OleDbDataReader = Nothing
        Dim Rs As OleDbDataReader = Nothing
        Dim cmd As New OleDbCommand
        Dim count, count_D, depa_ID As Integer
        Dim length As Integer
        Dim ret As Integer
        Dim mirror_CON As OleDbConnection

        count = 0
        count_D = 0
        depa_ID = 0

        On Error GoTo catchE

        cmd.Connection = yr_dhsCON

        ' length is the character count of the typed name prefix. It is joined into the SQL text
        ' as a number, while the prefix itself is a parameter. A five-character prefix compares
        ' LEFT(HO_medical, 5) with it.
        length = Len(LeftStrS(hospNameCO.Text, "_"))
        ' The phone text is normalised by ChrCndA before it is used both as the lookup key and as
        ' the key of a new hospital.
        hospTelT.Text = ChrCndA(hospTelT.Text)
        cmd.CommandText = "SELECT * FROM hospitals WHERE LEFT(HO_medical," & length & ")=?" _
                            & " AND HO_telID=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@medical", If(LeftStrS(hospNameCO.Text, "_"), ""))
        cmd.Parameters.AddWithValue("@telID", hospTelT.Text)
        Rs = cmd.ExecuteReader
        If Rs.HasRows Then
            Do While Rs.Read = True
                count = count + 1
            Loop
        End If
        If Rs.IsClosed = False Then
            Rs.Close()
        End If

        '既存医院を見つけた場合
        If count > 0 Then
            Rs = cmd.ExecuteReader
            If Rs.HasRows Then
                hospNameCO.Items.Clear()
                Do While Rs.Read = True
                    hospNameCO.Items.Add(StrCheck(Rs.Item("HO_medical")) & Space(2) & StrCheck(Rs.Item("HO_address")))
                    ' Only a unique hospital is loaded, by phone, with mode 2. Several matches
                    ' just fill the combo box.
                    If count = 1 Then
                        ret = DBin_outB.AcquDHDsDataInOut(yr_dhsCON, dhdRs, 0, False, "", hospTelT.Text, "", 2, 0, 1)
                    End If
                Loop
                '見つかった医院でコンボ設定
            End If
            If Rs.IsClosed = False Then
                Rs.Close()
            End If
        Else
            '新しく医院を追加
            ret = DBin_outB.AddHospInOut(yr_dhsCON, Trim(hospTelT.Text), Trim(hospNameCO.Text), Trim(hospFuriT.Text), Trim(hospAddressT.Text), "", "", "")
            If ret = False Then
                Return False
            End If
            If IniB.Bmirror = True Then
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") = True Then
                    mirror_CON = New System.Data.OleDb.OleDbConnection
                    mirror_CON.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "")
                    mirror_CON.Open()
                    ret = DBin_outB.AddHospInOut(mirror_CON, Trim(hospTelT.Text), Trim(hospNameCO.Text), Trim(hospFuriT.Text), Trim(hospAddressT.Text), "", "", "")
                    If ret = False Then
                        mirror_CON.Close()
                        Return False
                    End If
                    If mirror_CON IsNot Nothing Then
                        mirror_CON.Close()
                    End If
                Else
                    'ミラーリングのmdbファイルがない場合は何もしない
                    If Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            Bmirror_msg = True
                        End If
                    End If
                End If
            End If

            '新しく追加される医院の情報を取得
            ret = DBin_outB.AcquDHDsDataInOut(yr_dhsCON, dhdRs, 0, False, "", hospTelT.Text, "", 2, 0, 1)
        End If

        ' The hospital must be settled before this call, because it copies the held hospital onto
        ' the prescription.
        Call ReplaceHospPresDataInDa(IpresNo)

        '医師を見つける
        length = Len(LeftStrS(doctNameCO.Text, "_"))
        ' A doctor matches when the name starts with the typed prefix and the furigana is exactly
        ' equal.
        cmd.CommandText = "SELECT * FROM doctors WHERE LEFT(DO_name," & length & ")=?" _
                    & " AND DO_furigana=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@name", If(LeftStrS(doctNameCO.Text, "_"), ""))
        cmd.Parameters.AddWithValue("@furigana", doctFuriT.Text)
        Rs = cmd.ExecuteReader
        If Rs.HasRows Then
            Do While Rs.Read = True
                count_D = count_D + 1
            Loop
        End If
        If Rs.IsClosed = False Then
            Rs.Close()
        End If

        '既存医師を見つけた場合
        If count_D > 0 Then
            Rs = cmd.ExecuteReader
            If Rs.HasRows Then
                doctNameCO.Items.Clear()
                Do While Rs.Read = True
                    doctNameCO.Items.Add(StrCheck(Rs.Item("DO_name")) & Space(2) & StrCheck(Rs.Item("DO_furigana")))
                    If count_D = 1 Then
                        ' A unique doctor is loaded by the combo text with mode 1, so that text
                        ' has to identify the doctor.
                        ret = DBin_outB.AcquDHDsDataInOut(yr_dhsCON, dhdRs, 0, False, doctNameCO.Text, "", "", 1, 0, 0)
                    End If
                Loop
                '見つかった医師でコンボ設定
            End If
            If Rs.IsClosed = False Then
                Rs.Close()
            End If
        Else
            '新しく医師を追加
            Dim doct_ID As String = Format(Now, "yyMMddHHmm")
            ret = DBin_outB.AddDoctInOut(yr_dhsCON, doct_ID, Trim(doctNameCO.Text), Trim(doctFuriT.Text))
            If ret = False Then
                Return False
            End If
            If IniB.Bmirror = True Then
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") = True Then
                    Dim mirror_CON1 As New System.Data.OleDb.OleDbConnection
                    mirror_CON1.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "")
                    mirror_CON1.Open()
                    ret = DBin_outB.AddDoctInOut(mirror_CON1, doct_ID, Trim(doctNameCO.Text), Trim(doctFuriT.Text))
                    If ret = False Then
                        mirror_CON1.Close()
                        Return False
                    End If
                    If mirror_CON1 IsNot Nothing Then
                        mirror_CON1.Close()
                    End If
                Else
                    'ミラーリングのmdbファイルがない場合は何もしない
                    If Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            Bmirror_msg = True
                        End If
                    End If
                End If
            End If

            '新しく追加される医師の情報を取得
            ret = DBin_outB.AcquDHDsDataInOut(yr_dhsCON, dhdRs, 0, False, doctNameCO.Text, "", "", 1, 0, 0)
        End If

        Call ReplaceDoctPresDataInDa(IpresNo)

        '診療科を見つける
        cmd.CommandText = "SELECT * FROM departments WHERE DE_name=?"
        cmd.Parameters.Clear()
        cmd.Parameters.AddWithValue("@name", depaKamokuCO.Text)
        Rs = cmd.ExecuteReader
        If Rs.HasRows Then
            Do While Rs.Read = True
                ' Despite its name, depa_ID here counts matching rows. The real ID reaches
                ' DBin_outB.IdepaS_ID through the load below.
                depa_ID = depa_ID + 1
            Loop
        End If
        If Rs.IsClosed = False Then
            Rs.Close()
        End If

        '既存診療科を見つけた場合
        If depa_ID > 0 Then
            Rs = cmd.ExecuteReader
            If Rs.HasRows Then
                depaKamokuCO.Items.Clear()
                Do While Rs.Read = True
                    depaKamokuCO.Items.Add(StrCheck(Rs.Item("DE_name")) & Space(2) & StrCheck(Rs.Item("DE_furigana")))
                    If depa_ID = 1 Then
                        ret = DBin_outB.AcquDHDsDataInOut(yr_dhsCON, dhdRs, 0, False, "", "", depaKamokuCO.Text, 3, 0, 0)
                    End If
                Loop
                '見つかった診療科でコンボ設定
            End If
            If Rs.IsClosed = False Then
                Rs.Close()
            End If
        Else
            ' With no matching department, the held department is reset to ID 0 and empty names.
            ' The prescription then gets no department, and the link check below uses "0".
            DBin_outB.IdepaS_ID = 0
            DBin_outB.SdepaS_name = ""
            DBin_outB.SdepaS_furigana = ""
        End If

        Call ReplaceDepaPresDataInDa(IpresNo)

        ' The lookup with True checks whether this doctor, hospital and department combination is
        ' already stored. Only a return of 0 adds it and mirrors it, and Format gives the ID as
        ' plain text such as "0" or "12".
        If DBin_outB.AcquDHDsDataInOut(yr_dhsCON, dhdRs, 0, True, DBin_outB.SdoctS_ID, DBin_outB.ShospS_tel, Format(DBin_outB.IdepaS_ID, ""), 0, 1, 1) = 0 Then
            ret = DBin_outB.AddDHDsInOut(yr_dhsCON, DBin_outB.SdoctS_ID, DBin_outB.ShospS_tel, Format(DBin_outB.IdepaS_ID, ""))
            If ret = False Then
                Return False
            End If
            If IniB.Bmirror = True Then
                If My.Computer.FileSystem.FileExists(IniB.Smirror_folder & "Prepare12.mdb") = True Then
                    Dim mirror_CON2 As New System.Data.OleDb.OleDbConnection
                    mirror_CON2.ConnectionString = ReadConnectDbMain(IniB.Smirror_folder & "Prepare12.mdb", "")
                    mirror_CON2.Open()
                    ret = DBin_outB.AddDHDsInOut(mirror_CON2, DBin_outB.SdoctS_ID, DBin_outB.ShospS_tel, Format(DBin_outB.IdepaS_ID, ""))
                    If ret = False Then
                        mirror_CON2.Close()
                        Return False
                    End If
                    If mirror_CON2 IsNot Nothing Then
                        mirror_CON2.Close()
                    End If
                Else
                    'ミラーリングのmdbファイルがない場合は何もしない
                    If Bmirror_msg = False Then
                        If MsgBox("ミラーデータベースファイルにアクセスできませんでした。ミラーデータベースは更新できませんでした。" & vbCrLf & _
                                "今後、このメッセージを表示しなくしますか?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                            Bmirror_msg = True
                        End If
                    End If
                End If
            End If
        End If

        ' データを表示
        CON = OpenNewDrugCON()
        ' The drug and stock connections are opened only for HyouziDHD and closed straight after
        ' it. The display call is given InsuDataB.IpresNo.
        Dim kCON As OleDbConnection = OpenNewStockCON()
        Call mainF.HyouziDHD(yr_dhsCON, CON, kCON, InsuDataB.IpresNo, False)
        Call CloseNewDrugCON(CON)
        Call CloseNewStockCON(kCON)
        If cmd IsNot Nothing Then
            cmd.Dispose()
        End If
        Return True
' Same error exit as in CustSyori. Error 13 produces the date message here too.
catchE:
        Cursor.Current = Cursors.Default
        If Rs IsNot Nothing AndAlso Rs.IsClosed = False Then Rs.Close()
        If cmd IsNot Nothing Then
            cmd.Dispose()
        End If
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
            Return False
        End If
        MsgBox(ErrorToString(Err.Number))
        Return False
    End Function


    ''' <summary>
    ''' Copies the held doctor's name and furigana into the form, so it reflects the last doctor
    ''' loaded into DBin_outB.
    ''' </summary>
    Private Sub DoctHyouzi()
        doctNameCO.Text = DBin_outB.SdoctS_name
        doctFuriT.Text = DBin_outB.SdoctS_furigana
    End Sub

#End Region

End Class
