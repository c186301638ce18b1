' Imports one receipt held in ReseB into the database over a single OleDb connection. ImpCust
' finds the patient in insu_custs by name and birth date, or adds one, and loads it through
' DataCustInOut. ImpDoct finds or adds the prescribing doctor and the matching dhds row, and
' leaves that row's ID in the class field Ldhd_ID. ImpCoAdd writes considerations, cons_regis and
' drug_regis rows, calling ImpDoct before each cons_regis insert and reading customer and hospital
' values already held in DBin_outB. The receipt arrays are columns of records tied by key values:
' SKI to SCZ, SCZ to SSH and SCZ to SDR.
Imports System.Data.OleDb
Partial Public Class CustImportF
    Inherits System.Windows.Forms.Form

    '保険証情報入力

    'カルテ用宣言

    'エラーメッセージ用

    'エクセルオブジェクトの宣言

    'エクセル利用フラグ

    Private Sub ImpDoct(ByRef yr_idCON As OleDbConnection, ByVal Ino As Integer)
        '################################################################################
        '機能：レセプトファイルの中から処方せん発行医療機関を読み込み
        '引数：yr_idCON     ：DB接続
        '戻値：
        '備考：doctors.doct_telID,hosp_telはDBin_outBの変数を使用することに！
        '################################################################################
        On Error GoTo ErrIdoct
        ' ImpCoAdd reads Ldhd_ID right after calling this method, so any Exit Sub or error before
        ' the final dhds lookup leaves it 0, and ImpCoAdd then stops.
        Ldhd_ID = 0                         '見つからなければ0のまま

        '作業用宣言
        Dim Iacqu As Integer                'dhds検索結果
        ' Ino indexes the doctor names in ReseB; ImpCoAdd passes Val of SCZ(2) for it. Sfind is
        ' the name as narrowed by Usefle.LeftStrS at "_", and hlen is its length in characters.
        Dim Sfind As String = ReseB.Sdoctor_name(Ino) ' レセプトの医師から下の名前を除去
        Sfind = Usefle.LeftStrS(Sfind, "_")           ' したもの。__はそのまま。
        Dim hlen As Integer = Len(Sfind)               'カナ長

        'その他宣言
        Dim yomi As String = ""                  '読み

        '音訓変換
        If Bexcel = True Then
            ' The reading comes from the Excel object's GetPhonetic and is made half-width by
            ' StrConv with vbNarrow; with Bexcel False it stays empty and a new doctor is stored
            ' without a reading.
            yomi = StrConv(objExcel.GetPhonetic(Sfind), vbNarrow)
        End If

        Dim odCo_i As New OleDbCommand()            'カスタマー登録結果
        Dim odcoWK_i As OleDb.OleDbDataReader = Nothing
        Dim odC_i As OleDb.OleDbDataReader = Nothing

        '
        odCo_i.Connection = yr_idCON
        ' Matches by prefix: hlen is written into the SQL as a number and Sfind is bound to the ?,
        ' so a 2-character Sfind finds every DO_name whose first 2 characters equal it.
        odCo_i.CommandText = "SELECT * FROM doctors WHERE LEFT(DO_name," & CStr(hlen) & ")=?"
        odCo_i.Parameters.AddWithValue("@DO_name", If(Sfind, ""))
        odcoWK_i = odCo_i.ExecuteReader()

        ' Only the presence of a match is tested; no column of a found row is read, and the full
        ' trimmed name is what gets stored for a new doctor.
        If Not odcoWK_i.HasRows Then   'ＤＢにカスタマーがないなら
            '新規カスタマーID設定
            Dim sdcustID As String = Format(Now(), "yMMddhhmm001")
            '同時生成防止
            If UsefulDB.SameData(yr_idCON, "doctors", "DO_doctID", sdcustID) = True Then
                ' The first candidate ID is the time as yMMddhhmm followed by 001, with hh on the
                ' 12-hour clock. With a two-digit year, the first 10 characters are exactly that
                ' time part. If the ID is taken, the loop keeps those 10 characters and appends
                ' allper01 from 2 upward through Usefle.FullStrLeft, stopping at the first ID
                ' SameData reports as unused.
                Dim allper01 As Integer
                For allper01 = 2 To 999
                    sdcustID = Strings.Left(sdcustID, 10) & Usefle.FullStrLeft(Format(allper01, ""), "0", 2)
                    '新規IDでデータが既にあるか検索し、
                    If UsefulDB.SameData(yr_idCON, "doctors", "DO_doctID", sdcustID) = False Then
                        Exit For          'ないなら抜ける
                    End If
                Next
            End If
            '処方せん発行医師を登録する
            If DBin_outB.AddDoctInOut(yr_idCON, sdcustID, Trim(ReseB.Sdoctor_name(Ino)), yomi) = False Then      'doctors へ追加
                ' With no doctor row added, the dhds steps are skipped and Ldhd_ID stays 0.
                Exit Sub
            End If
        End If

        ''ヒット後処理
        If odcoWK_i.IsClosed = False Then
            odcoWK_i.Close()
        End If
        If odCo_i Is Nothing = False Then
            odCo_i.Dispose()
        End If

        '②dhds　処方せんDS
        Iacqu = DBin_outB.AcquDHDsDataInOut(yr_idCON, odC_i, 0, False, ReseB.Sdoctor_name(Ino), "", "", 1, 0, 0)
        ' The calls below pass DBin_outB.SdoctS_ID, ShospS_tel and IdepaS_ID, so they come after
        ' this lookup by name and this department reset. If ReplaceDepaPresDataInDa sets no
        ' department, department 0 is used, formatted as "0".
        DBin_outB.IdepaS_ID = 0
        DBin_outB.SdepaS_name = ""
        DBin_outB.SdepaS_furigana = ""
        InsuDataB.ReplaceDepaPresDataInDa(InsuDataB.IpresNo)
        ' A result of 0 is taken as no dhds row for this doctor, hospital and department, and only
        ' then is one added. The arguments match the final lookup below, so both search the same
        ' way.
        If DBin_outB.AcquDHDsDataInOut(yr_idCON, odC_i, 0, True, DBin_outB.SdoctS_ID, DBin_outB.ShospS_tel, Format(DBin_outB.IdepaS_ID, ""), 0, 1, 1) = 0 Then
            If DBin_outB.AddDHDsInOut(yr_idCON, DBin_outB.SdoctS_ID, DBin_outB.ShospS_tel, Format(DBin_outB.IdepaS_ID, "")) = False Then      'dhds へ追加
                Exit Sub
            End If
        End If
        ' This final lookup passes Ldhd_ID, which the cons_regis insert later stores as CR_dhdID.
        ' Like the check above, it also finds a combination hidden from the lists (DHD_flugs 1).
        DBin_outB.AcquDHDsDataInOut(yr_idCON, odC_i, Ldhd_ID, True, DBin_outB.SdoctS_ID, DBin_outB.ShospS_tel, Format(DBin_outB.IdepaS_ID, ""), 0, 1, 1)
        ' On the normal path, Ldhd_ID holds whatever the final lookup left in it.
        Exit Sub

