' Draws one printed medicine bag page onto the graphics surface of a PrintPageEventArgs. The
' single method first fills a table of captions in English or Japanese, according to the current
' prescription's language flag. It then counts the consecutive form rows from Iprint_ID that share
' one y_zaiT value and gets sizes from TaiArrange. With these it draws the heading, patient name,
' usage, quantity, a drug table whose columns depend on a layout number, an optional footer item
' (image, text or QR code) and the pharmacy block. Every position is a layout value offset from
' Ix_iti/Iy_iti and multiplied by SIbairitu. Data comes from the form's indexed text boxes, the
' shared InsuDataB arrays, IniB settings and lookups over the passed connections.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Globalization

Partial Friend Class DX_yakutaiF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' dr_tpCON must already be open, because the drug description query calls ExecuteReader on it
    ''' without opening it. Ix_iti and Iy_iti are the page origin in layout units, and SIbairitu
    ''' turns layout units into drawing units. Iy_iti is ByVal, so the downward shifts applied below
    ''' stay local to this call. Returns True when drawing reaches the end; the Abort path in the
    ''' handler leaves the default False.
    ''' </summary>
    Private Function TON_PRINT(ByRef yr_tpCON As System.Data.OleDb.OleDbConnection, ByRef dr_tpCON As System.Data.OleDb.OleDbConnection, ByRef you_tpCON As OleDbConnection, ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal Ix_iti As Integer, ByVal Iy_iti As Integer, ByVal SIbairitu As Single) As Boolean
        Dim i, ii, Ido, Ietu, ic, im As Integer
        Dim iyx As Single
        Dim TImg As System.Drawing.Image
        Dim Fsize As Integer
        Dim Fsize2 As Single
        Dim Fsize3 As Single
        Dim FsizeTai As Single
        Dim Itai_takasa As Single
        Dim iCnt, Itai_taisyou_suu As Short
        Dim myBrush As System.Drawing.SolidBrush
        Dim myFont As System.Drawing.Font
        Dim myPen As System.Drawing.Pen
        Dim Sfont As String
        Dim T_naiyou As String
        Dim Wlen() As Single
        Dim ix_drg_S, iy_drg_S As Single
        Dim ix_pos, iy_pos As Single
        Dim ix_taisyou As Single
        Dim iy_taisyou As Single
        Dim iy_taisyou_sa As Single
        Dim iy_taisyou_max As Single
        Dim y_taisyou As Single
        Dim PFL As PrintFontLen
        Dim x_ten, x_hps As Single
        Dim y_ten, y_hps As Single
        Dim iy_next, y_okijyo_kizami, A_or_C, str_ten, str_hos, str_kizamis() As String
        Dim A_or_Cd, yukou_kigen_hiduke As String
        Dim IclaSelSU, Ieisei_id, Ibottom_id, iline_n As Short
        Dim SokutetuY As Single
        Dim S13km As String = ""
        ' Wlen holds the table's three column edges. str_kizamis holds the captions: 0 and 1 are
        ' headings, 2 the patient, 3 usage, 4 quantity, 5–10 table headers, 11 the date, 12–15 the
        ' pharmacy block and 16 the hospital. Index 16 stays Nothing when no hospital is entered,
        ' and Len treats that as zero length further down.
        ReDim Wlen(2)
        ReDim str_kizamis(25)

        Sfont = IniB.Spr_font(6)  ''''ゴシック体

        ' The title and its underline use this fixed green. The brush and pen colours are switched
        ' to configured colours after the underline, so these first draws must come before that
        ' switch.
        myBrush = New System.Drawing.SolidBrush(Color.FromArgb(255, 0, 200, 0))
        myPen = New System.Drawing.Pen(Color.FromArgb(255, 0, 200, 0), 0.1!)

        PFL = New PrintFontLen

        ' From here on, any runtime error jumps to ErrorHandler at the end of the method; the
        ' brush, pen and PrintFontLen above are created before this line.
        On Error GoTo ErrorHandler

        ' Both branches fill the same indices, so the drawing code below does not depend on the
        ' language.
        If InsuDataB.Benglish(InsuDataB.IpresNo) Then
            str_kizamis(0) = "Dose of medicine (" & Me.y_titleT(Iprint_ID).Text & ")"
            str_kizamis(1) = "Dose of medicine"
            If mainB.TaTo Then
                str_kizamis(2) = kihonT0.Text & "　様"
            Else
                ' The patient's reading is looked up by name, widened and turned into hiragana
                ' with the Japanese locale (1041) so that HiraRoma can romanize it. An empty
                ' reading falls back to the name as typed.
                T_naiyou = UsefulDB.RefData(yr_tpCON, "insu_custs", "IC_customer", kihonT0.Text, "IC_furigana")
                A_or_C = StrConv(T_naiyou, VbStrConv.Wide, 1041)
                A_or_Cd = StrConv(A_or_C, VbStrConv.Hiragana, 1041)
                If Len(A_or_Cd) > 0 Then
                    str_kizamis(2) = "Dear " & Usefle.HiraRoma(A_or_Cd, "", 0)
                Else
                    str_kizamis(2) = kihonT0.Text & "　様"
                End If
            End If
            str_kizamis(3) = InsuB.ConvTonYouhouEnglishInsu(you_tpCON, Trim(Me.y_youhouT(Iprint_ID).Text), False)
            ' Val reads only the leading number of y_suuT, so a text such as "3 packets" gives 3
            ' before it is converted.
            str_kizamis(4) = InsuB.ConvTonSuuryouEngInsu(CSng(Val(Me.y_suuT(Iprint_ID).Text)), InsuDataB.Benglish(InsuDataB.IpresNo))
            str_kizamis(5) = "Photo"
            str_kizamis(6) = "Name of medicine"
            str_kizamis(7) = "Name and type of medicine"
            str_kizamis(8) = "Name and description of medicine"
            str_kizamis(9) = "Total"
            str_kizamis(10) = "A dose"

            Dim CAu As CultureInfo = New CultureInfo("en-US")
            ' The stored dispensing date is parsed with CDate and written again in the en-US short
            ' date pattern (month/day/year). A value that CDate cannot parse raises an error that
            ' goes to ErrorHandler.
            str_kizamis(11) = "Date " & CDate(InsuDataB.Scons_pres_date(InsuDataB.IpresNo)).ToString("d", CAu)

            str_kizamis(12) = InsuB.ConvPrivEngInsu("ADD", False)
            str_kizamis(13) = InsuB.ConvPrivEngInsu("TEL", False)
            str_kizamis(14) = InsuB.ConvPrivEngInsu("NAME", False)
            str_kizamis(15) = "Pharmacist  " & InsuB.ConvPrivEngInsu(kihonT2.Text, False)
            If Len(kihonT3.Text) > 0 Then
                ' The hospital name goes through the same reading, hiragana and romanization path
                ' as the patient name and is put in brackets.
                T_naiyou = UsefulDB.RefData(yr_tpCON, "hospitals", "HO_medical", kihonT3.Text, "HO_furigana")
                A_or_C = StrConv(T_naiyou, VbStrConv.Wide, 1041)
                A_or_Cd = StrConv(A_or_C, VbStrConv.Hiragana, 1041)
                str_kizamis(16) = "[" & Usefle.HiraRoma(A_or_Cd, "", 0) & "]"
            End If
        Else
            str_kizamis(0) = "頓 服 薬 (" & Me.y_titleT(Iprint_ID).Text & ")"
            str_kizamis(1) = "頓　　服　　薬"
            str_kizamis(2) = kihonT0.Text & "　様"
            str_kizamis(3) = Trim(Me.y_youhouT(Iprint_ID).Text)
            str_kizamis(4) = Trim(Me.y_suuT(Iprint_ID).Text) & " " & Trim(Me.y_taniT(Iprint_ID).Text)

            str_kizamis(5) = "写真"
            str_kizamis(6) = "くすりの名前"
            str_kizamis(7) = "くすりの名前・種類"
            str_kizamis(8) = "くすりの名前・説明"
            str_kizamis(9) = "全数量"
            str_kizamis(10) = "１回量"
            str_kizamis(11) = "調剤日 " & kihonT1.Text
            str_kizamis(12) = PrivateB7.C_addres
            str_kizamis(13) = PrivateB7.C_tel
            str_kizamis(14) = PrivateB7.C_tenmei
            str_kizamis(15) = PrivateB7.C_position & "  " & kihonT2.Text
            If Len(kihonT3.Text) > 0 Then
                ' In Japanese mode the hospital text is printed in brackets after SharpRemoveInsu,
                ' without any reading lookup.
                str_kizamis(16) = "[" & InsuB.SharpRemoveInsu(kihonT3.Text) & "]"
            End If

        End If


        ' Row 0 always counts and fixes the y_zaiT value for the group. Each later row counts only
        ' while it is inside the prescription's row range, its y_autoCH box is hidden and its
        ' y_zaiT text matches. At most 25 rows are counted. Example: y_zaiT values A, A, B from
        ' Iprint_ID give iCnt = 2.
        iCnt = 0
        For i = 0 To 24
            If i = 0 Then
                S13km = Me.y_zaiT(Iprint_ID).Text
                iCnt = iCnt + 1
            Else
                ' The index one past the last row in use (the drug array count plus Iadd_tai_suu)
                ' ends the scan before the next checks read that row.
                If Iprint_ID + i = InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) + 1 + Iadd_tai_suu Then
                    Exit For
                ElseIf y_autoCH(Iprint_ID + i).Visible Then
                    Exit For
                ElseIf S13km <> Me.y_zaiT(Iprint_ID + i).Text Then
                    Exit For
                Else
                    iCnt = iCnt + 1
                End If
            End If
        Next i

        ' y_sizeT is 1-based, so a size of 1 reads element 0 of IniB.Ibairitu.
        Fsize = IniB.Ibairitu(CShort(Me.y_sizeT(Iprint_ID).Text) - 1)
        Itai_taisyou_suu = CShort(Me.y_taiT(Iprint_ID).Text)
        Dim ISP As Boolean
        ' When Igrade is below 4 and y_taiT is 6 to 9, the layout number becomes 5, so layout 6 is
        ' kept only at Igrade 4 or above. Example: y_taiT 6 with Igrade 3 gives ISP True and a
        ' layout of 5. Numbers of 10 and above are left as they are.
        If mainB.Igrade >= 4 OrElse Itai_taisyou_suu <= 5 Then
            ISP = False
        Else
            ISP = True
        End If
        If ISP And (Itai_taisyou_suu < 10) Then
            Itai_taisyou_suu = 5
        End If

        ' TaiArrange returns the row count to draw and receives Fsize3, Fsize2, Itai_takasa and
        ' FsizeTai. These four are read after this call and are assigned nowhere else in this
        ' method. Fsize3 scales header positions, Fsize2 the header and footer fonts, FsizeTai the
        ' table fonts and offsets, and Itai_takasa the row pitch.
        iCnt = TaiArrange(iCnt, Itai_taisyou_suu, Fsize3, Fsize2, Itai_takasa, FsizeTai)

        ' Column edges measured from the table's left edge: 0–20 is the photo column, 20–140 the
        ' drug name column (layouts 2 and 3 use 0–140) and 140–170 the dose column.
        Wlen(0) = 20
        Wlen(1) = 140
        Wlen(2) = 170
        With e.Graphics
            ' pX and pY are twips per device unit, that is 1440 twips per inch divided by the DPI.
            ' 56.7 is about the number of twips in one millimetre, so ImmX / pX is device units
            ' per millimetre. Example: at 600 DPI, pX = 2.4 and ImmX / pX ≈ 23.6.
            Dim pX As Single = 1440.0! / .DpiX
            Dim pY As Single = 1440.0! / .DpiY
            ''''スケールあんこり
            Dim ImmX As Single = 56.7!
            Dim ImmY As Single = 56.7!

            Dim Xbai_print As Single = ImmX / pX * SIbairitu
            Dim Ybai_print As Single = ImmY / pY * SIbairitu

            ' With a title, PrintFontLen picks a font that fits the 140-unit span from x+20 to
            ' x+160, and that font is then made bold. Without a title, the plain heading uses a
            ' fixed bold size that is not fitted.
            If Len(y_titleT(Iprint_ID).Text) > 0 Then
                T_naiyou = str_kizamis(0)
                PFL = New PrintFontLen(T_naiyou, Sfont, CShort(30 * SIbairitu * Fsize2), CShort((Ix_iti + 160) * SIbairitu) - CShort((Ix_iti + 20) * SIbairitu))
                myFont = PFL.ChSiseFont(e)

                myFont = New Font(myFont, FontStyle.Bold)
            Else
                T_naiyou = str_kizamis(1)
                myFont = New Font(Sfont, CShort(30 * SIbairitu * Fsize2), FontStyle.Bold)
            End If
            ix_pos = 調剤支援v12.PrintB.CenterX(e, T_naiyou, myFont, (Ix_iti + 20) * SIbairitu, (Ix_iti + 160) * SIbairitu)
            ' Header positions are Iy_iti plus an offset times Fsize3, so the Fsize3 value from
            ' TaiArrange compresses or stretches the whole header block.
            iy_pos = (Iy_iti + (8 * Fsize3)) * SIbairitu
            .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)

            myPen.Width = 2 * SIbairitu
            .DrawLine(myPen, (Ix_iti + 20) * SIbairitu, (Iy_iti + (26 * Fsize3)) * SIbairitu, (Ix_iti + 160) * SIbairitu, (Iy_iti + (26 * Fsize3)) * SIbairitu)

            ' The bracketed hospital name is printed only when the setting is on and a name
            ' exists. It is fitted into the 100 units from the left edge.
            If IniB.Btai_hosp_print Then
                If Len(str_kizamis(16)) > 0 Then
                    T_naiyou = str_kizamis(16)
                    PFL = New PrintFontLen(T_naiyou, Sfont, CShort(20 * SIbairitu * Fsize2), CShort((Ix_iti + 100) * SIbairitu) - CShort((Ix_iti + 0) * SIbairitu))
                    myFont = PFL.ChSiseFont(e)
                    ix_pos = (Ix_iti + 0) * SIbairitu
                    iy_pos = (Iy_iti + (32 * Fsize3)) * SIbairitu
                    .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)
                End If
            End If

            myPen.Width = 0.1!
            myPen.Color = ColorTranslator.FromOle(IniB.Lcolor_ton(4))
            myBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_ton(0))
            myFont = New Font(Sfont, CShort(25 * SIbairitu * Fsize2), FontStyle.Bold)
            T_naiyou = str_kizamis(2)
            ' The patient line is right-aligned so that it ends at x+160.
            ix_pos = 調剤支援v12.PrintB.RightX(e, T_naiyou, myFont, (Ix_iti + 160) * SIbairitu)
            iy_pos = (Iy_iti + (40 * Fsize3)) * SIbairitu
            .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)

            myBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_ton(1))
            myFont = New Font(Sfont, CShort(30 * SIbairitu * Fsize2), FontStyle.Bold)
            T_naiyou = str_kizamis(3)
            ' PrintTextYmm wraps the usage text between x+10 and x+175 and returns the y just
            ' below the last drawn line. If that passes the quantity line at 78*Fsize3, Iy_iti
            ' moves down by the overflow converted back to layout units, and every later element
            ' shifts with it. Example: with SIbairitu 2, Iy_iti 0 and Fsize3 1, the limit is 156,
            ' and a return of 170 gives Iy_iti 7.
            y_ten = 調剤支援v12.PrintB.PrintTextYmm(e, T_naiyou, myFont, myBrush, (Ix_iti + 10) * SIbairitu, (Iy_iti + (60 * Fsize3)) * SIbairitu, (Ix_iti + 175) * SIbairitu, 1, 0, 300)
            If y_ten > ((Iy_iti + (78 * Fsize3)) * SIbairitu) Then
                Iy_iti = CShort(Iy_iti + (y_ten - (Iy_iti + (78 * Fsize3)) * SIbairitu) / SIbairitu)
            End If
            myBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_ton(2))
            myFont = New Font(Sfont, CShort(30 * SIbairitu * Fsize2), FontStyle.Bold)
            T_naiyou = str_kizamis(4)
            ix_pos = 調剤支援v12.PrintB.RightX(e, T_naiyou, myFont, (Ix_iti + 170) * SIbairitu)
            iy_pos = (Iy_iti + (78 * Fsize3)) * SIbairitu
            .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)

            ' The table top sits 15*Fsize2 below the quantity line. iy_taisyou is kept in layout
            ' units and is multiplied by SIbairitu only when drawing.
            iy_taisyou = (Iy_iti + (78 * Fsize3) + (15 * Fsize2))
            ' Layouts: 2 shows the name only; 3 the name and the y_kikimeT text; 4 a photo and the
            ' name; 5 a photo, the name and y_kikimeT; 6 a photo, the name and a description read
            ' from DrugDatas.
            If ((iCnt > 0) And (Itai_taisyou_suu > 1)) Then
                ix_taisyou = Ix_iti
                ' iy_taisyou_sa keeps the table top for the vertical rules drawn after the loop.
                iy_taisyou_sa = iy_taisyou
                For Ido = Iprint_ID To Iprint_ID + iCnt - 1
                    SokutetuY = 0
                    ' Rows whose drug and dose texts are both blank are skipped. Because Ietu is
                    ' the offset from Iprint_ID, a skipped row still leaves its Itai_takasa slot
                    ' empty.
                    If (Trim(Me.y_drugT(Ido).Text) <> "") Or (Trim(Me.y_okiT(Ido).Text) <> "") Then
                        Ietu = Ido - Iprint_ID
                        If iy_taisyou_max > iy_taisyou Then
                            iy_taisyou = iy_taisyou_max
                        End If
                        myBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_ton(4))
                        ' The header band is drawn only with the row at offset 0, so if the first
                        ' row is blank, no header is printed.
                        If Ietu = 0 Then

                            .DrawLine(myPen, ix_taisyou * SIbairitu, iy_taisyou * SIbairitu, (ix_taisyou + Wlen(2)) * SIbairitu, iy_taisyou * SIbairitu)

                            myFont = New Font(Sfont, (16 * FsizeTai) * SIbairitu, FontStyle.Bold)
                            If Itai_taisyou_suu > 3 Then
                                T_naiyou = str_kizamis(5)
                                ix_pos = 調剤支援v12.PrintB.CenterX(e, T_naiyou, myFont, (ix_taisyou + 0) * SIbairitu, (ix_taisyou + Wlen(0)) * SIbairitu)
                                iy_pos = (iy_taisyou + (1 * FsizeTai)) * SIbairitu
                                .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)
                            End If


                            Select Case Itai_taisyou_suu
                                Case 2, 4
                                    T_naiyou = str_kizamis(6)
                                Case 3, 5
                                    T_naiyou = str_kizamis(7)
                                Case 6
                                    T_naiyou = str_kizamis(8)
                            End Select

                            ' The name header is centred over 0–140 in layouts 2 and 3, and over
                            ' 20–140 when a photo column exists.
                            Select Case Itai_taisyou_suu
                                Case 2, 3

                                    ix_pos = 調剤支援v12.PrintB.CenterX(e, T_naiyou, myFont, (ix_taisyou + 0) * SIbairitu, (ix_taisyou + Wlen(1)) * SIbairitu)
                                Case 4, 5, 6
                                    ix_pos = 調剤支援v12.PrintB.CenterX(e, T_naiyou, myFont, (ix_taisyou + Wlen(0)) * SIbairitu, (ix_taisyou + Wlen(1)) * SIbairitu)
                            End Select
                            iy_pos = (iy_taisyou + (1 * FsizeTai)) * SIbairitu
                            .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)
                            ' When totals are printed, a smaller caption is right-aligned at
                            ' x+140, and the bold header font is then restored for the dose
                            ' header.
                            If IniB.Ball_suu_print Then
                                myFont = New Font(Sfont, 12 * FsizeTai * SIbairitu)
                                T_naiyou = str_kizamis(9)
                                ix_pos = 調剤支援v12.PrintB.RightX(e, T_naiyou, myFont, (ix_taisyou + Wlen(1)) * SIbairitu)
                                iy_pos = (iy_taisyou + (2 * FsizeTai)) * SIbairitu
                                .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)
                                myFont = New Font(Sfont, (16 * FsizeTai) * SIbairitu, FontStyle.Bold)
                            End If
                            T_naiyou = str_kizamis(10)
                            ix_pos = 調剤支援v12.PrintB.CenterX(e, T_naiyou, myFont, (ix_taisyou + Wlen(1)) * SIbairitu, (ix_taisyou + Wlen(2)) * SIbairitu)
                            iy_pos = (iy_taisyou + (1 * FsizeTai)) * SIbairitu
                            .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)
                        End If

                        ' Rule at the top of each drawn row: 8.5*FsizeTai below the table top plus
                        ' Itai_takasa per row offset. Example: FsizeTai 1, Itai_takasa 20 and Ietu
                        ' 2 give 48.5 below the top.
                        .DrawLine(myPen, ix_taisyou * SIbairitu, (iy_taisyou + (8.5! * FsizeTai) + (Itai_takasa * Ietu)) * SIbairitu, (ix_taisyou + Wlen(2)) * SIbairitu, (iy_taisyou + (8.5! * FsizeTai) + (Itai_takasa * Ietu)) * SIbairitu)

                        If Itai_taisyou_suu > 3 Then
                            ' A photo is drawn when pictures are enabled, the file name (index 4)
                            ' is longer than one character and the file exists under Spic_dir. The
                            ' target size SIimg_iti(0),(1) is scaled by Itai_takasa/20, so a row
                            ' pitch of 20 uses the configured size as it is. SIimg_iti(2..5) crops
                            ' the source in pixels.
                            If (IniB.Bpicture) And (Len(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 4, Ido)) > 1) And My.Computer.FileSystem.FileExists((IniB.Spic_dir & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 4, Ido))) Then
                                TImg = Image.FromFile(IniB.Spic_dir & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 4, Ido))
                                Dim rect As New Rectangle((ix_taisyou + 0.5) * SIbairitu, (iy_taisyou + (8.5 * FsizeTai) + 0.5 + (Itai_takasa * Ietu)) * SIbairitu, IniB.SIimg_iti(0) * (Itai_takasa / 20) * SIbairitu, IniB.SIimg_iti(1) * (Itai_takasa / 20) * SIbairitu)
                                Dim rectImg As New RectangleF(IniB.SIimg_iti(2), IniB.SIimg_iti(3), IniB.SIimg_iti(4), IniB.SIimg_iti(5))
                                .DrawImage(TImg, rect, rectImg, System.Drawing.GraphicsUnit.Pixel)
                                TImg.Dispose()
                            Else
                                ' Without a photo, the photo cell shows index 6 as text. When
                                ' index 7 exists, it goes on a second line in parentheses. Text
                                ' longer than 12 characters uses size 11 instead of 13 and is
                                ' wrapped within x+0.6 to x+19.5.
                                T_naiyou = ""
                                If Len(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 6, Ido)) > 0 Then
                                    T_naiyou = InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 6, Ido)
                                End If
                                If Len(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 7, Ido)) > 0 Then
                                    T_naiyou = InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 6, Ido) & vbCrLf & "(" & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 7, Ido) & ")"
                                End If
                                If Len(T_naiyou) > 0 Then
                                    If Len(T_naiyou) > 12 Then
                                        myFont = New Font(Sfont, CShort(11 * SIbairitu * FsizeTai))
                                    Else
                                        myFont = New Font(Sfont, CShort(13 * SIbairitu * FsizeTai))
                                    End If
                                    y_ten = 調剤支援v12.PrintB.PrintTextYmm(e, T_naiyou, myFont, myBrush, (ix_taisyou + 0.6) * SIbairitu, (iy_taisyou + (8.5 * FsizeTai) + 1.5 + (Itai_takasa * Ietu)) * SIbairitu, (ix_taisyou + 19.5) * SIbairitu, 0.6, 0, 300)
                                End If
                            End If
                        End If

                        T_naiyou = Trim(Me.y_drugT(Ido).Text)
                        Select Case Itai_taisyou_suu
                            Case 2, 3
                                ix_drg_S = (ix_taisyou + 1) * SIbairitu

                            Case 4, 5, 6
                                ix_drg_S = (ix_taisyou + Wlen(0)) * SIbairitu
                        End Select
                        ' When totals are printed, the drug name must end at x+125, which leaves
                        ' 125–140 for the total.
                        If IniB.Ball_suu_print Then
                            iyx = (ix_taisyou + 125) * SIbairitu - ix_drg_S
                        Else
                            iyx = (ix_taisyou + Wlen(1)) * SIbairitu - ix_drg_S
                        End If
                        ' Layout 6 uses a smaller name font placed higher (8.9 instead of 9.5) to
                        ' leave room for the description beneath it.
                        Select Case Itai_taisyou_suu
                            Case 2, 3, 4, 5
                                PFL = New PrintFontLen(T_naiyou, Sfont, CShort(18 * SIbairitu * FsizeTai), iyx)
                                iy_drg_S = (iy_taisyou + (9.5 * FsizeTai) + (Itai_takasa * Ietu)) * SIbairitu
                            Case 6
                                PFL = New PrintFontLen(T_naiyou, Sfont, CShort(16 * SIbairitu * FsizeTai), iyx)
                                iy_drg_S = (iy_taisyou + (8.9 * FsizeTai) + (Itai_takasa * Ietu)) * SIbairitu
                        End Select

                        myFont = PFL.ChSiseFont(e)
                        ix_pos = ix_drg_S
                        .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_drg_S)
                        If IniB.Ball_suu_print Then
                            T_naiyou = InsuB.AcquTyouzaiSuuInsu(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Ido)), 1)

                            ' The total is the per-dose value from column 2 times the count from
                            ' AcquTyouzaiSuuInsu. The format follows the per-dose value: 0.25
                            ' gives 2.5 Mod 1 > 0, so two decimals are used. For 0.5, 5 Mod 1 = 0
                            ' but 0.5 Mod 1 > 0, so one decimal is used. For 2, the integer format
                            ' with thousands separators is used.
                            If (Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, Ido)) * 10) Mod 1 > 0 Then
                                T_naiyou = Format(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, Ido)) * Val(T_naiyou), "###0.##")
                            Else
                                If Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, Ido)) Mod 1 > 0 Then
                                    T_naiyou = Format(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, Ido)) * Val(T_naiyou), "####0.#")
                                Else
                                    T_naiyou = Format(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, Ido)) * Val(T_naiyou), "###,##0")
                                End If
                            End If
                            ' The unit is the column 2 text after its leading number, found by
                            ' formatting Val back to text. Example: "1.5mg" gives Val 1.5, then
                            ' "1.5" of length 3, so Mid from position 4 gives "mg", which is
                            ' passed to ConvUnitPrintInsu.
                            T_naiyou = T_naiyou & InsuB.ConvUnitPrintInsu(Mid(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, Ido), Len(Format(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, Ido)), "")) + 1))
                            ' The total is fitted into the 40 units from x+100 to x+140 and
                            ' right-aligned at x+140.
                            PFL = New PrintFontLen(T_naiyou, Sfont, CShort(14 * SIbairitu * FsizeTai), (ix_taisyou + Wlen(1)) * SIbairitu - ((ix_taisyou + 100) * SIbairitu))
                            myFont = PFL.ChSiseFont(e)
                            ix_pos = 調剤支援v12.PrintB.RightX(e, T_naiyou, myFont, (ix_taisyou + Wlen(1)) * SIbairitu)
                            iy_pos = (iy_taisyou + (10.5 * FsizeTai) + (Itai_takasa * Ietu)) * SIbairitu
                            .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)
                        End If
                        ' The y_kikimeT text is drawn in a darker green below the name. It starts
                        ' at x+1 or x+21, depending on whether a photo column exists, and is
                        ' fitted to end at x+140.
                        Select Case Itai_taisyou_suu
                            Case 3, 5
                                If Itai_taisyou_suu = 3 Then
                                    ix_pos = (ix_taisyou + 1) * SIbairitu
                                Else
                                    ix_pos = (ix_taisyou + 21) * SIbairitu
                                End If
                                myBrush.Color = Color.FromArgb(255, 0, 150, 0)
                                T_naiyou = Trim(Me.y_kikimeT(Ido).Text)
                                PFL = New PrintFontLen(T_naiyou, Sfont, CShort(14 * SIbairitu * FsizeTai), CShort((ix_taisyou + Wlen(1)) * SIbairitu) - ix_pos)
                                myFont = PFL.ChSiseFont(e)
                                iy_pos = (iy_taisyou + (16.5 * FsizeTai) + (Itai_takasa * Ietu)) * SIbairitu
                                .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)
                            Case 6
                                .DrawLine(myPen, (ix_taisyou + Wlen(0)) * SIbairitu, (iy_taisyou + (14.8! * FsizeTai) + (Itai_takasa * Ietu)) * SIbairitu, (ix_taisyou + Wlen(1)) * SIbairitu, (iy_taisyou + (14.8! * FsizeTai) + (Itai_takasa * Ietu)) * SIbairitu)
                                ' Each row in layout 6 runs one query. The value is bound to the
                                ' positional OleDb "?" marker, and English mode matches on the
                                ' English name column.
                                Dim cmd As New OleDbCommand
                                cmd.Connection = dr_tpCON
                                If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                    cmd.CommandText = "SELECT * FROM DrugDatas WHERE D_engl_name=?"
                                Else
                                    cmd.CommandText = "SELECT * FROM DrugDatas WHERE D_name=?"
                                End If
                                cmd.Parameters.AddWithValue("?", Trim(Me.y_drugT(Ido).Text))
                                Dim dr As System.Data.OleDb.OleDbDataReader
                                dr = cmd.ExecuteReader()
                                If dr.HasRows = True Then
                                    ' T_naiyou is reset for every record, so with several matches
                                    ' only the last record's text is printed. Presence is tested
                                    ' on the I_cust_ columns in both languages; English mode then
                                    ' reads the I_engl_ columns.
                                    While dr.Read
                                        T_naiyou = ""
                                        If Len(Trim(Usefle.StrCheck(dr("I_cust_sayou")))) > 0 Then
                                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                                T_naiyou = "【Effect】" & Trim(Usefle.StrCheck(dr("I_engl_sayou")))
                                            Else
                                                T_naiyou = "【作用】" & Trim(Usefle.StrCheck(dr("I_cust_sayou")))
                                            End If
                                        End If
                                        If Len(Trim(Usefle.StrCheck(dr("I_cust_tyuui")))) > 0 Then
                                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                                T_naiyou = T_naiyou & "　【Caution】" & Usefle.LeftStrSC(Trim(Usefle.StrCheck(dr("I_engl_tyuui"))), "。")
                                            Else
                                                T_naiyou = T_naiyou & "　【注意】" & Usefle.LeftStrSC(Trim(Usefle.StrCheck(dr("I_cust_tyuui"))), "。")
                                            End If
                                        End If
                                    End While
                                    ' Line breaks are removed before fitting. The base font size
                                    ' follows the row pitch: 18 or more gives 11, 14 up to 18
                                    ' gives 10, and anything smaller gives 9.
                                    T_naiyou = Usefle.ClearKaigyou(T_naiyou)
                                    Ieisei_id = 1
                                    Ibottom_id = 10
                                    If Itai_takasa >= 18 Then
                                        Ibottom_id = 11
                                    ElseIf Itai_takasa >= 14 And Itai_takasa < 18 Then
                                        Ibottom_id = 10
                                    Else
                                        Ibottom_id = 9
                                    End If
                                    ' Ieisei_id is the number of lines the description should
                                    ' fill. Over 110 characters it starts at 3 (Fsize2 below 1) or
                                    ' 4; otherwise it starts at 2 or 3. The font is fitted so that
                                    ' Len/Ieisei_id + 1 characters fill the width from x+20.5 to
                                    ' x+140. Example: 200 characters with Fsize2 1 give 51 per
                                    ' line. If those lines use little of the height Itai_takasa −
                                    ' 6.3, one more line is allowed, which allows a larger font.
                                    If Len(T_naiyou) > 110 Then
                                        If Fsize2 < 1 Then
                                            Ieisei_id = 3
                                        Else
                                            Ieisei_id = 4
                                        End If
                                        PFL = New PrintFontLen(Microsoft.VisualBasic.Left(T_naiyou, (Len(T_naiyou) / Ieisei_id) + 1), Sfont, CShort(Ibottom_id * SIbairitu), CShort((ix_taisyou + Wlen(1)) * SIbairitu) - ((ix_taisyou + Wlen(0) + 0.5) * SIbairitu))
                                        myFont = PFL.ChSiseFont(e)
                                        ' SokutetuY is set only for long descriptions. It is added
                                        ' to iy_taisyou after the row, so every later row moves
                                        ' down by one line height; in all other cases it stays 0.
                                        SokutetuY = .MeasureString("あ", myFont).Height
                                        If .MeasureString("あ", myFont).Height * Ieisei_id < (((Itai_takasa - 6.3) * SIbairitu) + SokutetuY) / Ieisei_id * (Ieisei_id - 1) Then
                                            Ieisei_id = Ieisei_id + 1
                                            PFL = New PrintFontLen(Microsoft.VisualBasic.Left(T_naiyou, (Len(T_naiyou) / Ieisei_id) + 1), Sfont, CShort(Ibottom_id * SIbairitu), CShort((ix_taisyou + Wlen(1)) * SIbairitu) - ((ix_taisyou + Wlen(0) + 0.5) * SIbairitu))
                                            myFont = PFL.ChSiseFont(e)
                                        End If
                                    Else
                                        If Fsize2 < 1 Then
                                            Ieisei_id = 2
                                        Else
                                            Ieisei_id = 3
                                        End If
                                        PFL = New PrintFontLen(Microsoft.VisualBasic.Left(T_naiyou, (Len(T_naiyou) / Ieisei_id) + 1), Sfont, CShort(Ibottom_id * SIbairitu), CShort((ix_taisyou + Wlen(1)) * SIbairitu) - ((ix_taisyou + Wlen(0) + 0.5) * SIbairitu))

                                        myFont = PFL.ChSiseFont(e)
                                        If .MeasureString("あ", myFont).Height * Ieisei_id < (((Itai_takasa - 6.3) * SIbairitu) * (Ieisei_id - 1) * 0.9) / Ieisei_id Then
                                            Ieisei_id = Ieisei_id + 1
                                            PFL = New PrintFontLen(Microsoft.VisualBasic.Left(T_naiyou, (Len(T_naiyou) / Ieisei_id) + 1), Sfont, CShort(Ibottom_id * SIbairitu), CShort((ix_taisyou + Wlen(1)) * SIbairitu) - ((ix_taisyou + Wlen(0) + 0.5) * SIbairitu))
                                            myFont = PFL.ChSiseFont(e)
                                        End If
                                    End If
                                    myBrush.Color = Color.FromArgb(255, 100, 0, 100)
                                    ' The fitted font is adjusted by Font_EngJap_Tai for the
                                    ' prescription's language before the text is wrapped from
                                    ' x+20.5 to x+140.
                                    myFont = 調剤支援v12.PrintB.Font_EngJap_Tai(myFont, -1, InsuDataB.Benglish(InsuDataB.IpresNo))
                                    y_ten = 調剤支援v12.PrintB.PrintTextYmm(e, T_naiyou, myFont, myBrush, (ix_taisyou + Wlen(0) + 0.5) * SIbairitu, (iy_taisyou + (15.5 * FsizeTai) + (Itai_takasa * Ietu)) * SIbairitu, (ix_taisyou + Wlen(1)) * SIbairitu, 0, 0, 300)

                                End If
                                ' The reader and the command are released before the next row's
                                ' query.
                                If Not dr.IsClosed Then dr.Close()
                                If Not (cmd Is Nothing) Then cmd.Dispose()
                        End Select
                        myBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_ton(3))

                        ' The dose is fitted into the 30-unit dose column and centred there. With
                        ' layout 3 and above it sits at 15.5, otherwise at 9.5, level with the
                        ' name. ii then holds the slot count up to this last drawn row.
                        T_naiyou = Trim(Me.y_okiT(Ido).Text)
                        PFL = New PrintFontLen(T_naiyou, Sfont, CShort(20 * SIbairitu * FsizeTai), ((ix_taisyou + Wlen(2)) * SIbairitu) - ((ix_taisyou + Wlen(1)) * SIbairitu))
                        myFont = PFL.ChSiseFont(e)
                        If Itai_taisyou_suu > 2 Then
                            iy_pos = (iy_taisyou + (15.5 * FsizeTai) + (Itai_takasa * Ietu)) * SIbairitu
                        Else
                            iy_pos = (iy_taisyou + (9.5 * FsizeTai) + (Itai_takasa * Ietu)) * SIbairitu
                        End If
                        ix_pos = 調剤支援v12.PrintB.CenterX(e, T_naiyou, myFont, (ix_taisyou + Wlen(1)) * SIbairitu, (ix_taisyou + Wlen(2)) * SIbairitu)
                        .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)
                        ii = Ietu + 1
                    End If
                    iy_taisyou = iy_taisyou + SokutetuY
                Next Ido
                ' The bottom rule and the vertical rules run from iy_taisyou_sa to 9.5 +
                ' Itai_takasa*ii below the final iy_taisyou. The photo divider at x+20 is drawn
                ' only for layouts 4 to 6.
                .DrawLine(myPen, ix_taisyou * SIbairitu, (iy_taisyou + 9.5! + (Itai_takasa * ii)) * SIbairitu, (ix_taisyou + Wlen(2)) * SIbairitu, (iy_taisyou + 9.5! + (Itai_takasa * ii)) * SIbairitu)
                .DrawLine(myPen, (ix_taisyou + 0) * SIbairitu, iy_taisyou_sa * SIbairitu, (ix_taisyou + 0) * SIbairitu, (iy_taisyou + 9.5! + (Itai_takasa * ii)) * SIbairitu)
                If Itai_taisyou_suu = 4 Or Itai_taisyou_suu = 5 Or Itai_taisyou_suu = 6 Then
                    .DrawLine(myPen, (ix_taisyou + Wlen(0)) * SIbairitu, iy_taisyou_sa * SIbairitu, (ix_taisyou + Wlen(0)) * SIbairitu, (iy_taisyou + 9.5! + (Itai_takasa * ii)) * SIbairitu)
                End If
                .DrawLine(myPen, (ix_taisyou + Wlen(1)) * SIbairitu, iy_taisyou_sa * SIbairitu, (ix_taisyou + Wlen(1)) * SIbairitu, (iy_taisyou + 9.5! + (Itai_takasa * ii)) * SIbairitu)
                .DrawLine(myPen, (ix_taisyou + Wlen(2)) * SIbairitu, iy_taisyou_sa * SIbairitu, (ix_taisyou + Wlen(2)) * SIbairitu, (iy_taisyou + 9.5! + (Itai_takasa * ii)) * SIbairitu)
            End If

            ' Itai_blank chooses the footer item: 2 draws the configured image scaled by Fsize3, 3
            ' prints the configured free text, and 4 prints a QR code.
            If IniB.Itai_blank = 2 And My.Computer.FileSystem.FileExists(IniB.Simg_ton) Then
                TImg = Image.FromFile(IniB.Simg_ton)
                .DrawImage(TImg, (Ix_iti + (10 * (1 / Fsize3))) * SIbairitu, (Iy_iti + 185 + (45 * (1 - Fsize3))) * SIbairitu, 60 * SIbairitu * Fsize3, 50 * SIbairitu * Fsize3)
                TImg.Dispose()
            ElseIf IniB.Itai_blank = 3 And Len(IniB.Simg_blank) > 0 Then
                T_naiyou = IniB.Simg_blank
                myFont = New Font(Sfont, CShort(18 * SIbairitu * Fsize2))
                myBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_nai(5))
                y_taisyou = 調剤支援v12.PrintB.PrintTextYmm(e, T_naiyou, myFont, myBrush, (Ix_iti + (1 * (1 / Fsize3))) * SIbairitu, (Iy_iti + 180 + (40 * (1 - Fsize2)) + (15 * Fsize2)) * SIbairitu, (Ix_iti + 85) * SIbairitu, 0.8 * SIbairitu, 0, 50 * SIbairitu)
            ElseIf IniB.Itai_blank = 4 And mainB.Igrade = 4 And InsuB.AcquNameInsu(InsuDataB.Scust_pres_name(InsuDataB.IpresNo)) = kihonT0.Text Then

                Dim QRdata As String = FileOutB.JAHISTC_OUT(yr_tpCON, dr_tpCON, 2, 1)
                Dim tate_mood As Single = 調剤支援v12.PrintB.QRcood_pri(e, QRdata, (Ix_iti + (1 * (1 / Fsize3))) * SIbairitu, (Iy_iti + 180 + (40 * (1 - Fsize2)) + (12 * Fsize2)) * SIbairitu, 1)
                myFont = New Font(IniB.Spr_font(3), 11 * SIbairitu)
                T_naiyou = "お薬手帳データ"
                ix_pos = ((Ix_iti + (1 * (1 / Fsize3))) * SIbairitu) + (1 * SIbairitu)
                iy_pos = ((Iy_iti + 180 + (40 * (1 - Fsize2)) + (12 * Fsize2)) * SIbairitu) + tate_mood
                .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)
            End If
            ' The date and pharmacy block starts at x+85. Its top is 190 + 40*(1 − Fsize2), so for
            ' example Fsize2 0.8 puts it at 198.
            myBrush.Color = Color.FromArgb(255, 0, 0, 200)
            myFont = New Font(Sfont, CShort(Fsize2 * 20 * SIbairitu))
            T_naiyou = str_kizamis(11)
            ix_pos = (Ix_iti + 85) * SIbairitu
            iy_pos = (Iy_iti + 190 + (40 * (1 - Fsize2))) * SIbairitu
            .DrawString(T_naiyou, myFont, myBrush, ix_pos, iy_pos)
            ix_taisyou = Ix_iti + 85
            iy_taisyou = Iy_iti + 190 + (40 * (1 - Fsize2)) + (15 * Fsize2)
            myBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_ton(5))
            myFont = New Font(Sfont, CShort(Fsize2 * 16 * SIbairitu))
            ' The address wraps within 95 units. If it runs past 7*Fsize2, the phone, name and
            ' pharmacist lines shift down by the overflow, in the same way as for the usage text.
            y_ten = 調剤支援v12.PrintB.PrintTextYmm(e, str_kizamis(12), myFont, myBrush, (ix_taisyou) * SIbairitu, (iy_taisyou) * SIbairitu, (ix_taisyou + 95) * SIbairitu, 1, 0, 300)
            If y_ten > ((iy_taisyou + (7 * Fsize2)) * SIbairitu) Then
                iy_taisyou = iy_taisyou + (y_ten - ((iy_taisyou + (7 * Fsize2)) * SIbairitu)) / SIbairitu
            End If
            ix_pos = (ix_taisyou + 10) * SIbairitu
            iy_pos = (iy_taisyou + (7 * Fsize2)) * SIbairitu
            .DrawString(str_kizamis(13), myFont, myBrush, ix_pos, iy_pos)
            myFont = New Font(Sfont, CShort(Fsize2 * 23 * SIbairitu), FontStyle.Bold)
            ix_pos = (ix_taisyou + 10) * SIbairitu
            iy_pos = (iy_taisyou + (14 * Fsize2)) * SIbairitu
            .DrawString(str_kizamis(14), myFont, myBrush, ix_pos, iy_pos)
            myFont = New Font(Sfont, CShort(Fsize2 * 18 * SIbairitu))
            ix_pos = (ix_taisyou + 15) * SIbairitu
            iy_pos = (iy_taisyou + (25 * Fsize2)) * SIbairitu
            .DrawString(str_kizamis(15), myFont, myBrush, ix_pos, iy_pos)

            ' A fixed watermark string is stamped three times at stepped positions. Its size of 30
            ' is not multiplied by SIbairitu, unlike the other fonts.
            If mainB.NoPrivate Then
                myFont = New Font(Sfont, CShort(30), FontStyle.Bold)
                ix_pos = (10) * SIbairitu
                iy_pos = (50) * SIbairitu
                .DrawString("見本です", myFont, myBrush, ix_pos, iy_pos)
                ix_pos = (30) * SIbairitu
                iy_pos = (100) * SIbairitu
                .DrawString("見本です", myFont, myBrush, ix_pos, iy_pos)
                ix_pos = (50) * SIbairitu
                iy_pos = (150) * SIbairitu
                .DrawString("見本です", myFont, myBrush, ix_pos, iy_pos)
            End If
        End With
        ' Everything is drawn on this single page.
        e.HasMorePages = False


        TON_PRINT = True
        Exit Function
ErrorHandler:
        ' Error 450 is skipped by resuming at the next statement. Any other error shows its number
        ' and text: Abort restores the cursor and returns False, Retry runs the failing statement
        ' again, and Ignore continues with the next one.
        If Err.Number = 450 Then
            Resume Next
        Else
            Dim LngOpt As Short
            LngOpt = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
            Select Case LngOpt
                Case vbAbort
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                    Exit Function
                Case vbRetry
                    Resume
                Case vbIgnore
                    Resume Next
            End Select
        End If
    End Function

End Class
