''' <summary>
''' Parses comma-separated record lines into shared module state and converts codes to and from
''' display text for them. Each Read_ routine takes one record, reads positional fields through
''' SeekStrRight, and writes the results into public strings or into the two-dimensional SKI, SSH,
''' SCZ, SDR and SCO tables. The code/text converters scan lookup arrays of "code,text" lines, which
''' the loaders fill from literals or from files under sApplication and SinfoDir. AcquTyouMastRese
''' reads StyouMaster columns, and the Bool…Rese checks use it to validate selections with message
''' boxes. The loaders must run before any lookup, and Read_RE must run before Read_HO, which
''' branches on Skind_r.
''' </summary>
Module ReseB
    ''' <summary>
    ''' Five "code,text" entries filled by ReadKiseiDrugRese; slots 0–4 hold codes 0, 1, 2, 3 and 5.
    ''' </summary>
    Public SkiseiDrug_D(4) As String
    ''' <summary>
    ''' Seven "code,text" entries filled by ReadMasterZaikeiRese; AcquZaikeiRese compares their code
    ''' part with one character of a numeric string.
    ''' </summary>
    Public Szaigata_D(6) As String
    ''' <summary>
    ''' Ten dosage-form entries with codes 0–9, filled by ReadZaikeiRese; their text parts are the
    ''' same names BoolZaikeiRese compares Szai against.
    ''' </summary>
    Public Szaigata(9) As String
    ''' <summary>
    ''' Stani, Skigou and Scomment have no fixed size: their loaders erase them and then grow them
    ''' one line at a time with ReDim Preserve.
    ''' </summary>
    Public Stani() As String
    Public Skigou() As String
    Public Scomment() As String
    ''' <summary>
    ''' ReadTodoufukenRese never fills index 0; slots 1–47 hold "NN-name" strings, which use a
    ''' hyphen rather than a comma as separator.
    ''' </summary>
    Public Stodoufuken(47) As String
    Public Sho_tensuu(3) As String
    Public Shi_risk(22) As String
    ''' <summary>
    ''' Stored as (column, record): ReadTyouMasterRese grows the second dimension once per record,
    ''' and AcquTyouMastRese scans that dimension, matching on column index 2.
    ''' </summary>
    Public StyouMaster(,) As String
    Public ItyouSuu As Integer                      '行為マスタレコード数
    ''' <summary>
    ''' There are three conflict tables, one each for base categories 41, 42 and 43, read by
    ''' BoolHaihanRese. Each entry starts with a code and, where there is one, lists after a comma
    ''' the codes it conflicts with.
    ''' </summary>
    Public SReseHai41(18) As String
    Public SSyoHai42(32) As String
    Public STyouHai43(11) As String
    Public SKongou(2) As String
    Public Ssyokumu(2) As String
    Public Stokki(30) As String
    Public SSanteiKubun(3) As String
    Public SKokuGen(2) As String
    ''' <summary>
    ''' Eight fields by up to 38 lines of futan.dat, addressed as (field, line) by ReadFutanRese.
    ''' </summary>
    Public Sfutankubun(7, 37) As String

    Public SkensakuNo As String
    Public Schoice_month As String                  '処方年月
    Public Shen_month As String                     '保険用処方年月
    Public Shen_kyufu_wari As String                '給付割合
    Public Shen_medi As String                      '医療機関名称
    Public Shen_medi_add As String                  '医療機関所在地
    Public Scons_reserve As String                  '収集用予約
    ''' <summary>
    ''' Read_HO writes slot 0 for ordinary kinds and slot 5 when the second character of Skind_r is
    ''' above 1. Read_KO writes slots 1–4, one for each of the four public-fund records.
    ''' </summary>
    Public Shen_futan(5) As String                  '本人家族負担区分
    Public Shen_koufutan(1) As String               '公費負担区分
    Public Bmayaku_r As Boolean                     '麻薬の有無
    ''' <summary>
    ''' Element 0 is set whenever any public fund applies, either by Read_KO or by Read_HO for kinds
    ''' whose second character exceeds 1; elements 1–4 mark each fund number passed to Read_KO.
    ''' </summary>
    Public Bcu_kouhi(4) As Boolean                  '公費の有無
    Public Skind_r As String                        '1レセ種別
    Public ScustID_r As String                      '顧客ID
    Public SmediID_r As String                      '医療機関ID
    Public SkenCode_r As String                     '使用しない
    Public SmediTensuu_r As String                  '使用しない
    Public SmediCode_r As String                    '使用しない
    Public Smedical_r As String                     '医療機関名称
    Public Saddress_r As String                     '医療機関所在地
    Public Idoc_suu_r As Integer                    '医師数
    ''' <summary>
    ''' Read_RE fills indexes 1–20 from fields 14–33; index 0 is only ever cleared, never filled.
    ''' </summary>
    Public Sdoctor_name(20) As String               '医師氏名
    ''' <summary>
    ''' The initializer gives bounds (1, 0), so the rows up to 13 and the column Isuu that the Read_
    ''' routines use must already exist before they write. Each table is addressed as (item,
    ''' record).
    ''' </summary>
    Public SKI(,) As String = {{""}, {""}}          '１レセ記載情報(KI)
    Public SSH(,) As String = {{""}, {""}}          '医薬品情報(SH)
    Public SCZ(,) As String = {{""}, {""}}          '被保険者証等情報(CZ)
    Public SDR(,) As String = {{""}, {""}}          '医薬品情報(DR)
    Public SCO(,) As String = {{""}, {""}}          'コメント情報(CO)
    Public SST(,) As String = {{""}, {""}}          '症状詳記情報(ST)
    Public Stokki_r As String                       '算定メッセージ
    Public Stekiyou_r As String                     '摘要メッセージ
    ''' <summary>
    ''' Uses the same slot layout as Shen_futan: slots 0 and 5 come from Read_HO, slots 1–4 from
    ''' Read_KO.
    ''' </summary>
    Public Iacceptance_r(5) As Integer              '受付番号
    Public Ipoint_r(5) As Integer                   '点数
    ''' <summary>
    ''' Index n−1 holds field 3 of public-fund record n and is written only when that field is not
    ''' blank.
    ''' </summary>
    Public Skounini_r(3) As String                  '高イ
    Public Izikogen_futa_r(5) As Integer            '自己負担上限額

    ''' <summary>
    ''' Resets the hospital and doctor values that Read_RE writes only conditionally (fields 9–11)
    ''' or only up to the first empty doctor field, so values from an earlier record do not carry
    ''' over. Idoc_suu_r is not reset here.
    ''' </summary>
    Public Sub DoctHospClear()
        SmediID_r = ""
        Smedical_r = ""
        Saddress_r = ""
        SkenCode_r = ""
        SmediTensuu_r = ""
        SmediCode_r = ""
        For Iicnt As Integer = 0 To UBound(Sdoctor_name)
            Sdoctor_name(Iicnt) = ""
        Next
    End Sub

    ''' <summary>
    ''' Parses one RE record. Field 1 goes through Val, so a non-numeric value gives Lrece_no 0;
    ''' field 2 loses its first character and becomes Skind_r, which Read_HO reads later.
    ''' </summary>
    Public Sub Read_RE(ByVal Sdata As String)
        Lrece_no = CInt(Val(SeekStrRight(Sdata, ",", 1)))
        Skind_r = Mid(SeekStrRight(Sdata, ",", 2), 2)
        ' Field 3 is converted by ConvNengetuMG and reformatted as yyyy/MM, while Shen_month keeps
        ' the field unconverted. CDate raises if the conversion returns text that is not a date.
        Schoice_month = Format(CDate(ConvNengetuMG(False, SeekStrRight(Sdata, ",", 3), 1)), "yyyy/MM")
        Shen_month = SeekStrRight(Sdata, ",", 3)
        ScustS_name = SeekStrRight(Sdata, ",", 4)
        ScustS_disti = SeekStrRight(Sdata, ",", 5)
        ' The birth date uses mode 2 of ConvNengetuMG and the full yyyy/MM/dd format.
        ScustS_birth = Format(CDate(ConvNengetuMG(False, SeekStrRight(Sdata, ",", 6), 2)), "yyyy/MM/dd")
        Shen_kyufu_wari = SeekStrRight(Sdata, ",", 7)
        ' Fields 8–11 overwrite only when non-empty, so a blank field keeps whatever value was
        ' there before; DoctHospClear resets three of them.
        If SeekStrRight(Sdata, ",", 8) <> "" Then Stokki_r = SeekStrRight(Sdata, ",", 8)
        If SeekStrRight(Sdata, ",", 9) <> "" Then SkenCode_r = SeekStrRight(Sdata, ",", 9)
        If SeekStrRight(Sdata, ",", 10) <> "" Then SmediTensuu_r = SeekStrRight(Sdata, ",", 10)
        If SeekStrRight(Sdata, ",", 11) <> "" Then SmediCode_r = SeekStrRight(Sdata, ",", 11)
        Smedical_r = SeekStrRight(Sdata, ",", 12)
        Shen_medi = SeekStrRight(Sdata, ",", 12)
        Saddress_r = SeekStrRight(Sdata, ",", 13)
        Shen_medi_add = SeekStrRight(Sdata, ",", 13)
        ' Doctor names are read from fields 14–33 into slots 1–20, stopping at the first empty
        ' field, whose loop index becomes the count. For example, fields 14 and 15 filled and
        ' field 16 empty gives Idoc_suu_r = 2. If all 20 fields are filled, the loop ends without
        ' assigning Idoc_suu_r.
        For Iicnt As Integer = 0 To 19
            If SeekStrRight(Sdata, ",", 14 + Iicnt) <> "" Then
                Sdoctor_name(Iicnt + 1) = SeekStrRight(Sdata, ",", 14 + Iicnt)
            Else
                Idoc_suu_r = Iicnt : Exit For
            End If
        Next
        ' A non-empty field 34 sets Bmayaku_r; nothing in this routine sets it back to False.
        If SeekStrRight(Sdata, ",", 34) <> "" Then
            S_mayaku = SeekStrRight(Sdata, ",", 34)
            Bmayaku_r = True
        End If
        Scons_reserve = SeekStrRight(Sdata, ",", 35)
        ' The customer ID is the reserve field from its sixth character on. Field 36 is not read,
        ' and field 37 becomes SkensakuNo.
        ScustID_r = Mid(Scons_reserve, 6)
        SkensakuNo = SeekStrRight(Sdata, ",", 37)
    End Sub

    ''' <summary>
    ''' Parses the HO record and must follow Read_RE. The slot used for acceptance number, points
    ''' and Shen_futan depends on the second character of Skind_r: above 1 selects slot 5 and also
    ''' sets the public-fund flag, otherwise slot 0.
    ''' </summary>
    Public Sub Read_HO(ByVal Sdata As String)
        Dim Iicnt As Integer
        Dim Stmp As String = SeekStrRight(Sdata, ",", 1)
        ' A value with a leading "00" keeps only its last six characters, so "00123456" becomes
        ' "123456"; any other value is kept whole.
        If Left(Stmp, 2) = "00" Then
            SinsuS_no = Right(Stmp, 6)
        Else
            SinsuS_no = Stmp
        End If
        SinsuS_kigou = ChrCnd(SeekStrRight(Sdata, ",", 2))
        SinsuS_bangou = ChrCnd(SeekStrRight(Sdata, ",", 3))
        If Val(Mid(Skind_r, 2, 1)) > 1 Then
            Bcu_kouhi(0) = True
            Iacceptance_r(5) = CInt(Val(SeekStrRight(Sdata, ",", 4)))
            Ipoint_r(5) = CInt(Val(SeekStrRight(Sdata, ",", 5)))
        Else
            Iacceptance_r(0) = CInt(Val(SeekStrRight(Sdata, ",", 4)))
            Ipoint_r(0) = CInt(Val(SeekStrRight(Sdata, ",", 5)))
        End If
        ' Ssyokumu = {"1,職上", "2,下３", "3,通災"}
        If SeekStrRight(Sdata, ",", 7) <> "" Then
            ' Field 7 is accepted only when it equals the code part of an Ssyokumu entry, so
            ' ReadSyokumuRese must have run first. An unknown code leaves
            ' Sinsu_pres_syoku(IpresNo) unchanged.
            For Iicnt = 0 To UBound(Ssyokumu)
                If SeekStrRight(Sdata, ",", 7) = LeftStr(Ssyokumu(Iicnt), ",") Then
                    Sinsu_pres_syoku(IpresNo) = LeftStr(Ssyokumu(Iicnt), ",")
                    Exit For
                End If
            Next
        End If
        If SeekStrRight(Sdata, ",", 8) <> "" Then SgenS_No = SeekStrRight(Sdata, ",", 8)
        If Val(Mid(Skind_r, 2, 1)) > 1 Then
            Shen_futan(5) = SeekStrRight(Sdata, ",", 9)
        Else
            Shen_futan(0) = SeekStrRight(Sdata, ",", 9)
        End If

        ' Fields 11–13 also overwrite only when present. Field 13 goes through CInt directly, so a
        ' non-numeric value raises an error rather than becoming 0 as it would with Val.
        If SeekStrRight(Sdata, ",", 11) <> "" Then SgenS_kubun = SeekStrRight(Sdata, ",", 11)
        If SeekStrRight(Sdata, ",", 12) <> "" Then IgenS_wari = CInt(Val(SeekStrRight(Sdata, ",", 12)))
        If Trim(SeekStrRight(Sdata, ",", 13)) <> "" Then LgenS_kin = CInt(SeekStrRight(Sdata, ",", 13))
    End Sub

    ''' <summary>
    ''' Parses public-fund record number Isuu, expected to be 1–4. The Select writes the matching
    ''' SpubS fields and Skounini_r(Isuu − 1), and the shared lines below use Isuu as the slot in
    ''' the arrays sized 5 or 6. Fields 6 and 8 are not read.
    ''' </summary>
    Public Sub Read_KO(ByVal Sdata As String, ByVal Isuu As Integer)
        Bcu_kouhi(0) = True  '公費ありフラグ
        Bcu_kouhi(Isuu) = True  '公費の有無
        Select Case Isuu
            Case 1
                SpubS1_No = SeekStrRight(Sdata, ",", 1)
                SpubS1_zyukyu = SeekStrRight(Sdata, ",", 2)
                If Trim(SeekStrRight(Sdata, ",", 3)) <> "" Then Skounini_r(0) = SeekStrRight(Sdata, ",", 3)
            Case 2
                SpubS2_No = SeekStrRight(Sdata, ",", 1)
                SpubS2_zyukyu = SeekStrRight(Sdata, ",", 2)
                If Trim(SeekStrRight(Sdata, ",", 3)) <> "" Then Skounini_r(1) = SeekStrRight(Sdata, ",", 3)
            Case 3
                SpubS3_No = SeekStrRight(Sdata, ",", 1)
                SpubS3_zyukyu = SeekStrRight(Sdata, ",", 2)
                If Trim(SeekStrRight(Sdata, ",", 3)) <> "" Then Skounini_r(2) = SeekStrRight(Sdata, ",", 3)
            Case 4
                SpubS4_No = SeekStrRight(Sdata, ",", 1)
                SpubS4_zyukyu = SeekStrRight(Sdata, ",", 2)
                If Trim(SeekStrRight(Sdata, ",", 3)) <> "" Then Skounini_r(3) = SeekStrRight(Sdata, ",", 3)
        End Select
        Iacceptance_r(Isuu) = CInt(Val(SeekStrRight(Sdata, ",", 4)))
        Ipoint_r(Isuu) = CInt(Val(SeekStrRight(Sdata, ",", 5)))
        Shen_futan(Isuu) = SeekStrRight(Sdata, ",", 7)
        ' Shen_koufutan has only two slots, so only funds 1 and 2 store field 9.
        If Isuu = 1 Or Isuu = 2 Then
            Shen_koufutan(Isuu - 1) = SeekStrRight(Sdata, ",", 9)
        End If
    End Sub

    ''' <summary>
    ''' Parses a CZ record into column Isuu of SCZ. Row 1 is field 4 minus one, so "3" gives "2" and
    ''' an empty field gives "-1". Rows 3 and 4 are dates converted the same way as the RE birth
    ''' date.
    ''' </summary>
    Public Sub Read_CZ(ByVal Sdata As String, ByVal Isuu As Integer, ByVal I_id As Integer)
        SCZ(0, Isuu) = Format(I_id, "")
        SCZ(2, Isuu) = SeekStrRight(Sdata, ",", 1)
        SCZ(3, Isuu) = Format(CDate(ConvNengetuMG(False, SeekStrRight(Sdata, ",", 2), 2)), "yyyy/MM/dd")
        SCZ(4, Isuu) = Format(CDate(ConvNengetuMG(False, SeekStrRight(Sdata, ",", 3), 2)), "yyyy/MM/dd")
        SCZ(1, Isuu) = Format(Val(SeekStrRight(Sdata, ",", 4)) - 1, "")
        SCZ(5, Isuu) = SeekStrRight(Sdata, ",", 5)
        SCZ(7, Isuu) = SeekStrRight(Sdata, ",", 6)
        ' Row 7 joins fields 6, 7 and 8 with no separator.
        SCZ(7, Isuu) = SCZ(7, Isuu) & SeekStrRight(Sdata, ",", 7)
        SCZ(7, Isuu) = SCZ(7, Isuu) & SeekStrRight(Sdata, ",", 8)
        SCZ(8, Isuu) = SeekStrRight(Sdata, ",", 10)
        ' Field 46 picks the prefix of row 12: 1 gives "B", 2 gives "T", and any other value
        ' leaves row 12 untouched. Fields 11 and 12 follow, each closed by a slash, as in
        ' "B12/34/".
        If Val(SeekStrRight(Sdata, ",", 46)) = 1 Then
            SCZ(12, Isuu) = "B" & SeekStrRight(Sdata, ",", 11) & "/" & SeekStrRight(Sdata, ",", 12) & "/"
        ElseIf Val(SeekStrRight(Sdata, ",", 46)) = 2 Then
            SCZ(12, Isuu) = "T" & SeekStrRight(Sdata, ",", 11) & "/" & SeekStrRight(Sdata, ",", 12) & "/"
        End If
        SCZ(9, Isuu) = SeekStrRight(Sdata, ",", 13)
        ' Ten triples from fields 15–44 (15, 16, 17 up to 42, 43, 44) are appended to row 10 as
        ' "AxByC," whenever the first field of a triple is non-empty. Row 10 is appended to, not
        ' reset, so it needs to start empty for each record.
        For Iicnt As Integer = 0 To 9
            If SeekStrRight(Sdata, ",", 15 + (Iicnt * 3)) <> "" Then SCZ(10, Isuu) = SCZ(10, Isuu) & SeekStrRight(Sdata, ",", 15 + (Iicnt * 3)) & "x" & SeekStrRight(Sdata, ",", 16 + (Iicnt * 3)) & "y" & SeekStrRight(Sdata, ",", 17 + (Iicnt * 3)) & ","
        Next
        ' Row 13 is "h" followed by field 45, written only when that field is numerically above
        ' zero.
        If Val(SeekStrRight(Sdata, ",", 45)) > 0 Then SCZ(13, Isuu) = "h" & SeekStrRight(Sdata, ",", 45)
    End Sub

    ''' <summary>
    ''' Parses an IY record into column Isuu of SDR, using the open connection to find the drug
    ''' whose D_ID is field 2. When a row is found, row 4 takes its price and row 3 the quantity
    ''' (field 3) followed by the first two characters of the unit name ConvTaniRese gives for
    ''' D_tani. With no row, the price is "0" and row 3 is the quantity alone.
    ''' </summary>
    Public Sub Read_IY(ByRef dr_riCON As OleDb.OleDbConnection, ByVal Sdata As String, ByVal Isuu As Integer, ByVal I_id As Integer)
        Dim yiy_ariCMD As New OleDb.OleDbCommand
        Dim riymr As OleDb.OleDbDataReader
        Dim Bariflug As Boolean

        Bariflug = False
        yiy_ariCMD.Connection = dr_riCON
        yiy_ariCMD.CommandText = "SELECT * FROM DrugDatas WHERE D_ID=?"
        ' If(…, "") supplies an empty string when the field is Nothing, so the parameter never
        ' carries a null.
        yiy_ariCMD.Parameters.AddWithValue("@D_ID", If(SeekStrRight(Sdata, ",", 2), ""))
        riymr = yiy_ariCMD.ExecuteReader
        ' Every returned row overwrites the same cells, so when several rows match the last one
        ' wins.
        While riymr.Read
            SDR(4, Isuu) = ValCheck(riymr("D_yakka"))
            '単位コード 
            If Trim(SeekStrRight(Sdata, ",", 3)) <> "" Then
                SDR(3, Isuu) = SeekStrRight(Sdata, ",", 3) & Left(ConvTaniRese(StrCheck(riymr("D_tani"))), 2)
                SDR(5, Isuu) = SeekStrRight(Sdata, ",", 3)
            End If
            Bariflug = True
        End While
        If Not riymr.IsClosed Then riymr.Close()
        If Bariflug = False Then
            SDR(4, Isuu) = "0"
            If Trim(SeekStrRight(Sdata, ",", 3)) <> "" Then
                SDR(3, Isuu) = SeekStrRight(Sdata, ",", 3)
                SDR(5, Isuu) = SeekStrRight(Sdata, ",", 3)
            End If
        End If
        SDR(0, Isuu) = Format(I_id, "")
        SDR(1, Isuu) = Format(I_id, "")
        SDR(2, Isuu) = SeekStrRight(Sdata, ",", 2)
        ' Row 6 is field 1 followed by fields 6, 7 and 8 passed through Val, which drops leading
        ' zeros: "15", "01", "00" and "2" give "15102".
        SDR(6, Isuu) = SeekStrRight(Sdata, ",", 1) & Format(Val(SeekStrRight(Sdata, ",", 6)), "") & Format(Val(SeekStrRight(Sdata, ",", 7)), "") & Format(Val(SeekStrRight(Sdata, ",", 8)), "")
        If yiy_ariCMD IsNot Nothing Then yiy_ariCMD.Dispose()
    End Sub

    ''' <summary>
    ''' Stores the two CO fields in rows 1 and 2 of column Isuu; row 0 is not set here.
    ''' </summary>
    Public Sub Read_CO(ByVal Sdata As String, ByVal Isuu As Integer)
        SCO(1, Isuu) = SeekStrRight(Sdata, ",", 1)
        SCO(2, Isuu) = SeekStrRight(Sdata, ",", 2)
    End Sub

    ''' <summary>
    ''' Appends "field1;field2," to Stekiyou_r, so successive TK records build one comma-separated
    ''' list, and nothing here clears it. AcquTekiyouRese later turns one such "code;value" piece
    ''' into display text.
    ''' </summary>
    Public Sub Read_TK(ByVal Sdata As String)
        Dim rtksho As String = ""
        rtksho = SeekStrRight(Sdata, ",", 1)
        rtksho = rtksho & ";" & SeekStrRight(Sdata, ",", 2) & ","
        Stekiyou_r = Stekiyou_r & rtksho
    End Sub

    ''' <summary>
    ''' Parses a KI record into column Isuu of SKI. Row 0 is the index itself, not a separate ID as
    ''' in Read_CZ and Read_IY. Triples are appended as "AxByC," as in Read_CZ, but each group spans
    ''' four fields and skips the third: group 0 reads fields 7, 8 and 10, and group 11 reads 51, 52
    ''' and 54.
    ''' </summary>
    Public Sub Read_KI(ByVal Sdata As String, ByVal Isuu As Integer)
        SKI(0, Isuu) = Format(Isuu, "")
        SKI(2, Isuu) = SeekStrRight(Sdata, ",", 2)
        If SeekStrRight(Sdata, ",", 3) <> "" Then SKI(3, Isuu) = SeekStrRight(Sdata, ",", 3)
        If SeekStrRight(Sdata, ",", 4) <> "" Then SKI(4, Isuu) = SeekStrRight(Sdata, ",", 4)
        For Iicnt As Integer = 0 To 11
            If Len(SeekStrRight(Sdata, ",", 7 + (Iicnt * 4))) > 0 Then SKI(6, Isuu) = SKI(6, Isuu) & SeekStrRight(Sdata, ",", 7 + (Iicnt * 4)) & "x" & SeekStrRight(Sdata, ",", 8 + (Iicnt * 4)) & "y" & SeekStrRight(Sdata, ",", 10 + (Iicnt * 4)) & ","
        Next Iicnt
        ' Three more groups for row 6 come from fields 55–66: 55, 56, 58, then 59, 60, 62, then
        ' 63, 64, 66.
        For Iicnt As Integer = 0 To 2
            If Len(SeekStrRight(Sdata, ",", 55 + (Iicnt * 4))) > 0 Then SKI(6, Isuu) = SKI(6, Isuu) & SeekStrRight(Sdata, ",", 55 + (Iicnt * 4)) & "x" & SeekStrRight(Sdata, ",", 56 + (Iicnt * 4)) & "y" & SeekStrRight(Sdata, ",", 58 + (Iicnt * 4)) & ","
        Next Iicnt
        ' Row 7 becomes "field67-field68i" and is written only when field 67 is present.
        If SeekStrRight(Sdata, ",", 67) <> "" Then SKI(7, Isuu) = SeekStrRight(Sdata, ",", 67) & "-" & SeekStrRight(Sdata, ",", 68) & "i"
        ' Row 5 gets four groups from fields 69–84, laid out the same way; group 3 reads 81, 82
        ' and 84.
        For Iicnt As Integer = 0 To 3
            If Len(SeekStrRight(Sdata, ",", 69 + (Iicnt * 4))) > 0 Then SKI(5, Isuu) = SKI(5, Isuu) & SeekStrRight(Sdata, ",", 69 + (Iicnt * 4)) & "x" & SeekStrRight(Sdata, ",", 70 + (Iicnt * 4)) & "y" & SeekStrRight(Sdata, ",", 72 + (Iicnt * 4)) & ","
        Next
    End Sub

    ''' <summary>
    ''' Parses a TO record into the same SDR rows as Read_IY but without a database lookup. Row 4 is
    ''' field 5 as given, row 5 is always "1", and row 6 is field 1 followed by "000" in place of
    ''' the three numeric parts Read_IY appends.
    ''' </summary>
    Public Sub Read_TO(ByVal Sdata As String, ByVal Isuu As Integer, ByVal I_id As Integer)
        SDR(0, Isuu) = Format(I_id, "")
        SDR(1, Isuu) = Format(I_id, "")  '剤番号
        SDR(2, Isuu) = SeekStrRight(Sdata, ",", 2)  '薬コード
        If Trim(SeekStrRight(Sdata, ",", 3)) <> "" Then SDR(3, Isuu) = SeekStrRight(Sdata, ",", 3)
        SDR(5, Isuu) = "1"  '薬単位
        SDR(4, Isuu) = SeekStrRight(Sdata, ",", 5)
        SDR(6, Isuu) = SeekStrRight(Sdata, ",", 1) & "000"  '日付
    End Sub

    ''' <summary>
    ''' Parses an SH record into column Isuu of SSH. Row 1 is the dosage-form name AcquZaikeiMgRese
    ''' gives for field 2, or "" when that code is unknown.
    ''' </summary>
    Public Sub Read_SH(ByVal Sdata As String, ByVal Isuu As Integer)
        SSH(0, Isuu) = Format(Isuu, "")
        SSH(1, Isuu) = AcquZaikeiMgRese(SeekStrRight(Sdata, ",", 2))
        If Trim(SeekStrRight(Sdata, ",", 3)) <> "" Then
            ' A field 3 of "900" means field 4 is stored as free text. Any other non-blank code is
            ' stored as "code,text", with the text read from the naifukus table through a
            ' connection opened and closed for this one record.
            If Trim(SeekStrRight(Sdata, ",", 3)) = "900" Then
                SSH(2, Isuu) = SeekStrRight(Sdata, ",", 4)
            Else
                Dim yvC As OleDb.OleDbConnection = OpenNewYouhouCON()
                SSH(2, Isuu) = SeekStrRight(Sdata, ",", 3) & "," & AcquYouhouRese(yvC, SeekStrRight(Sdata, ",", 3))
                CloseNewYouhouCON(yvC)
            End If
        End If
        SSH(3, Isuu) = SeekStrRight(Sdata, ",", 5)  '薬名
        ' Rows 4–7 change only when their field is non-blank; otherwise they keep their prior
        ' content.
        If Trim(SeekStrRight(Sdata, ",", 6)) <> "" Then SSH(4, Isuu) = SeekStrRight(Sdata, ",", 6)  '用量
        If Trim(SeekStrRight(Sdata, ",", 7)) <> "" Then SSH(5, Isuu) = SeekStrRight(Sdata, ",", 7)  '用法
        If Trim(SeekStrRight(Sdata, ",", 8)) <> "" Then SSH(6, Isuu) = SeekStrRight(Sdata, ",", 8)  '数量
        If Trim(SeekStrRight(Sdata, ",", 9)) <> "" Then SSH(7, Isuu) = SeekStrRight(Sdata, ",", 9)  '単位
    End Sub

    ''' <summary>
    ''' Converts between a regulation code and its name using SkiseiDrug_D. A numeric Sdata is read
    ''' at its third character, so "005" matches the entry "5,向精神薬" and returns its name. A name
    ''' instead rewrites Sfuzui with that name's code at position 3 and keeps the rest, so "毒薬" puts
    ''' "2" there. An empty Sfuzui with a non-numeric Sdata returns "".
    ''' </summary>
    Public Function AcquKiseiDrugRese(ByRef Sdata As String, ByRef Sfuzui As String) As String
        Dim Iicnt As Integer
        Dim SstrR As String = ""
        Dim SstrL As String = ""
        On Error Resume Next
        AcquKiseiDrugRese = ""
        If IsNumeric(Sdata) Then
            SstrR = Mid(Sdata, 3, 1)
            For Iicnt = 0 To UBound(SkiseiDrug_D)
                If SstrR = LeftStr(SkiseiDrug_D(Iicnt), ",") Then
                    AcquKiseiDrugRese = RightStr(SkiseiDrug_D(Iicnt), ",")
                    Exit Function
                End If
            Next Iicnt
            Exit Function
        ElseIf Len(Sfuzui) > 0 Then
            For Iicnt = 0 To UBound(SkiseiDrug_D)
                If Sdata = RightStr(SkiseiDrug_D(Iicnt), ",") Then
                    SstrL = LeftStr(SkiseiDrug_D(Iicnt), ",")
                    Exit For
                End If
            Next Iicnt
            AcquKiseiDrugRese = Left(Sfuzui, 2) & SstrL & Mid(Sfuzui, 4)
        End If
    End Function

    ''' <summary>
    ''' Performs the same two-way conversion against Szaigata_D, but the code sits at character 14
    ''' of a numeric string. The reverse direction returns the first 13 characters of Sfuzui
    ''' followed by the code, so nothing after position 13 is kept. Only one character is compared
    ''' in the numeric direction.
    ''' </summary>
    Public Function AcquZaikeiRese(ByVal Sdata As String, ByVal Sfuzui As String) As String
        Dim Iicnt As Integer
        Dim SstrR As String = ""
        Dim SstrL As String = ""
        On Error Resume Next
        AcquZaikeiRese = ""
        If IsNumeric(Sdata) Then
            SstrR = Mid(Sdata, 14, 1)
            For Iicnt = 0 To UBound(Szaigata_D)
                If SstrR = LeftStr(Szaigata_D(Iicnt), ",") Then
                    AcquZaikeiRese = RightStr(Szaigata_D(Iicnt), ",")
                    Exit Function
                End If
            Next Iicnt
            Exit Function
        ElseIf Len(Sfuzui) > 0 Then
            For Iicnt = 0 To UBound(Szaigata_D)
                If Sdata = RightStr(Szaigata_D(Iicnt), ",") _
                    Then SstrL = LeftStr(Szaigata_D(Iicnt), ",") : Exit For
            Next Iicnt
            AcquZaikeiRese = Left(Sfuzui, 13) & SstrL
        End If
    End Function

    ''' <summary>
    ''' Converts both ways using the naifukus table: a numeric Sdata is looked up by NA_code and
    ''' returns NA_naiyou, and anything else is looked up by NA_naiyou and returns NA_code. When
    ''' several rows match, the last one read is returned. With no row, or on an error that On Error
    ''' Resume Next passes over, the result stays "".
    ''' </summary>
    Public Function AcquYouhouRese(ByRef yo_ayrCON As OleDb.OleDbConnection, ByRef Sdata As String) As String
        Dim yo_ymr As OleDb.OleDbDataReader
        Dim yo_aCMD As New OleDb.OleDbCommand

        On Error Resume Next
        AcquYouhouRese = ""
        yo_aCMD.Connection = yo_ayrCON
        If IsNumeric(Sdata) Then '=療法からフリーコードへの変換、引数は療法コード----------------------------
            yo_aCMD.CommandText = "SELECT * FROM naifukus WHERE NA_code=?"
            yo_aCMD.Parameters.AddWithValue("@NA_code", If(Sdata, ""))
            yo_ymr = yo_aCMD.ExecuteReader
            While yo_ymr.Read
                AcquYouhouRese = yo_ymr("NA_naiyou")
            End While
            If Not yo_ymr.IsClosed Then yo_ymr.Close()
        Else    'フリーコードから療法への変換、引数は療法----------------------------------------------------
            yo_aCMD.CommandText = "SELECT * FROM naifukus WHERE NA_naiyou=?"
            yo_aCMD.Parameters.AddWithValue("@NA_naiyou", If(Sdata, ""))
            yo_ymr = yo_aCMD.ExecuteReader
            While yo_ymr.Read
                AcquYouhouRese = yo_ymr("NA_code")
            End While
            If Not yo_ymr.IsClosed Then yo_ymr.Close()
        End If
        If yo_aCMD IsNot Nothing Then yo_aCMD.Dispose()
    End Function

    ''' <summary>
    ''' Converts between dosage-form codes and names over Szaigata. Codes compare through Val, so
    ''' "03" and "3" both give "屯服". A name must match the text part exactly and returns its code as
    ''' a string.
    ''' </summary>
    Public Function AcquZaikeiMgRese(ByRef Sdata As String) As String
        Dim Iicnt As Integer
        On Error Resume Next
        AcquZaikeiMgRese = ""
        If IsNumeric(Sdata) Then '= 剤型コードから剤型漢字名への変換
            For Iicnt = 0 To UBound(Szaigata)
                If Val(Sdata) = Val(LeftStr(Szaigata(Iicnt), ",")) Then AcquZaikeiMgRese = RightStr(Szaigata(Iicnt), ",") : Exit Function
            Next
        Else ' 剤型漢字名から剤型コードへの変換
            For Iicnt = 0 To UBound(Szaigata)
                If Sdata = RightStr(Szaigata(Iicnt), ",") Then AcquZaikeiMgRese = LeftStr(Szaigata(Iicnt), ",") : Exit For
            Next
        End If
    End Function

    ''' <summary>
    ''' Converts between unit codes and names over the Stani lines loaded by ReadTaniRese, comparing
    ''' codes through Val and names exactly; it returns "" when nothing matches.
    ''' </summary>
    Public Function ConvTaniRese(ByVal Sdata As String) As String
        Dim Iicnt As Integer
        On Error Resume Next
        ConvTaniRese = ""
        If IsNumeric(Sdata) Then '= 単位コードから単位漢字名への変換----------------------------------------------------------
            For Iicnt = 0 To UBound(Stani)
                If Val(Sdata) = Val(LeftStr(Stani(Iicnt), ",")) Then ConvTaniRese = RightStr(Stani(Iicnt), ",") : Exit Function
            Next
        Else ' 単位漢字名から単位コードへの変換
            For Iicnt = 0 To UBound(Stani)
                If Sdata = RightStr(Stani(Iicnt), ",") Then ConvTaniRese = LeftStr(Stani(Iicnt), ",") : Exit For
            Next
        End If
    End Function

    ''' <summary>
    ''' Finds comment text by code in Scomment, in the order ReadCommMasterRese built. Because the
    ''' comparison goes through Val, leading zeros are ignored and "0840000028" matches "840000028".
    ''' </summary>
    Public Function AcquCommentRese(ByVal Sdata As String) As String
        Dim Iicnt As Integer, Scmp As String
        On Error Resume Next
        AcquCommentRese = ""
        '= コメントコードからコメント文への変換
        Scmp = Sdata
        For Iicnt = 0 To UBound(Scomment)
            If Val(Scmp) = Val(LeftStr(Scomment(Iicnt), ",")) Then AcquCommentRese = RightStr(Scomment(Iicnt), ",") : Exit Function
        Next
    End Function

    ''' <summary>
    ''' Turns a run of two-character codes into text. For each pair it finds the first Stokki entry
    ''' that contains the pair and appends that whole entry plus a comma, so "0402" gives
    ''' "04,後保,02,長,". Iptr starts at 999, so a pair with no match adds nothing; an empty Sdata
    ''' returns "", and an odd trailing character is searched on its own.
    ''' </summary>
    Public Function AcquTokkiRese(ByVal Sdata As String) As String
        Dim Iicnt As Integer, Iptr As Integer
        Dim Sstr As String = ""
        Dim Scmp As String = ""
        On Error Resume Next
        AcquTokkiRese = ""
        Scmp = Sdata
        Do Until Scmp = ""
            '特記コードから特記内容への変換
            Sstr = Left(Scmp, 2) : Scmp = Mid(Scmp, 3) : Iptr = 999
            For Iicnt = 0 To UBound(Stokki)
                ' InStr searches the whole entry, so this is a substring match rather than a
                ' comparison with the code part alone.
                If InStr(Stokki(Iicnt), Sstr) > 0 Then Iptr = Iicnt : Exit For
            Next
            If Iptr < 100 Then
                AcquTokkiRese = AcquTokkiRese & Stokki(Iptr) & ","
            End If
        Loop
    End Function

    Public Function AcquTekiyouRese(ByVal Sdata As String) As String
        Dim Sstr1 As String = ""
        Dim Sstr2 As String = ""
        On Error Resume Next
        AcquTekiyouRese = ""
        Sstr1 = LeftStr(Sdata, ";") : Sstr2 = RightStr(Sdata, ";")
        If Sstr1 = "840000028" Then    '=時間外
            AcquTekiyouRese = "時間外　" & Left(Sstr2, 2) & "月" & Mid(Sstr2, 3, 2) & "日" & Mid(Sstr2, 5, 2) & "時" & Mid(Sstr2, 7) & "分"
        ElseIf Sstr1 = "840000029" Then   '時間外特例
            AcquTekiyouRese = "時間外特例　" & Left(Sstr2, 2) & "月" & Mid(Sstr2, 3, 2) & "日" & Mid(Sstr2, 5, 2) & "時" & Mid(Sstr2, 7) & "分"
        ElseIf Sstr1 = "840000030" Then   '休日
            AcquTekiyouRese = "休日　" & Left(Sstr2, 2) & "月" & Mid(Sstr2, 3) & "日"
        ElseIf Sstr1 = "840000031" Then   '深夜
            AcquTekiyouRese = "深夜　" & Left(Sstr2, 2) & "月" & Mid(Sstr2, 3, 2) & "日" & Mid(Sstr2, 5, 2) & "時" & Mid(Sstr2, 7) & "分"
        ElseIf Sstr1 = "840000102" Then   '在宅訪問診療日数
            AcquTekiyouRese = "在宅患者訪問薬剤管理指導日　" & Sstr2 & "日"
        Else
            AcquTekiyouRese = AcquCommentRese(Sstr1) & "  " & Sstr2
        End If
    End Function

    ''' <summary>
    ''' Keeps the part of Sdata between "x" and "y" as RightStrS and LeftStrS cut it, and writes it
    ''' back through ByRef, so the caller's string changes. That value is looked up in master column
    ''' 8 through AcquTyouMastRese, and the result is compared through Val with the code part of
    ''' each Skigou line.
    ''' </summary>
    Public Function AcquKigouRese(ByRef Sdata As String) As String
        Dim Iicnt As Integer
        On Error Resume Next
        AcquKigouRese = ""
        Sdata = RightStrS(Sdata, "x")
        Sdata = LeftStrS(Sdata, "y")
        For Iicnt = 0 To UBound(Skigou)
            If Val(AcquTyouMastRese(Sdata, 8)) = Val(LeftStr(Skigou(Iicnt), ",")) Then AcquKigouRese = RightStr(Skigou(Iicnt), ",") : Exit Function
        Next
    End Function

    ''' <summary>
    ''' Returns True when Scode and Shaihan conflict within base category 41, 42 or 43. Both codes
    ''' are first mapped through the master column of the same number. The table entry whose leading
    ''' code equals Scode's value is then searched with InStr for Shaihan's value; in SSyoHai42,
    ''' values 1 and 2 conflict through "1,2". Any other category shows an error message and returns
    ''' False.
    ''' </summary>
    Public Function BoolHaihanRese(ByRef Ikihonkubun As Integer, ByRef Scode As String, ByRef Shaihan As String) As Boolean
        Dim Iicnt As Integer
        Dim Sstr As String
        Dim Scmp As String
        On Error Resume Next
        BoolHaihanRese = False
        If Ikihonkubun = 41 Then
            Sstr = AcquTyouMastRese(Scode, 41)
            Scmp = AcquTyouMastRese(Shaihan, 41)
            For Iicnt = 0 To UBound(SReseHai41)
                If Sstr = LeftStr(SReseHai41(Iicnt), ",") Then
                    If InStr(RightStr(SReseHai41(Iicnt), ","), Scmp) > 0 Then BoolHaihanRese = True : Exit Function
                End If
            Next
        ElseIf Ikihonkubun = 42 Then
            Sstr = AcquTyouMastRese(Scode, 42)
            Scmp = AcquTyouMastRese(Shaihan, 42)
            For Iicnt = 0 To UBound(SSyoHai42)
                If Sstr = LeftStr(SSyoHai42(Iicnt), ",") Then
                    If InStr(RightStr(SSyoHai42(Iicnt), ","), Scmp) > 0 Then BoolHaihanRese = True : Exit Function
                End If
            Next
        ElseIf Ikihonkubun = 43 Then
            Sstr = AcquTyouMastRese(Scode, 43)
            Scmp = AcquTyouMastRese(Shaihan, 43)
            For Iicnt = 0 To UBound(STyouHai43)
                If Sstr = LeftStr(STyouHai43(Iicnt), ",") Then
                    If InStr(RightStr(STyouHai43(Iicnt), ","), Scmp) > 0 Then BoolHaihanRese = True : Exit Function
                End If
            Next
        Else
            MsgBox("背反コード部　BoolHaihanRese　に異常があります。")
        End If
    End Function

    ''' <summary>
    ''' Checks whether item Scode may be added to a prescription of form Szai. Master column 46
    ''' gives the allowed form class: 0 allows every form, classes 2–9 each require the form whose
    ''' Szaigata code has the same number, and any other value fails. For class 1 the first
    ''' character of the item name (column 5) decides: "自" allows 内服 and 屯服, "計" also allows 外用, and
    ''' anything else allows only 内服. A failure shows a message only when Bmsg is True.
    ''' </summary>
    Public Function BoolZaikeiRese(ByVal Scode As String, ByVal Szai As String, ByVal Bmsg As Boolean) As Boolean
        On Error Resume Next
        Dim ibzai As Integer
        BoolZaikeiRese = False
        ibzai = CInt(Val(AcquTyouMastRese(Scode, 46)))
        Select Case ibzai
            Case 0
                BoolZaikeiRese = True
            Case 1
                If Left(AcquTyouMastRese(Scode, 5), 1) = "自" And (Szai = "内服" Or Szai = "屯服") Then
                    BoolZaikeiRese = True
                ElseIf Left(AcquTyouMastRese(Scode, 5), 1) = "計" And (Szai = "内服" Or Szai = "屯服" Or Szai = "外用") Then
                    BoolZaikeiRese = True
                Else
                    If Szai = "内服" Then BoolZaikeiRese = True
                End If
            Case 2
                If Szai = "内滴" Then
                    BoolZaikeiRese = True
                End If
            Case 3
                If Szai = "屯服" Then
                    BoolZaikeiRese = True
                End If
            Case 4
                If Szai = "注射" Then
                    BoolZaikeiRese = True
                End If
            Case 5
                If Szai = "外用" Then
                    BoolZaikeiRese = True
                End If
            Case 6
                If Szai = "浸煎" Then
                    BoolZaikeiRese = True
                End If
            Case 7
                If Szai = "湯" Then
                    BoolZaikeiRese = True
                End If
            Case 8
                If Szai = "一包" Then
                    BoolZaikeiRese = True
                End If
            Case 9
                If Szai = "材料" Then
                    BoolZaikeiRese = True
                End If
        End Select

        If BoolZaikeiRese = False And Bmsg = True Then MsgBox("剤型に不適な加算が選択されました。")
    End Function

    ''' <summary>
    ''' Returns False, after a message, when another selected list item shares Scode's non-zero
    ''' group in master column 51 and its value in column 52; the item at index Spass is skipped.
    ''' List items are DictionaryEntry objects whose Value is the master code. When Scode's column
    ''' 52 is "0", no item is checked and the result is True.
    ''' </summary>
    Public Function BoolTyukasanRese(ByRef obj As ListBox, ByVal Scode As String, ByVal Spass As Integer) As Boolean
        On Error Resume Next
        Dim Iicnt As Integer
        Dim Sstr As String
        Dim Hash As DictionaryEntry
        BoolTyukasanRese = False
        Sstr = AcquTyouMastRese(Scode, 52)
        If Sstr <> "0" Then  '項目非表示レセがあるか
            With obj
                For Iicnt = 0 To .Items.Count - 1
                    If Len(Spass) > 0 And Not Val(CType(Spass, String)) = Iicnt And .GetSelected(Iicnt) Then
                        Hash = CType(.Items(Iicnt), DictionaryEntry)
                        If Not AcquTyouMastRese(Scode, 51) = "0" And AcquTyouMastRese(Scode, 51) = AcquTyouMastRese(Hash.Value, 51) And AcquTyouMastRese(Scode, 52) = AcquTyouMastRese(Hash.Value, 52) Then
                            MsgBox(AcquTyouMastRese(Hash.Value, 5) & "が、すでに算定されています。" & vbCrLf & AcquTyouMastRese(Scode, 5) & "は算定できません。")
                            Exit Function
                        End If
                    End If
                Next Iicnt
            End With
        End If
        BoolTyukasanRese = True
    End Function

    ''' <summary>
    ''' Returns True, after showing why, when Scode is not allowed for this patient. Column 30
    ''' restricts by insurance: "1" rejects Ikubn 1, and "2" rejects every other Ikubn. Column 53 is
    ''' a minimum age and column 54 an exclusive upper age, each ignored when zero; with column 54
    ''' at "6", age 6 fails and age 5 passes. An insurance failure and an age failure can both show
    ''' messages, each naming the text of Smozi before its first space.
    ''' </summary>
    Public Function BoolNenreiRese(ByVal Smozi As String, ByVal Scode As String, ByVal Ikubn As Integer, ByVal Itosi As Integer) As Boolean
        'Scode は全ての病名選択時に入力されるもので、関係の無いコードは入ってこないはず。
        'Ikubn =7治療指導,=8治療管理の時だけ行為の確認を行なう
        On Error Resume Next
        BoolNenreiRese = False
        If AcquTyouMastRese(Scode, 30) = "1" And Ikubn = 1 Then  '後期高齢者医療
            MsgBox(LeftStrS(Smozi, " ") & " は医療保険にのみ適用されます。")
            BoolNenreiRese = True
        ElseIf AcquTyouMastRese(Scode, 30) = "2" And Ikubn <> 1 Then
            MsgBox(LeftStrS(Smozi, " ") & " は後期高齢者医療にのみ適用されます。")
            BoolNenreiRese = True
        End If

        If Val(AcquTyouMastRese(Scode, 53)) > Itosi And Val(AcquTyouMastRese(Scode, 53)) > 0 Then
            MsgBox(LeftStrS(Smozi, " ") & " は、" & AcquTyouMastRese(Scode, 53) & " 才以上に適用されます。")
            BoolNenreiRese = True
            Exit Function
        ElseIf Val(AcquTyouMastRese(Scode, 54)) <= Itosi And Val(AcquTyouMastRese(Scode, 54)) > 0 Then
            MsgBox(LeftStrS(Smozi, " ") & " は、" & AcquTyouMastRese(Scode, 54) & " 才未満に適用されます。")
            BoolNenreiRese = True
        End If
    End Function

    ''' <summary>
    ''' Returns column Ires of the master record whose column index 2 equals Scode. Ires counts from
    ''' 1, so Ires 5 reads index 4. A code containing "ﾎ" is cut to the part after it, and such a
    ''' code asked for column 12 gets "0" without any search. The first matching record wins, and ""
    ''' comes back when none matches.
    ''' </summary>
    Public Function AcquTyouMastRese(ByVal Scode As String, ByVal Ires As Integer) As String
        On Error Resume Next
        AcquTyouMastRese = ""
        If InStr(Scode, "ﾎ") > 0 Then
            Scode = RightStrS(Scode, "ﾎ")
            '右割合は検索しない
            If Ires = 12 Then AcquTyouMastRese = "0" : Exit Function
        End If
        For Iicnt As Integer = 0 To UBound(StyouMaster, 2)
            If StyouMaster(2, Iicnt) = Scode Then AcquTyouMastRese = StyouMaster(Ires - 1, Iicnt) : Exit Function
        Next Iicnt
    End Function

    ''' <summary>
    ''' Reads or writes one flag character of a drug attribute string. SHflug 6 selects "後発品" and 8
    ''' selects "安全管理対象"; any other value leaves the label empty. A numeric Sdata returns the label
    ''' when its character at position SHflug is 1. A label instead rewrites Sfuzui with "1" at that
    ''' position if it matches and "0" otherwise, so SHflug 6, "後発品" and "0000000000" give
    ''' "0000010000".
    ''' </summary>
    Public Function AcquDataDrugRese(ByVal Sdata As String, ByVal Sfuzui As String, ByVal SHflug As Integer) As String
        Dim Scmp As String
        Dim Sstr As String = ""
        On Error Resume Next
        AcquDataDrugRese = ""
        Select Case SHflug
            Case 6
                Sstr = "後発品"         '後発品
            Case 8
                Sstr = "安全管理対象"   '安全管理対象
        End Select
        If IsNumeric(Sdata) Then
            Scmp = Mid(Sdata, SHflug, 1)
            If Val(Scmp) = 1 Then
                AcquDataDrugRese = Sstr
            Else
                AcquDataDrugRese = ""
            End If
        Else
            If Len(Sfuzui) > 0 Then
                If Trim(Sdata) = Sstr Then Scmp = "1" Else Scmp = "0"
                AcquDataDrugRese = Left(Sfuzui, SHflug - 1) & Scmp & Mid(Sfuzui, SHflug + 1)
            End If
        End If
    End Function

    ''' <summary>
    ''' Entry 0 has code 0 and empty text, and there is no entry for code 4.
    ''' </summary>
    Public Sub ReadKiseiDrugRese()
        SkiseiDrug_D(0) = "0,"
        SkiseiDrug_D(1) = "1,麻薬"
        SkiseiDrug_D(2) = "2,毒薬"
        SkiseiDrug_D(3) = "3,覚醒剤原料"
        SkiseiDrug_D(4) = "5,向精神薬"
    End Sub

    ''' <summary>
    ''' Fills the three conflict tables. SReseHai41 entries are single codes with no partner list,
    ''' and slots 14–18 are empty. In SSyoHai42 and STyouHai43 each group is listed once per member,
    ''' so a conflict is found whichever code comes first: "21,27,29" and "27,21,25,26" both cover
    ''' the pair 21 and 27.
    ''' </summary>
    Public Sub ReadHaihanRese()
        SReseHai41(0) = "1"
        SReseHai41(1) = "2"
        SReseHai41(2) = "3"
        SReseHai41(3) = "4"
        SReseHai41(4) = "5"
        SReseHai41(5) = "6"
        SReseHai41(6) = "21"
        SReseHai41(7) = "25"
        SReseHai41(8) = "26"
        SReseHai41(9) = "57"
        SReseHai41(10) = "58"
        SReseHai41(11) = "59"
        SReseHai41(12) = "62"
        SReseHai41(13) = "66"
        SReseHai41(14) = ""
        SReseHai41(15) = ""
        SReseHai41(16) = ""
        SReseHai41(17) = ""
        SReseHai41(18) = ""

        SSyoHai42(0) = "1,2"
        SSyoHai42(1) = "2,1"
        SSyoHai42(2) = "3,4"
        SSyoHai42(3) = "4,3"
        SSyoHai42(4) = "5,6"
        SSyoHai42(5) = "6,5"

        SSyoHai42(6) = "31,33,34"
        SSyoHai42(7) = "33,31,34"
        SSyoHai42(8) = "34,31,33"

        SSyoHai42(9) = "40,41,42,43"
        SSyoHai42(10) = "41,40,42,43"
        SSyoHai42(11) = "42,40,41,43"
        SSyoHai42(12) = "43,40,41,42"

        SSyoHai42(13) = "45,46,47,48,49"
        SSyoHai42(14) = "46,45,47,48,49"
        SSyoHai42(15) = "47,45,46,48,49"
        SSyoHai42(16) = "48,45,46,47,49"
        SSyoHai42(17) = "49,45,46,47,48"

        SSyoHai42(18) = "80"
        SSyoHai42(19) = "81"
        SSyoHai42(20) = "82"
        SSyoHai42(21) = "90"
        SSyoHai42(22) = "91"
        SSyoHai42(23) = "92"

        SSyoHai42(24) = "57"
        SSyoHai42(25) = "58"

        SSyoHai42(26) = "63"
        SSyoHai42(27) = "64"
        SSyoHai42(28) = "66"
        SSyoHai42(29) = "67"
        SSyoHai42(30) = "68"
        SSyoHai42(31) = "69"
        SSyoHai42(32) = "70"

        STyouHai43(0) = "21,27,29"
        STyouHai43(1) = "25,27,29"
        STyouHai43(2) = "26,27,29"

        STyouHai43(3) = "27,21,25,26"
        STyouHai43(4) = "29,21,25,26"

        STyouHai43(5) = "23,31,33,34"
        STyouHai43(6) = "24,31,33,34"

        STyouHai43(7) = "31,23,24,35,36"
        STyouHai43(8) = "33,23,24,35,36"
        STyouHai43(9) = "34,23,24,35,36"

        STyouHai43(10) = "35,31,33,34"
        STyouHai43(11) = "36,31,33,34"
    End Sub

    ''' <summary>
    ''' Unlike Szaigata, these codes are not consecutive (1, 3, 4, 6, 8, 9, 20), and code 20 is two
    ''' characters long.
    ''' </summary>
    Public Sub ReadMasterZaikeiRese()
        Szaigata_D(0) = "1,内用薬"
        Szaigata_D(1) = "3,その他"
        Szaigata_D(2) = "4,注射薬"
        Szaigata_D(3) = "6,外用薬"
        Szaigata_D(4) = "8,歯科用薬剤"
        Szaigata_D(5) = "9,歯科特定薬剤"
        Szaigata_D(6) = "20,特定器材"
    End Sub


    ''' <summary>
    ''' Loads futan.dat line by line, splitting each line into eight fields with SeekStrLeft and
    ''' storing them as row Ibcnt of Sfutankubun. Only 38 lines fit; a longer file raises an index
    ''' error, which ErrHand ends without a message, keeping the rows already read. A missing file
    ''' only shows a message.
    ''' </summary>
    Public Sub ReadFutanRese()
        On Error GoTo ErrHand
        If My.Computer.FileSystem.FileExists(sApplication & "\Code\futan.dat") = True Then   '見つかったら
            Dim Ifile As Integer, Iicnt As Integer, Ibcnt As Integer
            Dim Sdata As String
            Ifile = FreeFile()
            Ibcnt = 0
            FileOpen(Ifile, sApplication & "\Code\futan.dat", OpenMode.Input)
            While Not EOF(Ifile)
                Sdata = LineInput(Ifile)
                For Iicnt = 0 To 7
                    Sfutankubun(Iicnt, Ibcnt) = SeekStrLeft(Sdata, ",", Iicnt + 1)
                Next Iicnt
                Ibcnt = Ibcnt + 1
            End While
            FileClose(Ifile)
        Else
            MsgBox("負担区分データファイル、futan.dat　が見つかりません。")
        End If
        Exit Sub
