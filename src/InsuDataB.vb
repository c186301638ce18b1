''' <summary>
''' Holds the patient, insurance, hospital, doctor, department and prescription data of several
''' prescriptions at once in module-wide arrays indexed by a slot number (0 to 3 for most arrays, 0
''' to 2 for some), and edits the prescription's dose groups and drug rows in place. The Replace
''' routines copy values that DBin_outB's loaders have just filled, and the matching Clear routines
''' reset a slot; ReadConsPresDataInDa chains loader, clear and replace in that order. Spres_zai
''' holds one row per dose group and Spres_drug one row per drug, linked by field 0 of each row. The
''' add and delete routines keep that link and end by calling SortSpresInDa, so group ids run 0, 1,
''' 2 and so on, and drugs stay grouped in group order. Row counts are kept as the highest used
''' index, and the shared PZ and PD records carry the values to be inserted.
''' </summary>
Module InsuDataB

    Public Bpres_change, Bprescription, Bprescrip_show As Boolean
    Public Bprescrip_conti(2) As Boolean
    Public Bprescrip_cons_pr_dateT, Bcons_dr_ryouT As Boolean

    Public Bjyouhou(2) As Boolean
    Public Sprescrip_syohou As String = ""
    Public Bqr_code, Bqr_input_style As Boolean

    ''' <summary>
    ''' Highest row index of the per-slot group and drug tables, so each slot has 80 rows (0 to 79);
    ''' the insert and clear loops run up to this bound.
    ''' </summary>
    Public Const Cmax_drug As Integer = 79

    ''' <summary>
    ''' IpresNo is the slot that SortSpresInDa reorders; that routine reads it instead of taking a
    ''' slot argument, so it must name the same slot as the Ino given to the add and delete routines
    ''' that call the sort.
    ''' </summary>
    Public IpresNo, IpresNoTai As Integer
    Public Scust_pres_tel(3) As String
    Public Scust_pres_name(3) As String
    Public Scust_pres_furigana(3) As String
    Public Scust_pres_disti(3) As String
    Public Scust_pres_birth(3) As String
    Public Scust_pres_kind(3) As String
    Public Scust_pres_kubun(3) As String
    Public Lcust_pres_in_id(3) As Integer
    Public Lcust_pres_pu_1id(3) As Integer
    Public Lcust_pres_pu_2id(3) As Integer
    Public Lcust_pres_pu_3id(3) As Integer
    Public Lcust_pres_pu_4id(3) As Integer
    Public Lcust_pres_lo_id(3) As Integer
    Public Scust_pres_address(3) As String
    Public Scust_pres_allergy(3) As String
    Public Scust_pres_dr_allergy(3) As String
    Public Scust_pres_heiyou(3) As String
    Public Scust_pres_otc_heiyou(3) As String
    Public Scust_pres_fukusayou(3) As String
    Public Scust_pres_taisitu(3) As String
    Public Scust_pres_comment(3) As String
    Public Scust_pres_data(3) As String
    Public Scust_pres_mode(3) As String
    Public Scust_pres_memo(3) As String
    Public Scust_pres_yakkyoku(3) As String
    Public Scust_pres_kakari_ya(3) As String
    Public Scust_pres_raikyoku(3) As String
    Public Scust_insu_kind(3) As String
    Public Sinsu_pres_no(3) As String
    Public Sinsu_pres_kigou(3) As String
    Public Sinsu_pres_bangou(3) As String
    Public Sinsu_pres_koufu(3) As String
    Public Sinsu_pres_yuukou(3) As String
    Public Iinsu_pres_futan(3) As Integer
    Public Sinsu_pres_syoku(3) As String
    Public Sgen_pres_No(3) As String
    Public Sgen_pres_kubun(3) As String
    Public Igen_pres_wari(3) As Integer
    Public Lgen_pres_kin(3) As Integer
    Public Spub1_pres_No(3) As String
    Public Spub1_pres_zyukyu(3) As String
    Public Ipub1_pres_futan(3) As Integer
    Public Spub1_pres_nini(3) As String
    Public Lpub1_pres_zyou(3) As Integer
    Public Spub2_pres_No(3) As String
    Public Spub2_pres_zyukyu(3) As String
    Public Ipub2_pres_futan(3) As Integer
    Public Spub2_pres_nini(3) As String
    Public Lpub2_pres_zyou(3) As Integer
    Public Spub3_pres_No(3) As String
    Public Spub3_pres_zyukyu(3) As String
    Public Ipub3_pres_futan(3) As Integer
    Public Spub3_pres_nini(3) As String
    Public Lpub3_pres_zyou(3) As Integer
    Public Spub4_pres_No(3) As String
    Public Spub4_pres_zyukyu(3) As String
    Public Ipub4_pres_futan(3) As Integer
    Public Spub4_pres_nini(3) As String
    Public Lpub4_pres_zyou(3) As Integer
    Public Slo_pres_kigou(3) As String
    Public Slo_pres_No(3) As String
    Public Slo_pres_zyukyu(3) As String
    Public Ilo_pres_futan(3) As Integer
    Public Llo_pres_zyougen(3) As Integer
    Public Slo_pres_mozi(3) As String
    Public Icust_aged(3) As Integer
    ''' <summary>
    ''' Two results of AcquSyubetuNoInsu for the slot: column 0 from a last argument of 0 and column
    ''' 1 from 1, both set by ReplaceCustPresDataInDa.
    ''' </summary>
    Public Icust_hoken(3, 1) As Integer

    Public Shosp_pres_tel(3) As String
    Public Shosp_pres_name(3) As String
    Public Shosp_pres_furigana(3) As String
    Public Shosp_pres_address(3) As String
    Public Shosp_pres_ken(3) As String
    Public Shosp_pres_ten(3) As String
    Public Shosp_pres_code(3) As String

    Public Sdoct_pres_ID(3) As String
    Public Sdoct_pres_name(3) As String
    Public Sdoct_pres_furigana(3) As String

    Public Idepa_pres_ID(3) As Integer
    Public Sdepa_pres_depart(3) As String
    Public Sdepa_pres_furigana(3) As String

    Public Ldhd_pres_ID(3) As Integer

    Public Sbetu_zai(2) As String

    ''' <summary>
    ''' Arrays declared with bound 2 have slots 0 to 2 only, while most others run to 3; routines
    ''' that touch these (the dispensing clear and replace, and ReadConsPresDataInDa) need Ino from
    ''' 0 to 2.
    ''' </summary>
    Public Scons_pres_ID(2) As String
    Public Scons_presDo_ID(3) As String
    Public Ipres_kubun(2) As Integer
    Public Ipres_bunkatu(3) As Integer
    Public Ipres_houkatu(3) As Integer
    Public Ipres_tairyou(3) As Integer
    Public Scons_pres_date(2) As String
    Public Bpres_kihon(2), Bpres_tyouzai(2), Bpres_yakuzai(2) As Boolean
    Public Spres_data(3) As String
    Public Bpres_kouhi(2) As Boolean
    ''' <summary>
    ''' Column 0 is loaded from Bs_hoken and columns 1 to 4 from Bs_1kouhi to Bs_4kouhi.
    ''' </summary>
    Public Bpres_futan(2, 4) As Boolean
    Public Spres_kihon(3) As String
    Public Ipres_kihon(2) As Integer
    Public Spres_bas_add(3) As String
    Public Spres_co_add(3) As String
    ''' <summary>
    ''' Columns 1 to 5 are loaded from Is_kihon_1kou to Is_kihon_5kou; in this module column 0 is
    ''' only ever zeroed.
    ''' </summary>
    Public Lbase(3, 5) As Integer
    ''' <summary>
    ''' Lpres_point takes middle index 0 to 4 and last index 0 to 5 from Ls_point, so its middle
    ''' index 5 is only zeroed; Lpres_futankin columns 0 to 5 come from Ls_futankin.
    ''' </summary>
    Public Lpres_point(3, 5, 5), _
            Lpres_futankin(3, 5), Lpres_except(3), Lpres_siharai(3) As Integer

    ''' <summary>
    ''' Scratch record for one dose group written by PZaddInDa: pzCID to pzZenkai go to Spres_zai
    ''' fields 1 to 14 and pzBetu to field 17, while field 0 (the group id) is set by PZaddInDa
    ''' itself and pzID is only cleared.
    ''' </summary>
    Public Structure PresZai
        Public pzID As String
        Public pzCID As String
        Public pzDHD As String
        Public pzPre As String
        Public pzCon As String
        Public pzSuu As String
        Public pzZai As String
        Public pzYouhou As String
        Public pzBun As String
        Public pzKasan As String
        Public pzFutan As String
        Public pzSanteiK As String
        Public pzSanteiS As String
        Public pzBunkatu As String
        Public pzZenkai As String
        Public pzBetu As String
    End Structure

    ''' <summary>
    ''' Scratch record for one drug row written by PDaddInDa into Spres_drug fields 0 to 7 and 12;
    ''' pdID becomes field 0, the id of the group the drug belongs to.
    ''' </summary>
    Public Structure PresDrug
        Public pdID As String
        Public pdDrug As String
        Public pdRyou As String
        Public pdTani As String
        Public pdFutan As String
        Public pdKongou As String
        Public pdHaigou As String
        Public pdKasan As String
        Public pdSyhou As String

    End Structure
    ''' <summary>
    ''' A single module-wide PZ and PD serve every slot, and ClearSyohouPresDataInDa with flag 1 or
    ''' 3 blanks both, whatever slot it is called for.
    ''' </summary>
    Public PZ As PresZai
    Public PD As PresDrug

    ''' <summary>
    ''' Per-slot tables with the row index last. In Spres_zai, field 0 of row r holds the group id,
    ''' which the routines here keep equal to r; in Spres_drug, field 0 holds the id of the drug's
    ''' group. A row whose field 0 is empty counts as free.
    ''' </summary>
    Public Sdrug_pres_Data(3, 9, Cmax_drug), _
            Spres_zai(3, 22, Cmax_drug), _
            Spres_drug(3, 13, Cmax_drug) As String


    Public SIdrug_pres_yakka(3, Cmax_drug) As Single
    Public Lpres_bunkatu_mae_point(3, 5, 5), _
            Lm_futankin(3, 5), _
            Lpres_yakuzairyou(3, 5, Cmax_drug), _
            Lpres_tyouzairyou(3, 5, Cmax_drug), _
            Lpres_kasanryou(3, 5, Cmax_drug) As Integer
    Public Ipres_bunkatu_mae_kihon(2) As Integer
    ''' <summary>
    ''' Highest used row index of Spres_zai and Spres_drug per slot, not a count: 0 stands both for
    ''' an empty table and for one row, and only an empty field 0 tells them apart. Loops therefore
    ''' run To these values inclusively.
    ''' </summary>
    Public Izai_array_suu(3), Idrug_array_suu(3) As Integer
    Public I_A_index(3) As Integer
    Public Bpres_local(3) As Boolean
    Public Iihhou_date(3) As Integer
    Public Lpart(3) As Integer
    Public IpresINstate(2), IpresOUTstate(3), IpresBUTTONstate(2) As Integer


    Public IsynchroFlug As Integer
    Public SsynchroID, SsynchroMozi As String

    Public Benglish(2) As Boolean

    ''' <summary>
    ''' Renumbers the groups of slot IpresNo to their row positions and rebuilds the drug table in
    ''' group order. It copies into the temporary Tspres so that a drug already given a new id is
    ''' never matched again by a later group's old id. Example: group rows with ids 0 and 2 and
    ''' drugs tagged 2, 0, 2 become groups 0 and 1 and drugs 0, 1, 1. Drugs whose id matches no
    ''' group row are dropped, and unfilled tail rows become Nothing, which Len reads as length 0.
    ''' </summary>
    Public Sub SortSpresInDa()

        Dim Tspres(Idrug_array_suu(IpresNo), UBound(Spres_drug, 2)) As String
        Dim Jcounter, Jtairyou As Integer
        Dim Jzai As String

        Jtairyou = 0
        For Jzai_array = 0 To Izai_array_suu(IpresNo)
            Jzai = Spres_zai(IpresNo, 0, Jzai_array)
            ' The old id is saved in Jzai before the row is renumbered, because the drugs are
            ' still tagged with the old id.
            Spres_zai(IpresNo, 0, Jzai_array) = Format(Jzai_array, "")
            For Jdrug_array = 0 To Idrug_array_suu(IpresNo)
                If Spres_drug(IpresNo, 0, Jdrug_array) = Jzai Then
                    Tspres(Jtairyou, 0) = Format(Jzai_array, "")
                    ' Blanking the source id stops the drug from being picked up again if a later
                    ' group row carries the same old id.
                    Spres_drug(IpresNo, 0, Jdrug_array) = ""
                    For Jcounter = 1 To UBound(Spres_drug, 2)
                        Tspres(Jtairyou, Jcounter) = Spres_drug(IpresNo, Jcounter, Jdrug_array)
                    Next
                    Jtairyou = Jtairyou + 1
                End If
            Next
        Next

        ' Writes back over every row up to the upper index, so rows not filled above are replaced
        ' by empty values.
        For Jdrug_array = 0 To Idrug_array_suu(IpresNo)
            For Jcounter = 0 To UBound(Spres_drug, 2)
                Spres_drug(IpresNo, Jcounter, Jdrug_array) = Tspres(Jdrug_array, Jcounter)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Copies the customer, insurance and public-expense fields that DBin_outB last loaded into
    ''' slot Ino, then derives the age value and the two kind numbers from the copied numbers, so
    ''' those calls must stay after the copy. Scust_pres_raikyoku is not copied and keeps whatever
    ''' it held.
    ''' </summary>
    Public Sub ReplaceCustPresDataInDa(ByVal Ino As Integer)

        Scust_pres_tel(Ino) = DBin_outB.ScustS_tel
        Scust_pres_name(Ino) = DBin_outB.ScustS_name
        Scust_pres_furigana(Ino) = DBin_outB.ScustS_furigana
        Scust_pres_disti(Ino) = DBin_outB.ScustS_disti
        Scust_pres_birth(Ino) = DBin_outB.ScustS_birth
        Scust_pres_kind(Ino) = DBin_outB.ScustS_kind
        Scust_pres_kubun(Ino) = DBin_outB.ScustS_kubun
        Lcust_pres_in_id(Ino) = DBin_outB.LcustS_in_id
        Lcust_pres_pu_1id(Ino) = DBin_outB.LcustS_pu_1id
        Lcust_pres_pu_2id(Ino) = DBin_outB.LcustS_pu_2id
        Lcust_pres_pu_3id(Ino) = DBin_outB.LcustS_pu_3id
        Lcust_pres_pu_4id(Ino) = DBin_outB.LcustS_pu_4id
        Lcust_pres_lo_id(Ino) = DBin_outB.LcustS_lo_id
        Scust_pres_address(Ino) = DBin_outB.ScustS_address
        Scust_pres_allergy(Ino) = DBin_outB.ScustS_allergy
        Scust_pres_dr_allergy(Ino) = DBin_outB.ScustS_dr_allergy
        Scust_pres_heiyou(Ino) = DBin_outB.ScustS_heiyou
        Scust_pres_otc_heiyou(Ino) = DBin_outB.ScustS_otc_heiyou
        Scust_pres_fukusayou(Ino) = DBin_outB.ScustS_fukusayou
        Scust_pres_taisitu(Ino) = DBin_outB.ScustS_taisitu
        Scust_pres_comment(Ino) = DBin_outB.ScustS_comment
        Scust_pres_data(Ino) = DBin_outB.ScustS_data
        Scust_pres_mode(Ino) = DBin_outB.ScustS_mode
        Scust_pres_memo(Ino) = DBin_outB.ScustS_memo
        Scust_pres_yakkyoku(Ino) = DBin_outB.ScustS_yakkyoku
        Scust_pres_kakari_ya(Ino) = DBin_outB.ScustS_kakari_ya
        Scust_insu_kind(Ino) = DBin_outB.ScustI_kind
        Sinsu_pres_no(Ino) = DBin_outB.SinsuS_no
        Sinsu_pres_kigou(Ino) = DBin_outB.SinsuS_kigou
        Sinsu_pres_bangou(Ino) = DBin_outB.SinsuS_bangou
        Sinsu_pres_koufu(Ino) = DBin_outB.SinsuS_koufu
        Sinsu_pres_yuukou(Ino) = DBin_outB.SinsuS_yuukou
        Iinsu_pres_futan(Ino) = DBin_outB.IinsuS_futan
        Sinsu_pres_syoku(Ino) = DBin_outB.SinsuS_syoku
        Sgen_pres_No(Ino) = DBin_outB.SgenS_No
        Sgen_pres_kubun(Ino) = DBin_outB.SgenS_kubun
        Igen_pres_wari(Ino) = DBin_outB.IgenS_wari
        Lgen_pres_kin(Ino) = DBin_outB.LgenS_kin
        Spub1_pres_No(Ino) = DBin_outB.SpubS1_No
        Spub1_pres_zyukyu(Ino) = DBin_outB.SpubS1_zyukyu
        Ipub1_pres_futan(Ino) = DBin_outB.IpubS1_futan
        Spub1_pres_nini(Ino) = DBin_outB.SpubS1_nini
        Lpub1_pres_zyou(Ino) = DBin_outB.LpubS1_zyou
        Spub2_pres_No(Ino) = DBin_outB.SpubS2_No
        Spub2_pres_zyukyu(Ino) = DBin_outB.SpubS2_zyukyu
        Ipub2_pres_futan(Ino) = DBin_outB.IpubS2_futan
        Spub2_pres_nini(Ino) = DBin_outB.SpubS2_nini
        Lpub2_pres_zyou(Ino) = DBin_outB.LpubS2_zyou
        Spub3_pres_No(Ino) = DBin_outB.SpubS3_No
        Spub3_pres_zyukyu(Ino) = DBin_outB.SpubS3_zyukyu
        Ipub3_pres_futan(Ino) = DBin_outB.IpubS3_futan
        Spub3_pres_nini(Ino) = DBin_outB.SpubS3_nini
        Lpub3_pres_zyou(Ino) = DBin_outB.LpubS3_zyou
        Spub4_pres_No(Ino) = DBin_outB.SpubS4_No
        Spub4_pres_zyukyu(Ino) = DBin_outB.SpubS4_zyukyu
        Ipub4_pres_futan(Ino) = DBin_outB.IpubS4_futan
        Spub4_pres_nini(Ino) = DBin_outB.SpubS4_nini
        Lpub4_pres_zyou(Ino) = DBin_outB.LpubS4_zyou
        Slo_pres_kigou(Ino) = DBin_outB.SloS_kigou
        Slo_pres_No(Ino) = DBin_outB.SloS_No
        Slo_pres_zyukyu(Ino) = DBin_outB.SloS_zyukyu
        Ilo_pres_futan(Ino) = DBin_outB.IloS_futan
        Llo_pres_zyougen(Ino) = DBin_outB.LloS_zyougen
        Slo_pres_mozi(Ino) = DBin_outB.SloS_mozi
        '年齢
        Icust_aged(Ino) = KouhiAgedInsu(Sinsu_pres_no(Ino), Spub1_pres_No(Ino))
        '保険種別ナンバー
        Icust_hoken(Ino, 0) = AcquSyubetuNoInsu(Sinsu_pres_no(Ino), "", _
                    Spub1_pres_No(Ino), Spub2_pres_No(Ino), _
                    Spub3_pres_No(Ino), Spub4_pres_No(Ino), 0)
        Icust_hoken(Ino, 1) = AcquSyubetuNoInsu(Sinsu_pres_no(Ino), "", _
                    Spub1_pres_No(Ino), Spub2_pres_No(Ino), _
                    Spub3_pres_No(Ino), Spub4_pres_No(Ino), 1)
    End Sub

    ''' <summary>
    ''' Returns a band code from 1 to 6 for birth date Sdate, using two readings of AcquNenreiInsu
    ''' against today (first argument 4, then 1). The first reading gives 3 below 65 and 4 from 65
    ''' to 69, and leaves 5 from 70 on. If the second reading is below 15, it replaces that code
    ''' with 1 or 2 by the cutoff below; if it is 75 or over, it replaces it with 6. Whenever the
    ''' second reading applies, it wins.
    ''' </summary>
    Public Function AgeFlugInDa(ByVal Sdate As String) As Integer

        AgeFlugInDa = 5
        Dim Jyear As Integer
        Jyear = AcquNenreiInsu(4, Format(Now, "yyyy/MM/dd"), Sdate)
        If Jyear < 65 Then
            AgeFlugInDa = 3
        ElseIf Jyear >= 65 And Jyear < 70 Then
            AgeFlugInDa = 4
        End If

        Jyear = AcquNenreiInsu(1, Format(Now, "yyyy/MM/dd"), Sdate)
        If Jyear < 15 Then
            Dim Stoday As String
            Stoday = Format(Now, "MMdd")
            Dim Sdt As String
            ' Compared as MMdd text: after the end of March the cutoff is March 31 six years back,
            ' otherwise seven years back. A later birth date gives 1, and an earlier or equal one
            ' gives 2.
            If Stoday > "0331" Then
                Sdt = Format(Val(Format(Now, "yyyy")) - 6, "")
            Else
                Sdt = Format(Val(Format(Now, "yyyy")) - 7, "")
            End If
            Sdt = Sdt & "/03/31"
            ' This is a plain string comparison, so Sdate must use the same zero-padded yyyy/MM/dd
            ' form as Sdt for text order to match calendar order.
            If Sdate > Sdt Then
                AgeFlugInDa = 1
            Else
                AgeFlugInDa = 2
            End If
        End If
        If Jyear >= 75 Then
            AgeFlugInDa = 6
        End If

    End Function

    ''' <summary>
    ''' Loads prescription record Sco_id into slot Ino: clears the DBin_outB prescription buffer,
    ''' fills it from the connection, fully clears the slot and copies the buffer in; when Bflug is
    ''' set, it does the same for the dispensing record. A failed load only shows a message, and the
    ''' copy still runs from the cleared buffer. Bflug also tells ReplaceSyohouPresDataInDa to copy
    ''' the per-group amounts, and Bflug2 goes only to DataSyohouInOut.
    ''' </summary>
    Public Function ReadConsPresDataInDa(ByRef yr_rcpdidCON As OleDb.OleDbConnection, _
                ByVal Ino As Integer, ByVal Sco_id As String, ByVal Bflug As Boolean, _
                ByVal Bflug2 As Boolean) As Boolean

        On Error GoTo BasyoError

        ReadConsPresDataInDa = False

        DBin_outB.ClearSyohouInOut()
        If DataSyohouInOut(yr_rcpdidCON, Sco_id, 0, Bflug2) = False Then
            MsgBox("処方 に関するデータを取得できませんでした。")
        End If

        ' Flag 3 wipes the drug tables, amounts and points before the copy, so rows left from an
        ' earlier prescription in this slot cannot survive past the new upper indices; when Bflug
        ' is False the points stay zero.
        ClearSyohouPresDataInDa(Ino, 3)
        ReplaceSyohouPresDataInDa(Ino, Bflug)

        If Bflug = True Then
            DBin_outB.ClearTyouzaiInOut()
            If DataTyouzaiInOut(yr_rcpdidCON, Sco_id, True) = False Then
                MsgBox("調剤に関するデータを取得できませんでした。")
            End If

            ClearTyouzaiPresDataInDa(Ino)
            ReplaceTyouzaiPresDataInDa(Ino)
        End If


        ReadConsPresDataInDa = True

        Exit Function

