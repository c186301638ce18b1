' Draws a single medicine bag label for injection, material or external medicine onto a print page
' and returns True once the page is finished. GAI_PRINT first builds the label strings in SYmitu,
' in English or Japanese as InsuDataB.Benglish(IpresNo) selects. It then counts how many
' consecutive form rows from Iprint_ID share the first row's y_zaiT text and draws the title,
' patient, usage and quantity. Next comes a ruled table of those rows, whose columns depend on the
' layout number in y_taiT, followed by a footer block. Positions are in label units multiplied by
' SIbairitu, offset by Ix_iti and Iy_iti, and stretched vertically by Yheight, fnsize, Xkugiri and
' BB.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Friend Class DX_yakutaiF
    Inherits System.Windows.Forms.Form

#Region " PrintB "

    ''' <summary>
    ''' yr_gpCON serves the customer and hospital lookups and the QR data, dr_gpCON the DrugDatas
    ''' query, and you_gpCON the English usage conversion. Which rows are printed comes from the
    ''' form fields Iprint_ID, IpresNo and IpresNoTai, not from parameters; Iy_iti is ByVal, so
    ''' shifting it below only moves later drawing on this page.
    ''' </summary>
    Private Function GAI_PRINT(ByRef yr_gpCON As OleDbConnection, ByRef dr_gpCON As OleDbConnection, ByRef you_gpCON As OleDbConnection, ByRef e As PrintPageEventArgs, _
                               ByVal Ix_iti As Integer, ByVal Iy_iti As Integer, ByVal SIbairitu As Single) As Boolean

        Dim i, ii, I2, I3, Isaigo As Short
        Dim Siharai_from As String = ""
        Dim ymin As Single
        Dim Yheight, Y2height As Single
        Dim zenex, zeney As Single
        Dim Ximg, Yimg As Single
        Dim Ybara() As Single = New Single(2) {}
        ' Indexes 0 to 2 are titles used when a title is entered, 3 to 5 titles without one, 6 to
        ' 8 patient, usage and quantity, 9 to 13 table headers, 14 to 18 the footer lines, and 19
        ' the hospital name, which stays unset when kihonT3 is empty.
        Dim SYmitu(25) As String '表示するデータをセット。
        Dim cc As Integer
        Dim mojiE, mojiR As Single '英語、ローマ字
        Dim W_taipri As Short
        Dim Bikou As String
        Dim SinsatuFU As String
        Dim Tdrugfont As String = IniB.Spr_font(6)
        ' The brush and pen start red for the title, and their colours are reassigned from IniB
        ' colour settings before each later block.
        Dim jBrush As New SolidBrush(Color.FromArgb(255, 255, 0, 0))
        Dim jPen1 As New Pen(Color.FromArgb(255, 255, 0, 0), 0.1)
        Dim BB As Single
        Dim FL As New PrintFontLen

        ' Every runtime error in the body jumps to ERR_SYU, which may resume at the failing
        ' statement or the next one, so drawing can continue after a failed step.
        On Error GoTo ERR_SYU

        Dim fnsize As Single
        Dim Xkugiri, Ykugiri As Single
        Dim Xbsize, Ybsize As Single
        Dim mojisize As Single
        Dim wariai As Single

        Dim TYOUZ As String
        Dim Titlestr As String
        Dim Tflag, ElectFlag As Boolean
        Dim Sstr_ As String

        Dim straa, ET As String
        Dim EL_FOnt As PrintFontLen
        Dim Eheight As Single 'e.Graphics.MeasureString
        Dim Ictime As Short
        Dim f As Font
        Dim Sr As String
        Dim Sr1, Sr2 As String
        Dim Szikan As String
        Dim SizeE As Single
        Dim Isi_size As Integer
        Dim Stest As StringFormat
        Dim Ix, ixx, Isuu As Integer
        Dim Xislge, Yislge, Xlenge, Ylenge As Single
        Dim PrintFontsize As Short
        Dim EditY As Single
        Dim CultureUS As System.Globalization.CultureInfo

        Dim Y1, X1, X2, X3, Xme As Single '独自の印字位置

        Dim cm As OleDbCommand
        Dim dr As OleDbDataReader
        Dim Settjyou, yy, iji As Integer
        Dim Isonay As Short
        Dim SwariaiY As Single
        Dim StaziYOU As String
        Dim referstring As String
        Dim editstr As String
        Dim Syoyakuname, strPicture As String
        Dim IY_table As Integer
        Dim Tai_OneY As Single
        Dim Tai_Ymax As Single

        If InsuDataB.Benglish(IpresNo) Then
            SYmitu(0) = "Injection medicine (" & y_titleT(Iprint_ID).Text & ")"
            SYmitu(1) = "Material (" & y_titleT(Iprint_ID).Text & ")"
            SYmitu(2) = "External medicine (" & y_titleT(Iprint_ID).Text & ")"
            SYmitu(3) = "Injection medicine"
            SYmitu(4) = "Material"
            SYmitu(5) = "External medicine"
            ' For an English label the patient's name comes from the customer table's furigana,
            ' widened and turned into hiragana, then romanised by HiraRoma. Only when mainB.TaTo
            ' is set, or no furigana is found, is the typed name kept with the Japanese honorific.
            If mainB.TaTo Then
                SYmitu(6) = kihonT0.Text & "　様"
            Else
                Sr1 = StrConv(UsefulDB.RefData(yr_gpCON, "insu_custs", "IC_customer", kihonT0.Text, "IC_furigana"), VbStrConv.Wide, 1041)
                Sr2 = StrConv(Sr1, VbStrConv.Hiragana, 1041)
                If Len(Sr2) > 0 Then
                    SYmitu(6) = "Dear " & HiraRoma(Sr2, "", 0)
                Else
                    SYmitu(6) = kihonT0.Text & "　様"
                End If
            End If
            ' In English the usage text is converted through the you_gpCON tables, and the
            ' quantity is printed without the unit that the Japanese branch appends.
            SYmitu(7) = InsuB.ConvGaiYouhouEnglishInsu(you_gpCON, Trim(y_youhouT(Iprint_ID).Text), False)
            SYmitu(8) = Trim(y_suuT(Iprint_ID).Text)
            SYmitu(9) = "Photo"
            SYmitu(10) = "Name of medicine"
            SYmitu(11) = "Name and type of medicine"
            SYmitu(12) = "Name and description of medicine"
            SYmitu(13) = "Quantity"
            CultureUS = New System.Globalization.CultureInfo("en-US")
            ' The dispensing date is reformatted as a US short date, so the stored value must
            ' parse with CDate or the error handler is entered.
            SYmitu(14) = "Date " & CDate(InsuDataB.Scons_pres_date(IpresNo)).ToString("d", CultureUS)
            SYmitu(15) = InsuB.ConvPrivEngInsu("ADD", False)
            SYmitu(16) = InsuB.ConvPrivEngInsu("TEL", False)
            SYmitu(17) = InsuB.ConvPrivEngInsu("NAME", False)
            SYmitu(18) = "Pharmacist  " & InsuB.ConvPrivEngInsu(kihonT2.Text, False)
            If Len(kihonT3.Text) > 0 Then
                ' The hospital name is romanised from its furigana in the same way as the patient
                ' name.
                Sr1 = StrConv(UsefulDB.RefData(yr_gpCON, "hospitals", "HO_medical", kihonT3.Text, "HO_furigana"), VbStrConv.Wide, 1041)
                Sr2 = StrConv(Sr1, VbStrConv.Hiragana, 1041)
                SYmitu(19) = "[" & HiraRoma(Sr2, "", 0) & "]"
            End If
        Else
            SYmitu(0) = "注 射 薬 (" & y_titleT(Iprint_ID).Text & ")"
            SYmitu(1) = "材 料 (" & y_titleT(Iprint_ID).Text & ")"
            SYmitu(2) = "外 用 薬 (" & y_titleT(Iprint_ID).Text & ")"
            SYmitu(3) = "注　　射　　薬"
            SYmitu(4) = "材　　　　　料"
            SYmitu(5) = "外　　用　　薬"
            SYmitu(6) = kihonT0.Text & "　様"
            SYmitu(7) = Trim(y_youhouT(Iprint_ID).Text)
            SYmitu(8) = Trim(y_suuT(Iprint_ID).Text) & " " & Trim(y_taniT(Iprint_ID).Text)
            SYmitu(9) = "写真"
            SYmitu(10) = "くすりの名前"
            SYmitu(11) = "くすりの名前・種類"
            SYmitu(12) = "くすりの名前・説明"
            SYmitu(13) = "全数量"
            SYmitu(14) = "調剤日 " & kihonT1.Text
            SYmitu(15) = PrivateB7.C_addres
            SYmitu(16) = PrivateB7.C_tel
            SYmitu(17) = PrivateB7.C_tenmei
            SYmitu(18) = PrivateB7.C_position & "  " & kihonT2.Text
            If Len(kihonT3.Text) > 0 Then
                ' The Japanese hospital name is kihonT3 passed through SharpRemoveInsu and wrapped
                ' in brackets.
                SYmitu(19) = "[" & InsuB.SharpRemoveInsu(kihonT3.Text) & "]"
            End If
        End If

