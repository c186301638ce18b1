' Adds patient records with their insurance, reduction and public-funding links, plus department,
' doctor and doctor/hospital/department combination rows, through an OleDb connection that the
' caller opens and keeps. Each add method checks its input first: length checks, duplicate checks
' through UsefulDB.SameData, and the InsuB field helpers. When a check fails it shows a message
' box and returns False before writing. Only AddCustInOut uses a transaction. It inserts the
' patient row with zero link IDs, finds or creates the insurance and reduction rows, resolves the
' public and local funding IDs, and writes those IDs back onto the patient row before commit. Text
' values are bound through AddSqlParam as positional "?" parameters, while numbers passed through
' Val are joined into the SQL text.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports DotNetBarcode

Partial Module DBin_outB

    '＊ 患者個人ＤＢ、保険ＤＢをデータを追加更新する 
    Public Function AddCustInOut(ByRef yr_acioCON As OleDbConnection, ByRef Scust_tel As String, ByRef Scust_name As String, ByRef Scust_furigana As String, Scust_disti As String, Scust_birth As String, Scust_kind As String, Scust_kubun As String, Scust_address As String, Scust_allergy As String, Scust_dr_allergy As String, Scust_heiyou As String, Scust_otc_heiyou As String, Scust_fukusayou As String, Scust_taisitu As String, Scust_comment As String, Scust_yakkyoku As String, Scust_kakari_ya As String, Scust_data As String, Scust_mode As String, Scust_memo As String, Sinsu_no As String, Sinsu_kigou As String, Sinsu_bangou As String, Sinsu_koufu As String, Sinsu_yuukou As String, Sinsu_futan As String, Sinsu_syoku As String, Sgen_No As String, Sgen_kubun As String, Sgen_wari As String, Sgen_kin As String, Spub1_No As String, Spub1_zyukyu As String, Spub1_futan As String, Spub1_nini As String, Spub1_zyou As String, Spub2_No As String, Spub2_zyukyu As String, Spub2_futan As String, Spub2_nini As String, Spub2_zyou As String, Spub3_No As String, Spub3_zyukyu As String, Spub3_futan As String, Spub3_nini As String, Spub3_zyou As String, Spub4_No As String, Spub4_zyukyu As String, Spub4_futan As String, Spub4_nini As String, Spub4_zyou As String, Slo_kigou As String, Slo_No As String, Slo_zyukyu As String, Slo_futan As String, Slo_zyougen As String, Slo_mozi As String) As Boolean
        ' Returns True only after Commit. Every early Exit Function leaves False and, because the
        ' checks run before BeginTransaction, writes nothing.
        AddCustInOut = False
        Dim yr_COM As New OleDbCommand
        Dim YR_DR As OleDbDataReader
        Dim Objrans As OleDbTransaction = Nothing
        ' Lyokai(1) to Lyokai(4) collect the four public funding IDs and Lyokai(5) the local one;
        ' index 0 is not used, and a slot left at 0 is written as 0 at the end. Lins_idS and
        ' Lins_idG stay 0 until an insurance or reduction row is found.
        Dim Lyokai(5) As Integer
        Dim Lins_idS As Integer = 0
        Dim Lins_idG As Integer = 0
        Dim Lins_ii1 As Integer
        Dim Smsg As String

        'ここで、処方せん情報の整合性を確認
        Smsg = CustMoreChackDX(Scust_name, Scust_birth, Scust_disti, Sinsu_futan, Scust_kind, Sinsu_no, Sinsu_bangou, Sinsu_koufu, Sinsu_yuukou, Spub1_No, Spub1_zyukyu, Spub2_No, Spub2_zyukyu, Spub3_No, Spub3_zyukyu, Spub4_No, Spub4_zyukyu)
        ' A non-empty Smsg means CustMoreChackDX found a problem, but the user may still go on by
        ' answering No. When IniB.Bmsgbox is False the warning is not shown and saving continues.
        If Smsg <> "" And IniB.Bmsgbox = True Then
            GuideIndicateGu("Useful6", 1)
            If MsgBox(Smsg & vbCrLf & "再入力しますか。" & vbCrLf & "データが正しいのに表示された場合、「いいえ」を選択しそのまま進めてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Exit Function
        End If
        ' The second check passes mode 2 and today's date formatted as yyyy/MM/dd, and it offers
        ' the same continue-or-reenter choice as the first.
        Smsg = CustChackDX(2, Scust_name, Scust_birth, Scust_disti, Sinsu_futan, Scust_kind, Sinsu_no, Sinsu_bangou, Sinsu_koufu, Sinsu_yuukou, Spub1_No, Spub1_zyukyu, Spub2_No, Spub2_zyukyu, Spub3_No, Spub3_zyukyu, Spub4_No, Spub4_zyukyu, Format(Now, "yyyy/MM/dd"))
        If Smsg <> "" And IniB.Bmsgbox = True Then
            GuideIndicateGu("Useful6", 1)
            If MsgBox(Smsg & vbCrLf & "再入力しますか。" & vbCrLf & "データが正しいのに表示された場合、「いいえ」を選択しそのまま進めてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Exit Function
        End If

        Try
            yr_COM.Connection = yr_acioCON
            ' With no ID given, a new one is made from the largest existing 8-character ID plus
            ' one; for example, a maximum of "10000123" gives "10000124". When no 8-character ID
            ' is found, the first ID "10000001" is used.
            If Len(Scust_tel) < 1 Then
                Dim Stemp1 As String = ""
                yr_COM.CommandText = SqlB.SdataCustSQL("MAX(IC_custTelID) AS max_ID", "LEN(IC_custTelID)=8", 3)
                YR_DR = yr_COM.ExecuteReader
                If YR_DR.HasRows = True Then
                    ' The MAX query returns a single row, so the loop keeps that one value.
                    Do Until YR_DR.Read = False
                        Stemp1 = StrCheck(YR_DR.Item("max_ID"))
                    Loop
                End If
                If YR_DR.IsClosed = False Then YR_DR.Close()
                If Len(Stemp1) = 8 Then
                    Scust_tel = Format(Val(Stemp1) + 1)
                Else
                    Scust_tel = "10000001"
                End If
            End If

            ' A True result from BoolFieldBytInsu is treated as the value being too long for the
            ' column, and the user is told to keep it to 15 characters.
            If InsuB.BoolFieldBytInsu(yr_acioCON, "insu_custs", "IC_custTelID", Scust_tel) = True Then
                MsgBox("IDの項目を15文字以下にしてください。")
                Exit Function
            End If

            If InsuB.BoolFieldBytInsu(yr_acioCON, "insu_custs", "IC_customer", Scust_name) = True Then
                MsgBox("患者名の項目を15文字以下にしてください。")
                Exit Function
            End If

            ' The remaining limits count characters with Len, and each failure exits before any
            ' row is written.
            If Len(Scust_allergy) > 50 Then
                MsgBox("アレルギーの項目を50文字以下にしてください。")
                Exit Function
            End If

            If Len(Scust_heiyou) > 100 Then
                MsgBox("併用薬の項目を100文字以下にしてください。")
                Exit Function
            End If

            If Len(Scust_otc_heiyou) > 50 Then
                MsgBox("OTC併用薬の項目を50文字以下にしてください。")
                Exit Function
            End If

            If Len(Scust_address) > 50 Then
                MsgBox("住所の項目を50文字以下にしてください。")
                Exit Function
            End If


            Dim Lcount As Integer
            ' While the ID is already taken, its last two characters are replaced by their value
            ' plus the loop counter. For example, a taken "10000015" becomes "10000016" on pass 1,
            ' and if that is also taken, 16+2 gives "10000018" on pass 2. When pass 99 is reached
            ' the user must change the ID and focus returns to the ID box unless the prescription
            ' screen is in use.
            For Lcount = 1 To 99
                If UsefulDB.SameData(yr_acioCON, "insu_custs", "IC_custTelID", Scust_tel) = False Then
                    Exit For
                Else
                    Scust_tel = Left(Scust_tel, Math.Max(Len(Scust_tel) - 2, 0)) & Format(Val(Right(Scust_tel, 2)) + Lcount)
                    If Lcount = 99 Then
                        MsgBox("同じ患者IDの人がすでに登録されています。患者IDを変更してください。")
                        If InsuDataB.Bprescrip_show = False Then
                            If CustDataF.cust_telT.Enabled = True Then CustDataF.cust_telT.Focus()
                        End If
                        Exit Function
                    End If
                End If
            Next Lcount

            ' Half-width spaces are turned into full-width ones, so the duplicate check and the
            ' stored name both use the same space form.
            Scust_name = Scust_name.Replace(" ", "　")
            If UsefulDB.SameData(yr_acioCON, "insu_custs", "IC_customer", Scust_name) = True Then
                MsgBox("同姓同名の人がすでに登録されています。(○○　太郎_1丁目)等、(_)の後ろに地区などの区別できる文字を入れてください。")
                ' An underscore is added to the name box to prompt the suffix the message asks
                ' for. Focus then goes to the name field of whichever screen is in use, the
                ' prescription screen or the customer screen.
                CustDataF.cust_nameT.Text = CustDataF.cust_nameT.Text & "_"
                If InsuDataB.Bprescrip_show = True Then
                    If PrescriptionF.custNameCO.Enabled = True Then PrescriptionF.custNameCO.Focus()
                Else
                    If CustDataF.cust_nameT.Enabled = True Then CustDataF.cust_nameT.Focus()
                End If
                Exit Function
            End If

            ' Every write from here to Commit is inside this transaction, so an exception in any
            ' later step rolls back the patient row too.
            Objrans = yr_acioCON.BeginTransaction(IsolationLevel.ReadCommitted)
            yr_COM.Transaction = Objrans
            ' The patient row is inserted with IN_ID, PU_1ID to PU_4ID and LO_ID all set to 0; the
            ' later UPDATEs fill them in. The twenty AddSqlParam calls must follow the order of
            ' the "?" placeholders.
            yr_COM.CommandText = "INSERT INTO insu_custs (IC_custTelID,IC_customer,IC_furigana,IC_distinction,IC_birthdate,IC_kind,IC_kubun,IN_ID,PU_1ID,PU_2ID,PU_3ID,PU_4ID,LO_ID,IC_allergy,IC_dr_allergy,IC_heiyou,IC_otc_heiyou,IC_fukusayou,IC_taisitu,IC_address,IC_data,IC_mode,IC_memo,IC_comment,IC_yakkyoku,IC_kakari_ya,IC_flugs,IC_reserve) VALUES (?,?,?,?,?,?,?,0,0,0,0,0,0,?,?,?,?,?,?,?,?,?,?,?,?,?,0,'')"
            AddSqlParam(yr_COM, Scust_tel)
            AddSqlParam(yr_COM, Scust_name)
            AddSqlParam(yr_COM, Scust_furigana)
            AddSqlParam(yr_COM, Scust_disti)
            AddSqlParam(yr_COM, Scust_birth)
            AddSqlParam(yr_COM, Scust_kind)
            AddSqlParam(yr_COM, Scust_kubun)
            AddSqlParam(yr_COM, Scust_allergy)
            AddSqlParam(yr_COM, Scust_dr_allergy)
            AddSqlParam(yr_COM, Scust_heiyou)
            AddSqlParam(yr_COM, Scust_otc_heiyou)
            AddSqlParam(yr_COM, Scust_fukusayou)
            AddSqlParam(yr_COM, Scust_taisitu)
            AddSqlParam(yr_COM, Scust_address)
            AddSqlParam(yr_COM, Scust_data)
            AddSqlParam(yr_COM, Scust_mode)
            AddSqlParam(yr_COM, Scust_memo)
            AddSqlParam(yr_COM, Scust_comment)
            AddSqlParam(yr_COM, Scust_yakkyoku)
            AddSqlParam(yr_COM, Scust_kakari_ya)
            Lins_ii1 = yr_COM.ExecuteNonQuery
            yr_COM.Parameters.Clear()

            ' Insurance is handled only when an insurance number is given; otherwise IN_ID stays
            ' 0.
            If Sinsu_no <> "" Then
                ' An existing insurance row must match every field, including the rate taken
                ' through Val. If several rows match, the last one read is used.
                yr_COM.CommandText = "SELECT * FROM insurances WHERE IN_insurance=? AND IN_kigou=? AND IN_bangou=? AND IN_rate=" & Val(Sinsu_futan) & " AND IN_syokumu=? AND IN_koufu_date=? AND IN_yuukou_date=?"
                AddSqlParam(yr_COM, Sinsu_no)
                AddSqlParam(yr_COM, Sinsu_kigou)
                AddSqlParam(yr_COM, Sinsu_bangou)
                AddSqlParam(yr_COM, Sinsu_syoku)
                AddSqlParam(yr_COM, Sinsu_koufu)
                AddSqlParam(yr_COM, Sinsu_yuukou)
                YR_DR = yr_COM.ExecuteReader
                Do Until YR_DR.Read = False
                    Lins_idS = Convert.ToInt32(Usefle.ValCheck(YR_DR.Item("IN_ID")))
                Loop
                If YR_DR.IsClosed = False Then YR_DR.Close()
                yr_COM.Parameters.Clear()

                ' The insurance row already exists, so a reduction row is added only if none of its
                ' genmens rows has the same number, first kubun character, ratio and amount.
                If Lins_idS > 0 Then
                    ' A reduction is stored only when its kubun is non-empty, and only the first
                    ' character of the kubun is stored and compared.
                    If Sgen_kubun <> "" Then
                        yr_COM.CommandText = "SELECT * FROM genmens WHERE IN_ID=? AND GE_bangou=? AND GE_kubun=? AND GE_wariai=" & Val(Sgen_wari) & " AND GE_kingaku=" & Val(Sgen_kin)
                        AddSqlParam(yr_COM, Lins_idS)
                        AddSqlParam(yr_COM, Sgen_No)
                        AddSqlParam(yr_COM, Left(Sgen_kubun, 1))
                        YR_DR = yr_COM.ExecuteReader
                        Do Until YR_DR.Read = False
                            Lins_idG = Convert.ToInt32(Usefle.ValCheck(YR_DR.Item("GE_ID")))
                        Loop
                        If YR_DR.IsClosed = False Then YR_DR.Close()
                        yr_COM.Parameters.Clear()

                        ' A Lins_idG still at 0 means no identical reduction row exists under this
                        ' insurance, so one is inserted.
                        If Lins_idG = 0 Then
                            yr_COM.CommandText = "INSERT INTO genmens (IN_ID,GE_bangou,GE_kubun,GE_wariai,GE_kingaku,GE_recerve) VALUES ('" & Lins_idS & "',?,?," & Val(Sgen_wari) & "," & Val(Sgen_kin) & ",'')"
                            AddSqlParam(yr_COM, Sgen_No)
                            AddSqlParam(yr_COM, Left(Sgen_kubun, 1))
                            Lins_ii1 = yr_COM.ExecuteNonQuery
                            yr_COM.Parameters.Clear()
                        End If
                    End If
                    ' The patient row is linked to the insurance row that was found.
                    yr_COM.CommandText = "UPDATE insu_custs SET IN_ID='" & Lins_idS & "' WHERE IC_custTelID=?"
                    AddSqlParam(yr_COM, Scust_tel)
                    Lins_ii1 = yr_COM.ExecuteNonQuery
                    yr_COM.Parameters.Clear()
                Else
                    ' No matching insurance exists, so a new row is inserted and its ID is then
                    ' read back.
                    yr_COM.CommandText = "INSERT INTO insurances (IN_insurance,IN_kigou,IN_bangou,IN_rate,IN_syokumu,IN_koufu_date,IN_yuukou_date,IN_recerve) VALUES (?,?,?," & Val(Sinsu_futan) & ",?,?,?,'')"
                    AddSqlParam(yr_COM, Sinsu_no)
                    AddSqlParam(yr_COM, Sinsu_kigou)
                    AddSqlParam(yr_COM, Sinsu_bangou)
                    AddSqlParam(yr_COM, Sinsu_syoku)
                    AddSqlParam(yr_COM, Sinsu_koufu)
                    AddSqlParam(yr_COM, Sinsu_yuukou)
                    Lins_ii1 = yr_COM.ExecuteNonQuery
                    yr_COM.Parameters.Clear()
                    System.Windows.Forms.Application.DoEvents()

                    ' The largest IN_ID is taken as the ID of the row just inserted and is used
                    ' for both the patient link and the reduction row.
                    yr_COM.CommandText = "SELECT MAX(IN_ID) AS max_ID FROM insurances"
                    YR_DR = yr_COM.ExecuteReader
                    Do Until YR_DR.Read = False
                        Lins_idS = YR_DR.Item("max_ID")
                    Loop
                    If YR_DR.IsClosed = False Then YR_DR.Close()

                    yr_COM.CommandText = "UPDATE insu_custs SET IN_ID=" & Lins_idS & " WHERE IC_custTelID=?"
                    AddSqlParam(yr_COM, Scust_tel)
                    Lins_ii1 = yr_COM.ExecuteNonQuery
                    yr_COM.Parameters.Clear()

                    ' The insurance row is new, so no reduction row can exist for it yet and none
                    ' is searched for before inserting.
                    If Sgen_kubun <> "" Then
                        yr_COM.CommandText = "INSERT INTO genmens (IN_ID,GE_bangou,GE_kubun,GE_wariai,GE_kingaku,GE_recerve) VALUES (" & Lins_idS & ",?,?," & Val(Sgen_wari) & ",'" & Val(Sgen_kin) & "','')"
                        AddSqlParam(yr_COM, Sgen_No)
                        AddSqlParam(yr_COM, Left(Sgen_kubun, 1))
                        Lins_ii1 = yr_COM.ExecuteNonQuery
                        yr_COM.Parameters.Clear()
                    End If
                End If
            End If

            ' Public funding is handled only when at least one of the four numbers is given;
            ' otherwise Lyokai(1) to Lyokai(4) stay 0.
            If Len(Spub1_No) > 0 Or Len(Spub2_No) > 0 Or Len(Spub3_No) > 0 Or Len(Spub4_No) > 0 Then
                GuideIndicateGu("DaMaCu_1", 1)
                ' The default button is No. With message boxes off, or when the user answers No,
                ' each slot is resolved on its own through EditPublicInOut.
                If IniB.Bmsgbox = True AndAlso MsgBox("公費の順番を揃えますか?　(必要がない場合は「いいえ｣をクリック)", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    ' UpdateCustPubInOut is given the insurance number and issue date with all
                    ' four slots, plus the Lyokai elements. A False result only shows a message,
                    ' and the transaction still goes on to commit.
                    If UpdateCustPubInOut(yr_COM, Sinsu_no, Sinsu_koufu, Spub1_No, Spub1_zyukyu, Spub1_futan, Spub1_nini, Spub1_zyou, Spub2_No, Spub2_zyukyu, Spub2_futan, Spub2_nini, Spub2_zyou, Spub3_No, Spub3_zyukyu, Spub3_futan, Spub3_nini, Spub3_zyou, Spub4_No, Spub4_zyukyu, Spub4_futan, Spub4_nini, Spub4_zyou, Lyokai(1), Lyokai(2), Lyokai(3), Lyokai(4), Lyokai(5)) = False Then
                        MsgBox("公費データの更新に失敗しました。")
                    End If
                Else
                    ' Each EditPublicInOut return value becomes the ID stored in the matching
                    ' PU_nID column.
                    Lyokai(1) = EditPublicInOut(yr_COM, Spub1_No, Spub1_zyukyu, Spub1_futan, Spub1_nini, Spub1_zyou)
                    Lyokai(2) = EditPublicInOut(yr_COM, Spub2_No, Spub2_zyukyu, Spub2_futan, Spub2_nini, Spub2_zyou)
                    Lyokai(3) = EditPublicInOut(yr_COM, Spub3_No, Spub3_zyukyu, Spub3_futan, Spub3_nini, Spub3_zyou)
                    Lyokai(4) = EditPublicInOut(yr_COM, Spub4_No, Spub4_zyukyu, Spub4_futan, Spub4_nini, Spub4_zyou)
                End If
            End If

            '自治体公費テーブル整理
            Lyokai(5) = EditLocalPublicInOut(yr_COM, Slo_kigou, Slo_No, Slo_zyukyu, Slo_futan, Slo_zyougen, Slo_mozi)

            yr_COM.Parameters.Clear()
            ' All five link IDs are written in one UPDATE, keyed by the final patient ID after any
            ' renumbering above.
            yr_COM.CommandText = "UPDATE insu_custs SET PU_1ID=" & Lyokai(1) & ",PU_2ID=" & Lyokai(2) & ",PU_3ID=" & Lyokai(3) & ",PU_4ID=" & Lyokai(4) & ",LO_ID=" & Lyokai(5) & " WHERE IC_custTelID=?"
            AddSqlParam(yr_COM, Scust_tel)
            Lins_ii1 = yr_COM.ExecuteNonQuery
            yr_COM.Parameters.Clear()

            Objrans.Commit()
            AddCustInOut = True
        Catch e As Exception
            ' A rollback is tried only when a transaction was started. Failures before
            ' BeginTransaction just show the exception text.
            If Objrans IsNot Nothing AndAlso Objrans.Connection IsNot Nothing Then
                Objrans.Rollback()
            End If
            MessageBox.Show(e.ToString)
        Finally
            If yr_COM IsNot Nothing Then
                yr_COM.Dispose()
            End If
        End Try
    End Function

    '＊ 科目ＩＤ、科目名を追加更新する 
    Public Function AddDepaInOut(ByRef yr_adioCON As OleDbConnection, Idepa_id As Integer, Sdepa_name As String, Sdepa_furigana As String) As Boolean
        ' Returns True only after the department row is inserted.
        AddDepaInOut = False
        Dim i As Integer
        Dim yr_COM As New OleDbCommand

        Try
            yr_COM.Connection = yr_adioCON
            ' When BoolField2BytInsu returns True for the name, the method only resets the cursor
            ' and exits without a message.
            If InsuB.BoolField2BytInsu(yr_adioCON, "departments", "DE_name", Sdepa_name) = True Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Function
            End If

            Dim YR_DR As OleDbDataReader
            ' Any row returned for this DE_ID means the ID (display order number) is taken, and
            ' nothing is inserted.
            yr_COM.CommandText = SqlB.DepaSQL("DE_ID", Format(Idepa_id), 1)
            YR_DR = yr_COM.ExecuteReader
            If YR_DR.HasRows = True Then
                MsgBox("同名の科目ID(表示順No)がすでに登録されています。")
                If YR_DR.IsClosed = False Then YR_DR.Close()
                If yr_COM IsNot Nothing Then
                    yr_COM.Dispose()
                End If
                Exit Function
            End If

            If YR_DR.IsClosed = False Then YR_DR.Close()

            ' The integer DE_ID is placed in the SQL text, while the name and furigana are bound
            ' in placeholder order.
            yr_COM.CommandText = "INSERT INTO departments (DE_ID,DE_name,DE_furigana,DE_reserve) VALUES (" & Idepa_id & ",?,?,'')"
            AddSqlParam(yr_COM, Sdepa_name)
            AddSqlParam(yr_COM, Sdepa_furigana)
            i = yr_COM.ExecuteNonQuery

            AddDepaInOut = True
        Catch E As Exception
            MessageBox.Show(E.ToString)
        Finally
            If yr_COM IsNot Nothing Then
                yr_COM.Dispose()
            End If
        End Try
    End Function

    Public Function AddDHDsInOut(ByRef yr_adhdCON As OleDbConnection, Sdoct_id As String, Shosp_id As String, Sdepa_id As String) As Boolean
        ' Both the doctor ID and the hospital ID must already exist; the department ID is not
        ' checked. Val turns it into a number, so "12a" gives 12 and text without leading digits
        ' gives 0.
        AddDHDsInOut = False
        If UsefulDB.SameData(yr_adhdCON, "doctors", "DO_doctID", Sdoct_id) = False Then
            MsgBox("医師が登録されていません。")
            Exit Function
        End If
        If UsefulDB.SameData(yr_adhdCON, "hospitals", "HO_telID", Shosp_id) = False Then
            MsgBox("医療機関が登録されていません。")
            Exit Function
        End If
        Dim i As Integer
        Dim yr_COM As OleDbCommand
        Try
            yr_COM = New OleDbCommand
            yr_COM.Connection = yr_adhdCON
            yr_COM.CommandText = "INSERT INTO DHDs (DO_kID,HO_kID,DE_kID,DHD_flugs) VALUES (?,?," & Val(Sdepa_id) & ",0)"
            AddSqlParam(yr_COM, Sdoct_id)
            AddSqlParam(yr_COM, Shosp_id)
            i = yr_COM.ExecuteNonQuery

            If yr_COM IsNot Nothing Then
                yr_COM.Dispose()
            End If
            AddDHDsInOut = True
        Catch E As Exception
            MessageBox.Show(E.ToString)
        End Try
    End Function

    Public Function DeleteDHDsInOut(ByRef yr_ddhdCON As OleDbConnection, Sdoct_id As String, Shosp_id As String, Sdepa_id As String) As Boolean
        ' The combination is looked up from the module-level selection values LdhdS_ID, SdoctS_ID,
        ' ShospS_tel and IdepaS_ID. Only a result of 1 lets anything happen, and the method then
        ' returns True even when the user answers No.
        DeleteDHDsInOut = False
        Dim yr_DRo As OleDbDataReader = Nothing
        If AcquDHDsDataInOut(yr_ddhdCON, yr_DRo, LdhdS_ID, True, SdoctS_ID, ShospS_tel, Format(IdepaS_ID), 0, 1, 1) = 1 Then
            GuideIndicateGu("DaMaDoHoOt3_1", 1)
            If MsgBox("これらの組合せデータを削除します。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim i As Integer
                Dim yr_COM As New OleDbCommand
                yr_COM.Connection = yr_ddhdCON
                ' The row is deleted by the selected DHD_ID, and LdhdS_ID is reset to 0 afterwards
                ' so no deleted row stays selected.
                yr_COM.CommandText = "DELETE FROM DHDs WHERE DHD_ID=" & LdhdS_ID
                i = yr_COM.ExecuteNonQuery
                If yr_COM IsNot Nothing Then
                    yr_COM.Dispose()
                End If
                LdhdS_ID = 0
            End If
            ' The reader that AcquDHDsDataInOut filled is closed whether or not the delete ran.
            If yr_DRo IsNot Nothing Then
                If yr_DRo.IsClosed = False Then yr_DRo.Close()
            End If
            DeleteDHDsInOut = True
        End If
    End Function

    '＊ 医師名テーブルを追加する 
    Public Function AddDoctInOut(ByRef yr_adioCON As OleDbConnection, Sdoct_id As String, Sdoct_name As String, Sdoct_furigana As String) As Boolean
        ' Checks run in a fixed order: the InsuB name check (silent), then a duplicate doctor ID,
        ' then a duplicate name. The insert happens only when all three pass, and the name's
        ' spaces are made full-width first, as for patients.
        AddDoctInOut = False
        Dim i As Integer
        Sdoct_name = Sdoct_name.Replace(" ", "　")
        If InsuB.BoolField2BytInsu(yr_adioCON, "doctors", "DO_name", Sdoct_name) = True Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Else
            If UsefulDB.SameData(yr_adioCON, "doctors", "DO_doctID", Sdoct_id) = True Then
                MsgBox("同名の医師IDがすでに登録されています。")
            Else
                If UsefulDB.SameData(yr_adioCON, "doctors", "DO_name", Sdoct_name) = True Then
                    MsgBox("同姓同名の医師がすでに登録されています。(○○　太郎_1丁目)等、(_)の後ろに地区などの区別できる文字を入れてください。")
                Else
                    Dim yr_COM As OleDbCommand = Nothing

                    Try
                        yr_COM = New OleDbCommand
                        yr_COM.Connection = yr_adioCON
                        yr_COM.CommandText = "INSERT INTO doctors (DO_doctID,DO_name,DO_furigana,DO_flugs,DO_reserve) VALUES (?,?,?,0,'')"
                        AddSqlParam(yr_COM, Sdoct_id)
                        AddSqlParam(yr_COM, Sdoct_name)
                        AddSqlParam(yr_COM, Sdoct_furigana)
                        i = yr_COM.ExecuteNonQuery

                        If yr_COM IsNot Nothing Then
                            yr_COM.Dispose()
                        End If
                        AddDoctInOut = True
                    Catch e As Exception
                        MessageBox.Show(e.ToString)
                        If yr_COM IsNot Nothing Then
                            yr_COM.Dispose()
                        End If
                    End Try
                End If
            End If
        End If
    End Function

    '＊ SQLの位置パラメータを追加する(Nothingは空文字として扱う)
    Private Sub AddSqlParam(ByVal yr_COM As OleDbCommand, ByVal Ovalue As Object)
        ' OleDb binds parameters by position, so the "?" name plays no part and the order of calls
        ' decides which placeholder each value fills. Nothing is turned into "" before
        ' AddWithValue.
        If Ovalue Is Nothing Then Ovalue = ""
        yr_COM.Parameters.AddWithValue("?", Ovalue)
    End Sub

End Module