ErrHand:
        Exit Sub
    End Sub

    Public Sub ReadSanteiRese()
        SSanteiKubun(0) = "1,算定する"
        SSanteiKubun(1) = "2,算定しない"
        SSanteiKubun(2) = "3,他方にて算定(調剤数量を合算する場合)"
        SSanteiKubun(3) = "4,他方にて算定(服用時点が同一の為)"
    End Sub

    Public Sub ReadKongouRese()
        SKongou(0) = "1,計量混合"
        SKongou(1) = "2,自家製剤"
        SKongou(2) = "3,無菌製剤"
    End Sub

    ''' <summary>
    ''' Thirty-one two-digit codes with short labels, searched by AcquTokkiRese. The codes are not
    ''' consecutive, so a code such as 03 has no entry and is dropped there.
    ''' </summary>
    Public Sub ReadTokkiRese()
        Stokki(0) = "01,公"
        Stokki(1) = "02,長"
        Stokki(2) = "04,後保"
        Stokki(3) = "07,老併"
        Stokki(4) = "08,老健"
        Stokki(5) = "09,施"
        Stokki(6) = "10,第三"
        Stokki(7) = "11,薬治"
        Stokki(8) = "12,器治"
        Stokki(9) = "13,先進"
        Stokki(10) = "14,制超"
        Stokki(11) = "16,長２"
        Stokki(12) = "17,上位"
        Stokki(13) = "18,一般"
        Stokki(14) = "19,低所"
        Stokki(15) = "20,二割"
        Stokki(16) = "21,高半"
        Stokki(17) = "22,多上"
        Stokki(18) = "25,出産"
        Stokki(19) = "26,区ア"
        Stokki(20) = "27,区イ"
        Stokki(21) = "28,区ウ"
        Stokki(22) = "29,区エ"
        Stokki(23) = "30,区オ"
        Stokki(24) = "31,多ア"
        Stokki(25) = "32,多イ"
        Stokki(26) = "33,多ウ"
        Stokki(27) = "34,多エ"
        Stokki(28) = "35,多オ"
        Stokki(29) = "36,加治"
        Stokki(30) = "37,申出"
    End Sub

    Public Sub ReadRouGenRese()
    End Sub

    Public Sub ReadKokuGenRese()
        SKokuGen(0) = "1,減額"
        SKokuGen(1) = "2,免除"
        SKokuGen(2) = "3,支払猶予"
    End Sub

    ''' <summary>
    ''' Read_HO needs this table loaded before it can accept field 7.
    ''' </summary>
    Public Sub ReadSyokumuRese()
        Ssyokumu(0) = "1,職上"
        Ssyokumu(1) = "2,下３"
        Ssyokumu(2) = "3,通災"
    End Sub

    ''' <summary>
    ''' The codes 0–9 equal the array indexes, and codes 1–9 are the numbers BoolZaikeiRese uses as
    ''' form classes.
    ''' </summary>
    Public Sub ReadZaikeiRese()
        Szaigata(0) = "0,内服_1"
        Szaigata(1) = "1,内服"
        Szaigata(2) = "2,内滴"
        Szaigata(3) = "3,屯服"
        Szaigata(4) = "4,注射"
        Szaigata(5) = "5,外用"
        Szaigata(6) = "6,浸煎"
        Szaigata(7) = "7,湯"
        Szaigata(8) = "8,一包"
        Szaigata(9) = "9,材料"
    End Sub


    ''' <summary>
    ''' Each slot number equals the two-digit prefix of its entry, so Stodoufuken(13) holds "13-東京".
    ''' </summary>
    Public Sub ReadTodoufukenRese()
        Stodoufuken(1) = "01-北海道"
        Stodoufuken(2) = "02-青森"
        Stodoufuken(3) = "03-岩手"
        Stodoufuken(4) = "04-宮城"
        Stodoufuken(5) = "05-秋田"
        Stodoufuken(6) = "06-山形"
        Stodoufuken(7) = "07-福島"
        Stodoufuken(8) = "08-茨城"
        Stodoufuken(9) = "09-栃木"
        Stodoufuken(10) = "10-群馬"
        Stodoufuken(11) = "11-埼玉"
        Stodoufuken(12) = "12-千葉"
        Stodoufuken(13) = "13-東京"
        Stodoufuken(14) = "14-神奈川"
        Stodoufuken(15) = "15-新潟"
        Stodoufuken(16) = "16-富山"
        Stodoufuken(17) = "17-石川"
        Stodoufuken(18) = "18-福井"
        Stodoufuken(19) = "19-山梨"
        Stodoufuken(20) = "20-長野"
        Stodoufuken(21) = "21-岐阜"
        Stodoufuken(22) = "22-静岡"
        Stodoufuken(23) = "23-愛知"
        Stodoufuken(24) = "24-三重"
        Stodoufuken(25) = "25-滋賀"
        Stodoufuken(26) = "26-京都"
        Stodoufuken(27) = "27-大阪"
        Stodoufuken(28) = "28-兵庫"
        Stodoufuken(29) = "29-奈良"
        Stodoufuken(30) = "30-和歌山"
        Stodoufuken(31) = "31-鳥取"
        Stodoufuken(32) = "32-島根"
        Stodoufuken(33) = "33-岡山"
        Stodoufuken(34) = "34-広島"
        Stodoufuken(35) = "35-山口"
        Stodoufuken(36) = "36-徳島"
        Stodoufuken(37) = "37-香川"
        Stodoufuken(38) = "38-愛媛"
        Stodoufuken(39) = "39-高知"
        Stodoufuken(40) = "40-福岡"
        Stodoufuken(41) = "41-佐賀"
        Stodoufuken(42) = "42-長崎"
        Stodoufuken(43) = "43-熊本"
        Stodoufuken(44) = "44-大分"
        Stodoufuken(45) = "45-宮崎"
        Stodoufuken(46) = "46-鹿児島"
        Stodoufuken(47) = "47-沖縄"
    End Sub

    ''' <summary>
    ''' Four "code-name" entries separated by a hyphen as in Stodoufuken; the codes 1, 3, 4 and 6
    ''' are not the slot numbers.
    ''' </summary>
    Public Sub ReadTensuuRese()
        Sho_tensuu(0) = "1-医科"
        Sho_tensuu(1) = "3-歯科"
        Sho_tensuu(2) = "4-調剤"
        Sho_tensuu(3) = "6-訪問看護"
    End Sub

    ''' <summary>
    ''' Reloads Stani from tani.dat, one line per element, for ConvTaniRese. Returns True once the
    ''' file has been read and False when it is missing or reading fails; an empty file leaves Stani
    ''' erased.
    ''' </summary>
    Public Function ReadTaniRese() As Boolean
        On Error Resume Next
        ' Erase runs under Resume Next, and error handling then switches to ErrHand for the file
        ' work.
        Erase Stani
        On Error GoTo 0
        On Error GoTo ErrHand
        Dim Ifile As Integer, Iudt As Integer
        Dim Sdata As String
        If My.Computer.FileSystem.FileExists(sApplication & "\Code\tani.dat") = True Then   '見つかったら
            Ifile = FreeFile() : Iudt = 0
            FileOpen(Ifile, sApplication & "\Code\tani.dat", OpenMode.Input)
            While Not EOF(Ifile)
                Sdata = LineInput(Ifile)
                ' ReDim Preserve grows the array by one element per line, so after three lines
                ' Stani has bounds 0 to 2.
                ReDim Preserve Stani(Iudt)
                Stani(Iudt) = Sdata
                Iudt = Iudt + 1
            End While
            FileClose(Ifile)
            ReadTaniRese = True
            Exit Function
        End If
        ReadTaniRese = False
        Exit Function
ErrHand:
        ReadTaniRese = False
    End Function

    ''' <summary>
    ''' Follows the same loading pattern as ReadTaniRese, filling Skigou from kigou.dat for
    ''' AcquKigouRese.
    ''' </summary>
    Public Function ReadKigouRese() As Boolean
        On Error Resume Next
        Erase Skigou
        On Error GoTo 0
        On Error GoTo ErrHand
        Dim Ifile As Integer, Iudt As Integer
        Dim Sdata As String
        If My.Computer.FileSystem.FileExists(sApplication & "\Code\kigou.dat") = True Then   '見つかったら
            Ifile = FreeFile() : Iudt = 0
            FileOpen(Ifile, sApplication & "\Code\kigou.dat", OpenMode.Input)
            While Not EOF(Ifile)
                Sdata = LineInput(Ifile)
                ReDim Preserve Skigou(Iudt)
                Skigou(Iudt) = Sdata
                Iudt = Iudt + 1
            End While
            FileClose(Ifile)
            ReadKigouRese = True
            Exit Function
        End If
        ReadKigouRese = False
        Exit Function
ErrHand:
        ReadKigouRese = False
    End Function

    ''' <summary>
    ''' Loads public.dat from SinfoDir into SKouhiData, 17 columns per kept line. A line is kept
    ''' when it contains a comma and its first field is "00" or equals C_ken; other lines use no
    ''' row. Columns 0–15 use SeekStrLeft with positions 1–16, but column 16 is read with
    ''' SeekStrRight at position 16. The rows then go to Sort2Array before True is returned.
    ''' </summary>
    Public Function ReadLocalMasterRese() As Boolean
        On Error Resume Next
        Erase SKouhiData
        On Error GoTo 0
        On Error GoTo ErrHand
        Dim Ifile As Integer, Iicnt As Integer, Jcnt As Integer
        Dim Sdata As String
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\public.dat") = True Then   '見つかったら
            Ifile = FreeFile()
            FileOpen(Ifile, SinfoDir & "\TaData\public.dat", OpenMode.Input)
            While Not EOF(Ifile)
                Sdata = LineInput(Ifile)
                If (SeekStrLeft(Sdata, ",", 1) = "00" Or SeekStrLeft(Sdata, ",", 1) = C_ken) And InStr(Sdata, ",") > 0 Then
                    ReDim Preserve SKouhiData(16, Jcnt)
                    For Iicnt = 0 To 16
                        If Iicnt = 16 Then
                            SKouhiData(Iicnt, Jcnt) = SeekStrRight(Sdata, ",", 16)
                        Else
                            SKouhiData(Iicnt, Jcnt) = SeekStrLeft(Sdata, ",", Iicnt + 1)
                        End If
                    Next Iicnt
                    ' DoEvents lets the window handle its messages while a long file is being
                    ' read.
                    System.Windows.Forms.Application.DoEvents()
                    Jcnt = Jcnt + 1
                End If
            End While
            FileClose(Ifile)

            Sort2Array(SKouhiData, 1, 14)
            ReadLocalMasterRese = True
            Exit Function
        End If
        MsgBox("公費ファイル、public.dat　が見つかりません。")
        ReadLocalMasterRese = False
        Exit Function
ErrHand:
        ' The handler closes the file number before returning False.
        FileClose(Ifile)
        ReadLocalMasterRese = False
    End Function

    ''' <summary>
    ''' Loads tyou12.dat into StyouMaster, 66 columns per record, skipping lines that start with "9"
    ''' or contain no comma; ItyouSuu ends as the record count. Each line is consumed field by field
    ''' with LeftStr and RightStr. AcquTyouMastRese and every Bool…Rese check read this table, so it
    ''' must be loaded first.
    ''' </summary>
    Public Function ReadTyouMasterRese() As Boolean
        On Error Resume Next
        Erase StyouMaster
        On Error GoTo 0
        On Error GoTo ErrHand
        Dim Ifile As Integer, Iicnt As Integer
        Dim Sdata As String
        Dim Sdata1, Scomma As String
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\tyou12.dat") = True Then   '見つかったら
            Ifile = FreeFile()
            ItyouSuu = 0
            FileOpen(Ifile, SinfoDir & "\TaData\tyou12.dat", OpenMode.Input)
            While Not EOF(Ifile)
                Sdata = LineInput(Ifile)
                If Left(Sdata, 1) <> "9" And InStr(Sdata, ",") > 0 Then
                    Sdata1 = Sdata
                    For Iicnt = 0 To 65
                        Scomma = LeftStr(Sdata1, ",")
                        Sdata1 = RightStr(Sdata1, ",")
                        ' ReDim Preserve can resize only the last dimension, which is why records
                        ' rather than columns form the second index. The statement repeats for
                        ' each column, but only its first run per record changes the size.
                        ReDim Preserve StyouMaster(65, ItyouSuu)
                        ' Columns 11 and 16 lose their last two characters, so "1250" is stored as
                        ' "12"; a value of two characters or fewer becomes "0".
                        If Iicnt = 11 Or Iicnt = 16 Then
                            If Len(Scomma) > 2 Then
                                StyouMaster(Iicnt, ItyouSuu) = Left(Scomma, Len(Scomma) - 2)
                            Else
                                StyouMaster(Iicnt, ItyouSuu) = "0"
                            End If
                        Else
                            StyouMaster(Iicnt, ItyouSuu) = Scomma
                        End If
                    Next Iicnt
                    System.Windows.Forms.Application.DoEvents()
                    ItyouSuu = ItyouSuu + 1
                End If
            End While
            FileClose(Ifile)
            ReadTyouMasterRese = True
            Exit Function
        End If
        MsgBox("調剤行為ファイル、が見つかりません。" & vbCrLf & vbCrLf & _
               "「調剤支援」インストール時にインストールドライブを変更した場合は、" & _
               "「c」ドライブに作成されている「norvinex」フォルダをそのままインストールしたドライブにコピーしてください。" & vbCrLf & vbCrLf & _
               "その他の場合は、再インストールしてください。")
        ReadTyouMasterRese = False
        Exit Function
ErrHand:
        ReadTyouMasterRese = False
    End Function

    ''' <summary>
    ''' Builds Scomment, the list AcquCommentRese searches, ordered by how often each comment code
    ''' appears in recent recepts rows. comment.dat supplies each code and its text, and the query
    ''' supplies the usage counts. Three passes then fill Scomment: used codes by falling count,
    ''' then codes from the Smns list not yet placed, then all the rest. Returns True on success and
    ''' False when the file is missing or an error occurs.
    ''' </summary>
    Public Function ReadCommMasterRese(ByRef yr_rcmrCON As OleDb.OleDbConnection) As Boolean
        Dim Ifile As Integer, Iicnt As Integer
        Dim Sdata As String, Sadata As String
        Dim Smas(18) As String
        Dim Mstr(,) As String = {{""}, {""}}
        Dim iYcnt As Integer = 0 'recepts読み込みの合体の場合
        Dim ymr As OleDb.OleDbDataReader
        Dim yCMD As OleDb.OleDbCommand
        Dim Ysql As String = ""
        Dim yim As Integer
        Dim yCcmt As String = ""
        Dim yacmt As String = ""
        Dim yim1 As Integer
        Dim Bhit As Boolean

        Dim ttyouname() As String = {""}
        Dim tnum() As Integer = {0}
        Dim tyouname() As String = {""}

        Dim yb, Ized As Integer
        Dim Smns As String

        On Error Resume Next
        Erase Scomment
        On Error GoTo 0
        ' Mstr is shaped to three rows (key, text, placement) before reading, because Preserve
        ' later grows only its column count.
        ReDim Mstr(2, 0)
        On Error GoTo ErrHand
        If My.Computer.FileSystem.FileExists(sApplication & "\Code\comment.dat") = True Then   '見つかったら
            Ifile = FreeFile()
            FileOpen(Ifile, sApplication & "\Code\comment.dat", OpenMode.Input)
            iYcnt = 0
            While Not EOF(Ifile)
                Sadata = LineInput(Ifile)
                ' Lines starting with "9" are skipped, but iYcnt still advances below, so a
                ' skipped line leaves an empty Mstr column once a later line is stored.
                If Left(Sadata, 1) <> "9" Then
                    Sdata = Sadata
                    For Iicnt = 0 To 18
                        Smas(Iicnt) = LeftStr(Sdata, ",")
                        Sdata = RightStr(Sdata, ",")
                    Next Iicnt
                    System.Windows.Forms.Application.DoEvents()
                    ReDim Preserve Mstr(2, iYcnt)
                    ' The key is field 2 followed by fields 3 and 4 passed through FullStrLeft
                    ' with "0" and widths 2 and 6, and field 6 is the text. Row 2 stays empty
                    ' until the code is placed in Scomment.
                    Mstr(0, iYcnt) = Smas(2) & FullStrLeft(Smas(3), "0", 2) & FullStrLeft(Smas(4), "0", 6)
                    Mstr(1, iYcnt) = Smas(6)
                End If
                iYcnt = iYcnt + 1
            End While
            FileClose(Ifile)
            ' Scomment gets one slot per Mstr column.
            ReDim Scomment(UBound(Mstr, 2))
            ''''recepts読み込みの合体----------------------------------
            Ysql = "SELECT RE_tekiyou " & _
                    "FROM recepts WHERE len(RE_tekiyou)>0 AND left(RE_ID,6)>'" & Format(DateAdd("M", -10, Now), "yyyyMM") & "'"
            yCMD = New OleDb.OleDbCommand()
            yCMD.Connection = yr_rcmrCON

            iYcnt = 0
            ' The query keeps non-empty RE_tekiyou values whose RE_ID starts with a yyyyMM later
            ' than the month ten months before now, compared as text.
            yCMD.CommandText = Ysql
            ReDim Preserve tyouname(0)
            ReDim Preserve tnum(0)

            ymr = yCMD.ExecuteReader
            While ymr.Read()
                yCcmt = StrCheck(ymr("RE_tekiyou"))
                ' Each RE_tekiyou holds "code;value," pieces as Read_TK builds them, and each
                ' piece's code is counted in tyouname and tnum, with a new slot added the first
                ' time a code is seen. Slot 0 exists from the start, so the first new code goes
                ' there without a ReDim.
                While yCcmt <> ""
                    Bhit = False
                    yacmt = LeftStrS(LeftStrS(yCcmt, ","), ";")
                    yCcmt = RightStr(yCcmt, ",")
                    For yim = 0 To UBound(tyouname)
                        If tyouname(yim) = yacmt Then
                            tnum(yim) = tnum(yim) + 1 : Bhit = True : Exit For
                        End If
                    Next
                    If Bhit = False Then
                        If iYcnt > 0 Then
                            ReDim Preserve tyouname(iYcnt) : ReDim Preserve tnum(iYcnt)
                        End If
                        tyouname(iYcnt) = yacmt
                        tnum(iYcnt) = tnum(iYcnt) + 1
                        iYcnt = iYcnt + 1
                    End If
                End While
            End While
            If Not ymr.IsClosed Then ymr.Close()
            If yCMD IsNot Nothing Then yCMD.Dispose()

            ReDim ttyouname(UBound(tyouname))
            ' Orders the codes by count: each pass takes the highest remaining tnum and sets it to
            ' zero, with ties going to the lower index because the test is strict. With counts 2,
            ' 5 and 5, the order is index 1, then index 2, then index 0.
            For yim = 0 To UBound(tyouname)
                '10か月分のカウントの多い順にソート
                Ized = 0 : yb = 0
                For yim1 = 0 To UBound(tyouname)
                    If Ized < tnum(yim1) Then Ized = tnum(yim1) : yb = yim1
                Next yim1
                ttyouname(yim) = tyouname(yb)
                tnum(yb) = 0
            Next

            '---ckcom差し込み
            iYcnt = 0
            ' First pass: frequently used codes that exist in Mstr go to the front of Scomment in
            ' count order, and Mstr row 2 records each position so the later passes skip those
            ' codes.
            For ttc As Integer = 0 To UBound(ttyouname)
                For ckc As Integer = 0 To UBound(Mstr, 2)
                    If Mstr(0, ckc) = ttyouname(ttc) Then
                        Scomment(iYcnt) = Mstr(0, ckc) & "," & Mstr(1, ckc)
                        iYcnt = iYcnt + 1 : Mstr(2, ckc) = Format(iYcnt, "")
                        Exit For
                    End If
                Next
            Next
            ''''最新のコメントを追加------------------------------------------------
            Smns = "810000001,820000167,820000168,820000169,820000170,840000028,840000030,840000031,840000029,840000093,840000094,840000108,840000093,840000094,840000095,840000109,830000030,830000031,840000110,830000032,830000033,830000034,830000035,830000036,830000037,830000038,830000039,840000106,840000102"

            ' Second pass: codes whose key occurs in Smns come next, in Mstr order; because of
            ' InStr this is a substring test on the comma-separated list.
            For yim = 0 To UBound(Mstr, 2)
                If InStr(Smns, Mstr(0, yim)) > 0 Then
                    If Len(Mstr(2, yim)) < 1 Then
                        Scomment(iYcnt) = Mstr(0, yim) & "," & Mstr(1, yim)
                        iYcnt = iYcnt + 1 : Mstr(2, yim) = Format(iYcnt, "")
                    End If
                End If
            Next
            '===========上記に当てはまらない追加コメント表示===================================
            For yim = 0 To UBound(Mstr, 2)
                ' Third pass: every remaining Mstr entry follows in file order; row 2 is not
                ' updated here because no later pass reads it.
                If Len(Mstr(2, yim)) < 1 Then
                    Scomment(iYcnt) = Mstr(0, yim) & "," & Mstr(1, yim)
                    iYcnt = iYcnt + 1
                End If
            Next
            ReadCommMasterRese = True
            Exit Function
        End If

        ReadCommMasterRese = False
        Exit Function