#Region " プリントした界数を数える "

        ' ItaiN counts the rows that share one bag. Row Iprint_ID always counts, and each
        ' following row counts while its y_zaiT matches the first row's text, so one label covers
        ' at most 25 rows.
        Dim ItaiN As Integer = 0
        ii = 0
        Do
            If ii = 0 Then
                Siharai_from = y_zaiT(Iprint_ID).Text
                ItaiN += 1
            Else
                ' The row index Idrug_array_suu(IpresNoTai) + 1 + Iadd_tai_suu is treated as past
                ' the last row. For example, with 3 drugs, no added rows and Iprint_ID = 2, the
                ' count stops at index 4, giving 2 rows.
                If Iprint_ID + ii = InsuDataB.Idrug_array_suu(IpresNoTai) + 1 + Iadd_tai_suu Then Exit Do
                ' A row whose y_autoCH box is visible ends the group, as does a change of the
                ' y_zaiT text.
                If y_autoCH(Iprint_ID + ii).Visible Then Exit Do
                If Siharai_from <> y_zaiT(Iprint_ID + ii).Text Then Exit Do
                ItaiN += 1
            End If
            ii += 1
        Loop While ii <= 24

#End Region

        ' y_sizeT holds a 1-based size number, which is turned into a 0-based index into
        ' IniB.Ibairitu.
        Isaigo = IniB.Ibairitu(CShort(y_sizeT(Iprint_ID).Text) - 1)

        ' I2 is the layout number that drives every Select below. Layouts 2 and 3 have no photo
        ' column; 4, 5 and 6 have one. Layouts 3 and 5 add a green effect line, and 6 adds a
        ' looked-up description.
        I2 = CShort(y_taiT(Iprint_ID).Text)
        ' Below grade 4, layouts 6 to 9 fall back to 5. For example, I2 = 6 with Igrade = 3 prints
        ' layout 5.
        If mainB.Igrade >= 4 Then ii = 0 Else ii = 1
        If I2 > 5 And I2 < 10 And ii = 1 Then I2 = 5

        ' TaiArrange's result replaces the row count. Yheight, fnsize, Xkugiri and BB, passed
        ' alongside it, are used below as vertical stretch, main font scale, table row pitch and
        ' table font scale.
        ItaiN = TaiArrange(ItaiN, I2, Yheight, fnsize, Xkugiri, BB) 'メインの文字倍率

        ' These are the table's column boundaries measured from Xme: the photo column ends at 20,
        ' the name column at 140, and the quantity column and table edge at 170.
        Ybara(0) = 20   '太枠線までの長さ
        Ybara(1) = 140
        Ybara(2) = 170

