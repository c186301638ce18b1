' Reads one claim record, held as CRLF-separated lines, into the shared ReseB arrays and the
' form's per-slot totals, and copies the results onto the form's text boxes. ReadMGrese clears
' what the previous record left behind and passes each line to a ReseB reader chosen by its
' two-letter head. It then walks the prescription (SSH), item (SCZ) and addition (SKI) arrays,
' building per-slot point strings and totals through InsuB. In the six-element totals, slot 0 is
' the main insurance, slots 1 to 4 are the public-expense slots, and slot 5 takes slot-0 entries
' when Bcu_kouhi(0) is set. SCREEN_OUT only reads those fields, so it shows whatever ReadMGrese
' last left there, and FU_TekiyouPast separately looks up a value that follows a fixed code in
' past claim remarks.
Imports System.Data.OleDb

Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks at the customer's claims at one hospital whose RE_ID begins with a yyyyMM later than
    ''' Imouth months before now, and returns the text after the code in Scode from the first remark
    ''' that contains it; it returns an empty string when no row matches. The connection is used
    ''' here but never opened or closed.
    ''' </summary>
    Private Function FU_TekiyouPast(ByRef yr_ftpCON As OleDb.OleDbConnection, ByVal Scust As String, ByVal Shosp As String, ByVal Imouth As Integer) As String
        Dim Sresult As String
        Dim Scode As String
        Dim Stemp As String
        Dim ftpCMD As New OleDb.OleDbCommand
        Dim ftpDR As OleDb.OleDbDataReader

        ' The value starts one character past the end of the code, skipping its separator, so for
        ' a remark "X,810000001,ABC,Y" the text "ABC,Y" is passed to LeftStrS with a comma.
        Scode = "810000001"
        Stemp = ""
        Sresult = ""
        ftpCMD.Connection = yr_ftpCON
        With ftpCMD
            ' The month bound is put into the text as a six-digit yyyyMM string and compared as
            ' text with the first six characters of RE_ID, which orders correctly only while both
            ' are six digits. With Imouth = 0 the bound is the current month, and because the test
            ' is strict, only later prefixes pass. The two ? markers are bound by position, so the
            ' customer parameter must stay before the hospital one.
            .CommandText = "SELECT DISTINCT recepts.RE_ID,RE_tekiyou FROM considerations,recepts WHERE considerations.RE_ID=recepts.RE_ID AND IC_custTelID=? AND HO_telID=? AND left(recepts.RE_ID,6)>'" & Format(DateAdd("M", -Imouth, Now), "yyyyMM") & "' ORDER BY recepts.RE_ID ASC"
            ' If turns a Nothing argument into an empty string, so each parameter has a value to
            ' send.
            .Parameters.AddWithValue("@cust", If(Scust, ""))
            .Parameters.AddWithValue("@hosp", If(Shosp, ""))
        End With
        ftpDR = ftpCMD.ExecuteReader
        ' Exit Do stops at the first match, so with ascending RE_ID order the oldest matching
        ' claim in the window wins.
        Do While ftpDR.Read
            If InStr(Usefle.StrCheck(ftpDR("RE_tekiyou")), Scode) > 0 Then
                Stemp = Mid(Usefle.StrCheck(ftpDR("RE_tekiyou")), InStr(Usefle.StrCheck(ftpDR("RE_tekiyou")), Scode) + Len(Scode) + 1)
                Sresult = Usefle.LeftStrS(Stemp, ",")
                Exit Do
            End If
        Loop
        ' Only the reader and the command are released; the connection stays open for the caller.
        If ftpDR.IsClosed = False Then ftpDR.Close()
        If ftpCMD IsNot Nothing Then ftpCMD.Dispose()
        Return Sresult
    End Function

    'ReadMGrese
    Private Function ReadMGrese(ByVal Sdata As String) As Boolean
        ' ReadMGrese parses one record into shared state; every counter and accumulator below is
        ' local and starts at zero on each call.
        Dim Sline As String
        Dim S_head As String
        Dim YAC As OleDb.OleDbConnection
        Dim i As Integer
        Dim Ire As Integer
        Dim Ico As Integer
        Dim Iky As Integer
        Dim Isy As Integer
        Dim Izw As Integer
        Dim Countho As Integer
        Dim Icount As Integer
        Dim Ipoint_icons(4) As Integer
        Dim Ipoint_wmsr(4) As Integer
        Dim Itemp(4) As Integer

        Dim ke As Integer
        Dim kk As Integer

        ' Resume Next keeps a failing Erase from stopping the reset; normal error handling returns
        ' right after.
        On Error Resume Next
        Erase I_Kkasan_ten 'クリア
        Erase I_Kkasan_suu
        Erase I_Yakugaku_ten
        Erase I_Yakugaku_suu

        Erase ReseB.SKI 'クリア(エラー対策)
        Erase ReseB.SSH 'クリア(エラー対策)
        Erase ReseB.SCZ 'クリア(エラー対策)
        Erase ReseB.SDR 'クリア(エラー対策)
        Erase ReseB.SCO 'クリア(エラー対策)
        Erase ReseB.SST 'クリア(エラー対策)
        On Error GoTo 0

        Bsyohou = False
        Countho = 0
        Icount = 0
        Shenrei_mozi = ""

        ' Slots 0 to 5 must start at zero because the loops below only add into them.
        For i = 0 To 5
            ReseB.Iacceptance_r(i) = 0
            ReseB.Ipoint_r(i) = 0
            Ifutan_r(i) = 0 'Ｇミックス用
            Ibasis_r(i) = 0
            Icons_add_r(i) = 0
            Itime_add_r(i) = 0
        Next

        S_Yakugaku_mg = ""
        S_Yakugaku_mozi = ""
        S_Kkasan_mg = ""
        S_Kkasan_mozi = ""
        Iheiyou = 0

        ' These flags are reset only here and tested after the lines are read, so each record
        ' starts with no public-expense slot marked.
        For i = 0 To 4
            ReseB.Bcu_kouhi(i) = False
            '自費攻略改善
            BkouhiCo(i) = False
            IkouhiNo(i) = 0
            LPuNo(i) = 0
        Next
        Ikouhi_count = 0

        '医療機関
        Barrange = False
        For i = 0 To 2
            Iarrange(i) = 0
        Next



        ReseB.Bmayaku_r = False
        Skasan_time = ""

        ' A line that cannot be read ends the function through ErrorHandler.
        On Error GoTo ErrorHandler
        Cursor.Current = Cursors.WaitCursor

        ' These arrays are sized to the second dimension of StyouMaster, giving one entry per
        ' column of that table, from index 0 to its upper bound.
        ReDim I_Kkasan_ten(UBound(ReseB.StyouMaster, 2))
        ReDim I_Kkasan_suu(UBound(ReseB.StyouMaster, 2))
        ReDim I_Yakugaku_ten(UBound(ReseB.StyouMaster, 2))
        ReDim I_Yakugaku_suu(UBound(ReseB.StyouMaster, 2))
        ' All public-expense panels are hidden first and shown again further down only for slots
        ' whose flag is set.
        VisibleKouhi1(False)
        VisibleKouhi2(False)
        VisibleKouhi3(False)
        VisibleKouhi4(False)
        VisibleIho(False)
        ReseB.Stokki_r = ""
        ReseB.Stekiyou_r = ""
        SREmemo_r = ""
        DBin_outB.ClearCustInOut(3)
        ReseB.DoctHospClear()
        YAC = mainB.OpenNewDrugCON

        Sline = Sdata
        ' Each pass cuts the text at the first CRLF, with S_head as the current line and Sline as
        ' the rest, and the loop ends when nothing is left. Lines whose head is not listed are
        ' skipped.
        Do Until Sline = ""
            S_head = Usefle.LeftStrS(Sline, vbCrLf)
            Sline = Usefle.RightStr(Sline, vbCrLf)
            Select Case Strings.Left(S_head, 2) 'ヘッダー

                Case "RE"
                    ReseB.Read_RE(S_head)
                Case "HO"
                    ReseB.Read_HO(S_head)
                Case "KO"
                    ' Iky is raised before the call, so KO lines are numbered from 1, while the
                    ' other counters are 0-based and are raised after the read.
                    Iky += 1
                    ReseB.Read_KO(S_head, Iky)
                Case "SH"
                    Bsyohou = True
                    ' ReDim Preserve can only grow the last dimension, which is why the line index
                    ' is the second dimension of SSH, SCZ, SCO, SDR and SKI.
                    ReDim Preserve ReseB.SSH(9, Isy)
                    ReseB.Read_SH(S_head, Isy)
                    Isy += 1
                Case "CZ"
                    ReDim Preserve ReseB.SCO(3, Ico)
                    ReDim Preserve ReseB.SCZ(20, Ico)
                    ' Isy - 1 is the index of the most recent SH line, so CZ, IY, TO and CO lines
                    ' are passed the prescription above them; a line that comes before any SH gets
                    ' -1.
                    ReseB.Read_CZ(S_head, Ico, Isy - 1)
                    Ico += 1
                Case "IY"
                    ReDim Preserve ReseB.SDR(9, Ire)
                    ReseB.Read_IY(YAC, S_head, Ire, Isy - 1)
                    Ire += 1

                Case "TO"
                    ' IY and TO share the SDR rows and the Ire counter, so their rows interleave
                    ' in file order.
                    ReDim Preserve ReseB.SDR(9, Ire)
                    ReseB.Read_TO(S_head, Ire, Isy - 1)
                    Ire += 1

                Case "CO"
                    ReseB.Read_CO(S_head, Isy - 1)
                Case "TK"
                    ReseB.Read_TK(S_head)
                Case "KI"
                    ReDim Preserve ReseB.SKI(8, Izw)
                    ReseB.Read_KI(S_head, Izw)
                    Izw += 1

            End Select

            If Strings.Left(S_head, 2) = "HR" Then
                ' Each HR line adds one text line made of two of its comma fields joined by "---",
                ' and the collected text is shown as the return reasons below.
                Shenrei_mozi = Shenrei_mozi & Usefle.SeekStrRight(S_head, ",", 4) & "---" & Usefle.SeekStrRight(S_head, ",", 5) & vbCrLf
            End If


        Loop

        mainB.CloseNewDrugCON(YAC)
        ' From here on an error is skipped: a record without SH lines, as RECEIPT writes for a claim
        ' of additions only, leaves SSH and SCZ empty, and the loop over them below is passed over.
        On Error Resume Next


        ' The message window is shown before its text is set, and the whole text is selected so
        ' the red, bold 14-point style applies to all of it.
        If Len(Shenrei_mozi) > 0 Then

            MessageF.Show()
            MessageF.Text = "返戻理由"
            With MessageF.messageRT
                .Text = Shenrei_mozi
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .SelectionColor = Color.FromArgb(255, 0, 0)
                .SelectionFont = New Font("ＭＳ Ｐゴシック", 14, FontStyle.Bold)

            End With
        End If

        ' The first two characters of Skind_r give the two digits used below: for "12",
        ' Ir_hoken(0) = 1 and Ir_hoken(1) = 2, and a non-digit gives 0 through Val.
        Ir_hoken(0) = CInt(Val(Strings.Left(ReseB.Skind_r, 1)))
        Ir_hoken(1) = CInt(Val(Strings.Mid(ReseB.Skind_r, 2, 1)))
        IrCo_hoken(0) = Ir_hoken(0)
        IrCo_hoken(1) = Ir_hoken(1)

        ' The Visible check keeps each panel from being shown twice; slot 0 drives the separate
        ' iho panel.
        If ReseB.Bcu_kouhi(1) Then If kouhi_2L3.Visible = False Then Call VisibleKouhi1(True)
        If ReseB.Bcu_kouhi(2) Then If kouhi_2L4.Visible = False Then Call VisibleKouhi2(True)
        If ReseB.Bcu_kouhi(3) Then If kouhi_2L5.Visible = False Then Call VisibleKouhi3(True)
        If ReseB.Bcu_kouhi(4) Then If kouhi_2L6.Visible = False Then Call VisibleKouhi4(True)
        If ReseB.Bcu_kouhi(0) Then If kouhi_2L7.Visible = False Then Call VisibleIho(True)

        ' Iheiyou is 1 or 2 when only the first or only the second public-expense slot is set. It
        ' is 3 when both are set and the insurer number has 8 characters beginning "12", 4 when
        ' both are set otherwise, and stays 0 when neither is set.
        If ReseB.Bcu_kouhi(1) And ReseB.Bcu_kouhi(2) = False Then
            Iheiyou = 1 '併用あり
        ElseIf ReseB.Bcu_kouhi(1) = False And ReseB.Bcu_kouhi(2) Then
            Iheiyou = 2 '併用あり
        ElseIf ReseB.Bcu_kouhi(1) And ReseB.Bcu_kouhi(2) And Len(DBin_outB.SinsuS_no) = 8 And Strings.Left(DBin_outB.SinsuS_no, 2) = "12" Then
            Iheiyou = 3 '自立支援併用あり
        ElseIf ReseB.Bcu_kouhi(1) And ReseB.Bcu_kouhi(2) Then
            Iheiyou = 4 '併用あり
        End If

        ' For prescription ke, points per slot come from SSH columns 3 to 7. Each SCZ row whose
        ' column 0 equals ke gets columns 14 to 17 built as SCZ(7) & "a" & points × SCZ(5), then
        ' "b" & SCZ(8) when that slot's burden check passes, then "c" & the per-burden addition.
        ' For SCZ(7) = "1", 30 points, SCZ(5) = 7 and SCZ(8) = "5", slot 1 gives "1a210b5".
        For ke = 0 To UBound(ReseB.SSH, 2)
            Ipoint_icons(0) = CInt(Val(ReseB.SSH(3, ke)))
            Ipoint_icons(1) = CInt(Val(ReseB.SSH(4, ke)))
            Ipoint_icons(2) = CInt(Val(ReseB.SSH(5, ke)))
            Ipoint_icons(3) = CInt(Val(ReseB.SSH(6, ke)))
            Ipoint_icons(4) = CInt(Val(ReseB.SSH(7, ke)))

            For kk = 0 To UBound(ReseB.SCZ, 2)
                If ke = Val(ReseB.SCZ(0, kk)) Then
                    ' IrCo_hoken(1) was copied from Ir_hoken(1) above, so the test is on Ir_hoken
                    ' alone: type not 2 and a second digit above 1.
                    If Ir_hoken(0) <> 2 And Ir_hoken(1) > 1 And IrCo_hoken(1) > 1 Then '負担割合合算
                        Ipoint_wmsr(0) = Ipoint_wmsr(0) + InsuB.AcquKouhiPointInsu(ReseB.SCZ(18, kk), 1)
                    Else
                        Ipoint_wmsr(0) = Ipoint_wmsr(0) + Ipoint_icons(0) * Val(ReseB.SCZ(5, kk))
                    End If
                    ReseB.SCZ(14, kk) = ReseB.SCZ(7, kk) & "a" & Format(Ipoint_icons(1) * Val(ReseB.SCZ(5, kk)), "")
                    ReseB.SCZ(15, kk) = ReseB.SCZ(7, kk) & "a" & Format(Ipoint_icons(2) * Val(ReseB.SCZ(5, kk)), "")
                    ReseB.SCZ(16, kk) = ReseB.SCZ(7, kk) & "a" & Format(Ipoint_icons(3) * Val(ReseB.SCZ(5, kk)), "")
                    ReseB.SCZ(17, kk) = ReseB.SCZ(7, kk) & "a" & Format(Ipoint_icons(4) * Val(ReseB.SCZ(5, kk)), "")


                    If Ir_hoken(0) <> 2 And Ir_hoken(1) > 1 And IrCo_hoken(1) > 1 Then '負担割合合算
                        If InsuB.BoolFutanInsu(Strings.Left(ReseB.SCZ(7, kk), 1), 0, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then Ipoint_wmsr(0) = Ipoint_wmsr(0) + Val(ReseB.SCZ(8, kk))
                    Else
                        Ipoint_wmsr(0) = Ipoint_wmsr(0) + Val(ReseB.SCZ(8, kk))
                    End If



                    '被保険者
                    If InsuB.BoolFutanInsu(Strings.Left(ReseB.SCZ(7, kk), 1), 1, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then ReseB.SCZ(14, kk) = ReseB.SCZ(14, kk) & "b" & ReseB.SCZ(8, kk)
                    If InsuB.BoolFutanInsu(Strings.Left(ReseB.SCZ(7, kk), 1), 2, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then ReseB.SCZ(15, kk) = ReseB.SCZ(15, kk) & "b" & ReseB.SCZ(8, kk)
                    If InsuB.BoolFutanInsu(Strings.Left(ReseB.SCZ(7, kk), 1), 3, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then ReseB.SCZ(16, kk) = ReseB.SCZ(16, kk) & "b" & ReseB.SCZ(8, kk)
                    If InsuB.BoolFutanInsu(Strings.Left(ReseB.SCZ(7, kk), 1), 4, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then ReseB.SCZ(17, kk) = ReseB.SCZ(17, kk) & "b" & ReseB.SCZ(8, kk)


                    '負担区分別加算
                    If InsuB.AcquFutanbetuKasanInsu(ReseB.SCZ(10, kk), Itemp(0), Itemp(1), Itemp(2), Itemp(3), Itemp(4)) Then
                        ' Itemp is reused by every call and read only when the call returns True.
                        Ipoint_wmsr(0) = Ipoint_wmsr(0) + Itemp(0)
                        ReseB.SCZ(14, kk) = ReseB.SCZ(14, kk) & "c" & Format(Itemp(1), "")
                        ReseB.SCZ(15, kk) = ReseB.SCZ(15, kk) & "c" & Format(Itemp(2), "")
                        ReseB.SCZ(16, kk) = ReseB.SCZ(16, kk) & "c" & Format(Itemp(3), "")
                        ReseB.SCZ(17, kk) = ReseB.SCZ(17, kk) & "c" & Format(Itemp(4), "")
                    End If

                End If
            Next
        Next


        ' Base additions for the main slot go to slot 5 instead of 0 when Bcu_kouhi(0) is set.
        ' With Ir_hoken(0) = 2 neither slot gets any; with a second digit above 1 they need the
        ' slot-0 burden check; otherwise each line is added. Slots 1 to 4 each follow their own
        ' burden check.
        For ke = 0 To UBound(ReseB.SKI, 2)
            If Ir_hoken(0) <> 2 And Ir_hoken(1) > 1 Then
                If InsuB.BoolFutanInsu(ReseB.SKI(3, ke), 0, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then
                    If ReseB.Bcu_kouhi(0) Then
                        Ibasis_r(5) = Ibasis_r(5) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, ke), 0)
                    Else
                        Ibasis_r(0) = Ibasis_r(0) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, ke), 0)
                    End If
                End If
            ElseIf Ir_hoken(0) <> 2 Then
                If ReseB.Bcu_kouhi(0) Then
                    Ibasis_r(5) = Ibasis_r(5) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, ke), 0)
                Else
                    Ibasis_r(0) = Ibasis_r(0) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, ke), 0)
                End If
            End If
            If InsuB.BoolFutanInsu(ReseB.SKI(3, ke), 1, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then Ibasis_r(1) = Ibasis_r(1) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, ke), 0)
            If InsuB.BoolFutanInsu(ReseB.SKI(3, ke), 2, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then Ibasis_r(2) = Ibasis_r(2) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, ke), 0)
            If InsuB.BoolFutanInsu(ReseB.SKI(3, ke), 3, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then Ibasis_r(3) = Ibasis_r(3) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, ke), 0)
            If InsuB.BoolFutanInsu(ReseB.SKI(3, ke), 4, InsuDataB.Icust_aged(InsuDataB.IpresNo)) Then Ibasis_r(4) = Ibasis_r(4) + InsuB.AcquKasanPointInsu(ReseB.SKI(4, ke), 0)

            ' Called once per addition line with its index, between the base additions and the
            ' per-burden additions.
            ReseKihonKasanMGrese(ke)

            ' SKI column 6 is the per-burden addition code, and its main share follows the same
            ' slot 0 or 5 choice as above.
            If InsuB.AcquFutanbetuKasanInsu(ReseB.SKI(6, ke), Itemp(0), Itemp(1), Itemp(2), Itemp(3), Itemp(4)) Then

                If ReseB.Bcu_kouhi(0) Then
                    Icons_add_r(5) = Icons_add_r(5) + Itemp(0)
                Else
                    Icons_add_r(0) = Icons_add_r(0) + Itemp(0)
                End If
                Icons_add_r(1) = Icons_add_r(1) + Itemp(1)
                Icons_add_r(2) = Icons_add_r(2) + Itemp(2)
                Icons_add_r(3) = Icons_add_r(3) + Itemp(3)
                Icons_add_r(4) = Icons_add_r(4) + Itemp(4)

            End If

        Next


        Call PUB_PRE_hikaku()
        '加算省略CUST 
        Call CUST_Control()
        ' Ir_hoken was taken from the digits of Skind_r as it was read; after this line Skind_r
        ' holds the converted type, so the digit split must stay above it.
        ReseB.Skind_r = InsuB.AcquSyubetuDbReseInsu(ReseB.Skind_r, ReseB.Schoice_month & "/10") '/10はなくてもよい

        Cursor.Current = Cursors.Default
        ' Leaving here returns False, the default value of the function's Boolean result.
        Exit Function