ErrHand:
        ReadCommMasterRese = False
    End Function

    ''' <summary>
    ''' Fills Shi_risk with 23 fixed code strings, one for each slot from 0 to the declared bound
    ''' 22.
    ''' </summary>
    Public Sub ReadHiRiskDrugRese()
        Shi_risk(0) = "421" '        ,,3.30,421
        Shi_risk(1) = "422" '        ,,8.10,422
        Shi_risk(2) = "423" '        ,,22.20,423
        Shi_risk(3) = "424" '        ,,100,424
        Shi_risk(4) = "429" '        ,,1,429
        Shi_risk(5) = "631" '        2002,以前ｺｰﾄﾞ
        Shi_risk(6) = "632" '        16.20,631
        Shi_risk(7) = "633" '        69,632
        Shi_risk(8) = "634" '        90,633
        Shi_risk(9) = "635" '        90,634
        Shi_risk(10) = "636" '        ,,100,635
        Shi_risk(11) = "639" '        ,,1,639
        Shi_risk(12) = "3999002"  '　独）インターフェロンアルファ（自殺企図のおそれのある患者に対して投与する場合）
        Shi_risk(13) = "3999004"  '　抗悪性腫瘍剤に該当する医薬品
        Shi_risk(14) = "3999014"  '　メトホルミン塩酸（腎機能の著しい低下のある患者に対し投与する場合）
        Shi_risk(15) = "212"  '1                      レセコン専用　内服     ,212,内服,1
        Shi_risk(16) = "113"  '1                      レセコン専用　麻毒     ,113,麻薬,1
        Shi_risk(17) = "333"  '1                      レセコン専用なし3-1    ,333,ビグアナイド系経口糖尿病用剤,1
        Shi_risk(18) = "2113" '1                      レセコン専用なし3-2    ,2113,麻薬,1
        Shi_risk(19) = "2251" '1                      レセコン専用　内服     ,2251,合成抗菌剤,1
        Shi_risk(20) = "117"  '1                      レセコン専用麻毒のみ   ,117,麻薬,1
        Shi_risk(21) = "396"  '1                      レセコン専用麻毒のみ3-1,396,ビグアナイド系経口糖尿病用剤,1
        Shi_risk(22) = "6250003"  '　▲001　無菌製剤処理

    End Sub


End Module