#Region " セット "

        With e.Graphics
            ' 1440 divided by the DPI gives twips per device unit; for example, 96 DPI gives 15.
            Xbsize = 1440 / .DpiX
            Ybsize = 1440 / .DpiY
            wariai = 56.7

            Xlenge = wariai / Xbsize * SIbairitu
            Ylenge = wariai / Ybsize * SIbairitu

#Region " タイトル "

            ' With a title entered, the title text is shrunk by PrintFontLen to fit the 140-unit
            ' width between 20 and 160. Without one, only the bare kind name is drawn, at the
            ' fixed scaled size.
            If Len(y_titleT(Iprint_ID).Text) > 0 Then
                ' The y_zaiT text "注射" selects injection, "材料" selects material, and any other
                ' text, including empty, selects external medicine.
                Select Case (y_zaiT(Iprint_ID).Text)
                    Case "注射"
                        Sstr_ = SYmitu(0)
                    Case "材料"
                        Sstr_ = SYmitu(1)
                    Case Else
                        Sstr_ = SYmitu(2)
                End Select
                ' The width is the difference of the two rounded ends. For example, with Ix_iti =
                ' 0 and SIbairitu = 1 it is 160 - 20 = 140.
                FL = New PrintFontLen(Sstr_, Tdrugfont, CShort(30 * SIbairitu * fnsize), CShort((Ix_iti + 160) * SIbairitu) - CShort((Ix_iti + 20) * SIbairitu))
                f = FL.ChSiseFont(e)
                f = New Font(f, FontStyle.Bold)
            Else
                Select Case (y_zaiT(Iprint_ID).Text)
                    Case "注射"
                        Sstr_ = SYmitu(3)
                    Case "材料"
                        Sstr_ = SYmitu(4)
                    Case Else
                        Sstr_ = SYmitu(5)
                End Select
                f = New Font(Tdrugfont, CShort(30 * SIbairitu * fnsize), FontStyle.Bold)
            End If
            ' The title is centred between x + 20 and x + 160, and a rule 2 units thick is drawn
            ' beneath it at 26 × Yheight.
            zenex = 調剤支援v12.PrintB.CenterX(e, Sstr_, f, (Ix_iti + 20) * SIbairitu, (Ix_iti + 160) * SIbairitu)
            zeney = (Iy_iti + 8 * Yheight) * SIbairitu
            .DrawString(Sstr_, f, jBrush, zenex, zeney)

            jPen1.Width = 2 * SIbairitu
            .DrawLine(jPen1, (Ix_iti + 20) * SIbairitu, (Iy_iti + 26 * Yheight) * SIbairitu, (Ix_iti + 160) * SIbairitu, (Iy_iti + 26 * Yheight) * SIbairitu)
            ' The bracketed hospital name is fitted into the 100 units at the label's left edge
            ' and printed only when the hospital-print option is on and a name was set.
            If IniB.Btai_hosp_print Then
                If Len(SYmitu(19)) > 0 Then
                    Sstr_ = SYmitu(19)
                    FL = New PrintFontLen(Sstr_, Tdrugfont, CShort(20 * SIbairitu * fnsize), CShort((Ix_iti + 100) * SIbairitu) - CShort((Ix_iti + 0) * SIbairitu))
                    f = FL.ChSiseFont(e)
                    zenex = (Ix_iti + 0) * SIbairitu
                    zeney = (Iy_iti + 32 * Yheight) * SIbairitu
                    .DrawString(Sstr_, f, jBrush, zenex, zeney)
                End If
            End If
#End Region

#Region " 全体部 2 "

            jPen1.Width = 0.1
            jPen1.Color = ColorTranslator.FromOle(IniB.Lcolor_gai(4))
            jBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_gai(0))
            f = New Font(Tdrugfont, CShort(25 * SIbairitu * fnsize), FontStyle.Bold)
            Sstr_ = SYmitu(6)
            ' The patient name is right-aligned at x + 160.
            zenex = 調剤支援v12.PrintB.RightX(e, Sstr_, f, (Ix_iti + 160) * SIbairitu)
            zeney = (Iy_iti + 40 * Yheight) * SIbairitu
            .DrawString(Sstr_, f, jBrush, zenex, zeney)

            jBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_gai(1))
            f = New Font(Tdrugfont, CShort(30 * SIbairitu * fnsize), FontStyle.Bold)
            Sstr_ = SYmitu(7)
            ' The usage text is wrapped between x + 10 and x + 175. PrintTextYmm's return value is
            ' compared as the scaled bottom of the printed text.
            SizeE = 調剤支援v12.PrintB.PrintTextYmm(e, Sstr_, f, jBrush, (Ix_iti + 10) * SIbairitu, (Iy_iti + 60 * Yheight) * SIbairitu, (Ix_iti + 175) * SIbairitu, 1, 0, 300)
            ' If the usage text runs past the quantity line at 78 × Yheight, everything after it
            ' moves down by the overflow. For example, with Iy_iti = 0, Yheight = 1, SIbairitu = 1
            ' and a returned bottom of 90, Iy_iti becomes 12.
            If SizeE > (Iy_iti + 78 * Yheight) * SIbairitu Then Iy_iti = CShort(Iy_iti + (SizeE - (Iy_iti + 78 * Yheight) * SIbairitu) / SIbairitu)

            jBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_gai(2))
            f = New Font(Tdrugfont, CShort(30 * SIbairitu * fnsize), FontStyle.Bold)
            Sstr_ = SYmitu(8)
            zenex = 調剤支援v12.PrintB.RightX(e, Sstr_, f, (Ix_iti + 170) * SIbairitu)
            zeney = (Iy_iti + 78 * Yheight) * SIbairitu
            .DrawString(Sstr_, f, jBrush, zenex, zeney)

            ' Y2height, in unscaled units, is the top of the table and is advanced as rows are
            ' laid out.
            Y2height = Iy_iti + 78 * Yheight + 15 * fnsize
