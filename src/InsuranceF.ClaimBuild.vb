' Builds the in-memory claim for one receipt ID from the recepts row and its considerations rows.
' The considerations query runs three times on the same command: first to see whether any rows
' exist, then to find which of four public-expense slots are accepted and compact them, then to
' fill the ReseB tables with totals and counts. The tables are SKI (one row per considerations
' row), SSH, SCZ and SCO (one row per prescription) and SDR (one row per drug). Rows are tied by
' index: SSH(0) holds the SKI row, and SDR(1) holds the prescription row. Afterwards the kind
' string is rebuilt, doctor names are added from remarks, RECE_ZAI and PUB_PRE_hikaku run, the
' per-master count strings are joined and, when the recepts flag asks, limit amounts are worked
' out per slot. State is shared through form-level fields such as Barrange, IkouhiNo, LPuNo and
' the ReseB totals, which the opening lines reset.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when the claim was built or when no recepts row exists, and True only through
    ''' RECEIPT_Err. yr_recCON is used but never opened or closed here, while every command created
    ''' below is disposed in RECEIPT_Cleanup.
    ''' </summary>
    Private Function RECEIPT(ByRef yr_recCON As OleDbConnection, ByVal Sre_id As String) As Boolean

        Dim Iindexb, Iindexn, Iseikyu_c, Iseikyu_d, Idoctor_c, Idoctor_k As Integer
        Dim Sdoctor_b, Skihon_b, Sipoint_b As String
        Dim Bbunkatu As Boolean
        Static Sbunkatu(8) As String
        Dim Brese_sansin, Bkigen1, Bkigen2, Bkigen3, Bkigen4 As Boolean
        Dim Brese_daiou(4) As Boolean
        Dim cmk As OleDbCommand = New OleDbCommand
        Dim dr As OleDbDataReader
        Dim Cmdo As OleDbCommand = New OleDbCommand
        Dim cmSB As OleDbCommand = New OleDbCommand
        Dim cmC As OleDbCommand = New OleDbCommand
        Dim drc As OleDbDataReader
        Dim cmM As OleDbCommand = New OleDbCommand
        Dim drm As OleDbDataReader
        Dim cmd As OleDbCommand = New OleDbCommand
        Dim drd As OleDbDataReader
        Dim drs As OleDbDataReader
        Dim yr_drugdataCON As OleDbConnection
        Dim drdi As OleDbDataReader
        Dim cmsr As OleDbCommand = New OleDbCommand
        ' Idr_suu numbers the drug rows and Ic_count numbers the counted considerations rows; as
        ' locals, both start at zero on each call.
        Dim Idr_suu, Ic_count As Integer
        Dim dr_insu As OleDbDataReader
        Dim cmdi As OleDbCommand = New OleDbCommand
        Dim cmmm As OleDbCommand = New OleDbCommand
        Dim dr_mat As OleDbDataReader
        Dim Snomikata, Sreserve_b As String
        Dim Fdrdi_c As Boolean
        Dim Ssyho(3) As String
        Dim cmdrku As OleDbCommand = New OleDbCommand
        Dim drdrku As OleDbDataReader

        ' Drug data lives on a second connection opened here. RECEIPT_Cleanup closes it on the
        ' normal path, the missing-row path and the error path alike.
        yr_drugdataCON = OpenNewDrugCON()
        Iindexn = 0 : Iseikyu_d = 0 : Idr_suu = 0 : Iseikyu_c = 0 : Sipoint_b = "" : Sdoctor_b = ""
        Skihon_b = "" : Sreserve_b = "" : Brese_sansin = False
        Bkigen1 = False : Bkigen2 = False : Bkigen3 = False : Bkigen4 = False

        ' Setting these arrays to Nothing drops the previous claim's rows, so the ReDim Preserve
        ' calls below start from empty; any error raised in this block is ignored.
        On Error Resume Next
        I_Kkasan_ten = Nothing : I_Kkasan_suu = Nothing : I_Yakugaku_ten = Nothing : I_Yakugaku_suu = Nothing : ReseB.SKI = Nothing : ReseB.SSH = Nothing : ReseB.SCZ = Nothing : ReseB.SDR = Nothing : ReseB.SCO = Nothing : ReseB.SST = Nothing
        On Error GoTo 0

        Bsyohou = False
        ' All six slots are zeroed because the visit counts below add into them and the limit step
        ' at the end reads each of them.
        For Iindexb = 0 To 5
            ReseB.Iacceptance_r(Iindexb) = 0 : ReseB.Ipoint_r(Iindexb) = 0 : Ifutan_r(Iindexb) = 0 : Ibasis_r(Iindexb) = 0 : Icons_add_r(Iindexb) = 0 : Itime_add_r(Iindexb) = 0 : ReseB.Izikogen_futa_r(Iindexb) = 0
        Next
        S_Yakugaku_mg = "" : S_Yakugaku_mozi = "" : S_Kkasan_mg = "" : S_Kkasan_mozi = ""
        Irese_bunkatu = 0 : Irese_houkatu = 0 : Irese_tairyou = 0 : Iheiyou = 0
        For Iindexb = 0 To 4
            ReseB.Bcu_kouhi(Iindexb) = False : BkouhiCo(Iindexb) = False : IkouhiNo(Iindexb) = 0 : LPuNo(Iindexb) = 0
        Next
        Ikouhi_count = 0 : Barrange = False
        For Iindexb = 0 To 2
            Iarrange(Iindexb) = 0
        Next
        ReseB.Bmayaku_r = False
        Skasan_time = ""
        ' From here to the end, a runtime error such as a failing query shows its message and ends
        ' the build through the cleanup, and the function returns True, which the callers take as
        ' a cancelled claim.
        On Error GoTo RECEIPT_Err

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' The four accumulator arrays get one element per column of StyouMaster's second
        ' dimension, which keeps them aligned with the master when the count strings are joined
        ' near the end.
        ReDim I_Kkasan_ten(UBound(ReseB.StyouMaster, 2))
        ReDim I_Kkasan_suu(UBound(ReseB.StyouMaster, 2))
        ReDim I_Yakugaku_ten(UBound(ReseB.StyouMaster, 2))
        ReDim I_Yakugaku_suu(UBound(ReseB.StyouMaster, 2))

        VisibleKouhi1(False)
        VisibleKouhi2(False)
        VisibleKouhi3(False)
        VisibleKouhi4(False)
        VisibleIho(False)

        ' All twenty name slots are cleared, although the lookups below only ever fill slots 1 to
        ' 8.
        For Iindexb = 1 To 20
            ReseB.Sdoctor_name(Iindexb) = ""
        Next

        Dim f_reccor As Boolean = False
        ' OleDb binds ? placeholders by position, so the parameter name is not matched; a Nothing
        ' ID is sent as an empty string.
        cmM.CommandText = "SELECT * FROM recepts WHERE RE_ID=?"
        cmM.Parameters.AddWithValue("@RE_ID", If(Sre_id, ""))
        cmM.Connection = yr_recCON
        drm = cmM.ExecuteReader
        While drm.Read
            ReseB.Skind_r = Strings.Left(StrCheck(drm("RE_hoken")), 3)
            ReseB.Stokki_r = StrCheck(drm("RE_tokki"))
            ReseB.Stekiyou_r = StrCheck(drm("RE_tekiyou"))
            SREmemo_r = StrCheck(drm("RE_memo"))
            ' Only the first character of RE_data matters: "1" turns on the limit-amount step at
            ' the end of the function.
            If Mid(StrCheck(drm("RE_data")), 1, 1) = "1" Then
                Bzikogen = True
            Else
                Bzikogen = False
            End If
            f_reccor = True
        End While
        If Not drm.IsClosed Then
            drm.Close()
        End If
        ' With no recepts row the function shows a message and goes to the cleanup at the end.
        ' With several rows, the last one read wins.
        If Not f_reccor Then
            MsgBox("receptsレコードに異常があります。")
            GoTo RECEIPT_Cleanup
        End If

        ' Skind_r holds the first three characters of RE_hoken. Without an underscore, its first
        ' two characters go to IrCo_hoken(0) and IrCo_hoken(1), so "132" gives 1 and 3. With an
        ' underscore anywhere in those three characters, both are zero.
        If InStr(ReseB.Skind_r, "_") < 1 Then '例：10_10 共&社保
            IrCo_hoken(0) = Strings.Left(ReseB.Skind_r, 1)
            IrCo_hoken(1) = Mid(ReseB.Skind_r, 2, 1)
        Else
            IrCo_hoken(0) = 0
            IrCo_hoken(1) = 0
        End If
        ClearCustInOut(3)
        ' Customer data is loaded for the 10th of the chosen month. Izikogen is then read from
        ' characters 6 and 7 of ScustS_mode, so "12" there gives 12, and Val yields 0 when they
        ' are not digits.
        DataCustInOut(yr_recCON, ReseB.ScustID_r, "", ReseB.Schoice_month & "/10", 2)
        CUST_Control()
        Izikogen = Val(Mid(DBin_outB.ScustS_mode, 6, 2))
        ClearCustInOut(2)

        cmSB.Connection = yr_drugdataCON
        cmk.Connection = yr_recCON : Cmdo.Connection = yr_recCON : cmC.Connection = yr_recCON : cmd.Connection = yr_recCON
        cmdi.Connection = yr_recCON : cmsr.Connection = yr_recCON : cmdrku.Connection = yr_recCON : cmmm.Connection = yr_recCON

        ' The ordering by date, basis code and ID decides which row sets Sreserve_b and which rows
        ' share a counter number at the basis test below.
        cmk.CommandText = "SELECT * FROM considerations WHERE RE_ID=? ORDER BY CO_consdate,CO_basis,CO_ID"
        cmk.Parameters.AddWithValue("@RE_ID", If(Sre_id, ""))

        ' This first pass only tells whether any row exists. With none, all per-row work is
        ' skipped and control goes straight to the kind-string rebuild.
        Dim flg_ireko As Boolean = False
        drm = cmk.ExecuteReader
        While drm.Read
            flg_ireko = True
        End While
        If Not drm.IsClosed Then
            drm.Close()
        End If

        If flg_ireko Then

            ' Second pass, reusing the parameter added above. For each row and each of the four
            ' slots, a row accepted by BoolReceptHyouziInsu marks the slot in use and stores its
            ' PU_ID in LPuNo; the last accepted row wins.
            drm = cmk.ExecuteReader
            While drm.Read

                cmsr.CommandText = KouhiSQL("*", StrCheck(drm("CO_ID")), 2, 1)
                drdi = cmsr.ExecuteReader
                While drdi.Read
                    If BoolReceptHyouziInsu(yr_recCON, ValCheck(drdi("PU_ID")), Bkokuho) Then
                        BkouhiCo(0) = True : BkouhiCo(1) = True : LPuNo(1) = ValCheck(drdi("PU_ID"))
                    Else
                        ' A rejected row lowers IrCo_hoken(1) by one and sets Barrange. Bkigen1
                        ' limits this to once per slot for the whole claim, and the slot may still
                        ' be marked in use by another row.
                        If Bkigen1 = False Then
                            IrCo_hoken(1) = IrCo_hoken(1) - 1 : Barrange = True : Bkigen1 = True  '期限外の為代表者調整
                        End If
                    End If
                End While
                If Not drdi.IsClosed Then
                    drdi.Close()
                End If

                cmsr.CommandText = KouhiSQL("*", StrCheck(drm("CO_ID")), 2, 2)
                drdi = cmsr.ExecuteReader
                While drdi.Read
                    If BoolReceptHyouziInsu(yr_recCON, ValCheck(drdi("PU_ID")), Bkokuho) Then
                        BkouhiCo(0) = True : BkouhiCo(2) = True : LPuNo(2) = ValCheck(drdi("PU_ID"))
                    Else
                        ' Same once-per-claim adjustment as for slot 1, guarded by Bkigen2.
                        If Bkigen2 = False Then
                            IrCo_hoken(1) = IrCo_hoken(1) - 1 : Barrange = True : Bkigen2 = True  '期限外の為代表者調整
                        End If
                    End If
                End While
                If Not drdi.IsClosed Then
                    drdi.Close()
                End If

                cmsr.CommandText = KouhiSQL("*", StrCheck(drm("CO_ID")), 2, 3)
                drdi = cmsr.ExecuteReader
                While drdi.Read
                    If BoolReceptHyouziInsu(yr_recCON, ValCheck(drdi("PU_ID")), Bkokuho) Then
                        BkouhiCo(0) = True : BkouhiCo(3) = True : LPuNo(3) = ValCheck(drdi("PU_ID"))
                    Else
                        ' Same once-per-claim adjustment, guarded by Bkigen3.
                        If Bkigen3 = False Then
                            IrCo_hoken(1) = IrCo_hoken(1) - 1 : Barrange = True : Bkigen3 = True  '期限外の為代表者調整
                        End If
                    End If
                End While
                If Not drdi.IsClosed Then
                    drdi.Close()
                End If

                cmsr.CommandText = KouhiSQL("*", StrCheck(drm("CO_ID")), 2, 4)
                drdi = cmsr.ExecuteReader
                While drdi.Read
                    If BoolReceptHyouziInsu(yr_recCON, ValCheck(drdi("PU_ID")), Bkokuho) Then
                        BkouhiCo(0) = True : BkouhiCo(4) = True : LPuNo(4) = ValCheck(drdi("PU_ID"))
                    Else
                        ' Same once-per-claim adjustment, guarded by Bkigen4.
                        If Bkigen4 = False Then
                            IrCo_hoken(1) = IrCo_hoken(1) - 1 : Barrange = True : Bkigen4 = True  '期限外の為代表者調整
                        End If
                    End If
                End While
                If Not drdi.IsClosed Then
                    drdi.Close()
                End If

            End While

            If Not drm.IsClosed Then
                drm.Close()
            End If

            ' Used slots are renumbered into consecutive positions. IkouhiNo(position) keeps the
            ' original slot, and when the two differ, Iarrange(position-1) gets slot minus
            ' position. With only slots 2 and 4 in use, position 1 gets slot 2 with Iarrange(0)=1,
            ' and position 2 gets slot 4 with Iarrange(1)=2.
            For Iindexb = 1 To 4
                If BkouhiCo(Iindexb) = True Then
                    Ikouhi_count = Ikouhi_count + 1 : ReseB.Bcu_kouhi(0) = True : ReseB.Bcu_kouhi(Ikouhi_count) = True : IkouhiNo(Ikouhi_count) = Iindexb
                    If Ikouhi_count <> Iindexb Then
                        Barrange = True
                        Select Case Ikouhi_count
                            Case 1
                                If Iindexb = 2 Then
                                    Iarrange(0) = 1
                                Else
                                    If Iindexb = 3 Then
                                        Iarrange(0) = 2
                                    Else
                                        If Iindexb = 4 Then
                                            Iarrange(0) = 3
                                        End If
                                    End If
                                End If
                            Case 2
                                If Iindexb = 3 Then
                                    Iarrange(1) = 1
                                Else
                                    If Iindexb = 4 Then
                                        Iarrange(1) = 2
                                    End If
                                End If
                            Case 3
                                If Iindexb = 4 Then
                                    Iarrange(2) = 1
                                End If
                        End Select
                    End If
                    ' Each used slot's data is loaded by its compacted position, using the PU_ID
                    ' stored for its original slot.
                    Select Case Ikouhi_count
                        Case 1
                            DataPub1InOut(yr_recCON, LPuNo(Iindexb))
                        Case 2
                            DataPub2InOut(yr_recCON, LPuNo(Iindexb))
                        Case 3
                            DataPub3InOut(yr_recCON, LPuNo(Iindexb))
                        Case 4
                            DataPub4InOut(yr_recCON, LPuNo(Iindexb))
                    End Select
                End If
            Next

            ' Third pass builds the per-row tables; Iindexn is the SKI row index for everything
            ' filled in this loop.
            drm = cmk.ExecuteReader
            While drm.Read

                ' When any public-expense slot is in use, insurance data comes from every hokens
                ' row of this considerations row. Otherwise it comes from CO_insu, and a missing
                ' value clears Bkokuho.
                If ReseB.Bcu_kouhi(0) Then
                    cmdrku.CommandText = "SELECT * FROM hokens WHERE CO_ID=?"
                    ' The command is reused for every row, so its parameters are cleared first;
                    ' otherwise the earlier parameter would stay first and be the one bound.
                    cmdrku.Parameters.Clear()
                    cmdrku.Parameters.AddWithValue("@CO_ID", StrCheck(drm("CO_ID")))
                    drdrku = cmdrku.ExecuteReader
                    If drdrku.HasRows Then
                        While drdrku.Read
                            DataInsuInOut(yr_recCON, ValCheck(drdrku("IH_ID")))
                        End While
                    Else
                        Bkokuho = False
                    End If
                    If Not drdrku.IsClosed Then
                        drdrku.Close()
                    End If
                Else
                    If ValCheck(drm("CO_insu")) > 0 Then
                        DataInsuInOut(yr_recCON, ValCheck(drm("CO_insu")))
                    Else
                        Bkokuho = False
                    End If
                End If

                Sre_db_mark = ""
                For Iindexb = 0 To 4
                    Brese_daiou(Iindexb) = False
                Next
                ' Sreserve_b keeps the first non-empty CO_reserve of the claim. Sre_db_mark is reset per
                ' visit and carries CO_reserve only on visits read before Sreserve_b got a value; on
                ' every later visit it stays empty.
                If Len(Sreserve_b) < 1 Then
                    Sreserve_b = StrCheck(drm("CO_reserve"))
                    Sre_db_mark = StrCheck(drm("CO_reserve"))
                Else
                    If Sreserve_b <> StrCheck(drm("CO_reserve")) Then
                        Sre_db_mark = ""
                    End If
                End If
                '原票記号がある場合の診療年月の取得
                ReDim Preserve ReseB.SKI(8, Iindexn)

                Skihon_r = StrCheck(drm("CO_basis"))

                ' SKI columns: 0 ID, 1 date, 2 counter number, 3 CO_bas_kubun, 4 basis code, 5
                ' basis add codes, 6 add codes, 7 remarks.
                ReseB.SKI(0, Iindexn) = drm("CO_ID")
                ReseB.SKI(1, Iindexn) = StrCheck(drm("CO_consdate"))
                ' Only when Barrange is set are the class and add codes passed through
                ' ArrangeFutanKu and ArrangeAddFutanKu; otherwise they are stored exactly as read.
                If Barrange = True Then
                    ReseB.SKI(3, Iindexn) = ArrangeFutanKu(StrCheck(drm("CO_bas_kubun")))
                    ReseB.SKI(5, Iindexn) = ArrangeAddFutanKu(StrCheck(drm("CO_bas_add")))
                    ReseB.SKI(6, Iindexn) = ArrangeAddFutanKu(StrCheck(drm("CO_add")))
                Else
                    ReseB.SKI(3, Iindexn) = StrCheck(drm("CO_bas_kubun"))
                    ReseB.SKI(5, Iindexn) = StrCheck(drm("CO_bas_add"))
                    ReseB.SKI(6, Iindexn) = StrCheck(drm("CO_add"))
                End If
                '↓↓↓↓20120403
                ReseB.SKI(4, Iindexn) = StrCheck(drm("CO_basis"))
                ReseB.SKI(7, Iindexn) = StrCheck(drm("CO_tekiyou"))
                ' A match anywhere in the add codes sets Irese_houkatu for the whole claim, and
                ' nothing in the loop clears it.
                If InStr(ReseB.SKI(6, Iindexn), "440004510") > 0 Then
                    Irese_houkatu = 1
                End If
                ' Either code in the basis add codes opens an SST row at Iseikyu_c, holding the
                ' row date and the counts from its dispensings rows; the last dispensings row
                ' wins. Iseikyu_c only advances when the next prescription read closes the row in
                ' the loop below. If this row has no prescriptions, a later opening reuses the
                ' same index.
                If InStr(ReseB.SKI(5, Iindexn), "460000280") > 0 Or InStr(ReseB.SKI(5, Iindexn), "460000580") > 0 Then
                    Irese_bunkatu = 1 : Brese_sansin = True
                    ReDim Preserve ReseB.SST(16, Iseikyu_c)
                    ReseB.SST(3, Iseikyu_c) = StrCheck(drm("CO_consdate"))
                    cmmm.CommandText = "SELECT * FROM dispensings WHERE CO_ID=?"
                    cmmm.Parameters.Clear()
                    cmmm.Parameters.AddWithValue("@CO_ID", StrCheck(drm("CO_ID")))
                    dr_mat = cmmm.ExecuteReader
                    If dr_mat.HasRows Then
                        While dr_mat.Read
                            ReseB.SST(4, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_uke_kai")))
                            ReseB.SST(5, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_sizi_kai")))
                            ReseB.SST(6, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_ho_taisyou")))
                            ReseB.SST(7, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_ho_go")))
                            ReseB.SST(8, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_ko1_taisyou")))
                            ReseB.SST(9, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_ko1_go")))
                            ReseB.SST(10, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_ko2_taisyou")))
                            ReseB.SST(11, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_ko2_go")))
                            ReseB.SST(12, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_ko3_taisyou")))
                            ReseB.SST(13, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_ko3_go")))
                            ReseB.SST(14, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_ko4_taisyou")))
                            ReseB.SST(15, Iseikyu_c) = StrCheck(ValCheck(dr_mat("DI_ko4_go")))
                        End While
                    End If
                    If Not dr_mat.IsClosed Then
                        dr_mat.Close()
                    End If
                End If

                Dim f_kobetusan As Boolean = False '20121124

                ' Bbunkatu starts False and stays True once any prescription's split mark holds "B" or
                ' "T". Every later visit then takes this branch even without a basis code.
                If Len(ReseB.SKI(4, Iindexn)) > 0 Or Bbunkatu Then
                    ' DivaidFutanKuNoInsu is given the six Ibasis_r slots, the point value
                    ' AcquKanriPointInsu finds for the basis code, and the class from SKI column
                    ' 3.
                    DivaidFutanKuNoInsu(Ibasis_r(0), Ibasis_r(1), Ibasis_r(2), Ibasis_r(3), Ibasis_r(4), Ibasis_r(5), AcquKanriPointInsu(ReseB.SKI(4, Iindexn), 1), ReseB.SKI(3, Iindexn), 0, 1)
                    ' And binds tighter than Or. The counter therefore rises for every basis code
                    ' other than the two listed, and for those two only when the date differs from
                    ' the last counted date. Two rows on one date, the second with one of those
                    ' codes, share a counter number.
                    If ReseB.SKI(4, Iindexn) <> "410002570" And ReseB.SKI(4, Iindexn) <> "410002670" Or Skihon_b <> ReseB.SKI(1, Iindexn) Then
                        Skihon_b = ReseB.SKI(1, Iindexn)
                        Ic_count = Ic_count + 1
                    End If
                    ReseB.SKI(2, Iindexn) = Ic_count
                Else
                    ' Rows with no basis code and no split yet are checked for prescriptions. A
                    ' row with add codes or remarks but no prescriptions gets counter 0 and
                    ' f_kobetusan, which also keeps it out of the visit counts below. Every other
                    ' case takes the next counter number.
                    Fdrdi_c = False
                    cmdi.CommandText = "SELECT * FROM cons_regis WHERE CO_ID =?"
                    cmdi.Parameters.Clear()
                    cmdi.Parameters.AddWithValue("@CO_ID", CStr(drm("CO_ID")))
                    dr_insu = cmdi.ExecuteReader
                    While dr_insu.Read
                        Fdrdi_c = True
                    End While
                    If Not dr_insu.IsClosed Then
                        dr_insu.Close()
                    End If

                    If Len(ReseB.SKI(6, Iindexn)) > 0 Or Len(ReseB.SKI(7, Iindexn)) > 0 Then
                        If Not Fdrdi_c Then
                            f_kobetusan = True
                            ReseB.SKI(2, Iindexn) = 0
                        Else
                            Ic_count = Ic_count + 1
                            ReseB.SKI(2, Iindexn) = Ic_count
                        End If
                    Else
                        Ic_count = Ic_count + 1
                        ReseB.SKI(2, Iindexn) = Ic_count
                    End If
                End If
                ' CO_point and CO_hutan_wari are summed into slot 0 over all rows, whatever their
                ' counter number.
                ReseB.Ipoint_r(0) = ReseB.Ipoint_r(0) + ValCheck(drm("CO_point"))
                Ifutan_r(0) = Ifutan_r(0) + ValCheck(drm("CO_hutan_wari"))

                ' RECE_KIHON receives the open reader, still positioned on this row, together with
                ' the row's SKI index.
                Call RECE_KIHON(yr_recCON, drm, Iindexn)

                ' Prescriptions are read in CR_ID order; Iseikyu_d numbers them across the whole
                ' claim, not per considerations row.
                Cmdo.CommandText = "SELECT * FROM cons_regis WHERE CO_ID=? ORDER BY CR_ID"
                Cmdo.Parameters.Clear()
                Cmdo.Parameters.AddWithValue("@CO_ID", ReseB.SKI(0, Iindexn))
                dr = Cmdo.ExecuteReader
                While dr.Read
                    ' The name is looked up in slots 1 to 8. A match reuses its slot; otherwise
                    ' the first empty slot takes it, shows it in the matching doctorT box and
                    ' raises Idoc_suu_r. If all eight slots hold other names, Idoctor_c keeps its
                    ' previous value.
                    Sdoctor_b = AcquNameInsu(ConvDHDInsu(yr_recCON, dr("CR_dhdID"), 0, False))
                    For Iindexb = 1 To 8
                        If ReseB.Sdoctor_name(Iindexb) = Sdoctor_b Then
                            Idoctor_c = Iindexb : Exit For
                        Else
                            If ReseB.Sdoctor_name(Iindexb) = "" Then
                                ReseB.Sdoctor_name(Iindexb) = Sdoctor_b
                                Idoctor_c = Iindexb : ReseB.Idoc_suu_r = Iindexb
                                CType(detailsPA.Controls("doctorT" & Iindexb.ToString), TextBox).Text = Sdoctor_b
                                Exit For
                            End If
                        End If
                    Next

                    ' SSH, SCZ, SCO and the four flag arrays grow together, so every Iseikyu_d
                    ' index is valid in each of them.
                    ReDim Preserve ReseB.SSH(9, Iseikyu_d), ReseB.SCZ(20, Iseikyu_d), ReseB.SCO(3, Iseikyu_d)
                    ReDim Preserve Iflug1_r(Iseikyu_d), Sflug2_r(Iseikyu_d), Iflug3_r(Iseikyu_d), Iflug4_r(Iseikyu_d)
                    Bsyohou = True
                    ReseB.SSH(0, Iseikyu_d) = Iindexn

                    ReseB.SSH(1, Iseikyu_d) = StrCheck(dr("CR_kata"))
                    Snomikata = StrCheck(dr("CR_nomikata"))
                    ' "rs" is tested first because it also contains "r". It appends the note with
                    ' the row date as month and day, while a bare "r" appends the note alone.
                    If InStr(StrCheck(dr("CR_bunkatu")), "rs") > 0 Then
                        ReseB.SSH(2, Iseikyu_d) = Snomikata & "　臨時投薬 " & Format(StrCheck(drm("CO_consdate")), "m･d") & "日"
                    Else
                        If InStr(StrCheck(dr("CR_bunkatu")), "r") > 0 Then
                            ReseB.SSH(2, Iseikyu_d) = Snomikata & "　臨時投薬"
                        Else
                            ReseB.SSH(2, Iseikyu_d) = Snomikata
                        End If
                    End If

                    ' For the four listed kinds the charge is stored whole. For the others it is
                    ' split per day with integer division, which rounds both operands to whole
                    ' numbers first: a charge of 90 over 7 days gives 90.1, rounded to 90, then
                    ' 12. A day count of zero raises an error and ends the build through
                    ' RECEIPT_Err.
                    If ReseB.SSH(1, Iseikyu_d) = "屯服" Or ReseB.SSH(1, Iseikyu_d) = "浸煎" Or ReseB.SSH(1, Iseikyu_d) = "外用" Or ReseB.SSH(1, Iseikyu_d) = "注射" Then
                        ReseB.SSH(3, Iseikyu_d) = ValCheck(dr("CR_D_charge"))
                    Else '20130122ここから規則変更
                        ReseB.SSH(3, Iseikyu_d) = Format(Int((CDbl(ValCheck(dr("CR_D_charge"))) + 0.1) \ ValCheck(dr("CR_duringday"))), "")
                        '20130118日本語によるテストの結果このように訂正
                    End If
                    '規則変更ここまで20130122

                    ReseB.SCZ(0, Iseikyu_d) = ""
                    ReseB.SCZ(1, Iseikyu_d) = ReseB.SKI(0, Iindexn)
                    ReseB.SCZ(2, Iseikyu_d) = Idoctor_c
                    ReseB.SCZ(3, Iseikyu_d) = StrCheck(dr("CR_presdate"))
                    ReseB.SCZ(4, Iseikyu_d) = StrCheck(dr("CR_consdate"))
                    ' These kinds store 1 in column 5 and the day count in column 6, while the
                    ' others store the day count and CR_kaisuu. Column 5 is the divisor for the
                    ' per-unit points below.
                    If ReseB.SSH(1, Iseikyu_d) = "屯服" Or ReseB.SSH(1, Iseikyu_d) = "浸煎" Or ReseB.SSH(1, Iseikyu_d) = "外用" Or ReseB.SSH(1, Iseikyu_d) = "注射" Then
                        ReseB.SCZ(5, Iseikyu_d) = 1
                        ReseB.SCZ(6, Iseikyu_d) = ValCheck(dr("CR_duringday"))
                    Else
                        ReseB.SCZ(5, Iseikyu_d) = ValCheck(dr("CR_duringday"))
                        ReseB.SCZ(6, Iseikyu_d) = ValCheck(dr("CR_kaisuu"))
                    End If

                    If Barrange = True Then
                        ReseB.SCZ(7, Iseikyu_d) = (ArrangeFutanKu(Strings.Left(StrCheck(dr("CR_C_kubun")), 1))) & (Mid(StrCheck(dr("CR_C_kubun")), 2))
                    Else
                        ReseB.SCZ(7, Iseikyu_d) = StrCheck(dr("CR_C_kubun"))
                    End If

                    ReseB.SCZ(8, Iseikyu_d) = ValCheck(dr("CR_C_charge"))
                    ReseB.SCZ(9, Iseikyu_d) = ValCheck(dr("CR_D_charge"))

                    If Barrange = True Then
                        ReseB.SCZ(10, Iseikyu_d) = ArrangeAddFutanKu(StrCheck(dr("CR_add")))
                    Else
                        ReseB.SCZ(10, Iseikyu_d) = StrCheck(dr("CR_add"))
                    End If
                    ReseB.SCZ(11, Iseikyu_d) = ValCheck(dr("CR_C_index"))
                    ReseB.SCZ(12, Iseikyu_d) = StrCheck(dr("CR_bunkatu"))
                    ReseB.SCZ(13, Iseikyu_d) = StrCheck(dr("CR_reserve"))
                    ' This kind is stored as the other kind after a reserve check. For a
                    ' consultation date containing the fixed year-month text and a reserve without
                    ' "h", the reserve becomes "h" plus the column 5 value, so 14 gives "h14".
                    If ReseB.SSH(1, Iseikyu_d) = "一包" Then
                        If ReseB.SSH(1, Iseikyu_d) = "一包" And InStr(ReseB.SCZ(4, Iseikyu_d), "2010/04") > 0 And InStr(ReseB.SCZ(13, Iseikyu_d), "h") < 1 Then
                            ReseB.SCZ(13, Iseikyu_d) = "h" & ReseB.SCZ(5, Iseikyu_d)
                        End If
                        ReseB.SSH(1, Iseikyu_d) = "内服"
                    End If

                    ' Each compacted position reads the CR_kouhi column of its original slot: with
                    ' only slot 3 in use, IkouhiNo(1)=3 and column 14 comes from CR_kouhi3.
                    ' Positions without a slot leave their column unset. Without Barrange, the
                    ' four columns are copied unchanged.
                    If Barrange Then
                        If IkouhiNo(1) > 0 Then
                            ReseB.SCZ(14, Iseikyu_d) = ArrangeFutanKu(Strings.Left(StrCheck(dr("CR_kouhi" & Format(IkouhiNo(1)))), 1)) & (Mid(StrCheck(dr("CR_kouhi" & Format(IkouhiNo(1)))), 2))
                        End If
                        If IkouhiNo(2) > 0 Then
                            ReseB.SCZ(15, Iseikyu_d) = ArrangeFutanKu(Strings.Left(StrCheck(dr("CR_kouhi" & Format(IkouhiNo(2)))), 1)) & (Mid(StrCheck(dr("CR_kouhi" & Format(IkouhiNo(2)))), 2))
                        End If
                        If IkouhiNo(3) > 0 Then
                            ReseB.SCZ(16, Iseikyu_d) = ArrangeFutanKu(Strings.Left(StrCheck(dr("CR_kouhi" & Format(IkouhiNo(3)))), 1)) & (Mid(StrCheck(dr("CR_kouhi" & Format(IkouhiNo(3)))), 2))
                        End If
                        If IkouhiNo(4) > 0 Then
                            ReseB.SCZ(17, Iseikyu_d) = ArrangeFutanKu(Strings.Left(StrCheck(dr("CR_kouhi" & Format(IkouhiNo(4)))), 1)) & (Mid(StrCheck(dr("CR_kouhi" & Format(IkouhiNo(4)))), 2))
                        End If
                    Else
                        ReseB.SCZ(14, Iseikyu_d) = StrCheck(dr("CR_kouhi1"))
                        ReseB.SCZ(15, Iseikyu_d) = StrCheck(dr("CR_kouhi2"))
                        ReseB.SCZ(16, Iseikyu_d) = StrCheck(dr("CR_kouhi3"))
                        ReseB.SCZ(17, Iseikyu_d) = StrCheck(dr("CR_kouhi4"))
                    End If
                    ' Unlike the other codes, the insurer code in column 18 always goes through
                    ' ArrangeFutanKu: its first character is converted and the rest is appended.
                    ReseB.SCZ(18, Iseikyu_d) = ArrangeFutanKu(Strings.Left(StrCheck(dr("CR_hoken")), 1)) & (Mid(StrCheck(dr("CR_hoken")), 2))

                    ' SSH columns 4 to 7 hold each public code's points divided by column 5.
                    ReseB.SSH(4, Iseikyu_d) = AcquKouhiPointInsu(ReseB.SCZ(14, Iseikyu_d), 1) / ReseB.SCZ(5, Iseikyu_d)
                    ReseB.SSH(5, Iseikyu_d) = AcquKouhiPointInsu(ReseB.SCZ(15, Iseikyu_d), 1) / ReseB.SCZ(5, Iseikyu_d)
                    ReseB.SSH(6, Iseikyu_d) = AcquKouhiPointInsu(ReseB.SCZ(16, Iseikyu_d), 1) / ReseB.SCZ(5, Iseikyu_d)
                    ReseB.SSH(7, Iseikyu_d) = AcquKouhiPointInsu(ReseB.SCZ(17, Iseikyu_d), 1) / ReseB.SCZ(5, Iseikyu_d)

                    '判断材料１ 代表の判断
                    If BkouhiCo(0) Then
                        If AcquKouhiPointInsu(ReseB.SCZ(18, Iseikyu_d), 4) > 0 Then
                            Brese_daiou(0) = True
                        End If
                    Else
                        Brese_daiou(0) = True
                    End If
                    '判断材料２ 公費の判断
                    If AcquKouhiPointInsu(ReseB.SCZ(14, Iseikyu_d), 4) > 0 Then
                        Brese_daiou(1) = True
                    End If
                    '判断材料３ 公２の判断
                    If AcquKouhiPointInsu(ReseB.SCZ(15, Iseikyu_d), 4) > 0 Then
                        Brese_daiou(2) = True
                    End If
                    '判断材料４ 公３の判断
                    If AcquKouhiPointInsu(ReseB.SCZ(16, Iseikyu_d), 4) > 0 Then
                        Brese_daiou(3) = True
                    End If
                    '判断材料５ 公４の判断
                    If AcquKouhiPointInsu(ReseB.SCZ(17, Iseikyu_d), 4) > 0 Then
                        Brese_daiou(4) = True
                    End If
                    ' The first prescription read after an SST row was opened fills in its doctor
                    ' slot and prescription date, then advances Iseikyu_c so the next opening gets
                    ' a fresh row.
                    If Brese_sansin = True Then
                        If Irese_bunkatu = 1 Then
                            ReseB.SST(1, Iseikyu_c) = Idoctor_c : ReseB.SST(2, Iseikyu_c) = StrCheck(dr("CR_presdate")) : Brese_sansin = False : Iseikyu_c = Iseikyu_c + 1
                        End If
                    End If
                    If (InStr(ReseB.SCZ(12, Iseikyu_d), "B") > 0 Or InStr(ReseB.SCZ(12, Iseikyu_d), "T") > 0) And Not Bbunkatu Then
                        Bbunkatu = True
                    End If
                    ' Only the last comments row of a prescription is kept, in SCO columns 1 and
                    ' 2.
                    cmC.CommandText = "SELECT * FROM comments WHERE CR_ID=?"
                    cmC.Parameters.Clear()
                    cmC.Parameters.AddWithValue("@CR_ID", dr("CR_ID"))
                    drc = cmC.ExecuteReader
                    While drc.Read
                        ReseB.SCO(1, Iseikyu_d) = drc("CM_code")
                        ReseB.SCO(2, Iseikyu_d) = drc("CM_comment")
                    End While
                    If Not drc.IsClosed Then
                        drc.Close()
                    End If

                    ' Bmayaku_r is set for the whole claim once any prescription's add codes
                    ' contain this code.
                    If InStr(ReseB.SCZ(10, Iseikyu_d), "430000270") > 0 Then
                        ReseB.Bmayaku_r = True
                    End If

                    ' Drug rows are numbered by Idr_suu across the claim, and SDR column 1 ties
                    ' each one to its prescription row.
                    cmd.CommandText = "SELECT * FROM drug_regis WHERE CR_ID=? ORDER BY DR_ID"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@CR_ID", dr("CR_ID"))
                    drd = cmd.ExecuteReader
                    While drd.Read
                        ReDim Preserve ReseB.SDR(9, Idr_suu)
                        Dim Stani As String = ""
                        ' The unit is read through the drug-data connection. Without a DrugDatas
                        ' row, Stani stays empty and the amount is written with no unit.
                        cmSB.CommandText = "SELECT D_name,D_tani FROM DrugDatas WHERE D_ID=?"
                        cmSB.Parameters.Clear()
                        cmSB.Parameters.AddWithValue("@D_ID", StrCheck(drd("D_ID")))
                        drs = cmSB.ExecuteReader
                        While drs.Read
                            Stani = StrCheck(drs("D_tani"))
                        End While
                        If Not drs.IsClosed Then
                            drs.Close()
                        End If
                        ReseB.SDR(0, Idr_suu) = "" : ReseB.SDR(1, Idr_suu) = Iseikyu_d : ReseB.SDR(2, Idr_suu) = StrCheck(drd("D_ID")) : ReseB.SDR(4, Idr_suu) = ValCheck(drd("DR_yakka"))
                        ' For these two kinds the printed amount is quantity times days: 1.5 for 3
                        ' days prints as 4.5, followed by the first two characters of the
                        ' converted unit. Column 5 always keeps the raw quantity.
                        If ReseB.SSH(1, Iseikyu_d) = "屯服" Or ReseB.SSH(1, Iseikyu_d) = "浸煎" Then
                            ReseB.SDR(3, Idr_suu) = Format(ValCheck(drd("DR_kosuu")) * ValCheck(dr("CR_duringday")), "####0.#####") & Strings.Left(ConvTaniRese(Stani), 2)
                            ReseB.SDR(5, Idr_suu) = ValCheck(drd("DR_kosuu"))
                        Else
                            ReseB.SDR(3, Idr_suu) = Format(ValCheck(drd("DR_kosuu")), "####0.#####") & Strings.Left(ConvTaniRese(Stani), 2)
                            ReseB.SDR(5, Idr_suu) = ValCheck(drd("DR_kosuu"))
                        End If

                        ' Column 6 joins the burden code, converted only under Barrange, with
                        ' DR_data.
                        If Barrange Then
                            ReseB.SDR(6, Idr_suu) = (ArrangeFutanKu(StrCheck(drd("DR_futan")))) & (StrCheck(drd("DR_data")))
                        Else
                            ReseB.SDR(6, Idr_suu) = StrCheck(drd("DR_futan")) & (StrCheck(drd("DR_data")))
                        End If
                        Idr_suu = Idr_suu + 1
                    End While
                    If Not drd.IsClosed Then
                        drd.Close()
                    End If
                    Iseikyu_d = Iseikyu_d + 1
                End While
                If Not dr.IsClosed Then
                    dr.Close()
                End If

                ' ACk is 0 for rows with f_kobetusan or the first listed basis code.
                Dim ACk As Integer
                If f_kobetusan OrElse ReseB.SKI(4, Iindexn) = "410002570" Then
                    ACk = 0
                Else
                    ACk = 1
                End If
                ' Integer And Boolean works bitwise here, with True as -1: 1 And True is 1. A row
                ' is therefore counted only when ACk is 1 and its basis is not the second listed
                ' code. Slot 0 counts every counted row, slot 5 those with Brese_daiou(0), and
                ' slots 1 to 4 the flagged public positions.
                If ACk And ReseB.SKI(4, Iindexn) <> "410002670" Then
                    '注意：このルーチンは1,4や1,5の判断など複雑な仕組みになっているので注意なこと　2012.11.15
                    '受診した回数
                    ReseB.Iacceptance_r(0) += 1
                    '受診した公費の回数
                    If Brese_daiou(0) Then
                        ReseB.Iacceptance_r(5) += 1
                    End If
                    For Iindexb = 0 To 3
                        If Brese_daiou(Iindexb + 1) = True Then
                            ReseB.Iacceptance_r(Iindexb + 1) = ReseB.Iacceptance_r(Iindexb + 1) + 1
                        End If
                    Next
                End If
                Iindexn = Iindexn + 1 '*************when listbox updata Iindexn is used**********
            End While
            If Not drm.IsClosed Then
                drm.Close()
            End If
        End If

        ' The kind string is rebuilt from the digits as adjusted for rejected slots, so "132" with
        ' one rejected slot becomes "122". A first digit of 2 forces the third character to "2";
        ' otherwise the original third character is kept.
        Ir_hoken(0) = IrCo_hoken(0) : Ir_hoken(1) = IrCo_hoken(1)

        If Ir_hoken(0) = 2 Then
            ReseB.Skind_r = Format(Ir_hoken(0)) & Format(Ir_hoken(1)) & "2"
        Else
            ReseB.Skind_r = Format(Ir_hoken(0)) & Format(Ir_hoken(1)) & Strings.Right(ReseB.Skind_r, 1)
        End If

        ' When no considerations rows were found, SKI was never dimensioned, so UBound raises an
        ' error here and the build ends through RECEIPT_Err.
        For Iindexb = 0 To UBound(ReseB.SKI, 2)
            '↓↓↓↓20120216
            If ReseB.SKI(7, Iindexb) <> "" Then
                ' Each non-empty remark yields a name through RightStr with "i", placed by the
                ' same match-or-first-empty rule as above. An empty result matches the first empty
                ' slot and so changes nothing.
                Sipoint_b = RightStr(ReseB.SKI(7, Iindexb), "i")
                For Idoctor_k = 1 To 8
                    If ReseB.Sdoctor_name(Idoctor_k) = Sipoint_b Then
                        Exit For
                    Else
                        If ReseB.Sdoctor_name(Idoctor_k) = "" Then
                            ReseB.Sdoctor_name(Idoctor_k) = Sipoint_b
                            Idoctor_c = Idoctor_k : ReseB.Idoc_suu_r = Idoctor_k
                            CType(detailsPA.Controls("doctorT" & Idoctor_k.ToString), TextBox).Text = Sipoint_b
                            Exit For
                        End If
                    End If
                Next
            End If
        Next
        ' RECE_ZAI runs only when at least one prescription row was added.
        If Bsyohou Then
            RECE_ZAI()
        End If

        PUB_PRE_hikaku()

        ' Each master column with a nonzero count appends the name, "a", the count, "b", the
        ' points and a comma, so a name X with count 2 and 40 points adds "Xa2b40,".
        For Iindexb = 0 To UBound(ReseB.StyouMaster, 2)
            If I_Kkasan_suu(Iindexb) > 0 Then
                S_Kkasan_mg = S_Kkasan_mg & ReseB.StyouMaster(2, Iindexb) & "a" & CStr(I_Kkasan_suu(Iindexb)) & "b" & CStr(I_Kkasan_ten(Iindexb)) & ","
            End If
            If I_Yakugaku_suu(Iindexb) > 0 Then
                S_Yakugaku_mg = S_Yakugaku_mg & ReseB.StyouMaster(2, Iindexb) & "a" & CStr(I_Yakugaku_suu(Iindexb)) & "b" & CStr(I_Yakugaku_ten(Iindexb)) & ","
            End If
        Next
        ' The kind string is then replaced by what AcquSyubetuDbReseInsu returns for it on the
        ' 10th of the chosen month.
        ReseB.Skind_r = AcquSyubetuDbReseInsu(ReseB.Skind_r, ReseB.Schoice_month & "/10")

        '自己負担限度額用に計算

        If Bzikogen Then '詳細印刷にて自己負担限度額を表示している場合

            ' For each slot, the base is the points times IinsuS_futan percent, rounded to a whole
            ' number, times ten: 1234 points at 30 gives Int(370.2 + 0.5) = 370, so 3700. A result
            ' from AcquGendoPointInsu below 1 falls back to the base. For Izikogen from 11 to 19,
            ' the result is doubled and then capped at the base.
            If ReseB.Ipoint_r(4) > 0 Then
                ReseB.Izikogen_futa_r(4) = AcquGendoPointInsu(ReseB.Ipoint_r(4), Int(ReseB.Ipoint_r(4) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10, Izikogen)
                If ReseB.Izikogen_futa_r(4) < 1 Then
                    ReseB.Izikogen_futa_r(4) = Int(ReseB.Ipoint_r(4) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                Else
                    If Izikogen > 10 And Izikogen < 20 Then
                        ReseB.Izikogen_futa_r(4) = ReseB.Izikogen_futa_r(4) * 2
                        If Int(ReseB.Ipoint_r(4) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10 < ReseB.Izikogen_futa_r(4) Then
                            ReseB.Izikogen_futa_r(4) = Int(ReseB.Ipoint_r(4) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                        End If
                    End If
                End If
            End If

            ' Same calculation for slot 3.
            If ReseB.Ipoint_r(3) > 0 Then

                ReseB.Izikogen_futa_r(3) = AcquGendoPointInsu(ReseB.Ipoint_r(3), Int(ReseB.Ipoint_r(3) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10, Izikogen)
                If ReseB.Izikogen_futa_r(3) < 1 Then
                    ReseB.Izikogen_futa_r(3) = Int(ReseB.Ipoint_r(3) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                Else
                    If Izikogen > 10 And Izikogen < 20 Then
                        ReseB.Izikogen_futa_r(3) = ReseB.Izikogen_futa_r(3) * 2
                        If Int(ReseB.Ipoint_r(3) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10 < ReseB.Izikogen_futa_r(3) Then
                            ReseB.Izikogen_futa_r(3) = Int(ReseB.Ipoint_r(3) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                        End If
                    End If
                End If
            End If

            ' Same calculation for slot 2.
            If ReseB.Ipoint_r(2) > 0 Then

                ReseB.Izikogen_futa_r(2) = AcquGendoPointInsu(ReseB.Ipoint_r(2), Int(ReseB.Ipoint_r(2) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10, Izikogen)
                If ReseB.Izikogen_futa_r(2) < 1 Then
                    ReseB.Izikogen_futa_r(2) = Int(ReseB.Ipoint_r(2) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                Else
                    If Izikogen > 10 And Izikogen < 20 Then
                        ReseB.Izikogen_futa_r(2) = ReseB.Izikogen_futa_r(2) * 2
                        If Int(ReseB.Ipoint_r(2) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10 < ReseB.Izikogen_futa_r(2) Then
                            ReseB.Izikogen_futa_r(2) = Int(ReseB.Ipoint_r(2) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                        End If
                    End If
                End If
            End If

            ' Same calculation for slot 1.
            If ReseB.Ipoint_r(1) > 0 Then
                ReseB.Izikogen_futa_r(1) = AcquGendoPointInsu(ReseB.Ipoint_r(1), Int(ReseB.Ipoint_r(1) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10, Izikogen)
                If ReseB.Izikogen_futa_r(1) < 1 Then
                    ReseB.Izikogen_futa_r(1) = Int(ReseB.Ipoint_r(1) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                Else
                    If Izikogen > 10 And Izikogen < 20 Then
                        ReseB.Izikogen_futa_r(1) = ReseB.Izikogen_futa_r(1) * 2
                        If Int(ReseB.Ipoint_r(1) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10 < ReseB.Izikogen_futa_r(1) Then
                            ReseB.Izikogen_futa_r(1) = Int(ReseB.Ipoint_r(1) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                        End If
                    End If
                End If
            End If

            ' Same calculation for slot 0.
            If ReseB.Ipoint_r(0) > 0 Then
                ReseB.Izikogen_futa_r(0) = AcquGendoPointInsu(ReseB.Ipoint_r(0), Int(ReseB.Ipoint_r(0) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10, Izikogen)
                If ReseB.Izikogen_futa_r(0) < 1 Then
                    ReseB.Izikogen_futa_r(0) = Int(ReseB.Ipoint_r(0) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                Else
                    If Izikogen > 10 And Izikogen < 20 Then
                        ReseB.Izikogen_futa_r(0) = ReseB.Izikogen_futa_r(0) * 2
                        If Int(ReseB.Ipoint_r(0) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10 < ReseB.Izikogen_futa_r(0) Then
                            ReseB.Izikogen_futa_r(0) = Int(ReseB.Ipoint_r(0) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                        End If
                    End If
                End If
            End If

            ' Slot 5 uses Ifutan_r(5) directly when it is positive, and otherwise the same
            ' calculation.
            If ReseB.Ipoint_r(5) > 0 Then
                If Ifutan_r(5) > 0 Then
                    ReseB.Izikogen_futa_r(5) = Ifutan_r(5)
                Else
                    ReseB.Izikogen_futa_r(5) = AcquGendoPointInsu(ReseB.Ipoint_r(5), Int(ReseB.Ipoint_r(5) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10, Izikogen)
                    If ReseB.Izikogen_futa_r(5) < 1 Then
                        ReseB.Izikogen_futa_r(5) = Int(ReseB.Ipoint_r(5) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                    Else
                        If Izikogen > 10 And Izikogen < 20 Then
                            ReseB.Izikogen_futa_r(5) = ReseB.Izikogen_futa_r(5) * 2
                            If Int(ReseB.Ipoint_r(5) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10 < ReseB.Izikogen_futa_r(5) Then
                                ReseB.Izikogen_futa_r(5) = Int(ReseB.Ipoint_r(5) * DBin_outB.IinsuS_futan / 100 + 0.5) * 10
                            End If
                        End If
                    End If
                End If

                ' Slots 4 down to 1 are then folded into slot 5: a slot with the same points as
                ' slot 5 is zeroed, and any other is added. With 1000 points in slots 5 and 1 and
                ' 400 in slot 2, slot 1 becomes 0 and slot 2's figure is added to slot 5.
                If ReseB.Ipoint_r(4) > 0 Then
                    If ReseB.Ipoint_r(4) = ReseB.Ipoint_r(5) Then
                        ReseB.Izikogen_futa_r(4) = 0
                    Else
                        ReseB.Izikogen_futa_r(5) = ReseB.Izikogen_futa_r(5) + ReseB.Izikogen_futa_r(4)
                    End If
                End If

                If ReseB.Ipoint_r(3) > 0 Then
                    If ReseB.Ipoint_r(3) = ReseB.Ipoint_r(5) Then
                        ReseB.Izikogen_futa_r(3) = 0
                    Else
                        ReseB.Izikogen_futa_r(5) = ReseB.Izikogen_futa_r(5) + ReseB.Izikogen_futa_r(3)
                    End If
                End If

                If ReseB.Ipoint_r(2) > 0 Then
                    If ReseB.Ipoint_r(2) = ReseB.Ipoint_r(5) Then
                        ReseB.Izikogen_futa_r(2) = 0
                    Else
                        ReseB.Izikogen_futa_r(5) = ReseB.Izikogen_futa_r(5) + ReseB.Izikogen_futa_r(2)
                    End If
                End If

                If ReseB.Ipoint_r(1) > 0 Then
                    If ReseB.Ipoint_r(1) = ReseB.Ipoint_r(5) Then
                        ReseB.Izikogen_futa_r(1) = 0
                    Else
                        ReseB.Izikogen_futa_r(5) = ReseB.Izikogen_futa_r(5) + ReseB.Izikogen_futa_r(1)
                    End If
                End If

            End If
        End If

' Reached by falling through, by the missing-row GoTo and by Resume from RECEIPT_Err. Errors
' during cleanup are ignored, and yr_recCON stays open for the caller.
RECEIPT_Cleanup:
        On Error Resume Next
        If Not cmk Is Nothing Then
            cmk.Dispose()
        End If
        If Not cmM Is Nothing Then
            cmM.Dispose()
        End If
        If Not Cmdo Is Nothing Then
            Cmdo.Dispose()
        End If
        If Not cmC Is Nothing Then
            cmC.Dispose()
        End If
        If Not cmd Is Nothing Then
            cmd.Dispose()
        End If
        If Not cmdi Is Nothing Then
            cmdi.Dispose()
        End If
        If Not cmsr Is Nothing Then
            cmsr.Dispose()
        End If
        If Not cmdrku Is Nothing Then
            cmdrku.Dispose()
        End If
        If Not cmmm Is Nothing Then
            cmmm.Dispose()
        End If
        If Not cmSB Is Nothing Then
            cmSB.Dispose()
        End If
        Call CloseNewDrugCON(yr_drugdataCON)
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Function

RECEIPT_Err:
        ' Shows the error number and its text, marks the result True and resumes into the cleanup,
        ' which also clears the error state.
        MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        RECEIPT = True
        Resume RECEIPT_Cleanup
    End Function

End Class