ErrIdoct:
        Cursor.Current = Cursors.Default
        ' Error 13 is the VB type-mismatch error, reported here as an unreadable date. Any other
        ' error shows its standard text. Either way Ldhd_ID stays 0 and the caller stops.
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
        Else
            MsgBox(ErrorToString(Err.Number))
        End If
    End Sub

    ''' <summary>
    ''' Looks up the patient from the name and birth date in DBin_outB and loads every match, or
    ''' adds a new insu_custs row built from the receipt's insurance and public expense values and
    ''' loads that; Ino only feeds the new ID.
    ''' </summary>
    Private Sub ImpCust(ByRef yr_icCON As OleDbConnection, ByVal Ino As Integer)
        '################################################################################
        '機能：レセプトファイルの中から患者情報を読み込み
        '引数：yr_icCON     ：DB接続
        '戻値：
        '備考：
        '################################################################################
        On Error GoTo ErrIcust

        '保険テーブル用宣言
        Dim syub As String

        '作業用宣言
        Dim sfind As String = DBin_outB.ScustS_name
        ' The name is narrowed at "_" in the same way as the doctor name in ImpDoct, and the INSTR
        ' search below matches any IC_customer that contains it.
        sfind = Usefle.LeftStrS(sfind, "_")
        Dim sbirth As String = DBin_outB.ScustS_birth         'レセプトの生年月日
        '読み
        Dim yomi As String = ""
        '音訓変換
        If Bexcel = True Then
            ' Same reading as in ImpDoct; it stays empty when Bexcel is False.
            yomi = StrConv(objExcel.GetPhonetic(sfind), vbNarrow)
        End If

        Dim icCO_i As OleDbDataReader
        Dim odCo_i As New OleDbCommand()            'カスタマー登録結果

        '氏名と生年月日で患者を検索
        odCo_i.Connection = yr_icCON
        ' Both ? are bound in the order added: the name fragment first, then the birth date, which
        ' must match exactly as text.
        odCo_i.CommandText = "SELECT * FROM insu_custs WHERE INSTR(IC_customer,?)>0 AND IC_birthdate=?"
        odCo_i.Parameters.AddWithValue("@IC_customer", If(sfind, ""))
        odCo_i.Parameters.AddWithValue("@IC_birthdate", If(sbirth, ""))
        icCO_i = odCo_i.ExecuteReader()

        If icCO_i.HasRows Then   'ＤＢにデータがあるなら登録は行わずデータだけ取得
            While icCO_i.Read
                ' Each matching row is passed to DataCustInOut with mode 2 and the current time,
                ' in the reader's order.
                DBin_outB.DataCustInOut(yr_icCON, CStr(icCO_i("IC_custTelID")), "", CStr(Now), 2)
            End While
        Else           'ないなら登録する
            'カスタマー登録フィールド設定
            Dim sicustID As String = Format(Now(), "yMMddHHmmss") & Format(Ino, "")
            ' The new ID is the time to the second on the 24-hour clock, followed by Ino without
            ' padding; at 14:07:09 with Ino 12 it ends in 14070912. srecedata is the last
            ' character of the receipt kind, stored with the customer and passed to
            ' AcquGairaiInsu.
            Dim srecedata As String = Strings.Right(ReseB.Skind_r, 1) ' レセプト種別の末尾
            Dim spublic As String
            ' A non-numeric last character makes CInt raise error 13, which the handler below
            ' reports with the date message. For example, a kind ending in 6 gives spublic "1". A
            ' kind ending in 8 gives "0" and appends a notice naming the patient to Serr_mozi.
            Select Case CInt(srecedata)
                Case 2
                    spublic = "0"   '本人
                Case 4, 6
                    spublic = "1"   '家族
                Case Else
                    spublic = "0"   '本人
                    Serr_mozi = Serr_mozi & sfind & " 様の被保険者・被扶養者のデータがレセプトに含まれていないため、被保険者として処理しました。異なる場合は修正してください。" & vbCrLf
            End Select

            ' Both dates are today in yyyy/MM/dd form; the result is passed to AddCustInOut as
            ' syub.
            syub = InsuB.AcquSyubetuFutanInsu(DBin_outB.SinsuS_no, InsuB.AcquGairaiInsu(Format(Now(), "yyyy/MM/dd"), srecedata), sbirth, Format(Now(), "yyyy/MM/dd"))

            ' Arguments are positional. The fixed strings "0000000000" and "2000000000" and the
            ' empty strings fill fields this import does not take from the receipt, and the four
            ' public expense number pairs come from DBin_outB.SpubS1 to SpubS4.
            If DBin_outB.AddCustInOut(yr_icCON, sicustID, sfind, yomi, DBin_outB.ScustS_disti, sbirth, srecedata, spublic, "", "", "", "", "", "", "", "", "", "", "0000000000", "2000000000", "",
                               DBin_outB.SinsuS_no, DBin_outB.SinsuS_kigou, DBin_outB.SinsuS_bangou, "", "", syub, "", "", "", "", "",
                               DBin_outB.SpubS1_No, DBin_outB.SpubS1_zyukyu, "", "", "", DBin_outB.SpubS2_No, DBin_outB.SpubS2_zyukyu, "", "", "", DBin_outB.SpubS3_No, DBin_outB.SpubS3_zyukyu, "", "", "", DBin_outB.SpubS4_No, DBin_outB.SpubS4_zyukyu, "", "", "", "", "", "", "", "", "") = False Then
                Exit Sub
            End If
            ' Loads the new customer the same way a found one is loaded, so both branches end with
            ' DataCustInOut on a customer ID.
            DBin_outB.DataCustInOut(yr_icCON, sicustID, "", CStr(Now), 2)
        End If
        'ヒット後処理
        If icCO_i.IsClosed = False Then
            icCO_i.Close()
        End If
        If odCo_i Is Nothing = False Then
            odCo_i.Dispose()
        End If

        Exit Sub

ErrIcust:
        Cursor.Current = Cursors.Default
        If Err.Number = 13 Then
            MsgBox("年月日が認識できません。")
        Else
            MsgBox(ErrorToString(Err.Number))
        End If
    End Sub

    ''' <summary>
    ''' For each SKI column, writes one considerations row for the first SCZ column with the same
    ''' key. Then, for every matching SCZ column and each SSH column sharing its key, writes a
    ''' cons_regis row tied to the dhds ID from ImpDoct, plus drug_regis rows from the SDR columns
    ''' sharing that key.
    ''' </summary>
    Private Sub ImpCoAdd(ByRef yr_icaCON As OleDbConnection)
        '################################################################################
        '機能：取得レセプトデータをconsiderations,cons_regis,drug_regisに振り分け
        '引数：yr_icaCON    ：DB接続
        '戻値：
        '備考：
        '################################################################################
        'considerations
        '0 CO_ID     1 IC_custTelID ,2 HO_telID     ,3 CO_consdate,4 CO_kubun   ,5 CO_insu ,
        '6 CO_lo_pub,7 CO_wari     ,8 CO_bas_kubun ,9 CO_basis    ,10 CO_cons_add,11 CO_dr_add,
        '12 CO_yakuzai,13 CO_tyouzai ,14 CO_bas_add  ,15 CO_add     ,16 CO_point   ,17 CO_hutan_wari,
        '18 CO_except,19 CO_bear     ,20 CO_lo_bear  ,21 CO_kind    ,22 CO_memo    ,23 CO_gengaku,
        '24 CO_tekiyou,25 CO_reserve ,26 RE_ID       ,27 CO_data
        'drug_regis
        '0 CR_ID,1 D_ID,2 DR_yakka,3 DR_kosuu,4 DR_futan,5 DR_data,6 DR_asa,7 DR_syohou

        Dim irec As Integer                 'SQL発行文の件数
        Dim Ia As Integer
        Dim Ib As Integer
        Dim Ic As Integer
        Dim Idr As Integer

        Dim Scozi As String = "", Swk As String = "", SCOid As String = ""        'CO_ID
        Dim Skkind As String = ""              'ケース(ｶﾙﾃ)
        Dim Smemo As String = ""               '備考(ｶﾙﾃ)
        ' Skouhi1 to Skouhi4 and Shoken are never assigned, so CR_kouhi1 to CR_kouhi4 and CR_hoken
        ' are written as empty strings.
        Dim Skouhi1 As String = ""             '公費1
        Dim Skouhi2 As String = ""             '公費2
        Dim Skouhi3 As String = ""             '公費3
        Dim Skouhi4 As String = ""             '公費4
        Dim Shoken As String = ""              '保険

        On Error GoTo ImpCoAdd_ErrEx

        'カルテ用宣言
        Dim odRE As OleDbDataReader         'work reader
        Dim odCO As OleDbCommand            '登録用
        Dim odcoWK As OleDbCommand          '更新・検索用
        ' odCO runs the inserts and the CR_add update, odcoWK runs the CO_bas_add update and the
        ' MAX query in the comma case, and odCoR runs only the MAX(CR_ID) query before drug_regis.
        Dim odCoR As New OleDbCommand()     'cons_regis番号検索用

        odCO = New OleDbCommand
        odcoWK = New OleDbCommand

        odCoR.Connection = yr_icaCON
        odCO.Connection = yr_icaCON
        odcoWK.Connection = yr_icaCON

        If Len(DBin_outB.ScustS_kind) > 0 Then
            ' Val drops leading zeros. For example, ScustI_kind "1", ScustS_kind "02" and kubun
            ' "A" give "12A"; with ScustS_kind empty, the same values give "1A".
            Skkind = Format(Val(DBin_outB.ScustI_kind), "") & Format(Val(DBin_outB.ScustS_kind), "") & DBin_outB.ScustS_kubun
        Else
            Skkind = Format(Val(DBin_outB.ScustI_kind), "") & DBin_outB.ScustS_kubun
        End If

        ' These six values stay 0 and are written into the considerations SQL as literals:
        ' CO_cons_add, CO_dr_add, CO_yakuzai, CO_tyouzai, CO_point, and both CO_hutan_wari and
        ' CO_bear. LcustS_in_id goes into CO_insu the same way.
        Dim sbase_c1 As Long = 0           '保険取り扱い請求
        Dim Scons_c1 As Long = 0           '割引取り扱い請求
        Dim Skijun_c1 As Long = 0          '期準日数
        Dim Skijun_c2 As Long = 0          '期準日数
        Dim Skijun_c3 As Long = 0          '期準日数
        Dim odinsur1 As Long = 0           '保険点数

        Dim Louc As Integer                'loop up work count
        Dim Sadd_c As String               'カンマ除去後の結果内容
        Dim Sadd_dr As String              'カンマ除去後の結果内容
        Dim Sadd_cr As String              'カンマ除去後の処方せん明細
        Dim Ikaisuu As Integer             '服用回数
        Dim LcrID As Long                  'cons_regisのCR_ID
        Dim odRD As OleDbDataReader        'CR_ID取得用
        Dim Isdr As Integer                '薬剤行
        Dim Sfutan As String               'DR_futan
        Dim Sdata As String                'DR_data

        ' Each array is indexed (field, record), so the loops run over the second dimension. Iki,
        ' Icz and Ish are class fields that hold the current record indexes.
        For Ia = 0 To CInt(ReseB.SKI.GetUpperBound(1))
            For Ib = 0 To CInt(ReseB.SCZ.GetUpperBound(1))
                '請求区分が一致する処方せん行を探す
                If ReseB.SKI(0, Ia) = ReseB.SCZ(1, Ib) Then
                    ' Only the first SCZ column whose field 1 equals SKI(0, Ia) gets a
                    ' considerations row, because both insert branches end with Exit For.
                    Iki = Ia
                    Icz = Ib
                    ' CO_ID is "C", then SCZ(4) from its 5th character, then the time. For
                    ' example, "2024/03/05" at 14:07:09 gives "C/03/05/14/07/09", which is 16
                    ' characters.
                    SCOid = "C" & Mid(ReseB.SCZ(4, Icz), 5) & Format(Now(), "/HH/mm/ss")        'CO_ID
                    If UsefulDB.SameData(yr_icaCON, "considerations", "CO_ID", SCOid) = True Then       '同時生成防止
                        ' On a clash, the first 16 characters are kept and Louc from 0 to 99, run
                        ' through Usefle.FullStrLeft, is appended until SameData reports the ID as
                        ' unused.
                        For Louc = 0 To 99
                            SCOid = Strings.Left(SCOid, 16) & Usefle.FullStrLeft(Format(Louc, ""), "0", 2)
                            If UsefulDB.SameData(yr_icaCON, "considerations", "CO_ID", SCOid) = False Then
                                Exit For
                            End If
                        Next
                    End If

                    ' If either SKI(5) or SKI(6) holds a comma, the row is inserted with commas
                    ' removed, and then both columns are set back to the original text by CO_ID.
                    ' For example, "1,200" is inserted as "1200" and then updated to "1,200".
                    If InStr(ReseB.SKI(5, Iki), ",") > 0 OrElse InStr(ReseB.SKI(6, Iki), ",") > 0 Then
                        '結果内容のカンマを除去して登録
                        Sadd_c = ReseB.SKI(5, Iki).Replace(",", "")
                        Sadd_dr = ReseB.SKI(6, Iki).Replace(",", "")
                        '####################################################################
                        '//-- insert considerations
                        odCO.CommandText = "INSERT INTO considerations (" _
                                & "CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun,CO_insu,CO_lo_pub," _
                                & "CO_wari,CO_bas_kubun,CO_basis,CO_cons_add,CO_dr_add,CO_yakuzai," _
                                & "CO_tyouzai,CO_bas_add,CO_add,CO_point,CO_hutan_wari,CO_except," _
                                & "CO_bear,CO_lo_bear,CO_kind,CO_memo,CO_gengaku,CO_tekiyou," _
                                & "CO_reserve,RE_ID,CO_data) VALUES (?,?,?,?,0," _
                                                                        & DBin_outB.LcustS_in_id & ",0,?,?,?," _
                                                                        & sbase_c1 & "," _
                                                                        & Scons_c1 & "," _
                                                                        & Skijun_c1 & "," _
                                                                        & Skijun_c2 & ",?,?," _
                                                                        & Skijun_c3 & "," _
                                                                        & odinsur1 & ",0," _
                                                                        & odinsur1 & ",0,?,'',0,'','','','')"
                        ' OleDb binds the ? placeholders by position, so the calls must stay in
                        ' this order: CO_ID, IC_custTelID, HO_telID, CO_consdate, CO_wari,
                        ' CO_bas_kubun, CO_basis, CO_bas_add, CO_add and CO_kind.
                        odCO.Parameters.Clear()
                        AddTextParam(odCO, SCOid)
                        AddTextParam(odCO, DBin_outB.ScustS_tel)
                        AddTextParam(odCO, DBin_outB.ShospS_tel)
                        AddTextParam(odCO, ReseB.SCZ(4, Icz))
                        AddTextParam(odCO, CStr(DBin_outB.IinsuS_futan))
                        AddTextParam(odCO, ReseB.SKI(3, Iki))
                        AddTextParam(odCO, ReseB.SKI(4, Iki))
                        AddTextParam(odCO, Sadd_c)
                        AddTextParam(odCO, Sadd_dr)
                        AddTextParam(odCO, Skkind)
                        irec = odCO.ExecuteNonQuery()
                        ' DoEvents lets the form process messages between database writes.
                        Application.DoEvents()
                        '####################################################################
                        'CO_bas_add	CO_add を元の内容に更新
                        '####################################################################
                        odcoWK.CommandText = "UPDATE considerations SET CO_bas_add=?,CO_add=? WHERE CO_ID=?"
                        odcoWK.Parameters.Clear()
                        AddTextParam(odcoWK, ReseB.SKI(5, Iki))
                        AddTextParam(odcoWK, ReseB.SKI(6, Iki))
                        AddTextParam(odcoWK, SCOid)
                        irec = odcoWK.ExecuteNonQuery()
                        ' Skips the plain insert below, so each SKI column gets only one
                        ' considerations row.
                        Exit For
                    End If
                    '####################################################################
                    '//-- insert considerations
                    odCO.CommandText = "INSERT INTO considerations (" _
                            & "CO_ID,IC_custTelID,HO_telID,CO_consdate,CO_kubun,CO_insu,CO_lo_pub," _
                            & "CO_wari,CO_bas_kubun,CO_basis,CO_cons_add,CO_dr_add,CO_yakuzai," _
                            & "CO_tyouzai,CO_bas_add,CO_add,CO_point,CO_hutan_wari,CO_except," _
                            & "CO_bear,CO_lo_bear,CO_kind,CO_memo,CO_gengaku,CO_tekiyou," _
                            & "CO_reserve,RE_ID,CO_data) VALUES (?,?,?,?,0," _
                                                                    & DBin_outB.LcustS_in_id & ",0,?,?,?," _
                                                                    & sbase_c1 & "," _
                                                                    & Scons_c1 & "," _
                                                                    & Skijun_c1 & "," _
                                                                    & Skijun_c2 & ",?,?," _
                                                                    & Skijun_c3 & "," _
                                                                    & odinsur1 & ",0," _
                                                                    & odinsur1 & ",0,?,'',0,'','','','')"
                    ' Same ten values in the same order, with SKI(5) and SKI(6) unchanged.
                    odCO.Parameters.Clear()
                    AddTextParam(odCO, SCOid)
                    AddTextParam(odCO, DBin_outB.ScustS_tel)
                    AddTextParam(odCO, DBin_outB.ShospS_tel)
                    AddTextParam(odCO, ReseB.SCZ(4, Icz))
                    AddTextParam(odCO, CStr(DBin_outB.IinsuS_futan))
                    AddTextParam(odCO, ReseB.SKI(3, Iki))
                    AddTextParam(odCO, ReseB.SKI(4, Iki))
                    AddTextParam(odCO, ReseB.SKI(5, Iki))
                    AddTextParam(odCO, ReseB.SKI(6, Iki))
                    AddTextParam(odCO, Skkind)
                    irec = odCO.ExecuteNonQuery()
                    Exit For
                End If
            Next
            'cons_regis(処方せん明細作成)
            For Ib = 0 To CInt(ReseB.SCZ.GetUpperBound(1))
                If ReseB.SKI(0, Ia) = ReseB.SCZ(1, Ib) Then
                    Iki = Ia
                    Icz = Ib
                    For Ic = 0 To CInt(ReseB.SSH.GetUpperBound(1))           ' dhds
                        ' The first half repeats the test on the enclosing If and is always True
                        ' here; the key comparison between SCZ(0) and SSH(0) is what selects the
                        ' rows.
                        If ReseB.SKI(0, Ia) = ReseB.SCZ(1, Ib) And                          '処方区分と
                           ReseB.SCZ(0, Ib) = ReseB.SSH(0, Ic) Then                         '処方行があっているデータを探し出す。
                            Ish = Ic
                            LcrID = 0
                            Application.DoEvents()
                            '服用回数
                            If ReseB.SSH(1, Ish) = "内服" Then
                                ' For 内服 rows, SSH(2) is narrowed with Usefle.RightStrS at 日 and
                                ' Usefle.LeftStrS at 回, cleaned by Usefle.ChrCnd and converted by
                                ' Val, which gives 0 when no leading digits remain. Every other
                                ' kind counts as 1.
                                Ikaisuu = CInt(Val(Usefle.ChrCnd(Usefle.LeftStrS(Usefle.RightStrS(ReseB.SSH(2, Ish), "日"), "回"))))
                            Else
                                Ikaisuu = 1
                            End If
                            '処方せん発行医師の登録
                            ImpDoct(yr_icaCON, CInt(Val(ReseB.SCZ(2, Icz))))
                            ' ImpDoct reports its own errors and leaves Ldhd_ID at 0 when the
                            ' doctor or dhds row could not be found or added; this receipt's
                            ' remaining rows are then not written, as when an error ends this
                            ' method. A non-numeric SCZ(2, Icz) passes index 0.
                            If Ldhd_ID = 0 Then Exit Sub
                            ' Like CO_bas_add above, a CR_add containing commas is inserted
                            ' stripped and then restored. The row to restore is found as the
                            ' highest CR_ID, so the insert must be the newest row in cons_regis.
                            If InStr(ReseB.SCZ(10, Icz), ",") > 0 Then
                                'カンマを除去して登録後、元の内容に更新
                                Sadd_cr = ReseB.SCZ(10, Icz).Replace(",", "")
                                ' CR_dhdID, CR_duringday, CR_kaisuu, CR_C_charge and CR_D_charge
                                ' are written as literals; Val turns non-numeric text into 0.
                                odCO.CommandText = "INSERT INTO cons_regis (" _
                                        & "CO_ID,CR_CD_index,CR_C_index,CR_dhdID,CR_presdate,CR_consdate,CR_duringday," _
                                        & "CR_kata,CR_nomikata,CR_kaisuu,CR_C_kubun,CR_C_charge,CR_D_charge,CR_add," _
                                        & "CR_kouhi1,CR_kouhi2,CR_kouhi3,CR_kouhi4,CR_hoken,CR_bunkatu,CR_reserve) VALUES (?,?,?," _
                                        & Ldhd_ID & ",?,?," _
                                        & Val(ReseB.SCZ(5, Icz)) & ",?,?," _
                                        & Ikaisuu & ",?," _
                                        & Val(ReseB.SCZ(8, Icz)) & "," _
                                        & Val(ReseB.SCZ(9, Icz)) & ",?,?,?,?,?,?,'','')"
                                ' Parameter order: CO_ID, CR_CD_index, CR_C_index, CR_presdate,
                                ' CR_consdate, CR_kata, CR_nomikata, CR_C_kubun, CR_add, CR_kouhi1
                                ' to CR_kouhi4 and CR_hoken.
                                odCO.Parameters.Clear()
                                AddTextParam(odCO, SCOid)
                                AddTextParam(odCO, ReseB.SSH(0, Ish))
                                AddTextParam(odCO, ReseB.SCZ(0, Icz))
                                AddTextParam(odCO, ReseB.SCZ(3, Icz))
                                AddTextParam(odCO, ReseB.SCZ(4, Icz))
                                AddTextParam(odCO, ReseB.SSH(1, Ish))
                                AddTextParam(odCO, ReseB.SSH(2, Ish))
                                AddTextParam(odCO, ReseB.SCZ(7, Icz))
                                AddTextParam(odCO, Sadd_cr)
                                AddTextParam(odCO, Skouhi1)
                                AddTextParam(odCO, Skouhi2)
                                AddTextParam(odCO, Skouhi3)
                                AddTextParam(odCO, Skouhi4)
                                AddTextParam(odCO, Shoken)
                                irec = odCO.ExecuteNonQuery()
                                Application.DoEvents()
                                odcoWK.CommandText = "SELECT MAX(CR_ID) AS max_ID FROM cons_regis"
                                odcoWK.Parameters.Clear()
                                odRE = odcoWK.ExecuteReader()
                                If odRE.HasRows Then
                                    While odRE.Read()
                                        odCO.CommandText = "UPDATE cons_regis SET CR_add=? WHERE CR_ID=" & Convert.ToInt64(Usefle.ValCheck(odRE("max_ID")))
                                        odCO.Parameters.Clear()
                                        AddTextParam(odCO, ReseB.SCZ(10, Icz))
                                        irec = odCO.ExecuteNonQuery()
                                    End While
                                End If
                                If odRE.IsClosed = False Then
                                    odRE.Close()
                                End If
                            Else
                                odCO.CommandText = "INSERT INTO cons_regis (" _
                                        & "CO_ID,CR_CD_index,CR_C_index,CR_dhdID,CR_presdate,CR_consdate,CR_duringday," _
                                        & "CR_kata,CR_nomikata,CR_kaisuu,CR_C_kubun,CR_C_charge,CR_D_charge,CR_add," _
                                        & "CR_kouhi1,CR_kouhi2,CR_kouhi3,CR_kouhi4,CR_hoken,CR_bunkatu,CR_reserve) VALUES (?,?,?," _
                                        & Ldhd_ID & ",?,?," _
                                        & Val(ReseB.SCZ(5, Icz)) & ",?,?," _
                                        & Ikaisuu & ",?," _
                                        & Val(ReseB.SCZ(8, Icz)) & "," _
                                        & Val(ReseB.SCZ(9, Icz)) & ",?,?,?,?,?,?,'','')"
                                odCO.Parameters.Clear()
                                AddTextParam(odCO, SCOid)
                                AddTextParam(odCO, ReseB.SSH(0, Ish))
                                AddTextParam(odCO, ReseB.SCZ(0, Icz))
                                AddTextParam(odCO, ReseB.SCZ(3, Icz))
                                AddTextParam(odCO, ReseB.SCZ(4, Icz))
                                AddTextParam(odCO, ReseB.SSH(1, Ish))
                                AddTextParam(odCO, ReseB.SSH(2, Ish))
                                AddTextParam(odCO, ReseB.SCZ(7, Icz))
                                AddTextParam(odCO, ReseB.SCZ(10, Icz))
                                AddTextParam(odCO, Skouhi1)
                                AddTextParam(odCO, Skouhi2)
                                AddTextParam(odCO, Skouhi3)
                                AddTextParam(odCO, Skouhi4)
                                AddTextParam(odCO, Shoken)
                                irec = odCO.ExecuteNonQuery()
                            End If
                            Application.DoEvents()
                            ' Runs after every cons_regis row, before the next SSH match calls
                            ' ImpDoct again.
                            DBin_outB.ClearDoctInOut()
                            'drug_regis登録
                            odCoR.CommandText = "SELECT MAX(CR_ID) AS max_ID FROM cons_regis"
                            ' The highest CR_ID is taken as the cons_regis row just inserted. If
                            ' the reader has no rows, no drug_regis rows are written for it.
                            odRD = odCoR.ExecuteReader()
                            If odRD.HasRows Then
                                While odRD.Read()
                                    LcrID = Convert.ToInt64(Usefle.ValCheck(odRD("max_ID")))
                                End While
                                ' This runs once per matching SSH column, so when several SSH
                                ' columns share SCZ(0, Ib), each cons_regis row gets its own copy
                                ' of the same drug rows.
                                For Idr = 0 To CInt(ReseB.SDR.GetUpperBound(1))
                                    If ReseB.SCZ(0, Ib) = ReseB.SDR(1, Idr) Then
                                        Isdr = Idr
                                        Sfutan = ""
                                        Sdata = ""
                                        ' The first character of SDR(6) goes to DR_futan and the
                                        ' rest to DR_data; for example, "1ABC" gives "1" and
                                        ' "ABC", and an empty SDR(6) leaves both empty.
                                        If Len(ReseB.SDR(6, Isdr)) > 0 Then
                                            Sfutan = Mid(ReseB.SDR(6, Isdr), 1, 1)
                                            Sdata = Mid(ReseB.SDR(6, Isdr), 2)
                                        End If
                                        ' DR_yakka is Val of SDR(4) and DR_kosuu is Val of SDR(3),
                                        ' written as literals; D_ID, DR_futan and DR_data are
                                        ' bound in that order.
                                        odCO.CommandText = "INSERT INTO drug_regis (CR_ID,D_ID,DR_yakka,DR_kosuu,DR_futan,DR_data,DR_asa,DR_syohou) VALUES (" _
                                                & LcrID & ",?," _
                                                & Val(ReseB.SDR(4, Isdr)) & "," _
                                                & Val(ReseB.SDR(3, Isdr)) & ",?,?,'','')"
                                        odCO.Parameters.Clear()
                                        AddTextParam(odCO, ReseB.SDR(2, Isdr))
                                        AddTextParam(odCO, Sfutan)
                                        AddTextParam(odCO, Sdata)
                                        irec = odCO.ExecuteNonQuery()
                                    End If
                                Next
                            End If
                            If odRD.IsClosed = False Then
                                odRD.Close()
                            End If
                            Application.DoEvents()
                        End If
                    Next
                End If
            Next
        Next

        ' Rows already written stay in the tables on this path too.
        If odCoR Is Nothing = False Then
            odCoR.Dispose()
        End If
        If odCO Is Nothing = False Then
            odCO.Dispose()
        End If
        Exit Sub

' As in ImpDoct and ImpCust, an error ends the method and shows its message. No transaction is
' used, so rows already written stay.
ImpCoAdd_ErrEx:
        MsgBox(ErrorToString(Err.Number))
        If odCoR Is Nothing = False Then
            odCoR.Dispose()
        End If
        If odCO Is Nothing = False Then
            odCO.Dispose()
        End If

    End Sub

    Private Shared Sub AddTextParam(ByVal cmd As OleDbCommand, ByVal value As String)
        cmd.Parameters.AddWithValue("@p" & CStr(cmd.Parameters.Count), If(value, ""))
    End Sub
End Class
