' Draws one printed page of a patient's medicine information sheet. The page has a header with
' patient, date, institution, doctor and pharmacy details, then column titles, then one framed row
' per drug showing its name, photo or code, generic notes, doses, usage, action and cautions.
' JyouhouDoctPrint runs once per page and walks the zai groups and their drug rows from the cursor
' it receives. It ends a page when Ij_page_dr_suu rows are drawn or when the doctor changes,
' writes the cursor and page number back through ByRef arguments and sets HasMorePages. When
' nothing remains it sets Bj_last_page instead.
Option Strict Off
Option Explicit On
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Izai, Idrug and Ipag are the resume cursor and the last printed page number; they are read
    ''' on entry and rewritten before each page break. Sdhd, Sdoc and Skamoku carry the current
    ''' doctor key, name and department text between pages so the next header shows the right
    ''' doctor. Idoc_dr is reset on entry and ends as the row count of this page. SIx and SIy are
    ''' the page origin, SIintervals_y is the row pitch and SIbairitu multiplies every layout
    ''' coordinate. SIy_end returns the unscaled bottom of the last row. The result is True on the
    ''' normal exits and stays False when error 9 ends the call.
    ''' </summary>
    Private Function JyouhouDoctPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef Izai As Integer, ByRef Idrug As Integer, ByRef Ipag As Integer, ByRef Idoc_dr As Integer, ByRef Sdhd As String, ByRef Sdoc As String, ByRef Skamoku As String, ByVal SIx As Single, ByVal SIy As Single, ByVal SIintervals_y As Single, ByVal SIbairitu As Single, ByRef SIy_end As Single) As Boolean

        ' Eight-entry palette indexed by role: 0 for header and plain text, 1 for names of drugs
        ' that are neither internal nor as-needed, 2 for as-needed (屯服) items, 3 for internal drug
        ' names, 4 for row frames, 5 for dose values, 6 for the memo line and regular totals, and
        ' 7 for usage text.
        Dim ZI_bu_cs(7), K_cs As System.Drawing.Color
        Dim Scomment_siyou, ksjk, Sgsjo, K1 As String
        Dim Siwari, Sensyu, Schk_zai, Sdocname, Sn_tairw, Surusuu, Sdrug_siyouho As String
        Dim Spkey, Spkeyname, Skeyword_hosp, Skeyword_phar, Spfid, Sdefault_hosp As String
        Dim iryou_kikan_Renkei As Boolean
        Dim Img As System.Drawing.Image
        Dim rec1 As System.Drawing.RectangleF
        Dim rec2 As System.Drawing.RectangleF
        Dim douitu_dr_co, Sthera, Tensu, Sc_s As Integer
        Dim YItxtkey, Skey1, Skey_name, Saite, NewKey As String
        Dim Spd_array(4), commandtxt, orderkey, Snow_date_Renkei, Shien_spe_txt, defhaodernum, leftketa8w, rightketa8w As String
        Dim mas_no, drug_No, I, Bsrec_dr_find, BJZcfhou_find, Bspic_find, Bzaikonasi, Bhospital_db_array_find, Bhalfbi_find, Brouhi_sirusi_find As Boolean
        Dim Jk, Jh, JJ, Bunkatu_suu, i1, p2 As Integer
        Dim Izai_i, Idrug_i As Integer
        Dim sqltxt As String
        Dim DrugDB As System.Data.OleDb.OleDbConnection
        Dim TyouzaiDB As System.Data.OleDb.OleDbConnection
        Dim intervals2 As Integer
        Dim sajyou, Sing_next_pege, Sihanone, bun_row_rireki, bun_row_yamiins_rireki, bunki_co As Integer
        Dim grada As Color
        Dim Hosp_su, Pag_su, Pie_color, Bairitu, Rec_co, R_co, Rec_dr_co, Bikou_chk As Integer
        Dim bikou, Sotimira, Say, BMjust, K_zuu, Safter_kigou As String
        Dim FJx, Dr_space, Br_x, Car_y As Single
        Dim Bairitu_moji As Single
        Dim Twip_x, Twip_y, Mm_twip, Pix_x, Pix_y As Single
        Dim asx, finx, gx, deb_x, tail_x, titlex, Sdx, Sdy, Bkouhin, Bkouseisitu, Bkounou, Bkoukai, Bkosei, Bcochk As Boolean
        Dim Rbut As System.Windows.Forms.RadioButton
        Dim Image_margin_x, Image_margin_y, P_zai_y As Single
        Dim image_height As Single
        Dim image_width As Single
        Dim PAG As Integer
        Dim SPD, FONT As System.Drawing.Font
        Dim PEN As System.Drawing.Pen
        Dim BRSH_Red As SolidBrush
        Dim Bipag As Boolean
        Dim FlenB As Single
        Dim Dhd_img, Stit As String
        Dim Dhd_data, Sbikou(15) As String
        ' Fixed strings for the page: 0 is the patient name, 1 the title with the page counter, 2
        ' the dispensing date and 3 the medical institution. 4 is the memo line, and 5 to 8 are
        ' the pharmacy address, telephone, store name and pharmacist line. 9 to 12 are the column
        ' titles, 13 and 14 are the two alternative photo-column titles, and 15 to 19 are the five
        ' dose-slot labels.
        Dim Comment_Teikei(24) As String
        Dim Siyou_bango, PagDH, PagZai, PagDatFlg, PagDH_B, PagDr_B As Integer
        Dim Line_T As String
        Dim sendmes As String
        Dim PFlen1, PFlen2 As PrintFontLen
        Dim sflen As Single
        Dim sxdeb, sydeb As Single
        Dim SsXmarg1 As Single
        Dim SsYmarg1 As Single
        Dim Stensuu As String

        ' One brush serves all text. Its Color is reassigned before each group of strings, so any
        ' new drawing must set the colour it needs rather than rely on the one left by the
        ' previous step.
        BRSH_Red = New SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0, 200))
        ' Shared pen whose Width is switched between 0.5 for outer frames, 0.3 for column dividers
        ' and 0.1 for the thin lines inside the name cell.
        PEN = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, 0, 0), 1)

        PFlen1 = New PrintFontLen()

        ' Installed only after the brush and pen exist; the ErrorHandler label at the end decides
        ' whether an error ends the page or is skipped.
        On Error GoTo ErrorHandler

        ' Page number of this page. With Ipag = 0 on the first call, PAG is 1 and the title reads
        ' (1/Ij_page_suu). Ipag is set to PAG before a page break, so the next call prints page 2.
        PAG = Ipag + 1

        ' With colour printing each role gets its own hue: for example index 1 is red (200,0,0), 2
        ' is green and 3 is blue. Otherwise the loop below makes all eight entries black, so the
        ' role-based recolouring later has no visible effect.
        If IniB.Bzyou_color Then
            ZI_bu_cs(0) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            ZI_bu_cs(1) = System.Drawing.Color.FromArgb(255, 200, 0, 0)
            ZI_bu_cs(2) = System.Drawing.Color.FromArgb(255, 0, 155, 0)
            ZI_bu_cs(3) = System.Drawing.Color.FromArgb(255, 0, 0, 200)
            ZI_bu_cs(4) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            ZI_bu_cs(5) = System.Drawing.Color.FromArgb(255, 200, 0, 80)
            ZI_bu_cs(6) = System.Drawing.Color.FromArgb(255, 50, 0, 200)
            ZI_bu_cs(7) = System.Drawing.Color.FromArgb(255, 200, 0, 150)
        Else
            For Izai_i = 0 To 7
                ZI_bu_cs(Izai_i) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            Next
        End If

        ' Both connections are opened for every page. They are closed on each path that leaves the
        ' function: the doctor-change break, the full-page break, the end of all drugs and error
        ' 9.
        TyouzaiDB = mainB.OpenNewTyouzaiCON()
        DrugDB = mainB.OpenNewDrugCON()

        ' English sheets build every label in English and romanize Japanese readings; otherwise
        ' the Japanese labels are used. The same flag also drives font fitting and the dose-text
        ' formats further down.
        If InsuDataB.Benglish(InsuDataB.IpresNo) Then
            ' When mainB.TaTo is set, the patient name and date come from TT_insu and the
            ' cons_co_dateT box instead of the per-prescription arrays.
            If mainB.TaTo Then
                Comment_Teikei(0) = InsuB.AcquNameInsu(TT_insu.Spres_name_tato) & " 様"
                Dim CultureInfo11 As New System.Globalization.CultureInfo("en-US")
                ' The "d" specifier with the en-US culture gives the month/day/year short pattern,
                ' whatever the machine's own culture is.
                Comment_Teikei(2) = "Date " & CDate(Me.cons_co_dateT.Text).ToString("d", CultureInfo11)
            Else
                Dim ccfg As String
                ' The patient's reading is converted to full-width with Japanese locale 1041, then
                ' to hiragana, and is then romanized by Usefle.HiraRoma. If the hiragana is empty,
                ' the Japanese name with the 様 suffix is printed instead.
                ccfg = StrConv(UsefulDB.RefData(TyouzaiDB, "insu_custs", "IC_customer", InsuDataB.Scust_pres_name(InsuDataB.IpresNo), "IC_furigana"), VbStrConv.Wide, 1041)
                K1 = StrConv(ccfg, VbStrConv.Hiragana, 1041)
                If Len(K1) > 0 Then
                    Comment_Teikei(0) = "Dear " & Usefle.HiraRoma(K1, "", 0)
                Else
                    Comment_Teikei(0) = InsuB.AcquNameInsu(InsuDataB.Scust_pres_name(InsuDataB.IpresNo)) & " 様"
                End If
                Dim CultureInfo11 As New System.Globalization.CultureInfo("en-US")
                Comment_Teikei(2) = "Date " & CDate(InsuDataB.Scons_pres_date(InsuDataB.IpresNo)).ToString("d", CultureInfo11)
            End If
            ' The page counter is appended to the title as PAG, a slash, and Ij_page_suu as the
            ' total.
            Comment_Teikei(1) = "It is a manual of medicine." & "(" & Format(PAG, "") & "/" & Format(Ij_page_suu, "") & ")"
            ' The institution's reading goes through the same width, hiragana and romanization
            ' steps as the patient's, but with no fallback when it is empty.
            K1 = StrConv(UsefulDB.RefData(TyouzaiDB, "hospitals", "HO_medical", Me.cons_hospT0.Text, "HO_furigana"), VbStrConv.Wide, 1041)
            K1 = StrConv(K1, VbStrConv.Hiragana, 1041)
            Comment_Teikei(3) = "Medical institution " & Usefle.HiraRoma(K1, "", 0)
            Comment_Teikei(4) = InsuB.ConvPrivEngInsu("COM", False)
            Comment_Teikei(5) = InsuB.ConvPrivEngInsu("ADD", False)
            Comment_Teikei(6) = InsuB.ConvPrivEngInsu("TEL", False)
            Comment_Teikei(7) = InsuB.ConvPrivEngInsu("NAME", False)
            Comment_Teikei(8) = "Pharmacist  " & InsuB.ConvPrivEngInsu(IniB.S_yakuzai, False)
            Comment_Teikei(9) = "Name of medicine"
            Comment_Teikei(10) = "Usage"
            Comment_Teikei(11) = "Action of the medicine"
            Comment_Teikei(12) = "Attention"
            Comment_Teikei(13) = "Photos|form-generic information, ingredient name, type"
            Comment_Teikei(14) = "Photo|Color(sign), an ingredient name, type"

            Comment_Teikei(15) = "Wake"
            Comment_Teikei(16) = "Morning"
            Comment_Teikei(17) = "Noon"
            Comment_Teikei(18) = "Evening"
            Comment_Teikei(19) = "Sleep"
            Comment_Teikei(20) = "times"
            Comment_Teikei(21) = "days"
            Comment_Teikei(22) = ""
            Comment_Teikei(23) = ""
            Comment_Teikei(24) = ""
        Else
            If mainB.TaTo Then
                Comment_Teikei(0) = InsuB.AcquNameInsu(TT_insu.Spres_name_tato) & " 様"
                ' Japanese date style: year, month and day without leading zeros, each followed by
                ' 年, 月 and 日.
                Comment_Teikei(2) = "調剤日 " & Format(CDate(Me.cons_co_dateT.Text), "yyyy年M月d日")
            Else
                Comment_Teikei(0) = InsuB.AcquNameInsu(InsuDataB.Scust_pres_name(InsuDataB.IpresNo)) & " 様"
                Comment_Teikei(2) = "調剤日 " & Format(CDate(InsuDataB.Scons_pres_date(InsuDataB.IpresNo)), "yyyy年M月d日")
            End If
            Comment_Teikei(1) = " のお薬の説明書です。" & "(" & Format(PAG, "") & "/" & Format(Ij_page_suu, "") & ")枚"
            Comment_Teikei(3) = "医療機関 " & InsuB.SharpRemoveInsu(Me.cons_hospT0.Text)
            Comment_Teikei(4) = memoT.Text
            Comment_Teikei(5) = PrivateB7.C_addres
            Comment_Teikei(6) = PrivateB7.C_tel
            Comment_Teikei(7) = PrivateB7.C_tenmei
            Comment_Teikei(8) = PrivateB7.C_position & "  " & IniB.S_yakuzai
            Comment_Teikei(9) = "薬　の　名　前"
            Comment_Teikei(10) = "使　用　法"
            Comment_Teikei(11) = "薬　の　作　用"
            Comment_Teikei(12) = "注　　　意"
            Comment_Teikei(13) = "写真|形・後発情報・成分名・種類"
            Comment_Teikei(14) = "写真|色(記号)・成分名・種類"

            Comment_Teikei(15) = "起"
            Comment_Teikei(16) = "朝"
            Comment_Teikei(17) = "昼"
            Comment_Teikei(18) = "夕"
            Comment_Teikei(19) = "寝"
            Comment_Teikei(20) = "回分"
            Comment_Teikei(21) = "日分"
            Comment_Teikei(22) = ""
            Comment_Teikei(23) = ""
            Comment_Teikei(24) = ""
        End If

        ' Idoc_dr counts rows on the current page. Resetting it here makes the first row drawn in
        ' this call satisfy Idoc_dr Mod Ij_page_dr_suu = 1, which is the test that draws the
        ' header block.
        Idoc_dr = 0

        ' Rec_dr_co is the row's position on the page and drives every y offset. Rec_co counts all
        ' rows drawn during this call and is compared with the drug count to tell whether a full
        ' page is also the last one.
        Rec_co = 0
        Rec_dr_co = 0

        ' Outer loop over zai groups from the resume point to the last index, inclusive. On normal
        ' completion the For counter ends one past the upper bound, and that value is what gets
        ' written back to Izai at the end.
        For Izai_i = Izai To InsuDataB.Izai_array_suu(InsuDataB.IpresNo) '全剤のﾙｰﾌﾟ

            ' The doctor state is seeded from the first zai only when printing starts from zai 0.
            ' On later pages Sdhd, Sdoc and Skamoku arrive from the previous call.
            If Izai_i = 0 Then
                Sdhd = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Izai_i)
                Sdoc = InsuB.AcquNameInsu(InsuB.ConvDHDInsu(TyouzaiDB, InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Izai_i), 0, False))
                Skamoku = InsuB.ConvDHDInsu(DrugDB, InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Izai_i), 2, False)
            End If

            ' Each pass scans drug rows from the resume index Idrug. It keeps only rows whose
            ' column-0 key equals this zai's column-0 key, so drugs print under their zai in array
            ' order.
            For Idrug_i = Idrug To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) '全薬剤のﾙｰﾌﾟ
                If InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug_i) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, Izai_i) Then

                    '//////////////////////// 医師の変更を検出する
                    If Not Idoc_dr Mod Ij_page_dr_suu = 0 And Not Sdhd = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Izai_i) Then

                        ' The doctor state is updated before leaving, so the next page's header
                        ' shows the new doctor and this test stays false when the same zai is
                        ' reached again.
                        Sdhd = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Izai_i)
                        Sdoc = InsuB.AcquNameInsu(InsuB.ConvDHDInsu(TyouzaiDB, InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Izai_i), 0, False))
                        Skamoku = InsuB.ConvDHDInsu(DrugDB, InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Izai_i), 2, False)

                        Idoc_dr = 0

                        ' Sample printing stamps 見本です three times at fixed offsets from SIx and
                        ' SIy, unscaled by SIbairitu. The same block is repeated at the other two
                        ' page ends.
                        If mainB.NoPrivate Then
                            sendmes = "見本です"

                            FONT = New System.Drawing.Font(IniB.Spr_font(0), 30, System.Drawing.FontStyle.Bold)

                            sxdeb = SIx + 10
                            sydeb = SIy + 20

                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)


                            sxdeb = SIx + 30
                            sydeb = SIy + 70

                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sxdeb = SIx + 80
                            sydeb = SIy + 120

                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                        End If

                        ' The next page resumes at this zai from drug index 0. The current drug
                        ' has not been drawn yet, so it prints first there.
                        Izai = Izai_i
                        Idrug = 0
                        Ipag = PAG
                        ' Setting HasMorePages makes the print framework raise PrintPage again,
                        ' and that is how the next call runs with the updated cursor.
                        e.HasMorePages = True
                        JyouhouDoctPrint = True
                        Rec_dr_co = 0
                        Call mainB.CloseNewTyouzaiCON(TyouzaiDB)
                        Call mainB.CloseNewDrugCON(DrugDB)
                        Exit Function

                    End If

                    With e.Graphics
                        Twip_x = 1440 / .DpiX
                        Twip_y = 1440 / .DpiY
                        Mm_twip = 56.7!
                        Pix_x = Mm_twip / Twip_x
                        Pix_y = Mm_twip / Twip_y

                        ' All three counters advance once per drug row, before the header test, so
                        ' that test sees the row's 1-based position on the page.
                        Idoc_dr = Idoc_dr + 1
                        Rec_dr_co = Rec_dr_co + 1
                        Rec_co = Rec_co + 1

                        ' With Ij_page_dr_suu = 4, rows 1, 5, 9 and so on give remainder 1. Since
                        ' Idoc_dr restarts at zero on each call, that is the first row drawn in
                        ' the call.
                        If Idoc_dr Mod Ij_page_dr_suu = 1 Then

                            FJx = SIx
                            FlenB = SIy

                            sendmes = Comment_Teikei(0)

                            FONT = New System.Drawing.Font(IniB.Spr_font(0), 14 * SIbairitu, System.Drawing.FontStyle.Bold)

                            BRSH_Red.Color = ZI_bu_cs(0)

                            ' The header text is chained horizontally, with each PrintEndX result
                            ' taken as the x where the next string starts. The title font is then
                            ' fitted by PrintFontLen to the space left before FJx + 106. For
                            ' example, with SIbairitu = 1, FJx = 10 and the name ending at 60, the
                            ' title gets 116 − 60 = 56 units.
                            sflen = 調剤支援v12.PrintB.PrintEndX(e, sendmes, FONT, BRSH_Red, FJx * SIbairitu, (FlenB + 2) * SIbairitu)

                            sendmes = Comment_Teikei(1)
                            PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (14 * SIbairitu), ((FJx + 106) * SIbairitu) - sflen)
                            FONT = PFlen2.ChSiseFont(e)
                            sflen = 調剤支援v12.PrintB.PrintEndX(e, sendmes, FONT, BRSH_Red, sflen, (FlenB + 3) * SIbairitu)

                            sendmes = Comment_Teikei(2)

                            ' The date starts 7 units right of where the title ended, on the top
                            ' line. The institution and doctor lines below are fitted to widths
                            ' measured from the same sflen, up to FJx + 170 and FJx + 165.
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (11 * SIbairitu))
                            sxdeb = sflen + (7 * SIbairitu)
                            sydeb = (FlenB + 0) * SIbairitu
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sendmes = Comment_Teikei(3)

                            PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (9 * SIbairitu), ((FJx + 170) * SIbairitu) - (sflen + (7 * SIbairitu)))
                            FONT = PFlen2.ChSiseFont(e)

                            sxdeb = sflen + (6.5 * SIbairitu)
                            sydeb = (FlenB + 5) * SIbairitu
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            ' English sheets romanize the doctor's reading, looked up by doctor
                            ' name. Japanese sheets print the department, the doctor name and the
                            ' 医師 suffix.
                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                K1 = UsefulDB.RefData(TyouzaiDB, "doctors", "DO_name", Sdoc, "DO_furigana")
                                K1 = StrConv(K1, VbStrConv.Wide, 1041)
                                K1 = StrConv(K1, VbStrConv.Hiragana, 1041)
                                sendmes = "Doctor " & Usefle.HiraRoma(K1, "", 0)
                            Else
                                sendmes = Skamoku & "　　" & Sdoc & " 医師"
                            End If

                            PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (9 * SIbairitu), ((FJx + 165) * SIbairitu) - (sflen + (10 * SIbairitu)))
                            FONT = PFlen2.ChSiseFont(e)
                            sxdeb = sflen + (10 * SIbairitu)
                            sydeb = (FlenB + 9) * SIbairitu
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            ' The memo line is drawn with PrintTextYmm from FJx + 1 at FlenB + 9
                            ' in colour 6. English uses a plain 7-point font and Japanese a bold
                            ' 9-point one; the return value replaces sflen.
                            sendmes = Comment_Teikei(4)
                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                FONT = New System.Drawing.Font(IniB.Spr_font(0), 7 * SIbairitu)
                            Else
                                FONT = New System.Drawing.Font(IniB.Spr_font(0), (9 * SIbairitu), System.Drawing.FontStyle.Bold)
                            End If
                            BRSH_Red.Color = ZI_bu_cs(6)
                            sflen = 調剤支援v12.PrintB.PrintTextYmm(e, sendmes, FONT, BRSH_Red, ((FJx + 1) * SIbairitu), (FlenB + 9) * SIbairitu, sflen + (7 * SIbairitu), (0.8 * SIbairitu), 0, 300 * SIbairitu)

                            '機関
                            sendmes = Comment_Teikei(5)

                            ' Right-hand block: the address is fitted between FJx + 160 and FJx +
                            ' 235 (75 units), the telephone sits at FJx + 180, the store name is
                            ' fitted between FJx + 170 and FJx + 235, and the pharmacist line sits
                            ' at FJx + 167. They are stacked at y offsets 0, 4.5, 9.5 and 15.
                            PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (11 * SIbairitu), ((FJx + 235) * SIbairitu) - ((FJx + 160) * SIbairitu))
                            FONT = PFlen2.ChSiseFont(e)

                            BRSH_Red.Color = ZI_bu_cs(0)
                            sxdeb = (FJx + 160) * SIbairitu
                            sydeb = (FlenB + 0) * SIbairitu
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sendmes = Comment_Teikei(6)

                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (11 * SIbairitu))
                            sxdeb = (FJx + 180) * SIbairitu
                            sydeb = (FlenB + 4.5) * SIbairitu
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sendmes = Comment_Teikei(7)

                            PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (13 * SIbairitu), ((FJx + 235) * SIbairitu) - ((FJx + 170) * SIbairitu))
                            FONT = PFlen2.ChSiseFont(e)

                            sxdeb = (FJx + 170) * SIbairitu
                            sydeb = (FlenB + 9.5) * SIbairitu
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sendmes = Comment_Teikei(8)

                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (11 * SIbairitu))
                            sxdeb = (FJx + 167) * SIbairitu
                            sydeb = (FlenB + 15) * SIbairitu
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            ' The header text block occupies 23 units, and the column-title box
                            ' starts directly below it.
                            FJx = SIx
                            FlenB = FlenB + 23

                            ' Column-title box, 230 units wide and 15 tall. Outer lines are drawn
                            ' at width 0.5, then at 0.3 a half-height split across the name and
                            ' usage columns and column dividers at 65, 110 and 170. The No cell
                            ' edge is at 8, and dose-slot dividers sit at 74 + 9·i1, that is 74,
                            ' 83, 92 and 101.
                            PEN.Width = 0.5!
                            PEN.Color = ZI_bu_cs(0)
                            e.Graphics.DrawLine(PEN, (FJx * SIbairitu), (FlenB * SIbairitu), ((FJx + 230) * SIbairitu), (FlenB * SIbairitu))
                            e.Graphics.DrawLine(PEN, (FJx * SIbairitu), (FlenB * SIbairitu), (FJx * SIbairitu), ((FlenB + 15) * SIbairitu))
                            e.Graphics.DrawLine(PEN, ((FJx + 230) * SIbairitu), (FlenB * SIbairitu), ((FJx + 230) * SIbairitu), ((FlenB + 15) * SIbairitu))

                            PEN.Width = 0.3!
                            e.Graphics.DrawLine(PEN, (FJx * SIbairitu), ((FlenB + 7) * SIbairitu), ((FJx + 110) * SIbairitu), ((FlenB + 7) * SIbairitu))
                            e.Graphics.DrawLine(PEN, ((FJx + 65) * SIbairitu), (FlenB * SIbairitu), ((FJx + 65) * SIbairitu), ((FlenB + 15) * SIbairitu))
                            e.Graphics.DrawLine(PEN, ((FJx + 110) * SIbairitu), (FlenB * SIbairitu), ((FJx + 110) * SIbairitu), ((FlenB + 15) * SIbairitu))
                            e.Graphics.DrawLine(PEN, ((FJx + 170) * SIbairitu), (FlenB * SIbairitu), ((FJx + 170) * SIbairitu), ((FlenB + 15) * SIbairitu))
                            e.Graphics.DrawLine(PEN, ((FJx + 8) * SIbairitu), ((FlenB + 7) * SIbairitu), ((FJx + 8) * SIbairitu), ((FlenB + 15) * SIbairitu))
                            For i1 = 0 To 3
                                e.Graphics.DrawLine(PEN, ((FJx + 74 + (9 * i1)) * SIbairitu), ((FlenB + 7) * SIbairitu), ((FJx + 74 + (9 * i1)) * SIbairitu), ((FlenB + 15) * SIbairitu))
                            Next

                            ' Name and usage titles are centred in the upper half, at offset 2.
                            ' Action and attention span the full box height, so they are drawn
                            ' lower, at offset 6.
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (12 * SIbairitu), System.Drawing.FontStyle.Bold)
                            BRSH_Red.Color = ZI_bu_cs(0)

                            sendmes = Comment_Teikei(9)
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx) * SIbairitu), ((FJx + 65) * SIbairitu))
                            sydeb = ((FlenB + 2) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sendmes = Comment_Teikei(10)
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 65) * SIbairitu), ((FJx + 110) * SIbairitu))
                            sydeb = ((FlenB + 2) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sendmes = Comment_Teikei(11)
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 110) * SIbairitu), ((FJx + 170) * SIbairitu))
                            sydeb = ((FlenB + 6) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sendmes = Comment_Teikei(12)
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 170) * SIbairitu), ((FJx + 230) * SIbairitu))
                            sydeb = ((FlenB + 6) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (11 * SIbairitu))

                            sendmes = "No"
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx) * SIbairitu), ((FJx + 8) * SIbairitu))
                            sydeb = ((FlenB + 9) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            ' The title that mentions generic information is used only for
                            ' Japanese sheets with j_kouhatuPriCB checked. This matches the
                            ' three-line name cell drawn in each row under the same condition.
                            If Not InsuDataB.Benglish(InsuDataB.IpresNo) And Me.j_kouhatuPriCB.Checked Then
                                sendmes = Comment_Teikei(13)
                            Else
                                sendmes = Comment_Teikei(14)
                            End If

                            '名前　変更　記号
                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (10 * SIbairitu), ((FJx + 65) * SIbairitu) - ((FJx + 8) * SIbairitu))
                                FONT = PFlen2.ChSiseFont(e)
                            Else
                                FONT = New System.Drawing.Font(IniB.Spr_font(0), (10 * SIbairitu))
                            End If
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 8) * SIbairitu), ((FJx + 65) * SIbairitu))
                            sydeb = ((FlenB + 9) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            '起
                            sendmes = Comment_Teikei(15)
                            ' English slot labels are shrunk by PrintFontLen to fit their 9-unit
                            ' cells. Japanese labels use the font set here, and the next four
                            ' labels reuse it because only their English branches replace FONT.
                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (11 * SIbairitu), 9 * SIbairitu)
                                FONT = PFlen2.ChSiseFont(e)
                            Else
                                FONT = New System.Drawing.Font(IniB.Spr_font(0), (11 * SIbairitu))
                            End If

                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 65) * SIbairitu), ((FJx + 74) * SIbairitu))
                            sydeb = ((FlenB + 9) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            '朝
                            sendmes = Comment_Teikei(16)
                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (11 * SIbairitu), 9 * SIbairitu)
                                FONT = PFlen2.ChSiseFont(e)
                            End If
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 74) * SIbairitu), ((FJx + 83) * SIbairitu))
                            sydeb = ((FlenB + 9) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            '昼
                            sendmes = Comment_Teikei(17)
                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (11 * SIbairitu), 9 * SIbairitu)
                                FONT = PFlen2.ChSiseFont(e)
                            End If
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 83) * SIbairitu), ((FJx + 92) * SIbairitu))
                            sydeb = ((FlenB + 9) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            '夕
                            sendmes = Comment_Teikei(18)
                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (11 * SIbairitu), 9 * SIbairitu)
                                FONT = PFlen2.ChSiseFont(e)
                            End If
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 92) * SIbairitu), ((FJx + 101) * SIbairitu))
                            sydeb = ((FlenB + 9) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            '寝
                            sendmes = Comment_Teikei(19)
                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (11 * SIbairitu), 9 * SIbairitu)
                                FONT = PFlen2.ChSiseFont(e)
                            End If
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 101) * SIbairitu), ((FJx + 110) * SIbairitu))
                            sydeb = ((FlenB + 9) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            '用法用量　訂正用　記号
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (10 * SIbairitu))
                            sendmes = ""
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 20) * SIbairitu), ((FJx + 160) * SIbairitu))
                            sydeb = ((FlenB + 10) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            ' The column titles take 15 more units, so rows start 38 units below
                            ' SIy (23 + 15).
                            FJx = SIx
                            FlenB = FlenB + 15

                        End If

                        ' Row top is FlenB + SIintervals_y·(Rec_dr_co − 1). For example, with
                        ' FlenB = SIy + 38, SIintervals_y = 26 and the third row, the top is SIy +
                        ' 90 before scaling. The side and column verticals are a fixed 26 units
                        ' tall whatever SIintervals_y is.
                        PEN.Width = 0.5!
                        PEN.Color = ZI_bu_cs(4)
                        e.Graphics.DrawLine(PEN, (FJx * SIbairitu), ((FlenB + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 230) * SIbairitu), ((FlenB + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))
                        e.Graphics.DrawLine(PEN, (FJx * SIbairitu), ((FlenB + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), (FJx * SIbairitu), ((FlenB + 26 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))
                        e.Graphics.DrawLine(PEN, ((FJx + 230) * SIbairitu), ((FlenB + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 230) * SIbairitu), ((FlenB + 26 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))

                        PEN.Width = 0.1!

                        e.Graphics.DrawLine(PEN, (FJx * SIbairitu), ((FlenB + 6 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 65) * SIbairitu), ((FlenB + 6 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))

                        ' The text cell right of the photo is split into three lines at +12 and
                        ' +19 when generic info is shown, or into two at +16 otherwise. These
                        ' splits match where the texts are drawn later in the row.
                        If Not InsuDataB.Benglish(InsuDataB.IpresNo) And Me.j_kouhatuPriCB.Checked Then
                            e.Graphics.DrawLine(PEN, ((FJx + 28) * SIbairitu), ((FlenB + 12 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 65) * SIbairitu), ((FlenB + 12 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))
                            e.Graphics.DrawLine(PEN, ((FJx + 28) * SIbairitu), ((FlenB + 19 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 65) * SIbairitu), ((FlenB + 19 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))

                        Else
                            e.Graphics.DrawLine(PEN, ((FJx + 28) * SIbairitu), ((FlenB + 16 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 65) * SIbairitu), ((FlenB + 16 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))
                        End If
                        e.Graphics.DrawLine(PEN, ((FJx + 8) * SIbairitu), ((FlenB + 6 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 8) * SIbairitu), ((FlenB + 26 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))
                        e.Graphics.DrawLine(PEN, ((FJx + 28) * SIbairitu), ((FlenB + 6 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 28) * SIbairitu), ((FlenB + 26 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))


                        PEN.Width = 0.3!

                        e.Graphics.DrawLine(PEN, ((FJx + 65) * SIbairitu), ((FlenB + 10 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 110) * SIbairitu), ((FlenB + 10 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))
                        e.Graphics.DrawLine(PEN, ((FJx + 65) * SIbairitu), ((FlenB + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 65) * SIbairitu), ((FlenB + 26 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))
                        e.Graphics.DrawLine(PEN, ((FJx + 110) * SIbairitu), ((FlenB + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 110) * SIbairitu), ((FlenB + 26 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))
                        e.Graphics.DrawLine(PEN, ((FJx + 170) * SIbairitu), ((FlenB + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 170) * SIbairitu), ((FlenB + 26 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))

                        ' Line_T is a usage category of this drug's zai. Together with the
                        ' dosage-form test it chooses between five dose slots and a single dose
                        ' value.
                        Line_T = InsuDataB.PD_PZdataInDa(InsuDataB.IpresNo, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug_i), 6)

                        ' Only internal medicine (内用薬) that is not as-needed (屯服) gets the four
                        ' slot dividers across the upper 10 units of the usage column. For other
                        ' rows that area stays one cell.
                        If ReseB.AcquZaikeiRese(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 5, Idrug_i), "") = "内用薬" And Not Line_T = "屯服" Then
                            For i1 = 0 To 3
                                e.Graphics.DrawLine(PEN, ((FJx + 74 + (9 * i1)) * SIbairitu), ((FlenB + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu), ((FJx + 74 + (9 * i1)) * SIbairitu), ((FlenB + 10 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu))
                            Next
                        End If

                        ' Drug-name colour: internal rows that are not as-needed use 3. Otherwise
                        ' a zai whose column 6 is 屯服 uses 2, and anything else uses 1.
                        If ReseB.AcquZaikeiRese(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 5, Idrug_i), "") = "内用薬" And Not Line_T = "屯服" Then
                            BRSH_Red.Color = ZI_bu_cs(3)
                        Else
                            If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug_i)) = "屯服" Then
                                BRSH_Red.Color = ZI_bu_cs(2)
                            Else
                                BRSH_Red.Color = ZI_bu_cs(1)
                            End If
                        End If

                        ' Sample printing shows only the first five characters of the drug name.
                        If mainB.NoPrivate = False Then
                            sendmes = Trim(Me.j_drugT(Idrug_i).Text)
                        Else
                            sendmes = Microsoft.VisualBasic.Left(Trim(Me.j_drugT(Idrug_i).Text), 5)
                        End If

                        ' The name is fitted to 64 units from a 12-point base, and then a bold
                        ' copy of the fitted font is used.
                        PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (12 * SIbairitu), (64 * SIbairitu))

                        FONT = PFlen2.ChSiseFont(e)
                        FONT = New System.Drawing.Font(FONT, System.Drawing.FontStyle.Bold)
                        sxdeb = ((FJx + 1) * SIbairitu)
                        sydeb = ((FlenB + 1 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu)
                        e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                        BRSH_Red.Color = ZI_bu_cs(0)
                        FONT = New System.Drawing.Font(IniB.Spr_font(0), (10 * SIbairitu))
                        ' The row number from j_noL is centred in the 8-unit No cell, below the
                        ' name line.
                        sendmes = Trim(Me.j_noL(Idrug_i).Text)
                        sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx) * SIbairitu), ((FJx + 8) * SIbairitu))
                        sydeb = ((FlenB + 8 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu)
                        e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                        ' A small H goes at the bottom of the No cell for drugs that
                        ' BoolHiRiskDrugInsu reports, but only when mainB.Igrade is above 3.
                        If InsuB.BoolHiRiskDrugInsu(DrugDB, InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, Idrug_i)) And mainB.Igrade > 3 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (8 * SIbairitu))

                            sendmes = "H"

                            sxdeb = (FJx + 5.5) * SIbairitu
                            sydeb = (FlenB + 23 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)
                        End If

                        ' A photo is drawn only when pictures are enabled, the stored file name is
                        ' longer than one character, and Spic_dir plus that name exists. Otherwise
                        ' the identification text is printed in the same cell.
                        If IniB.Bpicture And Microsoft.VisualBasic.Len(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 4, Idrug_i)) > 1 And My.Computer.FileSystem.FileExists(IniB.Spic_dir & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 4, Idrug_i)) Then

                            Img = System.Drawing.Image.FromFile(IniB.Spic_dir & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 4, Idrug_i))
                            ' The destination starts 9 units right of FJx and 7 below the row top,
                            ' sized by SIimg_iti(0) and (1) times SIbairitu. The source is the
                            ' pixel rectangle given by SIimg_iti(2) to (5), cropped out of the
                            ' image.
                            rec1 = New System.Drawing.RectangleF((9 + FJx) * SIbairitu, (7 + FlenB + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu, IniB.SIimg_iti(0) * SIbairitu, IniB.SIimg_iti(1) * SIbairitu)
                            rec2 = New System.Drawing.RectangleF(IniB.SIimg_iti(2), IniB.SIimg_iti(3), IniB.SIimg_iti(4), IniB.SIimg_iti(5))
                            e.Graphics.DrawImage(Img, rec1, rec2, System.Drawing.GraphicsUnit.Pixel)
                            ' Image.FromFile keeps the file open until the image is disposed, so
                            ' each row's image is released right after drawing.
                            Img.Dispose()

                        Else
                            sendmes = Trim(Me.j_sikibetuT(Idrug_i).Text)
                            If Microsoft.VisualBasic.Len(sendmes) > 0 Then
                                ' Identification text longer than 15 characters drops from 10 to 8
                                ' points. It wraps between FJx + 9 and FJx + 29.
                                If Microsoft.VisualBasic.Len(sendmes) > 15 Then
                                    FONT = New System.Drawing.Font(IniB.Spr_font(0), (8 * SIbairitu), System.Drawing.FontStyle.Bold)
                                Else
                                    FONT = New System.Drawing.Font(IniB.Spr_font(0), (10 * SIbairitu), System.Drawing.FontStyle.Bold)
                                End If
                                sflen = 調剤支援v12.PrintB.PrintTextYmm(e, sendmes, FONT, BRSH_Red, (FJx + 9) * SIbairitu, (FlenB + 7 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu, (((FJx + 29) * SIbairitu)), (0.6 * SIbairitu), 0, 300 * SIbairitu)
                            End If
                        End If

                        ' Column 9 of the drug data selects the generic note: "1" means none
                        ' exists, "2" means one exists and "3" means this drug is a generic. For
                        ' "2" and "3", a 9-character value in Spres_drug column 12 is printed as a
                        ' drug name, or a value ending in ZZZ as a general name, each followed by
                        ' を変更.
                        If Not InsuDataB.Benglish(InsuDataB.IpresNo) And Me.j_kouhatuPriCB.Checked Then

                            sendmes = ""
                            If InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 9, Idrug_i) = "1" Then
                                sendmes = "ジェネリックはありません"
                            ElseIf InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 9, Idrug_i) = "2" Then
                                If Microsoft.VisualBasic.Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Idrug_i)) = 9 Then
                                    sendmes = InsuB.ConvDrugInsu(DrugDB, InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Idrug_i), 1, False) & "を変更"
                                ElseIf Microsoft.VisualBasic.Right(InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Idrug_i), 3) = "ZZZ" Then
                                    sendmes = InsuB.ConvGeneralInsu(DrugDB, InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Idrug_i), 2, False) & "を変更"
                                Else
                                    sendmes = "ジェネリックがあります"
                                End If
                            ElseIf InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 9, Idrug_i) = "3" Then
                                If Microsoft.VisualBasic.Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Idrug_i)) = 9 Then
                                    sendmes = InsuB.ConvDrugInsu(DrugDB, InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Idrug_i), 1, False) & "を変更"
                                ElseIf Microsoft.VisualBasic.Right(InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Idrug_i), 3) = "ZZZ" Then
                                    sendmes = InsuB.ConvGeneralInsu(DrugDB, InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Idrug_i), 2, False) & "を変更"
                                Else
                                    sendmes = "ジェネリック医薬品です"
                                End If
                            End If

                            ' The three texts share the 36-unit cell starting at FJx + 28.5, and
                            ' each is fitted to it. They sit at +6.5, +12.5 and +19.5, just below
                            ' the thin lines drawn at +6, +12 and +19.
                            If Len(sendmes) > 0 Then

                                PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (10 * SIbairitu), (36 * SIbairitu))
                                FONT = PFlen2.ChSiseFont(e)
                                sxdeb = ((FJx + 28.5) * SIbairitu)
                                sydeb = ((FlenB + 6.5 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu)
                                e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)
                            End If

                            sendmes = Trim(Me.j_seibunT(Idrug_i).Text)
                            If Microsoft.VisualBasic.Len(sendmes) > 0 Then

                                PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (10 * SIbairitu), (36 * SIbairitu))
                                FONT = PFlen2.ChSiseFont(e)
                                sxdeb = ((FJx + 28.5) * SIbairitu)
                                sydeb = ((FlenB + 12.5 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu)
                                e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            End If

                            sendmes = Trim(Me.j_kikimeT(Idrug_i).Text)
                            If Microsoft.VisualBasic.Len(sendmes) > 0 Then

                                PFlen2 = New PrintFontLen(sendmes, IniB.Spr_font(0), (10 * SIbairitu), (36 * SIbairitu))
                                FONT = PFlen2.ChSiseFont(e)
                                sxdeb = ((FJx + 28.5) * SIbairitu)
                                sydeb = ((FlenB + 19.5 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu)
                                e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            End If

                        Else

                            ' Without generic info the cell holds the ingredient text from +7 and
                            ' the j_kikimeT text from +17. Each wraps between FJx + 29 and FJx +
                            ' 64, at 8 points when longer than 15 characters and 10 otherwise.
                            sendmes = Trim(Me.j_seibunT(Idrug_i).Text)
                            If Microsoft.VisualBasic.Len(sendmes) > 0 Then

                                If Microsoft.VisualBasic.Len(sendmes) > 15 Then
                                    FONT = New System.Drawing.Font(IniB.Spr_font(0), (8 * SIbairitu))
                                Else
                                    FONT = New System.Drawing.Font(IniB.Spr_font(0), (10 * SIbairitu))
                                End If
                                sflen = 調剤支援v12.PrintB.PrintTextYmm(e, sendmes, FONT, BRSH_Red, (FJx + 29) * SIbairitu, (FlenB + 7 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu, (((FJx + 64) * SIbairitu)), (0.6 * SIbairitu), 0, 300 * SIbairitu)
                            End If

                            sendmes = Trim(Me.j_kikimeT(Idrug_i).Text)
                            If Microsoft.VisualBasic.Len(sendmes) > 0 Then

                                If Microsoft.VisualBasic.Len(sendmes) > 15 Then
                                    FONT = New System.Drawing.Font(IniB.Spr_font(0), (8 * SIbairitu))
                                Else
                                    FONT = New System.Drawing.Font(IniB.Spr_font(0), (10 * SIbairitu))
                                End If

                                sflen = 調剤支援v12.PrintB.PrintTextYmm(e, sendmes, FONT, BRSH_Red, (FJx + 29) * SIbairitu, (FlenB + 17 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu, (((FJx + 64) * SIbairitu)), 0.6, 0, 300)

                            End If
                        End If

                        BRSH_Red.Color = ZI_bu_cs(5)

                        ' Internal non-as-needed rows print five slot quantities, from j_okiT,
                        ' j_asaT, j_hiruT, j_yuuT and j_neruT. Each is centred in its 9-unit cell
                        ' in bold 12 points, colour 5.
                        If ReseB.AcquZaikeiRese(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 5, Idrug_i), "") = "内用薬" And Not Line_T = "屯服" Then

                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (12 * SIbairitu), System.Drawing.FontStyle.Bold)

                            sendmes = Trim(Me.j_okiT(Idrug_i).Text)
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 65) * SIbairitu), ((FJx + 74) * SIbairitu))
                            sydeb = ((FlenB + 2 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sendmes = Trim(Me.j_asaT(Idrug_i).Text)

                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 74) * SIbairitu), ((FJx + 83) * SIbairitu))
                            sydeb = ((FlenB + 2 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sendmes = Trim(Me.j_hiruT(Idrug_i).Text)

                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 83) * SIbairitu), ((FJx + 92) * SIbairitu))
                            sydeb = ((FlenB + 2 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sendmes = Trim(Me.j_yuuT(Idrug_i).Text)

                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 92) * SIbairitu), ((FJx + 101) * SIbairitu))
                            sydeb = ((FlenB + 2 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            sendmes = Trim(Me.j_neruT(Idrug_i).Text)

                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 101) * SIbairitu), ((FJx + 110) * SIbairitu))
                            sydeb = ((FlenB + 2 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                        Else
                            ' Other rows print one value centred over the whole usage width. For
                            ' an as-needed zai the per-dose label is prefixed, and the English
                            ' form passes the text through Val so only its leading number remains;
                            ' for example "2ab" prints as Once 2.
                            If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug_i)) = "屯服" Then
                                If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                    sendmes = "Once　" & Format(Val(Trim(Me.j_okiT(Idrug_i).Text)), "")
                                Else
                                    sendmes = "１回　" & Trim(Me.j_okiT(Idrug_i).Text)
                                End If
                            Else
                                sendmes = Trim(Me.j_okiT(Idrug_i).Text)
                            End If

                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (12 * SIbairitu))
                            sxdeb = 調剤支援v12.PrintB.CenterX(e, sendmes, FONT, ((FJx + 65) * SIbairitu), ((FJx + 110) * SIbairitu))
                            sydeb = ((FlenB + 2 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu)
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                        End If

                        ' Usage text wraps in the lower part of the usage column, from FJx + 66 to
                        ' FJx + 109. It uses 9 points when longer than 20 characters and 12
                        ' otherwise.
                        sendmes = Trim(Me.j_youhouT(Idrug_i).Text)

                        BRSH_Red.Color = ZI_bu_cs(7)

                        If Microsoft.VisualBasic.Len(sendmes) > 20 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (9 * SIbairitu), System.Drawing.FontStyle.Bold)
                        Else
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (12 * SIbairitu), System.Drawing.FontStyle.Bold)
                        End If

                        sflen = 調剤支援v12.PrintB.PrintTextYmm(e, sendmes, FONT, BRSH_Red, (FJx + 66) * SIbairitu, (FlenB + 11 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu, ((FJx + 109) * SIbairitu), (0.8 * SIbairitu), 0, 300 * SIbairitu)


                        ' Internal medicine also gets a total in the bottom right of the usage
                        ' cell. Stensuu is the drug's column-2 amount times AcquTyouzaiSuuInsu for
                        ' its zai, followed by the first two characters of data column 3. For
                        ' example, 2 × 14 with suffix ab gives 28ab.
                        If ReseB.AcquZaikeiRese(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 5, Idrug_i), "") = "内用薬" Then
                            Stensuu = Microsoft.VisualBasic.Format((Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, Idrug_i)) * InsuB.AcquTyouzaiSuuInsu(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug_i), 1)), "") & Microsoft.VisualBasic.Left(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 3, Idrug_i), 2)


                            ' Val reads only the leading number, so 28ab passes this test, while
                            ' zero or non-numeric text shows nothing. English prints just the
                            ' number, as " (28)", and Japanese prints the whole text, as "
                            ' (28ab)".
                            If Val(Stensuu) < 1 Then
                                Stensuu = ""
                            Else
                                If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                    Stensuu = " (" & Format(Val(Stensuu), "") & ")"

                                Else
                                    Stensuu = " (" & Stensuu & ")"

                                End If
                            End If

                            ' The amount in j_suuT is formatted by the as-needed converter or the
                            ' regular one and coloured 2 or 6 to match. It is right-aligned so
                            ' that it ends at FJx + 109.
                            If Line_T = "屯服" Then
                                sendmes = (InsuB.ConvTonSuuryouEngInsu(Val(Me.j_suuT(Idrug_i).Text), InsuDataB.Benglish(InsuDataB.IpresNo)) & Stensuu)
                                BRSH_Red.Color = ZI_bu_cs(2)
                            Else
                                sendmes = (InsuB.ConvNaiSuuryouEngInsu(Val(Me.j_suuT(Idrug_i).Text), InsuDataB.Benglish(InsuDataB.IpresNo)) & Stensuu)
                                BRSH_Red.Color = ZI_bu_cs(6)
                            End If
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (11 * SIbairitu))
                            sxdeb = 調剤支援v12.PrintB.RightX(e, sendmes, FONT, (FJx + 109) * SIbairitu)
                            sydeb = (FlenB + 21 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu
                            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)
                        End If

                        BRSH_Red.Color = ZI_bu_cs(0)

                        ' Action text shrinks with its length: over 300 characters prints at 4
                        ' points, 241 to 300 at 5, 151 to 240 at 6, 101 to 150 at 7, 71 to 100 at
                        ' 8, and anything shorter at 10, all times SIbairitu. For example, 120
                        ' characters print at 7. The attention text below uses the same steps.
                        sendmes = Trim(Me.j_sayouT(Idrug_i).Text)
                        If Microsoft.VisualBasic.Len(sendmes) > 300 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (4 * SIbairitu))
                        ElseIf Microsoft.VisualBasic.Len(sendmes) > 240 And Microsoft.VisualBasic.Len(sendmes) <= 300 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (5 * SIbairitu))
                        ElseIf Microsoft.VisualBasic.Len(sendmes) > 150 And Microsoft.VisualBasic.Len(sendmes) <= 240 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (6 * SIbairitu))
                        ElseIf Microsoft.VisualBasic.Len(sendmes) > 100 And Microsoft.VisualBasic.Len(sendmes) <= 150 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (7 * SIbairitu))
                        ElseIf Microsoft.VisualBasic.Len(sendmes) > 70 And Microsoft.VisualBasic.Len(sendmes) <= 100 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (8 * SIbairitu))
                        Else
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (10 * SIbairitu))
                        End If
                        ' Font_EngJap_Tai adjusts the chosen font by the English flag. The text
                        ' then wraps between FJx + 111 and FJx + 169.
                        FONT = 調剤支援v12.PrintB.Font_EngJap_Tai(FONT, 2, InsuDataB.Benglish(InsuDataB.IpresNo))
                        sflen = 調剤支援v12.PrintB.PrintTextYmm(e, sendmes, FONT, BRSH_Red, (FJx + 111) * SIbairitu, (FlenB + 1 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu, ((FJx + 169) * SIbairitu), 0.5, 0, 300)

                        sendmes = Trim(Me.j_tyuuiT(Idrug_i).Text)
                        If Microsoft.VisualBasic.Len(sendmes) > 300 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (4 * SIbairitu))
                        ElseIf Microsoft.VisualBasic.Len(sendmes) > 240 And Microsoft.VisualBasic.Len(sendmes) <= 300 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (5 * SIbairitu))
                        ElseIf Microsoft.VisualBasic.Len(sendmes) > 150 And Microsoft.VisualBasic.Len(sendmes) <= 240 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (6 * SIbairitu))
                        ElseIf Microsoft.VisualBasic.Len(sendmes) > 100 And Microsoft.VisualBasic.Len(sendmes) <= 150 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (7 * SIbairitu))
                        ElseIf Microsoft.VisualBasic.Len(sendmes) > 70 And Microsoft.VisualBasic.Len(sendmes) <= 100 Then
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (8 * SIbairitu))
                        Else
                            FONT = New System.Drawing.Font(IniB.Spr_font(0), (10 * SIbairitu))
                        End If
                        FONT = 調剤支援v12.PrintB.Font_EngJap_Tai(FONT, 2, InsuDataB.Benglish(InsuDataB.IpresNo))

                        ' Attention text wraps between FJx + 171 and FJx + 229.
                        sflen = 調剤支援v12.PrintB.PrintTextYmm(e, sendmes, FONT, BRSH_Red, ((FJx + 171) * SIbairitu), (FlenB + 1 + (SIintervals_y * (Rec_dr_co - 1))) * SIbairitu, ((FJx + 229) * SIbairitu), 0.5, 0, 300)

                        PEN.Width = 0.5!
                        ' The row's bottom border sits at FlenB + SIintervals_y·Rec_dr_co, which
                        ' is also where the next row's top line is drawn.
                        e.Graphics.DrawLine(PEN, (FJx * SIbairitu), ((FlenB + (SIintervals_y * Rec_dr_co)) * SIbairitu), ((FJx + 230) * SIbairitu), ((FlenB + (SIintervals_y * Rec_dr_co)) * SIbairitu))

                        ' Reported to the caller unscaled, so after the last row it marks the
                        ' bottom of the table in layout units.
                        SIy_end = (FlenB + (SIintervals_y * Rec_dr_co))

                        ' Ends the page when it is full (Idoc_dr is a multiple of Ij_page_dr_suu)
                        ' and Rec_co has not reached the drug count Idrug_array_suu + 1. For
                        ' example, with 4 rows per page and Idrug_array_suu = 9 on a first call,
                        ' the fourth row ends the page because 4 < 10.
                        If Idoc_dr Mod Ij_page_dr_suu = 0 And Not Rec_co >= (InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) + 1) Then

                            If mainB.NoPrivate Then
                                sendmes = "見本です"

                                FONT = New System.Drawing.Font(IniB.Spr_font(0), 30, System.Drawing.FontStyle.Bold)

                                sxdeb = SIx + 10
                                sydeb = SIy + 20

                                e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)


                                sxdeb = SIx + 30
                                sydeb = SIy + 70

                                e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                                sxdeb = SIx + 80
                                sydeb = SIy + 120

                                e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

                            End If

                            ' Rows on the next page start again from the top offset.
                            Rec_dr_co = 0

                            ' If another drug row follows, the code looks ahead at that row's zai
                            ' doctor. A different doctor updates the carried doctor state now, so
                            ' the next page's header already shows it.
                            If Idrug_i < InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) Then

                                If Not Sdhd = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug_i + 1)) Then

                                    Sdhd = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug_i + 1))
                                    Sdoc = InsuB.AcquNameInsu(InsuB.ConvDHDInsu(TyouzaiDB, InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug_i + 1)), 0, False))
                                    Skamoku = InsuB.ConvDHDInsu(TyouzaiDB, InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug_i + 1)), 2, False)
                                    Idoc_dr = 0

                                End If

                                ' The next page resumes at the next drug inside the same zai when
                                ' both rows share a zai key. Otherwise it resumes at the next zai
                                ' from drug index 0.
                                If InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug_i) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Idrug_i + 1) Then
                                    Izai = Izai_i
                                    Idrug = Idrug_i + 1
                                Else
                                    Izai = Izai_i + 1
                                    Idrug = 0
                                End If

                                Ipag = PAG
                                e.HasMorePages = True
                            Else

                                ' When a full page ends on the last drug index, only Bj_last_page
                                ' is set and HasMorePages is left as it was. True is returned in
                                ' both cases.
                                Bj_last_page = True


                            End If

                            JyouhouDoctPrint = True

                            Call mainB.CloseNewTyouzaiCON(TyouzaiDB)
                            Call mainB.CloseNewDrugCON(DrugDB)
                            Exit Function

                        End If
                    End With

                End If

            Next
        Next

        ' Reached when the loops run out before a page fills up: the connections are closed and,
        ' for sample printing, the watermark is drawn.
        Call mainB.CloseNewTyouzaiCON(TyouzaiDB)
        Call mainB.CloseNewDrugCON(DrugDB)

        If mainB.NoPrivate Then
            sendmes = "見本です"

            FONT = New System.Drawing.Font(IniB.Spr_font(0), 30, System.Drawing.FontStyle.Bold)

            sxdeb = SIx + 10
            sydeb = SIy + 20

            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)


            sxdeb = SIx + 30
            sydeb = SIy + 70

            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)

            sxdeb = SIx + 80
            sydeb = SIy + 120

            e.Graphics.DrawString(sendmes, FONT, BRSH_Red, sxdeb, sydeb)
        End If

        ' After the loops, Izai_i is one past its upper bound; for example, Izai_array_suu = 3
        ' leaves Izai at 4. Bj_last_page marks this page as the final one.
        JyouhouDoctPrint = True
        Izai = Izai_i
        Idrug = Idrug_i
        Ipag = PAG
        Bj_last_page = True

        Exit Function

' Error 9 (subscript out of range) closes both connections and exits, so the result stays False
' unless it was already set, and the ByRef cursors keep whatever was last written. Any other error
' resumes at the statement after the failing one, so a single failed lookup or draw is skipped and
' the page continues.
ErrorHandler:
        If Err.Number = 9 Then
            Call mainB.CloseNewTyouzaiCON(TyouzaiDB)
            Call mainB.CloseNewDrugCON(DrugDB)
            Exit Function
        Else
            Resume Next
        End If


    End Function

End Class