ErrorHandler:
        ' The callers take True as a record that could not be read and cancel its display.
        Cursor.Current = Cursors.Default
        mainB.CloseNewDrugCON(YAC)
        MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        Return True
    End Function
    ''' <summary>
    ''' Sets the aged flag for the current prescription slot from the insurer number and the first
    ''' public number. Bkokuho is True only when AcquHokenInsu gives 1, 3 or 5 for the insurer
    ''' number.
    ''' </summary>
    Private Sub CUST_Control()

        InsuDataB.Icust_aged(InsuDataB.IpresNo) = InsuB.KouhiAgedInsu(DBin_outB.SinsuS_no, DBin_outB.SpubS1_No)
        If InsuB.AcquHokenInsu(DBin_outB.SinsuS_no) = 1 Or InsuB.AcquHokenInsu(DBin_outB.SinsuS_no) = 3 Or InsuB.AcquHokenInsu(DBin_outB.SinsuS_no) = 5 Then
            Bkokuho = True
        Else
            Bkokuho = False
        End If


    End Sub

    ''' <summary>
    ''' Copies the current record from DBin_outB, ReseB and the form's totals into the text boxes.
    ''' Panels for public-expense slots whose flag is off are not written, so they keep their
    ''' earlier text.
    ''' </summary>
    Private Sub SCREEN_OUT()
        '画面表示
        detailsT0.Text = DBin_outB.ScustS_name
        detailsT1.Text = DBin_outB.ScustS_birth
        detailsT2.Text = DBin_outB.ScustS_disti & MG_reseB7.ConvSeibetuMG(False, DBin_outB.ScustS_disti)
        detailsT3.Text = DBin_outB.SinsuS_no
        detailsT4.Text = DBin_outB.SinsuS_kigou
        detailsT5.Text = DBin_outB.SinsuS_bangou
        ' Ihen_flug above 0 together with Bhen_LI_flug selects the values held in the Shen_ fields
        ' over the computed ones, here and in each burden box below.
        If Ihen_flug > 0 And Bhen_LI_flug Then
            detailsT6.Text = ReseB.Shen_kyufu_wari
        Else
            detailsT6.Text = DBin_outB.IinsuS_futan
        End If
        detailsT7.Text = DBin_outB.SloS_kigou
        detailsT8.Text = ReseB.Skind_r
        ' The type box is replaced only when BDX_sitei_nasi is False and SDX_print has exactly 3
        ' characters.
        If BDX_sitei_nasi = False Then
            If Len(SDX_print) = 3 Then detailsT8.Text = InsuB.AcquSyubetuDbInsu(SDX_print, ReseB.Schoice_month & "/10") '/10は必須
        End If

        kouhi_1T0.Text = DBin_outB.SpubS1_No
        kouhi_1T1.Text = DBin_outB.SpubS1_zyukyu

        kouhi_2T0.Text = DBin_outB.SpubS2_No
        kouhi_2T1.Text = DBin_outB.SpubS2_zyukyu

        kouhi_3T0.Text = DBin_outB.SpubS3_No
        kouhi_3T1.Text = DBin_outB.SpubS3_zyukyu

        kouhi_4T0.Text = DBin_outB.SpubS4_No
        kouhi_4T1.Text = DBin_outB.SpubS4_zyukyu


        doctorT0.Text = ReseB.Smedical_r
        doctorT1.Text = ReseB.Sdoctor_name(1)
        doctorT2.Text = ReseB.Sdoctor_name(2)
        doctorT3.Text = ReseB.Sdoctor_name(3)
        doctorT4.Text = ReseB.Sdoctor_name(4)
        doctorT5.Text = ReseB.Sdoctor_name(5)
        doctorT6.Text = ReseB.Sdoctor_name(6)
        doctorT7.Text = ReseB.Sdoctor_name(7)
        doctorT8.Text = ReseB.Sdoctor_name(8)


        insuranceT0.Text = ReseB.Iacceptance_r(0)
        insuranceT1.Text = ReseB.Ipoint_r(0)
        If Ihen_flug > 0 And Bhen_LI_flug Then
            insuranceT2.Text = ReseB.Shen_futan(0)
        ElseIf Bzikogen Then
            insuranceT2.Text = ReseB.Izikogen_futa_r(0)
        Else
            insuranceT2.Text = Ifutan_r(0)
        End If

        insuranceT3.Text = Ibasis_r(0)
        ' The addition text gets its prefix only when the time addition is positive; for 0, only
        ' the number shows.
        If Itime_add_r(0) > 0 Then
            insuranceT4.Text = S_Kkasan_mozi & "-" & Itime_add_r(0)
        Else
            insuranceT4.Text = Itime_add_r(0)
        End If

        insuranceT5.Text = S_Yakugaku_mozi & "-" & Icons_add_r(0)
        If ReseB.Bcu_kouhi(1) Then
            kouhiT0.Text = ReseB.Iacceptance_r(1)
            kouhiT1.Text = ReseB.Ipoint_r(1)
            If Ihen_flug > 0 And Bhen_LI_flug Then
                kouhiT2.Text = ReseB.Shen_futan(1)
            Else
                kouhiT2.Text = Ifutan_r(1)
            End If
            kouhiT3.Text = Ibasis_r(1)
            kouhiT4.Text = Itime_add_r(1)
            kouhiT5.Text = Icons_add_r(1)
            If Ihen_flug > 0 And Bhen_LI_flug Then
                ' Shen_koufutan is indexed one below the slot number, so slot 1 reads index 0 and
                ' slot 2 reads index 1; slots 3 and 4 have no such box.
                kouhiT6.Text = ReseB.Shen_koufutan(0)
            Else
                kouhiT6.Text = ReseB.Izikogen_futa_r(1)
            End If
        End If
        If ReseB.Bcu_kouhi(2) Then
            kouhi2T0.Text = ReseB.Iacceptance_r(2)
            kouhi2T1.Text = ReseB.Ipoint_r(2)
            If Ihen_flug > 0 And Bhen_LI_flug Then
                kouhi2T2.Text = ReseB.Shen_futan(2)
            Else
                kouhi2T2.Text = Ifutan_r(2)
            End If
            kouhi2T3.Text = Ibasis_r(2)
            kouhi2T4.Text = Itime_add_r(2)
            kouhi2T5.Text = Icons_add_r(2)
            If Ihen_flug > 0 And Bhen_LI_flug Then
                kouhi2T6.Text = ReseB.Shen_koufutan(1)
            Else
                kouhi2T6.Text = ReseB.Izikogen_futa_r(2)
            End If
        End If
        If ReseB.Bcu_kouhi(3) Then
            kouhi3T0.Text = ReseB.Iacceptance_r(3)
            kouhi3T1.Text = ReseB.Ipoint_r(3)
            If Ihen_flug > 0 And Bhen_LI_flug Then
                kouhi3T2.Text = ReseB.Shen_futan(3)
            Else
                kouhi3T2.Text = Ifutan_r(3)
            End If
            kouhi3T3.Text = Ibasis_r(3)
            kouhi3T4.Text = Itime_add_r(3)
            kouhi3T5.Text = Icons_add_r(3)
        End If
        If ReseB.Bcu_kouhi(4) Then
            kouhi4T0.Text = ReseB.Iacceptance_r(4)
            kouhi4T1.Text = ReseB.Ipoint_r(4)
            If Ihen_flug > 0 And Bhen_LI_flug Then
                kouhi4T2.Text = ReseB.Shen_futan(4)
            Else
                kouhi4T2.Text = Ifutan_r(4)
            End If
            kouhi4T3.Text = Ibasis_r(4)
            kouhi4T4.Text = Itime_add_r(4)
            kouhi4T5.Text = Icons_add_r(4)
        End If

        ' Slot 5 is shown when Iheiyou is above 0, not by Bcu_kouhi(0), which is the flag that
        ' chose slot 5 in ReadMGrese.
        If Iheiyou > 0 Then
            ihoT0.Text = ReseB.Iacceptance_r(5)
            ihoT1.Text = ReseB.Ipoint_r(5)


            If Ihen_flug > 0 And Bhen_LI_flug Then
                ihoT2.Text = ReseB.Shen_futan(5)
            ElseIf Bzikogen Then
                ihoT2.Text = ReseB.Izikogen_futa_r(5)
            Else
                ihoT2.Text = Ifutan_r(5)
            End If
            ihoT3.Text = Ibasis_r(5)
            ihoT4.Text = Itime_add_r(5)
            ihoT5.Text = Icons_add_r(5)
        End If

        ' The grid is filled last, after all the text boxes.
        Call FG_RESE_GRIDSHOW(detailsDGV, 2)
    End Sub
End Class
