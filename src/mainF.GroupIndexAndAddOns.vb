' Works out per-prescription dispensing charges for the prescription at IpresNo: grouping its
' dosage entries, pricing the selected management and information fees, and totalling the basic
' fee with its additions. All three methods read and write module-level arrays indexed by IpresNo,
' so IpresNo must point at the target prescription before any call. When Bpres_kouhi is set, the
' burden category comes from the modal KubunF dialog, passed through Ikubun_form, Skubun_mozi,
' Skubun_form and Bkubun_cancel; otherwise it is derived from insurance data. CDS_CONS_ADD and
' CDS_BASICE_ADD both feed FutanTaisyouInsu through Lpres_point row 5, which neither method
' zeroes.
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports ADOX
Imports DotNetBarcode

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

#Region "レセ請求用処理ルーチン等"

#End Region
#Region "請求・レセ用傷病名・薬剤入力処理ルーチン"
    ''' <summary>
    ''' Fills column 1 of each Spres_zai entry with a group number, Ida, counting from 0 in the
    ''' order groups are opened. Tagged "3t_n" and "4t_n" leaders pull in their "3_n" and "4_n"
    ''' followers. Untagged entries merge with later entries of the same kind and usage, asking the
    ''' user where that is unclear. Drugs the user keeps apart are collected and added as new
    ''' entries at the end.
    ''' </summary>
    Private Sub CDS_CIndex(ByRef dr_cdscCON As OleDbConnection)
        Dim Bdrug_one() As Boolean
        Dim Ida, Ii, Ib, Idx As Integer
        Dim III_count As Integer = 0
        Dim III As Integer = 0
        Dim IIIfirst As Integer = 0
        Dim Ibun As Integer = 0
        Dim Sstr As String
        ' Each column records one declined drug: row 0 holds its drug index, and rows 1 to 8 hold
        ' its entry's columns 2 to 8 and 11, later copied into PZ.
        Dim SxArry(,) As String = _
        New String(1, 0) {{""}, {""}}

        ReDim Bdrug_one(Idrug_array_suu(IpresNo))
        ' Starts with one empty column, so UBound is 0 until a drug is declined.
        ReDim SxArry(8, 0)
        Ida = 0
        ' Leader tags must be numbered 1, 2, 3 in array order, because Idx and Ibun only look for
        ' the next number; a "3t_2" met before "3t_1" falls through to the untagged branch.
        Idx = 1
        Ibun = 1
        For Ii = 0 To Izai_array_suu(IpresNo)
            If ZenTagHit(Spres_zai(IpresNo, 11, Ii), "3t_" & Format(Idx)) Then
                ' Entries already given a group by an earlier leader are skipped, and the tag
                ' counter then does not advance.
                If Spres_zai(IpresNo, 1, Ii) = "" Then
                    '1p
                    Spres_zai(IpresNo, 1, Ii) = Format(Ida)
                    If Ii < Izai_array_suu(IpresNo) Then
                        For Ib = (Ii + 1) To Izai_array_suu(IpresNo)
                            ' A follower must have the same kind (column 6) as its leader and be
                            ' ungrouped; column 12 records the leader's index so the follower can
                            ' be traced back.
                            If Spres_zai(IpresNo, 6, Ii) = Spres_zai(IpresNo, 6, Ib) _
                            And ZenTagHit(Spres_zai(IpresNo, 11, Ib), "3_" & Format(Idx)) _
                            AndAlso Spres_zai(IpresNo, 1, Ib) = "" Then
                                Spres_zai(IpresNo, 1, Ib) = Format(Ida)
                                Spres_zai(IpresNo, 12, Ib) = Format(Ii)
                            End If
                        Next
                    End If
                    Ida = Ida + 1
                    Idx = Idx + 1
                End If
            ElseIf ZenTagHit(Spres_zai(IpresNo, 11, Ii), "4t_" & Format(Ibun)) Then
                If Spres_zai(IpresNo, 1, Ii) = "" Then
                    '1tumi
                    Spres_zai(IpresNo, 1, Ii) = Format(Ida)
                    If Ii < Izai_array_suu(IpresNo) Then
                        For Ib = (Ii + 1) To Izai_array_suu(IpresNo)
                            If Spres_zai(IpresNo, 6, Ii) = Spres_zai(IpresNo, 6, Ib) _
                            And ZenTagHit(Spres_zai(IpresNo, 11, Ib), "4_" & Format(Ibun)) _
                            AndAlso Spres_zai(IpresNo, 1, Ib) = "" Then
                                Spres_zai(IpresNo, 1, Ib) = Format(Ida)
                                Spres_zai(IpresNo, 12, Ib) = Format(Ii)
                            End If
                        Next
                    End If
                    Ida = Ida + 1
                    Ibun = Ibun + 1
                End If
            Else
                ' Untagged entries, and tagged entries that are not the next expected leader, open
                ' a new group here.
                If Spres_zai(IpresNo, 1, Ii) = "" Then
                    '1p
                    Spres_zai(IpresNo, 1, Ii) = Format(Ida)
                    ' For kinds other than these four, the drugs linked to this entry (column 0
                    ' matching) are checked for a common column 5 value.
                    If Spres_zai(IpresNo, 6, Ii) <> "内服" And _
                    Spres_zai(IpresNo, 6, Ii) <> "一包" And _
                    Spres_zai(IpresNo, 6, Ii) <> "浸煎" And _
                    Spres_zai(IpresNo, 6, Ii) <> "湯" Then
                        Sstr = ""
                        For III = 0 To Idrug_array_suu(IpresNo)
                            If Spres_zai(IpresNo, 0, Ii) = Spres_drug(IpresNo, 0, III) Then
                                ' The first linked drug sets the reference value and IIIfirst;
                                ' each later drug with a different value triggers a question
                                ' naming both drugs.
                                If Sstr = "" Then
                                    Sstr = Spres_drug(IpresNo, 5, III)
                                    IIIfirst = III
                                End If
                                If Sstr <> Spres_drug(IpresNo, 5, III) Then
                                    GuideIndicateGu("PrIn9_4", 1)
                                    If MsgBox(Spres_zai(IpresNo, 7, Ii) & " する、" & ConvDrugInsu(dr_cdscCON, Spres_drug(IpresNo, 1, III), 1, False) & _
                                    " は、" & ConvDrugInsu(dr_cdscCON, Spres_drug(IpresNo, 1, IIIfirst), 1, False) & " と、同一種類として計算しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                        ' Answering Yes overwrites the drug's column 5 with the
                                        ' reference value, so the drugs are computed as one type.
                                        Spres_drug(IpresNo, 5, III) = Sstr
                                    Else
                                        ' Answering No stores the drug index and a copy of this
                                        ' entry's fields, so the drug can be added as its own
                                        ' entry after the scan.
                                        ReDim Preserve SxArry(8, III_count)
                                        SxArry(0, III_count) = III
                                        SxArry(1, III_count) = Spres_zai(IpresNo, 2, Ii)
                                        SxArry(2, III_count) = Spres_zai(IpresNo, 3, Ii)
                                        SxArry(3, III_count) = Spres_zai(IpresNo, 4, Ii)
                                        SxArry(4, III_count) = Spres_zai(IpresNo, 5, Ii)
                                        SxArry(5, III_count) = Spres_zai(IpresNo, 6, Ii)
                                        SxArry(6, III_count) = Spres_zai(IpresNo, 7, Ii)
                                        SxArry(7, III_count) = Spres_zai(IpresNo, 8, Ii)
                                        SxArry(8, III_count) = Spres_zai(IpresNo, 11, Ii)
                                        III_count = III_count + 1
                                    End If
                                End If
                            End If
                        Next
                    End If
                    If Ii < Izai_array_suu(IpresNo) Then
                        For Ib = (Ii + 1) To Izai_array_suu(IpresNo)
                            ' A later entry joins this group when all of these hold: the kind
                            ' matches (内服 and 一包 count as matching), the usage text matches as
                            ' returned by LeftStrS with ",", column 17 matches, the tag contains
                            ' neither "3" nor "4", and the entry is still ungrouped. Example:
                            ' entry 0 内服 and entry 1 一包 with the same usage and column 17 both get
                            ' "0".
                            If (Spres_zai(IpresNo, 6, Ii) = Spres_zai(IpresNo, 6, Ib) _
                            Or (Spres_zai(IpresNo, 6, Ii) = "内服" And Spres_zai(IpresNo, 6, Ib) = "一包") _
                            Or (Spres_zai(IpresNo, 6, Ii) = "一包" And Spres_zai(IpresNo, 6, Ib) = "内服")) _
                            And LeftStrS(Spres_zai(IpresNo, 7, Ii), ",") = LeftStrS(Spres_zai(IpresNo, 7, Ib), ",") _
                            And Spres_zai(IpresNo, 17, Ii) = Spres_zai(IpresNo, 17, Ib) _
                            And InStr(Spres_zai(IpresNo, 11, Ib), "3") = 0 _
                            And InStr(Spres_zai(IpresNo, 11, Ib), "4") = 0 _
                            AndAlso Spres_zai(IpresNo, 1, Ib) = "" Then
                                ' The four listed kinds merge without asking; any other kind needs
                                ' a Yes answer, and on No the entry stays ungrouped so it later
                                ' opens its own group.
                                If Spres_zai(IpresNo, 6, Ib) <> "内服" And _
                                Spres_zai(IpresNo, 6, Ib) <> "一包" And _
                                Spres_zai(IpresNo, 6, Ib) <> "浸煎" And _
                                Spres_zai(IpresNo, 6, Ib) <> "湯" Then
                                    GuideIndicateGu("PrIn9_4", 1)
                                    If MsgBox("用法　" & Spres_zai(IpresNo, 7, Ii) & " の" & Spres_zai(IpresNo, 6, Ii) & "は、一種類として計算しますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                        Spres_zai(IpresNo, 1, Ib) = Format(Ida)
                                    End If
                                Else
                                    Spres_zai(IpresNo, 1, Ib) = Format(Ida)
                                End If
                            End If
                        Next
                    End If
                    Ida = Ida + 1
                End If
            End If
        Next
        ' The guard matters because SxArry always has one column; without it, an empty column
        ' would be added as an entry.
        If III_count > 0 Then
            For Ii = 0 To UBound(SxArry, 2)
                PZ.pzDHD = SxArry(1, Ii)
                PZ.pzPre = SxArry(2, Ii)
                PZ.pzCon = SxArry(3, Ii)
                PZ.pzSuu = SxArry(4, Ii)
                PZ.pzZai = SxArry(5, Ii)
                PZ.pzYouhou = SxArry(6, Ii)
                PZ.pzBun = SxArry(7, Ii)
                PZ.pzSanteiK = SxArry(8, Ii)
                ' PZaddInDa reads the staged PZ fields. A False result stops processing, and any
                ' remaining declined drugs are not added.
                If Not PZaddInDa(IpresNo, Val(SxArry(0, Ii)), I_ii_continue(IpresNo)) Then Exit Sub
            Next
        End If
    End Sub
#End Region
#Region "請求・レセ用薬学管理料・情報提供料入力処理ルーチン"
    ''' <summary>
    ''' Only Ityouzaisuu and Ih_syu are read here. The selected codes in co_addLI are priced, their
    ''' points are split into Lpres_point rows 3 and 5, and the method builds spres_co_add as a list
    ''' of "kubun x code y point ," records.
    ''' </summary>
    Public Sub CDS_CONS_ADD(ByRef Izyouhou As Integer, ByRef Ihuku_zyouhou As Integer, _
    ByRef Ityouzaisuu As Integer, ByRef Ih_syu As Integer)
        Dim Ib, Kpoint As Integer
        Dim Sstr As String = ""
        Dim SsyorikodoX1 As String = ""
        Dim SsyorikodoX2 As String = ""

        '薬学管理料・情報提供料入力処理ルーチン
        spres_co_add(IpresNo) = ""
        ' Row 3 is rebuilt from scratch on every call, so repeated calls do not double-count; row
        ' 5 is not reset here.
        Lpres_point(IpresNo, 3, 0) = 0
        Lpres_point(IpresNo, 3, 1) = 0
        Lpres_point(IpresNo, 3, 2) = 0
        Lpres_point(IpresNo, 3, 3) = 0
        Lpres_point(IpresNo, 3, 4) = 0
        Lpres_point(IpresNo, 3, 5) = 0
        ' For public-expense prescriptions the user must pick a category. The loop repeats until a
        ' non-empty choice is made or the dialog is cancelled; on cancel, Sstr stays "".
        If Bpres_kouhi(IpresNo) = True Then
            Do
                Ikubun_form = 9
                Skubun_mozi = "薬学管理料の負担区分選択"
                ' For prescriptions whose first public number starts with "10", some DX codes map
                ' to other dialog suffixes. For example, "4" gives "_3" and "A" gives "_8";
                ' unlisted codes keep their own value.
                If Strings.Left(Spub1_pres_No(IpresNo), 2) = "10" Then
                    If Skubun_DX(IpresNo) = "2" Then
                        Skubun_mozi = Skubun_mozi & "_1"             'もう一処方箋区分がない。
                    ElseIf Skubun_DX(IpresNo) = "3" Then
                        Skubun_mozi = Skubun_mozi & "_1"
                    ElseIf Skubun_DX(IpresNo) = "4" Then
                        Skubun_mozi = Skubun_mozi & "_3"
                    ElseIf Skubun_DX(IpresNo) = "7" Then
                        Skubun_mozi = Skubun_mozi & "_6"
                    ElseIf Skubun_DX(IpresNo) = "A" Then
                        Skubun_mozi = Skubun_mozi & "_8"
                    Else
                        Skubun_mozi = Skubun_mozi & "_" & Skubun_DX(IpresNo)
                    End If
                Else
                    Skubun_mozi = Skubun_mozi & "_" & Skubun_DX(IpresNo)
                End If

                GuideIndicateGu("PrIn10_1", 1)
                KubunF.ShowDialog()
                ' Bkubun_cancel is set by KubunF. It is cleared after the loop so the next dialog
                ' use starts uncancelled.
                If Bkubun_cancel = True Then
                    Exit Do
                Else
                    Sstr = Skubun_form(0)
                End If

                GuideIndicateGu("PrIn10", 1)
                If Sstr = "" Then
                    MsgBox("負担区分を選択してください。")
                Else
                    Exit Do
                End If
            Loop
            Bkubun_cancel = False
        Else
            ' Without public expense, the category is "0" when Ih_syu is 0 and "1" otherwise.
            If Ih_syu = 0 Then
                Sstr = "0"
            Else
                Sstr = "1"
            End If
        End If

        ' Each list item is a DictionaryEntry whose Value is the fee code; only selected items are
        ' priced.
        With co_addLI
            For Ib = 0 To .Items.Count - 1
                If .GetSelected(Ib) = True Then
                    Dim ListBoxItem As DictionaryEntry = CType(.Items.Item(Ib), _
                    DictionaryEntry)
                    SsyorikodoX1 = ListBoxItem.Value
                    SsyorikodoX2 = Sstr
                    ' Under the bundled mode (Ipres_houkatu = 1), codes whose master column 22 is
                    ' 2 score 0; all other codes are priced with Ityouzaisuu as the second
                    ' argument.
                    If Ipres_houkatu(IpresNo) = 1 Then
                        If Val(AcquTyouMastRese(SsyorikodoX1, 22)) = 2 Then
                            Kpoint = 0
                        Else
                            Kpoint = AcquKasanPointInsu(SsyorikodoX1, Ityouzaisuu)
                        End If
                        If SsyorikodoX1 <> "440004510" AndAlso Val(AcquTyouMastRese(SsyorikodoX1, 22)) <> 2 Then
                            ' For codes not scored zero above, this replaces the point: codes that share master column 51
                            ' with 440004510 are priced from 440004510's point instead of
                            ' Ityouzaisuu.
                            If AcquTyouMastRese("440004510", 51) = AcquTyouMastRese(SsyorikodoX1, 51) Then
                                Kpoint = AcquKasanPointInsu(SsyorikodoX1, _
                                AcquKasanPointInsu("440004510", 0))
                            End If
                        End If
                    Else
                        Kpoint = AcquKasanPointInsu(SsyorikodoX1, Ityouzaisuu)
                    End If


                    ' Every selected code adds its point into the same six row-3 slots, split
                    ' according to the chosen category and Icust_aged; the final argument 1
                    ' selects the mode used here.
                    DivaidFutanKuNoInsu(Lpres_point(IpresNo, 3, 0), Lpres_point(IpresNo, 3, 1), _
                    Lpres_point(IpresNo, 3, 2), Lpres_point(IpresNo, 3, 3), Lpres_point(IpresNo, 3, 4), _
                    Lpres_point(IpresNo, 3, 5), Kpoint, SsyorikodoX2, Icust_aged(IpresNo), 1)

                    FutanTaisyouInsu(Lpres_point(IpresNo, 5, 0), Lpres_point(IpresNo, 5, 1), _
                    Lpres_point(IpresNo, 5, 2), Lpres_point(IpresNo, 5, 3), Lpres_point(IpresNo, 5, 4), _
                    Lpres_point(IpresNo, 5, 5), Kpoint, SsyorikodoX2, Icust_aged(IpresNo), 1)

                    ' For example, category "0", code "123" and 45 points append "0x123y45,".
                    spres_co_add(IpresNo) = _
                    spres_co_add(IpresNo) & _
                    SsyorikodoX2 & "x" & _
                    SsyorikodoX1 & "y" & Format(Kpoint) & ","
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Prices the basic fee code Spres_kihon plus the additions selected in bas_addLI. It stores
    ''' the total in Ipres_kihon, the addition records in spres_bas_add, and the category split in
    ''' Lbase.
    ''' </summary>
    Public Sub CDS_BASICE_ADD()
        '基本料加算をここで
        Dim Ia, Ii, Itosyo_kasanP, Isei, Icut As Integer
        Dim Skubun As String
        Dim Skey As String
        Dim Scode As String

        ' The additions string and all six Lbase slots are reset so each call rebuilds them.
        spres_bas_add(IpresNo) = ""
        For Ii = 0 To 5
            Lbase(IpresNo, Ii) = 0 'jyusei 0428
        Next
        'jyusei s0427
        If Bpres_kouhi(IpresNo) = False Then
            ' Without public expense, the category is "0" when Icust_hoken(IpresNo, 0) is 0 and
            ' "1" otherwise.
            If Icust_hoken(IpresNo, 0) = 0 Then
                Sbasis_ku(IpresNo) = "0"
            Else
                Sbasis_ku(IpresNo) = "1"
            End If
        Else
            ' Same dialog loop as for the management fee, using form number 11. On cancel,
            ' Sbasis_ku keeps whatever value it already had.
            Do
                GuideIndicateGu("PrIn10_1", 1)
                Ikubun_form = 11
                Skubun_mozi = "調剤基本料の負担区分選択"
                Skubun_mozi = Skubun_mozi & "_" & Skubun_DX(IpresNo)
                KubunF.ShowDialog()
                If Bkubun_cancel = True Then
                    Exit Do
                Else
                    Sbasis_ku(IpresNo) = Skubun_form(0)
                End If

                GuideIndicateGu("PrIn10", 1)
                If Sbasis_ku(IpresNo) = "" Then
                    MsgBox("負担区分を選択してください。")
                Else
                    Exit Do
                End If
            Loop
            Bkubun_cancel = False
        End If

        'basicE加算
        Ipres_kihon(IpresNo) = AcquKanriPointInsu(Spres_kihon(IpresNo), 1)
        If Ipres_houkatu(IpresNo) = 1 Then
            If Val(AcquTyouMastRese(Spres_kihon(IpresNo), 22)) = 2 Then
                ' Under bundled mode a code with master column 22 equal to 2 is marked with the
                ' "ﾎ" prefix in place and priced at 0. This also skips all additions, because the
                ' block below needs a positive total.
                Spres_kihon(IpresNo) = "ﾎ" & Spres_kihon(IpresNo)
                Ipres_kihon(IpresNo) = 0
            End If
        End If
        If Ipres_kihon(IpresNo) > 0 Then
            With bas_addLI
                For Ii = 0 To .Items.Count - 1
                    If .GetSelected(Ii) = True Then
                        Dim ListBoxItem As DictionaryEntry = CType(.Items.Item(Ii), _
                        DictionaryEntry)
                        Skey = ListBoxItem.Value
                        Skubun = Sbasis_ku(IpresNo)
                        ' Additions whose master column 10 is "5" are priced on a base built from
                        ' the basic fee plus every other selected addition that is not type "5".
                        ' Example: a basic fee of 40 and one other addition worth 10 give a base
                        ' of 50.
                        If AcquTyouMastRese(Skey, 10) = "5" Then
                            ' The base is recomputed from the basic code rather than from the
                            ' running Ipres_kihon, so the result does not depend on selection
                            ' order.
                            Isei = AcquKanriPointInsu(Spres_kihon(IpresNo), 1)
                            For Ia = 0 To .Items.Count - 1
                                If .GetSelected(Ia) = True Then
                                    Dim ListBoxItem0 As DictionaryEntry = CType(.Items.Item(Ia), _
                                    DictionaryEntry)
                                    Scode = ListBoxItem0.Value
                                    If AcquTyouMastRese(Scode, 10) <> "5" Then
                                        Isei = Isei + AcquKasanPointInsu(Scode, 1)
                                    End If
                                End If
                            Next
                            Itosyo_kasanP = AcquKasanPointInsu(Skey, Isei)
                        Else
                            Itosyo_kasanP = AcquKasanPointInsu(Skey, 1)
                        End If
                        If Ipres_houkatu(IpresNo) = 1 Then
                            ' Bundled-mode additions with master column 22 equal to 2 are recorded
                            ' with 0 points, but they still appear in spres_bas_add.
                            If Val(AcquTyouMastRese(Skey, 22)) = 2 Then
                                Itosyo_kasanP = 0
                            End If
                        End If
                        ' CShort keeps the total within Short range; a sum above 32767 raises an
                        ' OverflowException.
                        Ipres_kihon(IpresNo) = CShort(Ipres_kihon(IpresNo) + Itosyo_kasanP)
                        spres_bas_add(IpresNo) = _
                        spres_bas_add(IpresNo) & _
                        Skubun & "x" & _
                        Skey & "y" & _
                        Format(Itosyo_kasanP) & ","
                    End If
                Next
            End With
        End If
        '衛材無料区処理　20080630
        If InStr(spres_bas_add(IpresNo), "460000180") > 0 And _
        Ipres_kihon(IpresNo) > 0 Then
            ' When "460000180" appears anywhere in the additions string, the total is halved and
            ' rounded half up. For example, 45 becomes 23 and 44 becomes 22.
            Ipres_kihon(IpresNo) = Int((Ipres_kihon(IpresNo) / 2) + 0.5)
        End If

        'jyusei e0427
        FutanTaisyouInsu(Lpres_point(IpresNo, 5, 0), Lpres_point(IpresNo, 5, 1), _
        Lpres_point(IpresNo, 5, 2), Lpres_point(IpresNo, 5, 3), Lpres_point(IpresNo, 5, 4), _
        Lpres_point(IpresNo, 5, 5), Ipres_kihon(IpresNo), Sbasis_ku(IpresNo), _
        Icust_aged(IpresNo), 1)
        ' Slot 0 holds the whole basic total, which was also fed into Lpres_point row 5 just
        ' above.
        Lbase(IpresNo, 0) = Ipres_kihon(IpresNo) 'jyusei 0427
        Icut = 0 '65歳以上の調剤基本料または在宅基本料の区分NO
        ' Icut takes the first output of the split and is then discarded, leaving slot 0 as the
        ' total; the final argument 2 selects a different mode from the one used for management
        ' fees.
        DivaidFutanKuNoInsu(Icut, Lbase(IpresNo, 1), Lbase(IpresNo, 2), Lbase(IpresNo, 3), _
        Lbase(IpresNo, 4), Lbase(IpresNo, 5), Ipres_kihon(IpresNo), Sbasis_ku(IpresNo), _
        Icust_aged(IpresNo), 2)

    End Sub
#End Region
End Class
