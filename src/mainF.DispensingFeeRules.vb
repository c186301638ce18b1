' Works out dispensing details for the current prescription, the one InsuDataB.IpresNo selects in
' the shared InsuDataB arrays: generic-class codes for drugs, monthly copayment totals read
' through OleDb, running totals for tagged zai rows, which zai rows are charged, and each zai's
' fee points and burden code. TYOUZAIRYOU and TYOUZAIRYOU_HOU turn a Boolean Bsantei into points,
' share them out through InsuB, and stamp Spres_zai fields 10, 11 and 12. TYOUZAI_0_KUBUN and
' TYOUZAI_0_SET clear the fee slots and stamp the same three fields. When the burden count from
' InsuB.AcquFutanKuHeiInsu is above 1, KubunF is shown, and the form fields Ikubun_form,
' Skubun_mozi, Skubun_form and Bkubun_cancel carry data to and from that dialog.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    'ＣＤＳ・後発処理
    Sub CDS_DR_KUBUN_SYORI(ByVal Bflug As Boolean)

        ' Makes two passes over the drugs. The first pass counts, for each master value "2", "3"
        ' and "4" in column 29, how many IDs carry it. The second pass gives each drug a class
        ' digit, "1" to "3", and a running number inside that class. With Bflug False the result
        ' is worked out but not stored.
        Dim i As Integer
        Dim j = 0
        Dim Skubun_ko As String 'チェックフラグ
        Dim SClassHenkan As String
        Dim Itmp(2) As Integer
        Dim Icsuu(2) As Integer

        Dim Sdrug(InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)) As String 'D0:医薬品剤ＩＤ｜1:医薬品用法マスタＩＤ｜2:量｜3:規格単位｜4:容量単位|5:単位当り薬価｜6:剤形ID

        ' Field 7 holds a comma-separated list of IDs, and each ID in it is counted. A drug can
        ' add to more than one counter.
        For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)

            If InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, i) <> "" Then

                Dim Sstr As String
                Dim Sval As String
                Sstr = InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, i)
                While Not Sstr = ""
                    Sval = LeftStrS(Sstr, ",")
                    'エリア内で在庫指定ＩＤ重複の場合
                    If InStr(Sval, "x") > 0 Then
                        ' When the entry holds an "x", the ID is read again from Sstr through the
                        ' "y" and "x" markers instead of being taken as it stands.
                        Sval = RightStrS(LeftStrS(Sstr, "y"), "x")
                    End If
                    Sstr = RightStr(Sstr, ",")

                    ' Only "2", "3" and "4" are counted. Any other master value leaves every
                    ' counter as it was.
                    If ReseB.AcquTyouMastRese(Sval, 29) = "2" Then
                        Itmp(0) = Itmp(0) + 1
                    ElseIf ReseB.AcquTyouMastRese(Sval, 29) = "3" Then
                        Itmp(1) = Itmp(1) + 1
                    ElseIf ReseB.AcquTyouMastRese(Sval, 29) = "4" Then
                        Itmp(2) = Itmp(2) + 1
                    End If
                End While
            End If
        Next

        'クラス判定区分
        Skubun_ko = "0"
        ' Skubun_ko and j are not reset for each drug. A drug with no matching ID keeps the
        ' previous drug's class, unless its field 5 value differs from j.
        For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)

            If InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, i) <> "" Then

                Dim Sstr As String
                Dim Sval As String
                Sstr = InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, i)
                While Not Sstr = ""
                    Sval = LeftStrS(Sstr, ",")
                    'エリア内で在庫指定ＩＤ重複の場合
                    If InStr(Sval, "x") > 0 Then
                        Sval = RightStrS(LeftStrS(Sstr, "y"), "x")
                    End If
                    Sstr = RightStr(Sstr, ",")

                    If ReseB.AcquTyouMastRese(Sval, 29) = "2" Then
                        Skubun_ko = "1"
                        j = Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 5, i))
                        ' The running number only starts once at least two IDs of this class
                        ' exist. A single ID of its class keeps Icsuu at 0, so it gets "0".
                        If Itmp(0) > 1 Then
                            Icsuu(0) += 1 'Classifyフラグ()
                        End If
                    ElseIf ReseB.AcquTyouMastRese(Sval, 29) = "3" Then
                        Skubun_ko = "2"
                        j = Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 5, i))
                        If Itmp(1) > 1 Then
                            Icsuu(1) += 1 'Classifyフラグ()
                        End If
                    ElseIf ReseB.AcquTyouMastRese(Sval, 29) = "4" Then
                        Skubun_ko = "3"
                        j = Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 5, i))
                        If Itmp(2) > 1 Then
                            Icsuu(2) += 1 'Classifyフラグ()
                        End If
                    End If
                End While
            End If
            '後発品の単価が異なる場合は後発品チェックは無し（２００３/９/１）
            If (j <> Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 5, i))) And (Skubun_ko <> "0") Then
                ' The class is dropped when this drug's field 5 value differs from the value j
                ' stored for the last matched ID.
                Skubun_ko = "0"
            End If

            ' Example: two drugs, each with one ID of value "2" and field 5 "10". Itmp(0) becomes
            ' 2. Drug 0 gets Icsuu(0)=1 and drug 1 gets Icsuu(0)=2, so they are written "11" and
            ' "12". If only one such drug existed, it would be written "10".
            If Skubun_ko = "1" And Icsuu(0) > 0 Then
                SClassHenkan = Format(Icsuu(0), "")
            ElseIf Skubun_ko = "2" And Icsuu(1) > 0 Then
                SClassHenkan = Format(Icsuu(1), "")
            ElseIf Skubun_ko = "3" And Icsuu(2) > 0 Then
                SClassHenkan = Format(Icsuu(2), "")
            Else
                SClassHenkan = "0"
            End If

            '更新なし時は処理しない
            If Bflug = True Then
                ' Field 5 is overwritten here. j was already read from it earlier in this same
                ' iteration, so the comparison above uses the old value.
                InsuDataB.Spres_drug(InsuDataB.IpresNo, 5, i) = Skubun_ko & SClassHenkan
                InsuDataB.Spres_drug(InsuDataB.IpresNo, 6, i) = "0"  '1/18になぜか追加。
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sums the month's burden values for the current customer. Slot 0 gets the CO_hutan_wari of
    ''' each row from MonthConsSQL. For each of those rows' CO_ID, slots 1 to 4 get the K1 to K4
    ''' public-expense values and slot 5 gets the HK insurance value.
    ''' </summary>
    Private Sub MonthFutankin(ByRef yr_mfCON As OleDb.OleDbConnection)
        Dim i As Integer
        Dim COcmd As New OleDbCommand
        Dim Kcmd As New OleDbCommand
        Dim COdr As OleDbDataReader = Nothing
        Dim Kdr As OleDbDataReader = Nothing
        Try

            COcmd.Connection = yr_mfCON
            Kcmd.Connection = yr_mfCON

            ' Slots are zeroed first so a repeat call does not add onto earlier totals. On any
            ' error the slots keep what was summed so far, and the error is shown.
            For i = 0 To 5
                InsuDataB.Lm_futankin(InsuDataB.IpresNo, i) = 0
            Next

            '公費
            COcmd.CommandText = SqlB.MonthConsSQL(yr_mfCON, InsuDataB.Scust_pres_tel(InsuDataB.IpresNo), "", Trim(cons_co_dateT.Text))

            ' The month query is keyed on the prescription's customer field and the trimmed text
            ' of cons_co_dateT.
            COdr = COcmd.ExecuteReader
            While COdr.Read
                ' A null copayment counts as 0, as everywhere else these columns are read.
                InsuDataB.Lm_futankin(InsuDataB.IpresNo, 0) += CInt(ValCheck(COdr("CO_hutan_wari")))

                ' Kcmd and Kdr are used again for all five lookups. The command runs while COdr is
                ' still open on the same connection.
                Kcmd.CommandText = SqlB.KouhiSQL("K1_hutan_wari", CType(COdr("CO_ID"), String), 2, 1)
                Kdr = Kcmd.ExecuteReader
                While Kdr.Read
                    InsuDataB.Lm_futankin(InsuDataB.IpresNo, 1) += CInt(ValCheck(Kdr("K1_hutan_wari")))
                End While
                ' Each Kdr is closed before Kcmd runs again, so only one inner reader is open at a
                ' time.
                If Not Kdr.IsClosed Then Kdr.Close()

                Kcmd.CommandText = SqlB.KouhiSQL("K2_hutan_wari", CType(COdr("CO_ID"), String), 2, 2)
                Kdr = Kcmd.ExecuteReader
                While Kdr.Read
                    InsuDataB.Lm_futankin(InsuDataB.IpresNo, 2) += CInt(ValCheck(Kdr("K2_hutan_wari")))
                End While
                If Not Kdr.IsClosed Then Kdr.Close()

                Kcmd.CommandText = SqlB.KouhiSQL("K3_hutan_wari", CType(COdr("CO_ID"), String), 2, 3)
                Kdr = Kcmd.ExecuteReader
                While Kdr.Read
                    InsuDataB.Lm_futankin(InsuDataB.IpresNo, 3) += CInt(ValCheck(Kdr("K3_hutan_wari")))
                End While
                If Not Kdr.IsClosed Then Kdr.Close()

                Kcmd.CommandText = SqlB.KouhiSQL("K4_hutan_wari", CType(COdr("CO_ID"), String), 2, 4)
                Kdr = Kcmd.ExecuteReader
                While Kdr.Read
                    InsuDataB.Lm_futankin(InsuDataB.IpresNo, 4) += CInt(ValCheck(Kdr("K4_hutan_wari")))
                End While
                If Not Kdr.IsClosed Then Kdr.Close()

                Kcmd.CommandText = SqlB.HokenSQL("HK_hutan_wari", CType(COdr("CO_ID"), String), 2)
                Kdr = Kcmd.ExecuteReader
                While Kdr.Read
                    InsuDataB.Lm_futankin(InsuDataB.IpresNo, 5) += CInt(ValCheck(Kdr("HK_hutan_wari")))
                End While
                If Not Kdr.IsClosed Then Kdr.Close()

            End While
            If Not COdr.IsClosed Then COdr.Close()


        Catch excpt As Exception
            MsgBox(excpt.Message)
        Finally
            ' Both readers are closed and both commands disposed whether the queries succeed or
            ' throw. The connection itself is left open for the caller.
            If Not Kdr Is Nothing AndAlso Not Kdr.IsClosed Then Kdr.Close()
            If Not COdr Is Nothing AndAlso Not COdr.IsClosed Then COdr.Close()
            If Not COcmd Is Nothing Then
                COcmd.Dispose()
            End If
            If Not Kcmd Is Nothing Then
                Kcmd.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' For tag numbers 1 to 10, each zai row tagged in field 11 gets a running total put before its
    ''' field 5 quantity, in the form "total|quantity". The function always returns True.
    ''' </summary>
    Private Function ZENGEN_Syori() As Boolean

        Dim i As Integer
        Dim j As Integer
        Dim Itotal As Integer

        Dim Itag_no As Integer
        For Itag_no = 1 To 10

            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                ' "3t_N" rows are always processed. "3_N" rows are processed only while field 5
                ' has no "|", so a row already given a total is not prefixed a second time.
                If ZenTagHit(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i), "3t_" & Format(Itag_no, "")) Or (ZenTagHit(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i), "3_" & Format(Itag_no, "")) And InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, i), "|") = 0) Then

                    Itotal = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, i))

                    ' Only rows after i are added. Each tagged row therefore totals itself and the
                    ' rows that follow it, not the rows before it.
                    For j = i + 1 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                        If ZenTagHit(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j), "3_" & Format(Itag_no, "")) Then
                            Itotal = Itotal + CInt(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, j)))
                        End If
                    Next
                    ' Example: three "3_1" rows with quantities 20, 30 and 40 become "90|20",
                    ' "70|30" and "40|40". Later Val reads of these give 90, 70 and 40.
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, i) = Format(Itotal, "") & "|" & InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, i)

                End If
            Next

        Next

        ZENGEN_Syori = True

    End Function

    ' True when Stag occurs in Sval and is not followed by another digit.
    Private Function ZenTagHit(ByVal Sval As String, ByVal Stag As String) As Boolean
        Dim p As Integer = InStr(Sval, Stag)
        While p > 0
            ' p is 1-based, so Chars(p + Len(Stag) - 1) is the first character after the match.
            ' Example: tag "3_1" in "3_10" is followed by "0", so that match is skipped and the
            ' search goes on. In "3_1" the tag reaches the end of the string, so it is a hit.
            If p + Len(Stag) > Len(Sval) OrElse Not Char.IsDigit(Sval.Chars(p + Len(Stag) - 1)) Then Return True
            p = InStr(p + 1, Sval, Stag)
        End While
        Return False
    End Function

    ''' <summary>
    ''' Ranks the zai rows whose field 6 equals Szai by points, highest first. The outer loop only
    ''' repeats the pick, once per row. Each pick takes the unflagged row with the largest Itensuu,
    ''' marks it in Bsantei, and sets Iflug to its rank k. This goes on up to the limit read from
    ''' master column 49.
    ''' </summary>
    Public Sub SanteiFlug(ByVal Szai As String, ByRef Iflug() As Integer, ByRef Itensuu() As Integer, ByRef Bsantei() As Boolean)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim Imax_tensuu As Integer
        Dim Imax_row As Integer

        k = 0

        For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            Imax_tensuu = 0

            For j = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                If Szai = InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) Then
                    ' The comparison is strict, so when points are equal the lower row index wins.
                    ' Rows with 0 points, or with a nonzero Iflug on entry, are never picked.
                    If Imax_tensuu < Itensuu(j) And Iflug(j) = 0 Then
                        Imax_tensuu = Itensuu(j)
                        Imax_row = j
                    End If
                End If
            Next
            ' Example: points 30, 50 and 50 with a limit of 2. Row 1 gets rank 1 and row 2 gets
            ' rank 2. The third pick finds 30, but k is already 2, so row 0 stays unmarked.
            If Imax_tensuu > 0 And k < Val(ReseB.AcquTyouMastRese(InsuB.AcquTyouzaiCoodInsu(Szai, 0), 49)) Then
                k = k + 1
                Bsantei(Imax_row) = True
                Iflug(Imax_row) = k
            End If
        Next

    End Sub

    ''' <summary>
    ''' Works out the dispensing-fee points for one zai and shares them out by burden code. It then
    ''' records that code and a charged ("1") or uncharged ("2") mark on each row whose field 0
    ''' matches Izai_id.
    ''' </summary>
    Public Sub TYOUZAIRYOU(ByRef dr_tyouzaCON As OleDb.OleDbConnection, ByVal Izai_id As Integer, ByVal Isuuryou As Integer, ByVal Szai As String, ByVal Steisei As String, ByVal Bsantei As Boolean)
        Dim i As Integer
        Dim Kohi_sutesuu As Integer
        Dim Sfutan_ku As String
        Dim Itensuu As Integer

        Sfutan_ku = InsuB.AcquFutanKuHeiInsu(Izai_id, Kohi_sutesuu)

        'Ｎo.48 医薬品区分選択処理　追加
        If Kohi_sutesuu > 1 Then
            ' When Kohi_sutesuu is above 1 after the call, the user picks the burden code in
            ' KubunF. Skubun_mozi lists the names of the drugs whose field 0 matches this zai,
            ' followed by the default code.
            Ikubun_form = 11
            Skubun_mozi = ""

            For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                If Izai_id = InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i) Then
                    Skubun_mozi += InsuB.ConvDrugInsu(dr_tyouzaCON, InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, i), 1, False) & ",　"
                End If
            Next
            Call GuideB7.GuideIndicateGu("PrIn10_1", 1)
            Skubun_mozi = Skubun_mozi & "　に関する調剤料の負担区分選択_" & Sfutan_ku
            KubunF.ShowDialog()
            ' On cancel the default code stays in use, and the flag is cleared so the next dialog
            ' does not look cancelled.
            If Bkubun_cancel = False Then
                Sfutan_ku = Skubun_form(0)
                Call GuideB7.GuideIndicateGu("PrIn10", 1)
            Else
                Bkubun_cancel = False
            End If
        End If

        ' Steisei "0" forces 0 points. A positive Steisei is used as the points directly. Any
        ' other value, "" included since Val("") is 0, leads to points being calculated.
        If Bsantei = True And Steisei <> "0" Then
            If Val(Steisei) > 0 Then
                Itensuu = Val(Steisei)
            Else
                ' In split dispensing, only the extra points for this portion are charged.
                ' Example: if the point function gave 35 for 7 and 50 for 14, with 7 already
                ' dispensed and Isuuryou 7, the charge is 50 - 35 = 15.
                If Ibunkatu(InsuDataB.IpresNo) > 1 AndAlso InsuDataB.Ipres_bunkatu(InsuDataB.IpresNo) > 1 AndAlso InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, Izai_id), Sbunkatu(InsuDataB.IpresNo)) > 0 Then
                    Itensuu = InsuB.AcquTyouzaiPointInsu(Szai, (InsuB.AcquBunkatuInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, Izai_id), 2) + Isuuryou)) - InsuB.AcquTyouzaiPointInsu(Szai, InsuB.AcquBunkatuInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, Izai_id), 2))
                Else
                    Itensuu = InsuB.AcquTyouzaiPointInsu(Szai, (Isuuryou))
                End If
            End If
        Else
            Itensuu = 0
        End If

        ' The same points and burden code go to both InsuB calls. One call gets the prescription's
        ' six slot-5 point entries, and the other gets this zai's six tyouzairyou slots.
        Call InsuB.FutanTaisyouInsu(InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 0), InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 1), InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 2), InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 3), InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 4), InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 5), Itensuu, Sfutan_ku, InsuDataB.Icust_aged(InsuDataB.IpresNo), 1)

        Call InsuB.DivaidFutanKuNoInsu(InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 0, Izai_id), InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 1, Izai_id), InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 2, Izai_id), InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 3, Izai_id), InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 4, Izai_id), InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 5, Izai_id), Itensuu, Sfutan_ku, InsuDataB.Icust_aged(InsuDataB.IpresNo), 1)

        ' Every matching row gets the same code. Only the mark differs: "1" when points above 0
        ' were charged, "2" otherwise.
        If Itensuu > 0 Then
            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                If Format(Izai_id, "") = InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i) Then
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 10, i) = Sfutan_ku
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i) = "1"
                    ' The zai ID is padded or cut to its last two digits. For example, 3 gives
                    ' "03", 12 gives "12" and 123 gives "23".
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, i) = VB.Right("0" & Format(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i), ""), 2)
                End If
            Next
        Else

            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                If Format(Izai_id, "") = InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i) Then
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 10, i) = Sfutan_ku
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i) = "2"
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, i) = VB.Right("0" & Format(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i), ""), 2)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Works like TYOUZAIRYOU for the packaging fee. Points are only charged for Szai "一包" while
    ''' Inai_zai is below 4, and the quantity passed is the prescription's Iihhou_date value.
    ''' </summary>
    Public Sub TYOUZAIRYOU_HOU(ByRef dr_tyouzahCON As OleDb.OleDbConnection, ByVal Izai_id As Integer, ByVal Isuuryou As Integer, ByVal Szai As String, ByRef Inai_zai As Integer, ByRef Ihou_zai As Integer, ByVal Bsantei As Boolean)
        Dim i As Integer
        Dim Kohi_sutesuu As Integer
        Dim Sfutan_ku As String
        Dim Itensuu As Integer

        Sfutan_ku = InsuB.AcquFutanKuHeiInsu(Izai_id, Kohi_sutesuu)

        'Ｎo.48 医薬品区分選択処理　追加
        If Kohi_sutesuu > 1 Then
            Ikubun_form = 11
            Skubun_mozi = ""

            For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                If Izai_id = InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i) Then
                    Skubun_mozi += InsuB.ConvDrugInsu(dr_tyouzahCON, InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, i), 1, False) & ",　"
                End If
            Next
            Call GuideB7.GuideIndicateGu("PrIn10_1", 1)
            Skubun_mozi = Skubun_mozi & "　に関する調剤料の負担区分選択_" & Sfutan_ku
            KubunF.ShowDialog()
            If Bkubun_cancel = False Then
                Sfutan_ku = Skubun_form(0)
                Call GuideB7.GuideIndicateGu("PrIn10", 1)
            Else
                Bkubun_cancel = False
            End If
        End If

        Itensuu = 0

        ' For any other Szai, or when Bsantei is False, the points stay 0. Both InsuB calls below
        ' still run with that 0.
        If Bsantei = True AndAlso (Szai = "一包" And Inai_zai < 4) Then
            Itensuu = InsuB.AcquTyouzaiPointInsu(Szai, InsuDataB.Iihhou_date(InsuDataB.IpresNo))
        End If

        Call InsuB.FutanTaisyouInsu(InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 0), InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 1), InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 2), InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 3), InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 4), InsuDataB.Lpres_point(InsuDataB.IpresNo, 5, 5), Itensuu, Sfutan_ku, InsuDataB.Icust_aged(InsuDataB.IpresNo), 1)

        Call InsuB.DivaidFutanKuNoInsu(InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 0, Izai_id), InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 1, Izai_id), InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 2, Izai_id), InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 3, Izai_id), InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 4, Izai_id), InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 5, Izai_id), Itensuu, Sfutan_ku, InsuDataB.Icust_aged(InsuDataB.IpresNo), 1)

        ' A "一包" row is marked "5" even when its points are 0. Other rows get "1" or "2" depending
        ' on the points.
        If Szai = "一包" Then
            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                If Format(Izai_id, "") = InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i) Then
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 10, i) = Sfutan_ku
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i) = "5"
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, i) = VB.Right("0" & Format(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i), ""), 2)
                End If
            Next
        ElseIf Itensuu > 0 Then
            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                If Format(Izai_id, "") = InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i) Then
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 10, i) = Sfutan_ku
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i) = "1"
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, i) = VB.Right("0" & Format(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i), ""), 2)
                End If
            Next
        Else
            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                If Izai_id = InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i) Then
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 10, i) = Sfutan_ku
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i) = "2"
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, i) = VB.Right("0" & Format(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i), ""), 2)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Clears the fee of every zai row that shares field 1 with Ico_ID, except the row for Izai_id
    ''' itself. Each such row gets its default burden code, the given mark, Isanteisaki_No padded to
    ''' two digits, and a True entry in Bflug.
    ''' </summary>
    Public Sub TYOUZAI_0_KUBUN(ByVal Izai_id As Integer, ByVal Ico_ID As Integer, ByRef Bflug() As Boolean, ByVal Ssantei_ku As String, ByVal Isanteisaki_No As Integer)
        Dim i As Integer
        Dim k As Integer
        For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            If Format(Ico_ID, "") = InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, i) And Not Format(Izai_id, "") = InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i) Then
                For k = 0 To 5
                    ' The fee slots and Bflug are indexed by the row's zai ID from field 0, not by
                    ' the row index i. Bflug must therefore reach the largest zai ID.
                    InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, k, InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i)) = 0
                Next
                Dim Kohi_sutesuu As Integer = 0
                InsuDataB.Spres_zai(InsuDataB.IpresNo, 10, i) = InsuB.AcquFutanKuHeiInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i), Kohi_sutesuu)
                InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i) = Ssantei_ku
                InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, i) = VB.Right("0" & Format(Isanteisaki_No, ""), 2)
                Bflug(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, i)) = True
            End If
        Next
    End Sub

    Public Sub TYOUZAI_0_SET(ByVal Izai_id As Integer, ByVal Ssantei_ku As String, ByVal Isanteisaki_No As Integer)
        Dim k As Integer
        For k = 0 To 5
            InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, k, Izai_id) = 0
        Next
        Dim Kohi_sutesuu As Integer
        ' Here Izai_id is used directly as the Spres_zai row index, unlike the methods above,
        ' which search field 0 for it. No dialog is shown, so the default burden code is stored.
        InsuDataB.Spres_zai(InsuDataB.IpresNo, 10, Izai_id) = InsuB.AcquFutanKuHeiInsu(Izai_id, Kohi_sutesuu)
        InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Izai_id) = Ssantei_ku
        InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, Izai_id) = VB.Right("0" & Format(Isanteisaki_No, ""), 2)
    End Sub

End Class
