' Two routines work on the prescription that InsuDataB.IpresNo selects, reading and writing
' InsuDataB arrays in place and prompting the user through modal dialogs. CDS_DR_ADD_TYUKASAN
' works one group at a time. It gathers the codes listed in drug field 7, keeps one code per
' master key, and appends them as "countxcode," entries to zai field 9. It then decides which zai
' keep the 430004770 and 430004870 entries. CDS_FUTAN_KIN turns the point totals and the burden
' rate into the patient amount in Lpres_futankin(IpresNo, 0), applying any reduction, exemption or
' deferral and setting the four status flags.
Option Strict Off
Option Explicit On
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' I_co_max is the highest group number to process, so groups 0 through I_co_max are handled in
    ''' order.
    ''' </summary>
    Public Sub CDS_DR_ADD_TYUKASAN(ByVal I_co_max As Integer)
        Dim Irrec As Integer
        Dim G_max As Integer
        Dim Gi_max As Integer
        Dim Brecedupli As Boolean
        Dim Bkasandupli As Boolean
        Dim kasan_gyousu As String = ""
        Dim Bihhou_date_zai As Boolean
        Dim Bfst As Boolean
        Dim kasan_rec As Integer
        Dim i, ii As Integer
        Dim Skugiri_barcode As String
        Dim m, k As Integer
        Dim Irecno_save As Integer
        Dim S1 As String
        Dim Bbreak1 As Boolean
        Dim Makugiri_barcode() As String
        Dim Bzai_can_kasan_tt() As Boolean
        Dim Mkasan_drug(,) As String
        Bihhou_date_zai = False
        Bfst = False
        ' Makugiri_barcode holds the merged add-on string for each group until it is written to a
        ' zai.
        ReDim Makugiri_barcode(I_co_max)
        ' Flags are indexed by zai and are never reset between groups, so a zai marked while
        ' scanning one group stays marked for every later group.
        ReDim Bzai_can_kasan_tt(InsuDataB.Izai_array_suu(InsuDataB.IpresNo))
        For Irrec = 0 To I_co_max
            G_max = 0
            kasan_rec = 0
            ' Mkasan_drug is emptied for each group so that codes from one group never carry over
            ' to the next; any error from Erase is ignored.
            On Error Resume Next
            Erase Mkasan_drug
            On Error GoTo 0
            For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                ' A drug is used only if PD_PZdataInDa maps its field 0 to the current group
                ' number (compared as text) and its field 7 is non-empty.
                If InsuDataB.PD_PZdataInDa(InsuDataB.IpresNo, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i), 1) = Format(Irrec, "") And Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, i)) > 0 Then
                    Skugiri_barcode = InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, i)
                    ' Marks the first zai whose field 0 equals the drug's field 0, so only that
                    ' zai can receive add-ons later.
                    For m = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                        If InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, m) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i) Then
                            Bzai_can_kasan_tt(m) = True
                            Exit For
                        End If
                    Next m
                    ' Each pass takes one token S1 from LeftStrS and keeps the rest from RightStr.
                    ' The loop ends when the remainder is empty.
                    Do While Skugiri_barcode <> ""
                        S1 = LeftStrS(Skugiri_barcode, ",")
                        Skugiri_barcode = RightStr(Skugiri_barcode, ",")
                        Brecedupli = False
                        If kasan_rec = 0 Then
                            ReDim Preserve Mkasan_drug(2, kasan_rec)
                            Mkasan_drug(0, kasan_rec) = AcquTyouMastRese(S1, 52)
                            Mkasan_drug(1, kasan_rec) = S1
                            Mkasan_drug(2, kasan_rec) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 4, i)
                            kasan_rec = kasan_rec + 1
                        Else
                            ' Row 0 is the master key from AcquTyouMastRese(code, 52). An entry is
                            ' added only when its key is new, so keys stay unique and at most one
                            ' index can match.
                            For m = 0 To kasan_rec - 1
                                If AcquTyouMastRese(S1, 52) = Mkasan_drug(0, m) Then
                                    Brecedupli = True
                                    Irecno_save = m
                                End If
                            Next m
                            If Brecedupli Then
                                ' For a duplicate key, the code with the larger Val of master
                                ' field 12 wins. Only row 1 is replaced; row 2 keeps the count
                                ' from the drug that first added the key.
                                If Val(AcquTyouMastRese(Mkasan_drug(1, Irecno_save), 12)) < Val(AcquTyouMastRese(S1, 12)) Then
                                    Mkasan_drug(1, Irecno_save) = S1
                                End If
                            Else
                                ReDim Preserve Mkasan_drug(2, kasan_rec)
                                Mkasan_drug(0, kasan_rec) = AcquTyouMastRese(S1, 52)
                                Mkasan_drug(1, kasan_rec) = S1
                                Mkasan_drug(2, kasan_rec) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 4, i)
                                kasan_rec = kasan_rec + 1
                            End If
                        End If
                    Loop
                End If
            Next i
            If kasan_rec > 0 Then
                Gi_max = 0
                ' Counts the marked zai in this group. kasan_gyousu ends up holding field 7 of the
                ' last one, which names the zai in the prompt.
                For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                    If InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, i) = Format(Irrec, "") And Bzai_can_kasan_tt(i) Then
                        kasan_gyousu = InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, i)
                        Gi_max = Gi_max + 1
                    End If
                Next i
                Bkasandupli = False
                ' Only when two or more marked zai share the group is the user asked whether to
                ' put all add-ons on one line; Yes sets Bkasandupli.
                If Gi_max > 1 Then
                    Call GuideB7.GuideIndicateGu("PrIn9_2", 1)
                    If MsgBox(kasan_gyousu + " で、加算が算定されている剤が複数存在します。" + "加算を一行にまとめますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then Bkasandupli = True
                End If
                ' With zero marked zai and no merge, control goes to the per-code branch below,
                ' where every test needs a marked zai, so nothing is written.
                If Gi_max = 1 Or Bkasandupli Then
                    For k = 0 To kasan_rec - 1
                        ' Only 9-character codes go into the merged string. For example, count "3"
                        ' with code 123456789 adds "3x123456789,".
                        If Len(Mkasan_drug(1, k)) = 9 Then
                            Makugiri_barcode(Irrec) = Makugiri_barcode(Irrec) + Mkasan_drug(2, k) + "x" + Mkasan_drug(1, k) + ","
                        End If
                    Next k
                    ' The merged string goes to the first marked zai in the group whose
                    ' Lpres_tyouzairyou(…, 0, i) is positive. Clearing the buffer afterwards tells
                    ' the next step that it has been placed.
                    For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                        If InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, i) = Format(Irrec, "") And InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 0, i) > 0 And Bzai_can_kasan_tt(i) Then
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i) = Makugiri_barcode(Irrec)
                            Makugiri_barcode(Irrec) = ""
                            Exit For
                        End If
                    Next i
                    ' If no zai took the string, placement falls back to counting every zai in the
                    ' group, marked or not.
                    If Len(Makugiri_barcode(Irrec)) > 0 Then
                        Gi_max = 0
                        For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                            If InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, i) = Format(Irrec, "") Then
                                Gi_max = Gi_max + 1
                            End If
                        Next i
                        If Gi_max = 1 Then
                            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                                If InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, i) = Format(Irrec, "") Then
                                    ' When the group's only zai has Lpres_tyouzairyou 0, the
                                    ' string is first run through AcquKanriUpdateInsu for each of
                                    ' 430000670, 430000770, 430000870 and 430000970, with an empty
                                    ' third argument and mode 3.
                                    If InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 0, i) = 0 Then
                                        Makugiri_barcode(Irrec) = AcquKanriUpdateInsu(Makugiri_barcode(Irrec), "430000670", "", 3)
                                        Makugiri_barcode(Irrec) = AcquKanriUpdateInsu(Makugiri_barcode(Irrec), "430000770", "", 3)
                                        Makugiri_barcode(Irrec) = AcquKanriUpdateInsu(Makugiri_barcode(Irrec), "430000870", "", 3)
                                        Makugiri_barcode(Irrec) = AcquKanriUpdateInsu(Makugiri_barcode(Irrec), "430000970", "", 3)
                                    End If
                                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i) = Makugiri_barcode(Irrec)
                                End If
                            Next i
                        ElseIf Gi_max > 1 Then
                            Skugiri_barcode = Makugiri_barcode(Irrec)
                            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                                If InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, i) = Format(Irrec, "") Then
                                    ' With several zai, the string goes only to the first marked
                                    ' zai whose Lpres_tyouzairyou is 0. Clearing the buffer keeps
                                    ' any later zai from receiving it again.
                                    If InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 0, i) = 0 And Bzai_can_kasan_tt(i) Then
                                        Makugiri_barcode(Irrec) = AcquKanriUpdateInsu(Makugiri_barcode(Irrec), "430000670", "", 3)
                                        Makugiri_barcode(Irrec) = AcquKanriUpdateInsu(Makugiri_barcode(Irrec), "430000770", "", 3)
                                        Makugiri_barcode(Irrec) = AcquKanriUpdateInsu(Makugiri_barcode(Irrec), "430000870", "", 3)
                                        Makugiri_barcode(Irrec) = AcquKanriUpdateInsu(Makugiri_barcode(Irrec), "430000970", "", 3)
                                        InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i) = Makugiri_barcode(Irrec)
                                        Makugiri_barcode(Irrec) = ""
                                    End If
                                End If
                            Next i
                        End If
                    End If
                Else
                    ' This branch covers a declined merge, or no marked zai. Each kept code is
                    ' appended to the field 9 of the marked zai whose own drugs (drug field 0
                    ' equal to the zai index) list that code in field 7.
                    For k = 0 To kasan_rec - 1
                        Bbreak1 = False
                        For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                            If InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, i) = Format(Irrec, "") And Bzai_can_kasan_tt(i) Then
                                For ii = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                                    If InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, ii) = Format(i, "") And Len(Mkasan_drug(1, k)) > 0 And InStr(InsuDataB.Spres_drug(InsuDataB.IpresNo, 7, ii), Mkasan_drug(1, k)) > 0 Then
                                        InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i) + Mkasan_drug(2, k) + "x" + Mkasan_drug(1, k) + ","
                                        ' A key other than 2 or 4 is written once: Bbreak1 stops
                                        ' the zai scan at the first hit. Key 2 stops the drug scan
                                        ' but moves on, so each zai gets it at most once. Key 4 is
                                        ' appended for every matching drug in every zai.
                                        If Mkasan_drug(0, k) <> 2 AndAlso Mkasan_drug(0, k) <> 4 Then
                                            Bbreak1 = True
                                            Exit For
                                        End If
                                        If Mkasan_drug(0, k) = 2 Then Exit For
                                    End If
                                Next ii
                            End If
                            If Bbreak1 Then Exit For
                        Next i
                    Next k
                    ' The per-code branch ends by running field 9 of each marked zai in the group
                    ' whose Lpres_tyouzairyou is 0 through the same four-code AcquKanriUpdateInsu
                    ' step.
                    For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                        If InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, i) = Format(Irrec, "") And Bzai_can_kasan_tt(i) Then
                            If InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 0, i) = 0 Then
                                InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i) = AcquKanriUpdateInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i), "430000670", "", 3)
                                InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i) = AcquKanriUpdateInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i), "430000770", "", 3)
                                InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i) = AcquKanriUpdateInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i), "430000870", "", 3)
                                InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i) = AcquKanriUpdateInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, i), "430000970", "", 3)
                            End If
                        End If
                    Next i
                End If
            End If
        Next Irrec
        ' Irrec is reused here as a zai index. Bihhou_date_zai is set when any zai carrying 430004770
        ' or 430004870 has field 5 equal to Iihhou_date.
        For Irrec = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            If InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004770") > 0 Or InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004870") > 0 Then
                If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Irrec)) = InsuDataB.Iihhou_date(InsuDataB.IpresNo) Then
                    Bihhou_date_zai = True
                    Exit For
                End If
            End If
        Next Irrec
        ' Bfst becomes True after the first zai, in index order, whose field 9 still holds either
        ' code once its own update has run. From then on every later zai holding a code is
        ' updated.
        Bfst = False
        For Irrec = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            If Bihhou_date_zai Then
                ' A zai dated on Iihhou_date is left alone only until Bfst is set. The 430004770
                ' test comes first, so a zai holding both codes has only 430004770 handled in this
                ' pass.
                If InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004770") > 0 AndAlso (Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Irrec)) <> InsuDataB.Iihhou_date(InsuDataB.IpresNo) Or Bfst) Then
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec) = AcquKanriUpdateInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004770", "", 3)
                ElseIf InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004870") > 0 AndAlso (Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Irrec)) <> InsuDataB.Iihhou_date(InsuDataB.IpresNo) Or Bfst) Then
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec) = AcquKanriUpdateInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004870", "", 3)
                End If
            Else
                ' The And binds tighter than the Or, so a zai is updated when (field 5 is before
                ' Iihhou_date and Ipres_bunkatu is not 1) or Bfst is set. For example, date 15,
                ' field 5 = 10 and bunkatu 0 gives an update.
                If InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004770") > 0 AndAlso (Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Irrec)) < (InsuDataB.Iihhou_date(InsuDataB.IpresNo)) And Not (InsuDataB.Ipres_bunkatu(InsuDataB.IpresNo) = 1) Or Bfst) Then
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec) = AcquKanriUpdateInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004770", "", 3)
                ElseIf InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004870") > 0 AndAlso (Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Irrec)) < (InsuDataB.Iihhou_date(InsuDataB.IpresNo)) And Not (InsuDataB.Ipres_bunkatu(InsuDataB.IpresNo) = 1) Or Bfst) Then
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec) = AcquKanriUpdateInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004870", "", 3)
                End If
            End If
            If InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004770") > 0 Or InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 9, Irrec), "430004870") > 0 Then
                Bfst = True
            End If
        Next Irrec
    End Sub
    ''' <summary>
    ''' The amount is Int(points × rate / 100 + 0.5) × 10, where points = P0 − P1 − P2 + P4 from
    ''' Lpres_point(IpresNo, 4, n). For example, 500 − 50 − 0 + 10 = 460; at 30 this gives 138.5,
    ''' then 138, so 1380.
    ''' </summary>
    Private Sub CDS_FUTAN_KIN(ByVal Igen_suu As Integer, ByVal Lm_rece As Integer)
        ' The flags are cleared first so that only the branches taken below can set them for this
        ' prescription.
        Bkokugen(InsuDataB.IpresNo) = False
        Brougen(InsuDataB.IpresNo) = False
        Bsyokumu(InsuDataB.IpresNo) = False
        Bzikogen(InsuDataB.IpresNo) = False

        If InsuDataB.Sgen_pres_kubun(InsuDataB.IpresNo) = "" And InsuDataB.Sinsu_pres_syoku(InsuDataB.IpresNo) = "" Then
            ' A rate below 1, zero or negative, must be confirmed. Otherwise the typed value
            ' replaces Iinsu_pres_futan before the amount is computed.
            If InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) < 1 Then
                If MsgBox("患者の負担割合は、" & InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) & "でよろしいですか？", MsgBoxStyle.YesNo) = vbYes Then
                    InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) = (Int((InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 0) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 1) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 2) + InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 4)) * InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) / 100 + 0.5)) * 10
                Else
                    InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) = Val(ChrCndA(InputBox("患者の負担割合を入力して下さい。", "負担割合(%)", InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo)))) ' VAL("") = 0
                    InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) = Int((InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 0) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 1) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 2) + InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 4)) * InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) / 100 + 0.5) * 10
                End If
            Else
                InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) = Int((InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 0) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 1) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 2) + InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 4)) * InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) / 100 + 0.5) * 10
            End If
        Else
            If InsuDataB.Sgen_pres_kubun(InsuDataB.IpresNo) <> "" Then
                If Val(InsuDataB.Sgen_pres_kubun(InsuDataB.IpresNo)) = 1 Then
                    If InsuDataB.Igen_pres_wari(InsuDataB.IpresNo) > 0 Then
                        ' The reduction % typed in the box applies to the rounded point amount:
                        ' (points × (100 − %) + 50) × 0.01, truncated, then × 10. For example, 138
                        ' at 20 % gives 110.9, then 110, so 1100. Igen_pres_wari itself is not
                        ' updated.
                        InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) = Int((Int((InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 0) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 1) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 2) + InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 4)) * InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) / 100 + 0.5) * (100 - Val(ChrCnd(InputBox("患者の減額割合は、" & InsuDataB.Igen_pres_wari(InsuDataB.IpresNo) & " % です。よろしいですか ?", "減額割合(%)", InsuDataB.Igen_pres_wari(InsuDataB.IpresNo))))) + 50) * 0.01) * 10
                        Bkokugen(InsuDataB.IpresNo) = True
                    ElseIf InsuDataB.Lgen_pres_kin(InsuDataB.IpresNo) > 0 Then
                        InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) = Int((InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 0) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 1) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 2) + InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 4)) * InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) / 100 + 0.5) * 10
                        ' Lkokugen_kin is seeded from Lgen_pres_kin only when it is still 0 and
                        ' Igen_suu is 0; otherwise the balance already held is offered.
                        If Lkokugen_kin(InsuDataB.IpresNo) = 0 And Igen_suu = 0 Then
                            Lkokugen_kin(InsuDataB.IpresNo) = InsuDataB.Lgen_pres_kin(InsuDataB.IpresNo)
                        End If
                        InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) = Int(InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) - Int(Val(ChrCnd(InputBox("患者の今月の減額金額(円)は、" & Lkokugen_kin(InsuDataB.IpresNo) & " 円です。よろしいですか ?", "減額金額(円)", Lkokugen_kin(InsuDataB.IpresNo))))))
                        ' If the typed yen exceeds the amount, the shortfall is kept as the
                        ' balance. For example, 1380 − 2000 = −620, so Lkokugen_kin becomes 620;
                        ' otherwise it becomes 0.
                        If InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) < 0 Then
                            Lkokugen_kin(InsuDataB.IpresNo) = Math.Abs(InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0))
                        Else
                            Lkokugen_kin(InsuDataB.IpresNo) = 0
                        End If
                        Bkokugen(InsuDataB.IpresNo) = True
                    End If
                ElseIf Val(InsuDataB.Sgen_pres_kubun(InsuDataB.IpresNo)) = 2 Then
                    ' Exemption (2) and deferral (3) zero the amount only when confirmed. A No
                    ' answer, or division 1 with neither a rate nor an amount, leaves Bkokugen
                    ' False, so the plain amount below applies.
                    If MsgBox("患者の国保負担金を「免除」してよろしいですか？", MsgBoxStyle.YesNo) = vbYes Then
                        InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) = 0
                        Bkokugen(InsuDataB.IpresNo) = True
                    End If
                ElseIf Val(InsuDataB.Sgen_pres_kubun(InsuDataB.IpresNo)) = 3 Then
                    If MsgBox("患者の国保負担金を「徴収猶予」してよろしいですか？", MsgBoxStyle.YesNo) = vbYes Then
                        InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) = 0
                        Bkokugen(InsuDataB.IpresNo) = True
                    End If
                End If
                If Not Bkokugen(InsuDataB.IpresNo) Then
                    InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) = Int((InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 0) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 1) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 2) + InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 4)) * InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) / 100 + 0.5) * 10
                End If
            End If
            ' This block runs after the reduction block. Both of its paths recompute the plain
            ' amount, so when both fields are set, any reduced or zeroed amount is replaced while
            ' Bkokugen stays as it was set.
            If InsuDataB.Sinsu_pres_syoku(InsuDataB.IpresNo) <> "" Then
                If MsgBox("職務上の取り扱いとしてよろしいですか？", MsgBoxStyle.YesNo) = vbYes Then
                    Bsyokumu(InsuDataB.IpresNo) = True
                End If
                ' The rate question is asked whether or not the work-related handling was
                ' accepted; Bsyokumu records only that first answer.
                If MsgBox("患者の負担割合は、" & InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) & "でよろしいですか？", MsgBoxStyle.YesNo) = vbYes Then
                    InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) = Int((InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 0) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 1) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 2) + InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 4)) * InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) / 100 + 0.5) * 10
                Else
                    InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) = Val(ChrCnd(InputBox("患者の負担割合を入力して下さい。", "負担割合", InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo)))) ' VAL("") = 0
                    InsuDataB.Lpres_futankin(InsuDataB.IpresNo, 0) = Int((InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 0) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 1) - InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 2) + InsuDataB.Lpres_point(InsuDataB.IpresNo, 4, 4)) * InsuDataB.Iinsu_pres_futan(InsuDataB.IpresNo) / 100 + 0.5) * 10
                End If
            End If
        End If
    End Sub
End Class