' MsgBox returns 3 for Abort, 4 for Retry and 5 for Ignore. Abort leaves with the False set at the
' start, Retry runs the failing line again, and Ignore carries on with the next line, which can
' still reach the True result.
BasyoError:
        Dim Jstyle As Short
        Jstyle = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), _
            MsgBoxStyle.AbortRetryIgnore)
        Select Case Jstyle
            Case 3
                Exit Function
            Case 4
                Resume
            Case 5
                Resume Next
        End Select
    End Function

    Public Sub ClearDepaPresDataInDa(ByVal Ino As Integer)
        Idepa_pres_ID(Ino) = 0
        Sdepa_pres_depart(Ino) = ""
        Sdepa_pres_furigana(Ino) = ""
    End Sub

    ''' <summary>
    ''' Copies the department that DBin_outB last loaded into slot Ino.
    ''' </summary>
    Public Sub ReplaceDepaPresDataInDa(ByVal Ino As Integer)

        Idepa_pres_ID(Ino) = DBin_outB.IdepaS_ID
        Sdepa_pres_depart(Ino) = DBin_outB.SdepaS_name
        Sdepa_pres_furigana(Ino) = DBin_outB.SdepaS_furigana


    End Sub

    ''' <summary>
    ''' Copies the doctor that DBin_outB last loaded into slot Ino.
    ''' </summary>
    Public Sub ReplaceDoctPresDataInDa(ByVal Ino As Integer)
        Sdoct_pres_ID(Ino) = DBin_outB.SdoctS_ID
        Sdoct_pres_name(Ino) = DBin_outB.SdoctS_name
        Sdoct_pres_furigana(Ino) = DBin_outB.SdoctS_furigana

    End Sub

    ''' <summary>
    ''' Copies the hospital that DBin_outB last loaded into slot Ino.
    ''' </summary>
    Public Sub ReplaceHospPresDataInDa(ByVal Ino As Integer)

        Shosp_pres_tel(Ino) = DBin_outB.ShospS_tel
        Shosp_pres_name(Ino) = DBin_outB.ShospS_name
        Shosp_pres_furigana(Ino) = DBin_outB.ShospS_furigana
        Shosp_pres_address(Ino) = DBin_outB.ShospS_address
        Shosp_pres_ken(Ino) = DBin_outB.ShospS_ken
        Shosp_pres_ten(Ino) = DBin_outB.ShospS_ten
        Shosp_pres_code(Ino) = DBin_outB.ShospS_code
    End Sub

    ''' <summary>
    ''' Resets every customer and insurance field of slot Ino, including Scust_pres_raikyoku, but
    ''' leaves Icust_aged and Icust_hoken as they were.
    ''' </summary>
    Public Sub ClearCustPresDataInDa(ByVal Ino As Integer)

        Scust_pres_tel(Ino) = ""
        Scust_pres_name(Ino) = ""
        Scust_pres_furigana(Ino) = ""
        Scust_pres_disti(Ino) = ""
        Scust_pres_birth(Ino) = ""
        Scust_pres_kind(Ino) = ""
        Scust_pres_kubun(Ino) = ""
        Lcust_pres_in_id(Ino) = 0
        Lcust_pres_pu_1id(Ino) = 0
        Lcust_pres_pu_2id(Ino) = 0
        Lcust_pres_pu_3id(Ino) = 0
        Lcust_pres_pu_4id(Ino) = 0
        Lcust_pres_lo_id(Ino) = 0
        Scust_pres_address(Ino) = ""
        Scust_pres_allergy(Ino) = ""
        Scust_pres_dr_allergy(Ino) = ""
        Scust_pres_heiyou(Ino) = ""
        Scust_pres_otc_heiyou(Ino) = ""
        Scust_pres_fukusayou(Ino) = ""
        Scust_pres_taisitu(Ino) = ""
        Scust_pres_comment(Ino) = ""
        Scust_pres_data(Ino) = ""
        Scust_pres_mode(Ino) = ""
        Scust_pres_memo(Ino) = ""
        Scust_pres_yakkyoku(Ino) = ""
        Scust_pres_kakari_ya(Ino) = ""
        Scust_pres_raikyoku(Ino) = ""
        Scust_insu_kind(Ino) = ""
        Sinsu_pres_no(Ino) = ""
        Sinsu_pres_kigou(Ino) = ""
        Sinsu_pres_bangou(Ino) = ""
        Sinsu_pres_koufu(Ino) = ""
        Sinsu_pres_yuukou(Ino) = ""
        Iinsu_pres_futan(Ino) = 0
        Sinsu_pres_syoku(Ino) = ""
        Sgen_pres_No(Ino) = ""
        Sgen_pres_kubun(Ino) = ""
        Igen_pres_wari(Ino) = 0
        Lgen_pres_kin(Ino) = 0
        Spub1_pres_No(Ino) = ""
        Spub1_pres_zyukyu(Ino) = ""
        Ipub1_pres_futan(Ino) = 0
        Spub1_pres_nini(Ino) = ""
        Lpub1_pres_zyou(Ino) = 0
        Spub2_pres_No(Ino) = ""
        Spub2_pres_zyukyu(Ino) = ""
        Ipub2_pres_futan(Ino) = 0
        Spub2_pres_nini(Ino) = ""
        Lpub2_pres_zyou(Ino) = 0
        Spub3_pres_No(Ino) = ""
        Spub3_pres_zyukyu(Ino) = ""
        Ipub3_pres_futan(Ino) = 0
        Spub3_pres_nini(Ino) = ""
        Lpub3_pres_zyou(Ino) = 0
        Spub4_pres_No(Ino) = ""
        Spub4_pres_zyukyu(Ino) = ""
        Ipub4_pres_futan(Ino) = 0
        Spub4_pres_nini(Ino) = ""
        Lpub4_pres_zyou(Ino) = 0
        Slo_pres_kigou(Ino) = ""
        Slo_pres_No(Ino) = ""
        Slo_pres_zyukyu(Ino) = ""
        Ilo_pres_futan(Ino) = 0
        Llo_pres_zyougen(Ino) = 0
        Slo_pres_mozi(Ino) = ""
    End Sub

    Public Sub ClearHospPresDataInDa(ByVal Ino As Integer)

        Shosp_pres_tel(Ino) = ""
        Shosp_pres_name(Ino) = ""
        Shosp_pres_furigana(Ino) = ""
        Shosp_pres_address(Ino) = ""
        Shosp_pres_ken(Ino) = ""
        Shosp_pres_ten(Ino) = ""
        Shosp_pres_code(Ino) = ""
    End Sub

    ''' <summary>
    ''' The two calls write disjoint sets of arrays, so their order does not matter; Ino must be 0
    ''' to 2 because the dispensing clear touches arrays bounded at 2.
    ''' </summary>
    Public Sub ClearConsPresDataInDa(ByVal Ino As Integer)

        ClearTyouzaiPresDataInDa(Ino)
        ClearSyohouPresDataInDa(Ino, 3)

    End Sub

    ''' <summary>
    ''' Removes dose group ScdID from slot Ino and closes the gap. With Bflug set, the group's drugs
    ''' are removed too, relying on SortSpresInDa having left them in one contiguous run; without it
    ''' the drugs stay and only their ids shift. Any drug id at or above ScdID plus Iflug drops by
    ''' 1, so an Iflug of 1 lowers only later groups. Group rows from ScdID upward move up one place
    ''' with their ids lowered, which needs row index equal to id.
    ''' </summary>
    Public Sub PZdeleteInDa(ByVal Ino As Integer, ByVal ScdID As String, _
            ByVal Iflug As Integer, ByVal Bflug As Boolean)

        Dim Jcounter, Jcount, Jsave As Integer
        Dim Ji As Integer
        Dim Bflug2 As Boolean

        ' Example with ScdID "1", Iflug 1 and drug ids 0,1,1,2: Jcount is 2 and Jsave is 1. Row 1
        ' receives old row 3 with its id lowered to 1, and the drug upper index goes from 3 to 1.
        ' Group row 1 then takes group row 2 as id 1.
        If Bflug = True Then
            Jcount = 0
            For Jcounter = 0 To Idrug_array_suu(Ino)
                If Spres_drug(Ino, 0, Jcounter) = ScdID Then
                    Jcount = Jcount + 1
                    If Bflug2 = False Then
                        Jsave = Jcounter
                        Bflug2 = True
                    End If
                End If
            Next

            ' Rows are read Jcount places ahead; an empty id is copied as it is, which blanks the
            ' tail rows.
            If Jcount > 0 Then
                For Jcounter = Jsave To Idrug_array_suu(Ino)
                    For Ji = 0 To UBound(Spres_drug, 2)
                        If Ji = 0 And Len(Spres_drug(Ino, Ji, Jcounter + Jcount)) > 0 _
                                And Val(Spres_drug(Ino, Ji, Jcounter + Jcount)) >= _
                                Val(ScdID) + Iflug Then
                            Spres_drug(Ino, Ji, Jcounter) = _
                                    Format(Val(Spres_drug(Ino, Ji, Jcounter + Jcount)) - 1, "")
                        Else
                            Spres_drug(Ino, Ji, Jcounter) = Spres_drug(Ino, Ji, Jcounter + Jcount)
                        End If
                    Next
                Next
            End If

            For Jcounter = Val(ScdID) To Izai_array_suu(Ino)
                For Ji = 0 To UBound(Spres_zai, 2)
                    ' The next row's id is lowered only when it is present, so copying the empty
                    ' row past the last group blanks the old last row.
                    If Ji = 0 And Len(Spres_zai(Ino, 0, Jcounter + 1)) > 0 Then
                        Spres_zai(Ino, Ji, Jcounter) = _
                                    Format(Val(Spres_zai(Ino, Ji, Jcounter + 1)) - 1, "")
                    Else
                        Spres_zai(Ino, Ji, Jcounter) = Spres_zai(Ino, Ji, Jcounter + 1)
                    End If
                Next
            Next
            Idrug_array_suu(Ino) = Idrug_array_suu(Ino) - Jcount
            If Idrug_array_suu(Ino) < 0 Then Idrug_array_suu(Ino) = 0
        Else
            ' Keeps every drug row; an id of 0 is never lowered because of the Val greater-than-0
            ' test.
            For Jcounter = 0 To Idrug_array_suu(Ino)
                If Len(Spres_drug(Ino, 0, Jcounter)) > 0 And _
                        Val(Spres_drug(Ino, 0, Jcounter)) > 0 And _
                        Val(Spres_drug(Ino, 0, Jcounter)) >= Val(ScdID) + Iflug Then
                    Spres_drug(Ino, 0, Jcounter) = _
                                        Format(Val(Spres_drug(Ino, 0, Jcounter)) - 1, "")
                End If
            Next
            For Jcounter = Val(ScdID) To Izai_array_suu(Ino)
                For Ji = 0 To UBound(Spres_zai, 2)
                    If Ji = 0 And Len(Spres_zai(Ino, 0, Jcounter + 1)) > 0 Then
                        Spres_zai(Ino, Ji, Jcounter) = _
                                    Format(Val(Spres_zai(Ino, Ji, Jcounter + 1)) - 1, "")
                    Else
                        Spres_zai(Ino, Ji, Jcounter) = Spres_zai(Ino, Ji, Jcounter + 1)
                    End If
                Next
            Next
        End If

        ' The group upper index never goes below 0; the sort then renumbers groups and regroups
        ' drugs of slot IpresNo.
        If Izai_array_suu(Ino) > 0 Then Izai_array_suu(Ino) = Izai_array_suu(Ino) - 1
        If Idrug_array_suu(Ino) > 0 Then SortSpresInDa()
    End Sub

    ''' <summary>
    ''' Deletes one drug row and returns 1 if its group went with it, else 0. With Bflug, the row is
    ''' found by matching Srow_No against field 10 (row 0 if nothing matches); otherwise Srow_No is
    ''' the row index. If the drug is alone in its group, PZdeleteInDa removes group and drug
    ''' together. Otherwise later rows move up one place and the upper index drops by one before the
    ''' resort.
    ''' </summary>
    Public Function PDdeleteInDa(ByVal Ino As Integer, ByVal Srow_No As String, _
                ByVal Bflug As Boolean) As Integer

        Dim Jcounter, Jarray_no, Jarray_Count, Jcode As Integer

        PDdeleteInDa = 0

        If Bflug = True Then
            For Jcounter = 0 To Idrug_array_suu(Ino)
                If Spres_drug(Ino, 10, Jcounter) = Srow_No Then
                    Jarray_no = Jcounter
                    Exit For
                End If
            Next
        Else
            Jarray_no = Val(Srow_No)
        End If

        ' The count includes the row itself, so 1 means no other drug shares its group.
        For Jcounter = 0 To Idrug_array_suu(Ino)
            If Spres_drug(Ino, 0, Jarray_no) = Spres_drug(Ino, 0, Jcounter) Then
                Jarray_Count = Jarray_Count + 1
            End If
        Next

        If Jarray_Count = 1 Then
            PZdeleteInDa(Ino, Spres_drug(Ino, 0, Jarray_no), 1, True)
            PDdeleteInDa = 1
        Else
            For Jcounter = Jarray_no To Idrug_array_suu(Ino)
                For Jcode = 0 To UBound(Spres_drug, 2)
                    Spres_drug(Ino, Jcode, Jcounter) = Spres_drug(Ino, Jcode, Jcounter + 1)
                Next
            Next
            If Idrug_array_suu(Ino) > 0 Then
                Idrug_array_suu(Ino) = Idrug_array_suu(Ino) - 1
                SortSpresInDa()
            End If
        End If

    End Function

    ''' <summary>
    ''' Adds a dose group from PZ and returns True, or False when nothing was done. A negative Iiti
    ''' appends a group. An Iiti from 1 to the drug upper index splits the group of drug Iiti - 1,
    ''' so drugs from Iiti on form their own group. An Iiti of 0 or anything larger does nothing.
    ''' </summary>
    Public Function PZaddInDa(ByVal Ino As Integer, ByVal Iiti As Integer, _
                        ByVal Icontinue As Integer) As Boolean

        Dim Jcounter, Jarray, Jcode, Jfutan_array As Integer
        Dim Bflug As Boolean

        If Iiti < 0 Then
            ' An Icontinue of 0 or 1 writes into the current last row instead of a new one, which
            ' is how the first group of an empty table lands in row 0.
            If Icontinue > 1 Then
                Izai_array_suu(Ino) = Izai_array_suu(Ino) + 1
            End If

            ' An Integer is assigned to the string field, so the new group's id equals its row
            ' index.
            Spres_zai(Ino, 0, Izai_array_suu(Ino)) = Izai_array_suu(Ino)
            Spres_zai(Ino, 1, Izai_array_suu(Ino)) = PZ.pzCID
            Spres_zai(Ino, 2, Izai_array_suu(Ino)) = PZ.pzDHD
            Spres_zai(Ino, 3, Izai_array_suu(Ino)) = PZ.pzPre
            Spres_zai(Ino, 4, Izai_array_suu(Ino)) = PZ.pzCon
            Spres_zai(Ino, 5, Izai_array_suu(Ino)) = PZ.pzSuu
            Spres_zai(Ino, 6, Izai_array_suu(Ino)) = PZ.pzZai
            Spres_zai(Ino, 7, Izai_array_suu(Ino)) = PZ.pzYouhou
            Spres_zai(Ino, 8, Izai_array_suu(Ino)) = PZ.pzBun
            Spres_zai(Ino, 9, Izai_array_suu(Ino)) = PZ.pzKasan
            Spres_zai(Ino, 10, Izai_array_suu(Ino)) = PZ.pzFutan
            Spres_zai(Ino, 11, Izai_array_suu(Ino)) = PZ.pzSanteiK
            Spres_zai(Ino, 12, Izai_array_suu(Ino)) = PZ.pzSanteiS
            Spres_zai(Ino, 13, Izai_array_suu(Ino)) = PZ.pzBunkatu
            Spres_zai(Ino, 14, Izai_array_suu(Ino)) = PZ.pzZenkai
            Spres_zai(Ino, 17, Izai_array_suu(Ino)) = PZ.pzBetu

        ElseIf Iiti > 0 And Iiti <= Idrug_array_suu(Ino) Then
            ' Splitting is refused unless drug Iiti belongs to the same group as the drug before
            ' it.
            If Spres_drug(Ino, 0, Iiti) <> Spres_drug(Ino, 0, Iiti - 1) Then Exit Function
            ' Raising the id of every drug from Iiti on moves them, and all later groups, up one
            ' id. Example: groups 0 and 1 with drug ids 0,0,0,1 and Iiti 2 give drug ids 0,0,1,2;
            ' the group upper index goes from 1 to 2, row 2 takes row 1 as id 2, and row 1 takes
            ' row 0 as id 1.
            For Jarray = Iiti To Idrug_array_suu(Ino)
                Spres_drug(Ino, 0, Jarray) = Format(Val(Spres_drug(Ino, 0, Jarray)) + 1, "")
            Next

            Izai_array_suu(Ino) = Izai_array_suu(Ino) + 1
            Jfutan_array = Val(Spres_drug(Ino, 0, Iiti - 1))
            ' If the group being split has a field 1 value, Jcode holds it, and shifted rows whose
            ' field 1 is at or above it are raised by 1. Without one, field 1 of the shifted rows
            ' is left as it was.
            If Len(PD_PZdataInDa(Ino, Format(Val(Spres_drug(Ino, 0, Iiti - 1)), ""), 1)) > 0 Then
                Bflug = True
                Jcode = Val(PD_PZdataInDa(Ino, Format(Val(Spres_drug(Ino, 0, Iiti - 1)), ""), 1))
            End If

            ' Walks from the bottom so each row is copied down before it is overwritten; rows
            ' below Jfutan_array stay put, which again relies on row index equal to group id.
            For Jarray = Izai_array_suu(Ino) - 1 To 0 Step -1
                If Val(Spres_zai(Ino, 0, Jarray)) >= Jfutan_array Then
                    For Jcounter = 0 To UBound(Spres_zai, 2)
                        Select Case Jcounter
                            Case 0
                                Spres_zai(Ino, Jcounter, Jarray + 1) = Format(Val(Spres_zai(Ino, Jcounter, Jarray)) + 1, "")
                            Case 1
                                If Bflug = True Then
                                    If Val(Spres_zai(Ino, Jcounter, Jarray)) >= Jcode Then
                                        Spres_zai(Ino, Jcounter, Jarray + 1) = Format(Val(Spres_zai(Ino, Jcounter, Jarray)) + 1, "")
                                    Else
                                        Spres_zai(Ino, Jcounter, Jarray + 1) = _
                                        Format(Val(Spres_zai(Ino, Jcounter, Jarray)), "")
                                    End If
                                End If
                            Case Else
                                Spres_zai(Ino, Jcounter, Jarray + 1) = Spres_zai(Ino, Jcounter, Jarray)
                        End Select
                    Next
                End If
            Next

            ' Row Jfutan_array keeps its id and field 1 but takes the PZ values and now describes
            ' the drugs before Iiti; its old contents moved to the next row with the drugs from
            ' Iiti on.
            Spres_zai(Ino, 2, Jfutan_array) = PZ.pzDHD
            Spres_zai(Ino, 3, Jfutan_array) = PZ.pzPre
            Spres_zai(Ino, 4, Jfutan_array) = PZ.pzCon
            Spres_zai(Ino, 5, Jfutan_array) = PZ.pzSuu
            Spres_zai(Ino, 6, Jfutan_array) = PZ.pzZai
            Spres_zai(Ino, 7, Jfutan_array) = PZ.pzYouhou
            Spres_zai(Ino, 8, Jfutan_array) = PZ.pzBun
            Spres_zai(Ino, 9, Jfutan_array) = PZ.pzKasan
            Spres_zai(Ino, 10, Jfutan_array) = PZ.pzFutan
            Spres_zai(Ino, 11, Jfutan_array) = PZ.pzSanteiK
            Spres_zai(Ino, 12, Jfutan_array) = PZ.pzSanteiS
            Spres_zai(Ino, 13, Jfutan_array) = PZ.pzBunkatu
            Spres_zai(Ino, 14, Jfutan_array) = PZ.pzZenkai
            Spres_zai(Ino, 17, Jfutan_array) = PZ.pzBetu

        Else
            Exit Function
        End If

        SortSpresInDa()

        PZaddInDa = True

    End Function

    ''' <summary>
    ''' Places the PD drug in slot Ino and resorts. An Iiti of 0 or more inserts at that row,
    ''' pushing occupied rows down by one; -1 fills the first row whose id is empty. Fields 8 to 11
    ''' and 13 are blanked. Icontinue, passed by reference, drives the upper index: 0 does nothing,
    ''' 1 becomes 2 and raises the index only when Bflug is set, and 2 or more always raises it.
    ''' This lets the first drug into an empty table use row 0.
    ''' </summary>
    Public Sub PDaddInDa(ByVal Ino As Integer, ByVal Iiti As Integer, _
            ByRef Icontinue As Integer, ByVal Bflug As Boolean)

        Dim Jcounter, Jarray As Integer


        If Icontinue = 0 Then Exit Sub

        If Iiti > -1 Then
            ' Runs from the last row upward so each occupied row is copied down before the row
            ' above lands on it; empty rows are skipped, and the last row is never copied further.
            For Jcounter = UBound(Spres_drug, 3) To Iiti Step -1
                If Jcounter < UBound(Spres_drug, 3) And _
                        Len(Spres_drug(Ino, 0, Jcounter)) > 0 Then
                    For Jarray = 0 To UBound(Spres_drug, 2)
                        Spres_drug(Ino, Jarray, Jcounter + 1) = Spres_drug(Ino, Jarray, Jcounter)
                    Next
                End If
            Next
            Spres_drug(Ino, 0, Iiti) = PD.pdID
            Spres_drug(Ino, 1, Iiti) = PD.pdDrug
            Spres_drug(Ino, 2, Iiti) = PD.pdRyou
            Spres_drug(Ino, 3, Iiti) = PD.pdTani
            Spres_drug(Ino, 4, Iiti) = PD.pdFutan

            Spres_drug(Ino, 5, Iiti) = PD.pdKongou
            Spres_drug(Ino, 6, Iiti) = PD.pdHaigou
            Spres_drug(Ino, 7, Iiti) = PD.pdKasan
            Spres_drug(Ino, 8, Iiti) = ""
            Spres_drug(Ino, 9, Iiti) = ""
            Spres_drug(Ino, 10, Iiti) = ""
            Spres_drug(Ino, 11, Iiti) = ""
            Spres_drug(Ino, 12, Iiti) = PD.pdSyhou
            Spres_drug(Ino, 13, Iiti) = ""
        Else
            For Jcounter = 0 To UBound(Spres_drug, 3)
                If Len(Spres_drug(Ino, 0, Jcounter)) = 0 Then
                    Spres_drug(Ino, 0, Jcounter) = PD.pdID
                    Spres_drug(Ino, 1, Jcounter) = PD.pdDrug
                    Spres_drug(Ino, 2, Jcounter) = PD.pdRyou
                    Spres_drug(Ino, 3, Jcounter) = PD.pdTani
                    Spres_drug(Ino, 4, Jcounter) = PD.pdFutan

                    Spres_drug(Ino, 5, Jcounter) = PD.pdKongou
                    Spres_drug(Ino, 6, Jcounter) = PD.pdHaigou
                    Spres_drug(Ino, 7, Jcounter) = PD.pdKasan
                    Spres_drug(Ino, 8, Jcounter) = ""
                    Spres_drug(Ino, 9, Jcounter) = ""
                    Spres_drug(Ino, 10, Jcounter) = ""
                    Spres_drug(Ino, 11, Jcounter) = ""
                    Spres_drug(Ino, 12, Jcounter) = PD.pdSyhou
                    Spres_drug(Ino, 13, Jcounter) = ""
                    Exit For
                End If
            Next
        End If

        If Icontinue = 1 Then
            Icontinue = 2
            If Bflug = True Then
                Idrug_array_suu(Ino) = Idrug_array_suu(Ino) + 1
            End If
        ElseIf Icontinue > 1 Then
            Idrug_array_suu(Ino) = Idrug_array_suu(Ino) + 1
        End If

        SortSpresInDa()

    End Sub

    ''' <summary>
    ''' Returns the first group row whose field Iarr equals Smozi; the result is 0 both when row 0
    ''' matches and when none does.
    ''' </summary>
    Public Function PZdataIDInDa(ByVal Ino As Integer, ByVal Smozi As String, ByVal Iarr As Integer) As Integer

        Dim Jcounter As Integer

        For Jcounter = 0 To Izai_array_suu(Ino)
            If Spres_zai(Ino, Iarr, Jcounter) = Smozi Then
                PZdataIDInDa = Jcounter
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Reads field Iarr of the group row whose id is ScdID, or the empty string when no row up to
    ''' the group upper index has that id.
    ''' </summary>
    Public Function PD_PZdataInDa(ByVal Ino As Integer, ByVal ScdID As String, ByVal Iarr As Integer) As String

        Dim Jcounter As Integer

        PD_PZdataInDa = ""
        For Jcounter = 0 To Izai_array_suu(Ino)
            If Spres_zai(Ino, 0, Jcounter) = ScdID Then
                PD_PZdataInDa = Spres_zai(Ino, Iarr, Jcounter)
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Reads field Iarr of the Iiti-th drug (counting from 1) tagged with group ScdID; an Iiti of
    ''' 0, or one above the group's number of drugs, gives the empty string.
    ''' </summary>
    Public Function PZ_PDdataInDa(ByVal Ino As Integer, ByVal ScdID As String, _
            ByVal Iiti As Integer, ByVal Iarr As Integer) As String

        Dim Jcounter, Jcount As Integer

        PZ_PDdataInDa = ""

        For Jcounter = 0 To Idrug_array_suu(Ino)
            If Spres_drug(Ino, 0, Jcounter) = ScdID Then
                Jcount = Jcount + 1
                If Jcount = Iiti Then
                    PZ_PDdataInDa = Spres_drug(Ino, Iarr, Jcounter)
                    Exit For
                End If
            End If
        Next

    End Function

    ''' <summary>
    ''' Moves every drug in rows 0 to Iarr_suu from group Scd1ID to Scd2ID, but returns False with
    ''' nothing changed if any row already has Scd2ID, so two groups are never merged here. Group
    ''' rows are not touched and no resort runs, so the caller must keep Spres_zai in step.
    ''' </summary>
    Public Function PDChangeIDInDa(ByVal Ino As Integer, ByVal Iarr_suu As Integer, _
            ByVal Scd1ID As String, ByVal Scd2ID As String) As Boolean

        Dim Jcounter As Integer

        For Jcounter = 0 To Iarr_suu
            If Spres_drug(Ino, 0, Jcounter) = Scd2ID And Len(Spres_drug(Ino, 0, Jcounter)) > 0 Then
                PDChangeIDInDa = False
                Exit Function
            End If
        Next

        For Jcounter = 0 To Iarr_suu
            If Spres_drug(Ino, 0, Jcounter) = Scd1ID And Len(Spres_drug(Ino, 0, Jcounter)) > 0 Then
                Spres_drug(Ino, 0, Jcounter) = Scd2ID
            End If
        Next


        PDChangeIDInDa = True
    End Function

    ''' <summary>
    ''' Copies the dispensing record that DBin_outB last loaded into slot Ino, which must be 0 to 2
    ''' for the arrays bounded at 2.
    ''' </summary>
    Public Sub ReplaceTyouzaiPresDataInDa(ByVal Ino As Integer)

        Scons_pres_ID(Ino) = DBin_outB.Scons_s_ID
        Scons_pres_date(Ino) = DBin_outB.Scons_s_date
        Ipres_kubun(Ino) = DBin_outB.Is_kubun
        Spres_kihon(Ino) = DBin_outB.Ss_kihon
        ' Base points are the value AcquKanriPointInsu gives for Ss_kihon plus the numeric value
        ' of the string from ConvDrugKasanInsu; Val reads a non-numeric string as 0.
        Ipres_kihon(Ino) = AcquKanriPointInsu(DBin_outB.Ss_kihon, 1) + _
            Val(ConvDrugKasanInsu(DBin_outB.Ss_bas_add, 0, 0, 3))
        Spres_data(Ino) = DBin_outB.Ss_data
        Lbase(Ino, 1) = DBin_outB.Is_kihon_1kou
        Lbase(Ino, 2) = DBin_outB.Is_kihon_2kou
        Lbase(Ino, 3) = DBin_outB.Is_kihon_3kou
        Lbase(Ino, 4) = DBin_outB.Is_kihon_4kou
        Lbase(Ino, 5) = DBin_outB.Is_kihon_5kou
        Bpres_kouhi(Ino) = DBin_outB.Bs_kouhi
        Bpres_futan(Ino, 0) = DBin_outB.Bs_hoken
        Bpres_futan(Ino, 1) = DBin_outB.Bs_1kouhi
        Bpres_futan(Ino, 2) = DBin_outB.Bs_2kouhi
        Bpres_futan(Ino, 3) = DBin_outB.Bs_3kouhi
        Bpres_futan(Ino, 4) = DBin_outB.Bs_4kouhi

        Dim Jarray, Jcounter As Integer

        For Jarray = 0 To 4
            For Jcounter = 0 To 5
                Lpres_point(Ino, Jarray, Jcounter) = DBin_outB.Ls_point(Jarray, Jcounter)
            Next
        Next
        For Jcounter = 0 To 5
            Lpres_futankin(Ino, Jcounter) = DBin_outB.Ls_futankin(Jcounter)
        Next
        Spres_bas_add(Ino) = DBin_outB.Ss_bas_add
        Spres_co_add(Ino) = DBin_outB.Ss_co_add
        Lpres_except(Ino) = DBin_outB.Ls_except
        Lpres_siharai(Ino) = DBin_outB.Ls_siharai
    End Sub

    ''' <summary>
    ''' Resets the dispensing header of slot Ino but not its points or bases, which
    ''' ClearSyohouPresDataInDa zeroes.
    ''' </summary>
    Public Sub ClearTyouzaiPresDataInDa(ByVal Ino As Integer)

        Scons_pres_ID(Ino) = ""
        Scons_presDo_ID(Ino) = ""
        Ipres_bunkatu(Ino) = 0
        Ipres_houkatu(Ino) = 0
        Ipres_tairyou(Ino) = 0
        Scons_pres_date(Ino) = ""
        Ipres_kubun(Ino) = 0
        Spres_kihon(Ino) = ""
        Ipres_kihon(Ino) = 0
        Ipres_bunkatu_mae_kihon(Ino) = 0
        ' Reset to eight zero characters rather than to empty, so the default still has eight
        ' characters.
        Spres_data(Ino) = "00000000"
        Bpres_kouhi(Ino) = False
        Dim Jcounter As Integer
        For Jcounter = 0 To 4
            Bpres_futan(Ino, Jcounter) = False
        Next

        Sbetu_zai(Ino) = ""
    End Sub

    ''' <summary>
    ''' Copies the prescription tables that DBin_outB last loaded. Buffer counts become upper
    ''' indices by subtracting 1. A count of 0 leaves the index as it was (0 after the full clear in
    ''' ReadConsPresDataInDa), so row 0 is still copied from the buffer.
    ''' </summary>
    Public Sub ReplaceSyohouPresDataInDa(ByVal Ino As Integer, ByVal Bflug As Boolean)
        If DBin_outB.Izai_s_suu > 0 Then
            Izai_array_suu(Ino) = DBin_outB.Izai_s_suu - 1
        End If
        If DBin_outB.Idrug_s_suu > 0 Then
            Idrug_array_suu(Ino) = DBin_outB.Idrug_s_suu - 1
        End If

        Dim Jcounter, Jarray As Integer

        For Jcounter = 0 To Izai_array_suu(Ino)
            For Jarray = 0 To 18
                Spres_zai(Ino, Jarray, Jcounter) = DBin_outB.Ss_zai(Jarray, Jcounter)
            Next
            ' Field 18 is first copied with the rest and then overwritten from Sdrug_s_bunkatu;
            ' fields 19 to 22 are not copied.
            Spres_zai(Ino, 18, Jcounter) = DBin_outB.Sdrug_s_bunkatu(Jcounter)
            ' Lpres_yakuzairyou and Lpres_tyouzairyou are copied only with Bflug; Lpres_kasanryou
            ' is not copied here.
            If Bflug = True Then
                For Jarray = 0 To 5
                    Lpres_yakuzairyou(Ino, Jarray, Jcounter) = DBin_outB.Ls_yakuzairyou(Jarray, Jcounter)
                    Lpres_tyouzairyou(Ino, Jarray, Jcounter) = DBin_outB.Ls_tyouzairyou(Jarray, Jcounter)
                Next
            End If
        Next

        For Jcounter = 0 To Idrug_array_suu(Ino)
            For Jarray = 0 To UBound(Spres_drug, 2)
                Spres_drug(Ino, Jarray, Jcounter) = DBin_outB.Ss_drug(Jarray, Jcounter)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Clears parts of slot Ino according to Iflug. A value of 1 or 3 blanks the shared PZ and PD
    ''' records, sets both upper indices to 0, and empties all 80 rows of the group, drug,
    ''' Sdrug_pres_Data and SIdrug_pres_yakka tables. A value of 2 or 3 zeroes the per-row amounts.
    ''' Any value of Iflug zeroes the points, charges, bases and totals below.
    ''' </summary>
    Public Sub ClearSyohouPresDataInDa(ByVal Ino As Integer, ByVal Iflug As Integer)

        Dim Jcounter2, Jarray As Integer

        If Iflug = 1 Or Iflug = 3 Then
            PD.pdID = ""
            PD.pdDrug = ""
            PD.pdRyou = ""
            PD.pdTani = ""
            PD.pdFutan = ""
            PD.pdKongou = ""
            PD.pdHaigou = ""
            PD.pdKasan = ""
            PD.pdSyhou = ""
            PZ.pzID = ""
            PZ.pzCID = ""
            PZ.pzDHD = ""
            PZ.pzPre = ""
            PZ.pzCon = ""
            PZ.pzSuu = ""
            PZ.pzZai = ""
            PZ.pzYouhou = ""
            PZ.pzBun = ""
            PZ.pzKasan = ""
            PZ.pzFutan = ""
            PZ.pzSanteiK = ""
            PZ.pzSanteiS = ""
            PZ.pzBunkatu = ""
            PZ.pzZenkai = ""
            PZ.pzBetu = ""

            Idrug_array_suu(Ino) = 0
            Izai_array_suu(Ino) = 0

            For Jcounter2 = 0 To Cmax_drug
                For Jarray = 0 To UBound(Spres_zai, 2)
                    Spres_zai(Ino, Jarray, Jcounter2) = ""
                Next
                For Jarray = 0 To UBound(Spres_drug, 2)
                    Spres_drug(Ino, Jarray, Jcounter2) = ""
                Next

                SIdrug_pres_yakka(Ino, Jcounter2) = 0
                For Jarray = 0 To UBound(Sdrug_pres_Data, 2)
                    Sdrug_pres_Data(Ino, Jarray, Jcounter2) = ""
                Next
            Next
        End If

        If Iflug = 2 Or Iflug = 3 Then
            For Jcounter2 = 0 To Cmax_drug
                For Jarray = 0 To 5
                    Lpres_yakuzairyou(Ino, Jarray, Jcounter2) = 0
                    Lpres_tyouzairyou(Ino, Jarray, Jcounter2) = 0
                    Lpres_kasanryou(Ino, Jarray, Jcounter2) = 0
                Next
            Next
        End If

        For Jarray = 0 To 5
            For Jcounter2 = 0 To 5
                Lpres_point(Ino, Jarray, Jcounter2) = 0
            Next
        Next

        For Jcounter2 = 0 To 5
            Lpres_futankin(Ino, Jcounter2) = 0
        Next

        For Jarray = 0 To 5
            For Jcounter2 = 0 To 5
                Lpres_bunkatu_mae_point(Ino, Jarray, Jcounter2) = 0
            Next
        Next

        Spres_bas_add(Ino) = ""
        Spres_co_add(Ino) = ""
        Lpres_except(Ino) = 0
        Lpres_siharai(Ino) = 0
        Iihhou_date(Ino) = 0
        Lpart(Ino) = 0

        For Jcounter2 = 0 To 5
            Lbase(Ino, Jcounter2) = 0
        Next
    End Sub


    ''' <summary>
    ''' Blanks the doctor fields of slot Ino.
    ''' </summary>
    Public Sub ClearDoctPresDataInDa(ByVal Ino As Integer)
        Sdoct_pres_ID(Ino) = ""
        Sdoct_pres_name(Ino) = ""
        Sdoct_pres_furigana(Ino) = ""
    End Sub

End Module