#End Region
            ' Layout 1, or an empty group, draws no table.
            If ItaiN > 0 And I2 > 1 Then
                Xme = Ix_iti

                ' ymin keeps the table top so the vertical rules can be drawn from it after the
                ' loop.
                ymin = Y2height

                ii = 0
                ' ii is each row's offset from the first row, and a row's band starts at Y2height
                ' + 8.5 × BB + Xkugiri × ii. For example, with BB = 1 and Xkugiri = 20, row 2
                ' starts 48.5 units below the table top.
                For iji = Iprint_ID To Iprint_ID + ItaiN - 1
                    Eheight = 0
                    ' A row with neither drug name nor quantity text is skipped entirely, so it
                    ' leaves a blank band but keeps its slot in the pitch.
                    If Not Trim(y_drugT(iji).Text) = "" Or Not Trim(y_okiT(iji).Text) = "" Then
                        ii = iji - Iprint_ID
                        If Y1 > Y2height Then Y2height = Y1
                        jBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_gai(4))
                        ' The header row (top rule, column captions) is drawn only while handling
                        ' the first row, so it is missing when that row is blank.
                        If ii = 0 Then
                            .DrawLine(jPen1, Xme * SIbairitu, Y2height * SIbairitu, (Xme + Ybara(2)) * SIbairitu, Y2height * SIbairitu)

                            f = New Font(Tdrugfont, 16 * BB * SIbairitu, FontStyle.Bold)
                            If I2 > 3 Then
                                Sstr_ = SYmitu(9)
                                zenex = 調剤支援v12.PrintB.CenterX(e, Sstr_, f, (Xme + 0) * SIbairitu, (Xme + Ybara(0)) * SIbairitu)
                                zeney = (Y2height + 1 * BB) * SIbairitu
                                .DrawString(Sstr_, f, jBrush, zenex, zeney)
                            End If

                            ' The name caption depends on the layout: name only for 2 and 4, name
                            ' and type for 3 and 5, and name and description for 6.
                            Select Case I2
                                Case 2, 4
                                    Sstr_ = SYmitu(10)
                                Case 3, 5
                                    Sstr_ = SYmitu(11)
                                Case 6
                                    Sstr_ = SYmitu(12)
                            End Select
                            ' Without a photo column the name caption centres over 0 to 140; with
                            ' one it centres over 20 to 140.
                            Select Case I2
                                Case 2, 3
                                    zenex = 調剤支援v12.PrintB.CenterX(e, Sstr_, f, (Xme + 0) * SIbairitu, (Xme + Ybara(1)) * SIbairitu)
                                Case 4, 5, 6
                                    zenex = 調剤支援v12.PrintB.CenterX(e, Sstr_, f, (Xme + Ybara(0)) * SIbairitu, (Xme + Ybara(1)) * SIbairitu)
                            End Select
                            zeney = (Y2height + 1 * BB) * SIbairitu
                            .DrawString(Sstr_, f, jBrush, zenex, zeney)
                            Sstr_ = SYmitu(13)
                            zenex = 調剤支援v12.PrintB.CenterX(e, Sstr_, f, (Xme + Ybara(1)) * SIbairitu, (Xme + Ybara(2)) * SIbairitu)
                            zeney = (Y2height + 1 * BB) * SIbairitu
                            .DrawString(Sstr_, f, jBrush, zenex, zeney)
                        End If
                        ' This rule is the top edge of the current row's band and, for the first
                        ' row, the bottom of the header.
                        .DrawLine(jPen1, Xme * SIbairitu, (Y2height + 8.5F * BB + Xkugiri * ii) * SIbairitu, (Xme + Ybara(2)) * SIbairitu, (Y2height + 8.5F * BB + Xkugiri * ii) * SIbairitu)

                        '写真貼り付け
                        If I2 > 3 Then
                            ' A photo is drawn only when pictures are enabled, column 4 of the
                            ' drug data holds a name longer than one character, and the file
                            ' exists under IniB.Spic_dir. Otherwise the text from columns 6 and 7
                            ' fills the photo cell.
                            If IniB.Bpicture And Len(InsuDataB.Sdrug_pres_Data(IpresNoTai, 4, iji)) > 1 And My.Computer.FileSystem.FileExists(IniB.Spic_dir + InsuDataB.Sdrug_pres_Data(IpresNoTai, 4, iji)) Then
                                Dim myimage As Image = Image.FromFile(IniB.Spic_dir + InsuDataB.Sdrug_pres_Data(IpresNoTai, 4, iji))

                                ' The destination size comes from IniB.SIimg_iti(0) and (1),
                                ' scaled by Xkugiri / 20 so the photo follows the row pitch. For
                                ' example, Xkugiri = 15 draws at three quarters of the configured
                                ' size.
                                Dim myrectDest As New Rectangle((Xme + 0.5) * SIbairitu, (Y2height + 8.5 * BB + 0.5 + Xkugiri * ii) * SIbairitu, IniB.SIimg_iti(0) * (Xkugiri / 20) * SIbairitu, IniB.SIimg_iti(1) * (Xkugiri / 20) * SIbairitu)
                                ' The source rectangle crops the image, in pixels, to the region
                                ' given by IniB.SIimg_iti(2) to (5).
                                Dim myrectSrc As New RectangleF(IniB.SIimg_iti(2), IniB.SIimg_iti(3), IniB.SIimg_iti(4), IniB.SIimg_iti(5))

                                .DrawImage(myimage, myrectDest, myrectSrc, GraphicsUnit.Pixel)
                                ' Image.FromFile keeps the file open until the image is disposed,
                                ' so it is released right after drawing.
                                myimage.Dispose()
                            Else
                                straa = ""
                                If Len(InsuDataB.Sdrug_pres_Data(IpresNoTai, 6, iji)) > 0 Then straa = InsuDataB.Sdrug_pres_Data(IpresNoTai, 6, iji)
                                ' When column 7 has text the cell shows column 6, a line break and
                                ' column 7 in parentheses, replacing the column-6-only value.
                                If Len(InsuDataB.Sdrug_pres_Data(IpresNoTai, 7, iji)) > 0 Then straa = InsuDataB.Sdrug_pres_Data(IpresNoTai, 6, iji) + vbCrLf + "(" + InsuDataB.Sdrug_pres_Data(IpresNoTai, 7, iji) + ")"
                                If Len(straa) > 0 Then
                                    ' Text longer than 12 characters gets the smaller 11-point
                                    ' size, and shorter text gets 13; both are wrapped within the
                                    ' 19-unit photo cell.
                                    If Len(straa) > 12 Then
                                        f = New Font(Tdrugfont, CShort(11 * SIbairitu * BB))
                                    Else
                                        f = New Font(Tdrugfont, CShort(13 * SIbairitu * BB))
                                    End If

                                    SizeE = 調剤支援v12.PrintB.PrintTextYmm(e, straa, f, jBrush, (Xme + 0.6) * SIbairitu, (Y2height + 8.5 * BB + 1.5 + Xkugiri * ii) * SIbairitu, (Xme + 19.5) * SIbairitu, 0.6, 0, 300)
                                End If

                            End If
                        End If

                        Sstr_ = Trim(y_drugT(iji).Text)

                        ' X3 is the left edge of the drug name: x + 1 without a photo column, x +
                        ' 20 with one. X2 is the width left to the 140 boundary, which
                        ' PrintFontLen shrinks the name to fit.
                        Select Case I2
                            Case 2, 3
                                X3 = (Xme + 1) * SIbairitu
                            Case 4, 5, 6
                                X3 = (Xme + Ybara(0)) * SIbairitu
                        End Select
                        X2 = (Xme + Ybara(1)) * SIbairitu - X3

                        ' Layout 6 uses a smaller name set higher in the row, leaving room for the
                        ' description under the rule drawn at 14.8 × BB.
                        Select Case I2
                            Case 2, 3, 4, 5
                                FL = New PrintFontLen(Sstr_, Tdrugfont, CShort(18 * SIbairitu * BB), X2)
                                zeney = (Y2height + 9.5 * BB + Xkugiri * ii) * SIbairitu
                            Case 6
                                FL = New PrintFontLen(Sstr_, Tdrugfont, CShort(16 * SIbairitu * BB), X2)
                                zeney = (Y2height + 8.9 * BB + Xkugiri * ii) * SIbairitu
                        End Select
                        f = FL.ChSiseFont(e)
                        zenex = X3
                        .DrawString(Sstr_, f, jBrush, zenex, zeney)

                        ' Layouts 3 and 5 print the y_kikimeT effect text in green below the name,
                        ' starting at x + 1 or x + 21 and shrunk to end at the 140 boundary.
                        Select Case I2
                            Case 3, 5
                                If I2 = 3 Then
                                    Xislge = (Xme + 1) * SIbairitu
                                Else
                                    Xislge = (Xme + 21) * SIbairitu
                                End If
                                jBrush.Color = Color.FromArgb(255, 0, 150, 0)

                                Sstr_ = Trim(y_kikimeT(iji).Text)

                                FL = New PrintFontLen(Sstr_, Tdrugfont, CShort(14 * SIbairitu * BB), CShort((Xme + Ybara(1)) * SIbairitu) - Xislge)
                                f = FL.ChSiseFont(e)
                                zenex = Xislge
                                zeney = (Y2height + 16.5 * BB + Xkugiri * ii) * SIbairitu
                                .DrawString(Sstr_, f, jBrush, zenex, zeney)

                            Case 6

                                .DrawLine(jPen1, (Xme + Ybara(0)) * SIbairitu, (Y2height + 14.8F * BB + Xkugiri * ii) * SIbairitu, (Xme + Ybara(1)) * SIbairitu, (Y2height + 14.8F * BB + Xkugiri * ii) * SIbairitu)

                                cm = New OleDbCommand
                                'アクセス用のコマンドオブジェクトを作成する
                                cm.Connection = dr_gpCON
                                'dr_gpCONをコマンドオブジェクトとする
                                If InsuDataB.Benglish(IpresNo) Then
                                    ' The drug is looked up by its English or Japanese name to
                                    ' match the language of the name printed in the row, and the
                                    ' name is passed as a parameter, not joined into the SQL.
                                    cm.CommandText = "SELECT * FROM DrugDatas" & " WHERE " & "D_engl_name=?"
                                Else
                                    cm.CommandText = "SELECT * FROM DrugDatas" & " WHERE " & "D_name=?"
                                End If
                                cm.Parameters.AddWithValue("?", Trim(y_drugT(iji).Text))
                                'SQL文とWHERE文で抽出項目を指定
                                dr = cm.ExecuteReader
                                'データリーダーに一行づつ取り込む
                                'レコードがある限り繰り返す
                                If dr.HasRows Then
                                    ' straa is reset at the top of each pass, so with several
                                    ' matching records only the last one read is printed.
                                    Do While dr.Read _
                                             = True

                                        straa = ""
                                        ' Both sections are included only when the Japanese field
                                        ' (I_cust_*) has text. In English the text is then taken
                                        ' from the matching I_engl_* field.
                                        If Len(Trim(StrCheck(dr("I_cust_sayou")))) > 0 Then
                                            If InsuDataB.Benglish(IpresNo) Then
                                                straa = "【Effect】" + Trim(StrCheck(dr("I_engl_sayou")))
                                            Else
                                                straa = "【作用】" + Trim(StrCheck(dr("I_cust_sayou")))
                                            End If
                                        End If

                                        If Len(Trim(StrCheck(dr("I_cust_tyuui")))) > 0 Then
                                            If InsuDataB.Benglish(IpresNo) Then
                                                ' The caution text is cut by LeftStrSC at "。" before
                                                ' being appended.
                                                straa += "　【Caution】" + LeftStrSC(Trim(StrCheck(dr("I_engl_tyuui"))), "。")
                                            Else
                                                straa += "　【注意】" + LeftStrSC(Trim(StrCheck(dr("I_cust_tyuui"))), "。")
                                            End If
                                        End If

                                    Loop
                                    straa = ClearKaigyou(straa)

                                    ' Isuu is the planned number of lines, and Settjyou the base
                                    ' point size chosen from the row pitch: 11 for Xkugiri of 18
                                    ' or more, 10 for 14 to below 18, and 9 below 14.
                                    Isuu = 1
                                    Settjyou = 10

                                    If Xkugiri >= 18 Then
                                        Settjyou = 11
                                    ElseIf Xkugiri >= 14 And Xkugiri < 18 Then
                                        Settjyou = 10
                                    Else
                                        Settjyou = 9
                                    End If

                                    ' Text over 110 characters is planned on 3 lines, or 4 when
                                    ' fnsize is 1 or more; shorter text on 2 or 3. The font is
                                    ' fitted to the first Len / Isuu + 1 characters so the whole
                                    ' text wraps into about that many lines. For example, with 120
                                    ' characters and Isuu = 4, it is fitted to the first 31.
                                    If Len(straa) > 110 Then
                                        If fnsize < 1 Then
                                            Isuu = 3
                                        Else
                                            Isuu = 4
                                        End If
                                        FL = New PrintFontLen(Strings.Left(straa, Len(straa) / Isuu + 1), Tdrugfont, CShort(Settjyou * SIbairitu), CShort((Xme + Ybara(1)) * SIbairitu) - (Xme + Ybara(0) + 0.5) * SIbairitu)
                                        f = FL.ChSiseFont(e)
                                        ' Eheight is set only in this long-text branch. After the
                                        ' row it is added to Y2height, pushing every later row
                                        ' down by one measured line height.
                                        Eheight = e.Graphics.MeasureString("あ", f).Height
                                        ' If Isuu lines of "あ" take less room than this share of
                                        ' the row height (pitch minus 6.3, plus one line), a line
                                        ' is added and the font refitted to the shorter slice.
                                        If e.Graphics.MeasureString("あ", f).Height * Isuu < ((Xkugiri - 6.3) * SIbairitu + Eheight) / Isuu * (Isuu - 1) Then

                                            Isuu = Isuu + 1
                                            FL = New PrintFontLen(Strings.Left(straa, Len(straa) / Isuu + 1), Tdrugfont, CShort(Settjyou * SIbairitu), CShort((Xme + Ybara(1)) * SIbairitu) - (Xme + Ybara(0) + 0.5) * SIbairitu)

                                            f = FL.ChSiseFont(e)
                                        End If
                                    Else
                                        If fnsize < 1 Then
                                            Isuu = 2
                                        Else
                                            Isuu = 3
                                        End If
                                        FL = New PrintFontLen(Strings.Left(straa, Len(straa) / Isuu + 1), Tdrugfont, CShort(Settjyou * SIbairitu), CShort((Xme + Ybara(1)) * SIbairitu) - (Xme + Ybara(0) + 0.5) * SIbairitu)
                                        f = FL.ChSiseFont(e)
                                        ' For short text the test allows 90 percent of (Isuu - 1)
                                        ' / Isuu of the row height, less 6.3, before adding a
                                        ' line.
                                        If e.Graphics.MeasureString("あ", f).Height * Isuu < ((Xkugiri - 6.3) * SIbairitu) * (Isuu - 1) * 0.9 / Isuu Then

                                            Isuu = Isuu + 1
                                            FL = New PrintFontLen(Strings.Left(straa, Len(straa) / Isuu + 1), Tdrugfont, CShort(Settjyou * SIbairitu), CShort((Xme + Ybara(1)) * SIbairitu) - (Xme + Ybara(0) + 0.5) * SIbairitu)
                                            f = FL.ChSiseFont(e)
                                        End If
                                    End If

                                    jBrush.Color = Color.FromArgb(255, 0, 0, 150)

                                    f = 調剤支援v12.PrintB.Font_EngJap_Tai(f, -1, InsuDataB.Benglish(IpresNo))
                                    ' The description wraps from just right of the photo column to
                                    ' the 140 boundary, starting at 15.5 × BB in the row.
                                    SizeE = 調剤支援v12.PrintB.PrintTextYmm(e, straa, f, jBrush, (Xme + Ybara(0) + 0.5) * SIbairitu, (Y2height + 15.5 * BB + Xkugiri * ii) * SIbairitu, (Xme + Ybara(1)) * SIbairitu, 0, 0, 300)

                                End If

                                ' The reader and command are closed here so that the next row's
                                ' lookup on dr_gpCON starts clean.
                                If Not dr.IsClosed Then dr.Close()
                                If cm IsNot Nothing Then
                                    cm.Dispose()
                                End If
                        End Select

                        ' The quantity is fitted into the 30-unit column between 140 and 170 and
                        ' centred there. It sits lower (15.5 × BB) in layouts with a second line,
                        ' and level with the name (9.5 × BB) in layout 2.
                        jBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_ton(3))
                        Sstr_ = Trim(y_okiT(iji).Text)
                        FL = New PrintFontLen(Sstr_, Tdrugfont, CShort(20 * SIbairitu * BB), (Xme + Ybara(2)) * SIbairitu - (Xme + Ybara(1)) * SIbairitu)
                        f = FL.ChSiseFont(e)
                        If I2 > 2 Then
                            zeney = (Y2height + 15.5 * BB + Xkugiri * ii) * SIbairitu
                        Else
                            zeney = (Y2height + 9.5 * BB + Xkugiri * ii) * SIbairitu
                        End If
                        zenex = 調剤支援v12.PrintB.CenterX(e, Sstr_, f, (Xme + Ybara(1)) * SIbairitu, (Xme + Ybara(2)) * SIbairitu)
                        .DrawString(Sstr_, f, jBrush, zenex, zeney)

                        jBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_gai(3))
                        f = New Font(Tdrugfont, CShort(25 * SIbairitu * fnsize), FontStyle.Bold)
                        ' Isonay ends as one past the offset of the last non-blank row, which
                        ' places the table's bottom rule.
                        Isonay = CShort(ii + 1)
                    End If
                    Y2height += Eheight
                Next
                ' The bottom rule and the vertical rules end at Y2height + 9.5 + Xkugiri × Isonay.
                ' The photo-column rule is drawn only for layouts 4 to 6.
                .DrawLine(jPen1, Xme * SIbairitu, (Y2height + 9.5F + Xkugiri * Isonay) * SIbairitu, (Xme + Ybara(2)) * SIbairitu, (Y2height + 9.5F + Xkugiri * Isonay) * SIbairitu)

                .DrawLine(jPen1, (Xme + 0) * SIbairitu, ymin * SIbairitu, (Xme + 0) * SIbairitu, (Y2height + 9.5F + Xkugiri * Isonay) * SIbairitu)

                If I2 = 4 Or I2 = 5 Or I2 = 6 Then
                    .DrawLine(jPen1, (Xme + Ybara(0)) * SIbairitu, ymin * SIbairitu, (Xme + Ybara(0)) * SIbairitu, (Y2height + 9.5F + Xkugiri * Isonay) * SIbairitu)
                End If
                .DrawLine(jPen1, (Xme + Ybara(1)) * SIbairitu, ymin * SIbairitu, (Xme + Ybara(1)) * SIbairitu, (Y2height + 9.5F + Xkugiri * Isonay) * SIbairitu)
                .DrawLine(jPen1, (Xme + Ybara(2)) * SIbairitu, ymin * SIbairitu, (Xme + Ybara(2)) * SIbairitu, (Y2height + 9.5F + Xkugiri * Isonay) * SIbairitu)

            End If

#Region " 外枠 "
            ' The footer's left block depends on IniB.Itai_blank: 2 draws the image file, 3 prints
            ' free text, and 4 prints a QR code. The QR code appears only at grade 4 and when the
            ' prescription's customer name matches the patient shown.
            If IniB.Itai_blank = 2 And My.Computer.FileSystem.FileExists(IniB.Simg_gai) Then
                Dim gaiImage As Image = Image.FromFile(IniB.Simg_gai)
                ' The image's size scales with Yheight, and its top rises by 45 × (1 - Yheight).
                ' For example, with Yheight = 0.8 it is 48 by 40 units at y + 194.
                .DrawImage(gaiImage, (Ix_iti + 10 * (1 / Yheight)) * SIbairitu, (Iy_iti + 185 + 45 * (1 - Yheight)) * SIbairitu, 60 * SIbairitu * Yheight, 50 * SIbairitu * Yheight)
                gaiImage.Dispose()

            ElseIf IniB.Itai_blank = 3 And Len(IniB.Simg_blank) > 0 Then
                Sstr_ = IniB.Simg_blank
                f = New Font(Tdrugfont, CShort(18 * SIbairitu * fnsize))
                jBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_nai(5))
                ' The text is wrapped within x + 1/Yheight to x + 85, with a height limit of 50 ×
                ' SIbairitu.
                Xislge = 調剤支援v12.PrintB.PrintTextYmm(e, Sstr_, f, jBrush, (Ix_iti + 1 * (1 / Yheight)) * SIbairitu, (Iy_iti + 180 + 40 * (1 - fnsize) + 15 * fnsize) * SIbairitu, (Ix_iti + 85) * SIbairitu, 0.8 * SIbairitu, 0, 50 * SIbairitu)

            ElseIf IniB.Itai_blank = 4 And mainB.Igrade = 4 And InsuB.AcquNameInsu(Scust_pres_name(IpresNo)) = kihonT0.Text Then
                Dim bar_dat As String
                Dim Qhei_f As Single
                ' The QR content comes from FileOutB.JAHISTC_OUT. QRcood_pri returns the printed
                ' code's height, which puts the caption just below it.
                bar_dat = FileOutB.JAHISTC_OUT(yr_gpCON, dr_gpCON, 2, 1)

                Qhei_f = 調剤支援v12.PrintB.QRcood_pri(e, bar_dat, (Ix_iti + 1 * (1 / Yheight)) * SIbairitu, (Iy_iti + 180 + 40 * (1 - fnsize) + 12 * fnsize) * SIbairitu, 1)

                f = New Font(IniB.Spr_font(3), 11 * SIbairitu)
                Sstr_ = "お薬手帳データ"
                zenex = (Ix_iti + 1 * (1 / Yheight)) * SIbairitu + 1 * SIbairitu
                zeney = (Iy_iti + 180 + 40 * (1 - fnsize) + 12 * fnsize) * SIbairitu + Qhei_f
                .DrawString(Sstr_, f, jBrush, zenex, zeney)
            End If
            ' From here the date and pharmacy block print in the right half starting at x + 85.
            ' Each line's height offset is multiplied by fnsize.
            jBrush.Color = Color.FromArgb(255, 0, 0, 200)

            f = New Font(Tdrugfont, CShort(20 * SIbairitu * fnsize))
            Sstr_ = SYmitu(14)
            zenex = (Ix_iti + 85) * SIbairitu
            ' The block moves down by 40 × (1 - fnsize). For example, fnsize = 0.8 puts the date
            ' at y + 198 and the address at y + 210.
            zeney = (Iy_iti + 190 + 40 * (1 - fnsize)) * SIbairitu
            .DrawString(Sstr_, f, jBrush, zenex, zeney)
            X2 = Ix_iti + 85
            Y2height = Iy_iti + 190 + 40 * (1 - fnsize) + 15 * fnsize

            jBrush.Color = ColorTranslator.FromOle(IniB.Lcolor_gai(5))
            f = New Font(Tdrugfont, CShort(16 * SIbairitu * fnsize))
            SizeE = 調剤支援v12.PrintB.PrintTextYmm(e, SYmitu(15), f, jBrush, X2 * SIbairitu, Y2height * SIbairitu, (X2 + 95) * SIbairitu, 1, 0, 300)
            ' A wrapped address taller than 7 × fnsize pushes the phone, store and pharmacist
            ' lines down by the overflow, converted back to unscaled units.
            If SizeE > (Y2height + 7 * fnsize) * SIbairitu Then Y2height = Y2height + (SizeE - (Y2height + 7 * fnsize) * SIbairitu) / SIbairitu

            Zenex = (X2 + 10) * SIbairitu
            zeney = (Y2height + 7 * fnsize) * SIbairitu
            '電話番号
            .DrawString(SYmitu(16), f, jBrush, zenex, zeney)

            f = New Font(Tdrugfont, CShort(23 * SIbairitu * fnsize), FontStyle.Bold)
            Zenex = (X2 + 10) * SIbairitu
            zeney = (Y2height + 14 * fnsize) * SIbairitu
            '店名
            .DrawString(SYmitu(17), f, jBrush, zenex, zeney)

            f = New Font(Tdrugfont, CShort(18 * SIbairitu * fnsize))
            Zenex = (X2 + 15) * SIbairitu
            zeney = (Y2height + 25 * fnsize) * SIbairitu
            '薬剤師さん名前
            .DrawString(SYmitu(18), f, jBrush, zenex, zeney)

            ' When NoPrivate is set, "見本です" is printed three times down the left side in a fixed
            ' 30-point font that is not scaled by SIbairitu.
            If NoPrivate Then
                f = New Font(Tdrugfont, 30, FontStyle.Bold)
                .DrawString("見本です", f, jBrush, CSng(10 * SIbairitu), CSng(50 * SIbairitu))
                .DrawString("見本です", f, jBrush, CSng(30 * SIbairitu), CSng(100 * SIbairitu))
                .DrawString("見本です", f, jBrush, CSng(50 * SIbairitu), CSng(150 * SIbairitu))
            End If


#End Region

        End With

#End Region

        ' Each call prints exactly one label page.
        e.HasMorePages = False

        GAI_PRINT = True
        Exit Function

ERR_SYU:
        ' Error 450 is resumed silently at the next statement. Any other error asks the user to
        ' abort, retry or ignore.
        If Err.Number = 450 Then
            Resume Next
        End If
        ' Isaigo is reused here to hold the message-box answer.
        Isaigo = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), vbAbortRetryIgnore)

        Select Case Isaigo
            ' Abort resets the cursor and leaves with the default return of False.
            Case vbAbort
                System.Windows.Forms.Cursor.Current = Cursors.Default

                Exit Function
            Case vbRetry
                ' Retry runs the failing statement again, and Ignore continues with the statement
                ' after it.
                Resume
            Case vbIgnore
                Resume Next
        End Select

    End Function

#End Region


End Class
