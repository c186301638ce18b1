' Draws one medicine-bag page for the internal-medicine usage selected by Iprint_ID onto the print
' page's Graphics. It reads form controls for the patient, the usage and the drug rows Idr_start
' to Idr_end, and looks up names and drug texts through the three OleDb connections. The steps run
' in a fixed order: fill the label strings in English or Japanese, mark and count the drug rows
' that belong to this usage, let TaiArrange set the layout scales, then draw from top to bottom.
' While drawing, Iy_iti and Cur_y are pushed down whenever wrapped text runs past its slot. Errors
' go to a handler that can retry, skip or abort.
Option Strict Off
Option Explicit On

Partial Friend Class DX_yakutaiF
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' yr_hpCON serves the customer and hospital lookups, dr_hpCON the DrugDatas query and
    ''' JAHISTC_OUT, and you_hpCON the English usage conversion. Ix_iti and Iy_iti are the layout
    ''' origin, and SIbairitu multiplies every coordinate and most font sizes. The function returns
    ''' True after drawing the whole page, or the default False when the user picks Abort in the
    ''' error dialog.
    ''' </summary>
    Private Function HOU_PRINT(ByRef yr_hpCON As System.Data.OleDb.OleDbConnection, ByRef dr_hpCON As System.Data.OleDb.OleDbConnection, ByRef you_hpCON As System.Data.OleDb.OleDbConnection, _
                       ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal Ix_iti As Integer, ByVal Iy_iti As Integer, ByVal SIbairitu As Single) As Boolean

        ' The label strings for the chosen language, index 0 to 18. Index 18 is set only when
        ' kihonT3 has text, so it stays Nothing otherwise, and Len(Nothing) is 0, which makes the
        ' later hospital-print check skip it.
        Dim yak_top(25) As String
        ' Per-drug texts read from DrugDatas: 0 effect, 1 caution, 2 interaction, 3 colour. Each
        ' slot is cleared before every table row so one drug's text never carries over to the
        ' next.
        Dim yakuzai_sayou(5) As String
        ' Font family for almost all text on the page; only the caption under the QR code uses
        ' Spr_font(3).
        Dim Sfont As String = Spr_font(6)
        ' The brush and pen start with ARGB (255, 0, 0, 200), but their colours are reassigned
        ' from Lcolor_nai and fixed ARGB values many times, so each block sets the colour it needs
        ' before it draws.
        Dim sBrush As New SolidBrush(Color.FromArgb(255, 0, 0, 200))
        Dim bPen As New System.Drawing.Pen(Color.FromArgb(255, 0, 0, 200), 0.1F)
        Dim TestPrintLen As New PrintFontLen
        Dim Syouhou, Sjisyou, s1, s2 As String
        ' Cur_y, St_x and St_y are unscaled layout positions that are multiplied by SIbairitu only
        ' when drawn. Sj1, Sj2, Sj3 and Pitch are the scale factors passed through TaiArrange.
        Dim Sj1, Sj2, Sj3, Pitch, Lim_y, yj1, St_x, Cur_y, St_y, St_j1, J_x, J_y, J_3, cou, band_right_x As Single
        ' tate counts the table rows drawn so far and Ilines ends as the row total. Iday_henkou
        ' first counts the selected rows and is then replaced by TaiArrange's result.
        Dim Iaddoha, Isate_MIN, Ibai, Ilines, tate, Iday_henkou As Short
        Dim fontF, W_y As Integer
        Dim Yobi_flg, Rec_return, Bzengo As Boolean
        Dim myFont As System.Drawing.Font
        ' Every runtime error below jumps to ErrorHandler, which may resume at the failing
        ' statement or at the next one, so drawing can continue after an error.
        On Error GoTo ErrorHandler

        ' A usage text containing "日" selects the five-slot table with one dose column per time of
        ' day. Otherwise a single slot is read from Iadd_youhou.
        Syouhou = Trim(y_youhouT(Iprint_ID).Text)
        If InStr(Syouhou, "日") > 0 Then
            Isate_MIN = 5 : Iaddoha = 2
        Else
            ' The column index is Iprint_ID minus the drug-row count for IpresNoTai minus one. For
            ' example, Iprint_ID 7 with 5 drug rows reads column 1. Row 0 gives the time slot (0
            ' to 4) and row 1 gives the qualifier passed to ZenGoF.
            Isate_MIN = Iadd_youhou(0, Iprint_ID - Idrug_array_suu(IpresNoTai) - 1)
            Iaddoha = Iadd_youhou(1, Iprint_ID - Idrug_array_suu(IpresNoTai) - 1)
        End If
        ' When this box is ticked, five-slot selection for slots 1 to 3 also needs a ZenGoF match,
        ' not just the time-of-day match.
        Bzengo = zengoCH.Checked

        ' English labels. The usage, quantity and pharmacy fields go through the InsuB English
        ' converters, and the header words become fixed English strings.
        If Benglish(IpresNo) Then
            yak_top(0) = "Internal medicine (" & y_titleT(Iprint_ID).Text & ")"
            yak_top(1) = "Internal medicine"
            ' With TaTo set, the name lookup is skipped and the Japanese name with the honorific
            ' is printed as it stands.
            If TaTo = True Then
                yak_top(2) = kihonT0.Text & "　様"
            Else
                ' Reads the customer's reading from insu_custs, widens it, converts it to hiragana
                ' and romanizes it with HiraRoma. Locale 1041 is the Japanese locale that the Wide
                ' and Hiragana conversions need. An empty reading falls back to the Japanese name.
                s1 = UsefulDB.RefData(yr_hpCON, "insu_custs", "IC_customer", kihonT0.Text, "IC_furigana")
                s2 = StrConv(s1, VbStrConv.Wide, 1041)
                s1 = StrConv(s2, VbStrConv.Hiragana, 1041)
                If Len(s1) > 0 Then
                    yak_top(2) = "Dear " & Usefle.HiraRoma(s1, "", 0)
                Else
                    yak_top(2) = kihonT0.Text & "　様"
                End If
            End If

            ' Quantity is converted from the numeric value of y_suuT; Val gives 0 for text that
            ' does not start with a number.
            yak_top(3) = InsuB.ConvNaiYouhouEnglishInsu(you_hpCON, Trim(y_youhouT(Iprint_ID).Text), False)
            yak_top(4) = InsuB.ConvNaiSuuryouEngInsu(Val(y_suuT(Iprint_ID).Text), Benglish(IpresNo))
            yak_top(5) = "Color(sign)"
            yak_top(6) = "Name and type of medicine"
            yak_top(7) = "Name of medicine"
            yak_top(8) = "Wake"
            yak_top(9) = "Morning"
            yak_top(10) = "Noon"
            yak_top(11) = "Evening"
            yak_top(12) = "Sleep"
            ' The prescription date is formatted with the en-US short date pattern, so it prints
            ' month, day and year in US order.
            Dim ca As New System.Globalization.CultureInfo("en-US")
            yak_top(13) = "Date " & CDate(Scons_pres_date(IpresNo)).ToString("d", ca)
            ' Address, phone, pharmacy name and the pharmacist's name come from ConvPrivEngInsu
            ' instead of the C_ globals used on the Japanese page.
            yak_top(14) = InsuB.ConvPrivEngInsu("ADD", False)
            yak_top(15) = InsuB.ConvPrivEngInsu("TEL", False)
            yak_top(16) = InsuB.ConvPrivEngInsu("NAME", False) ' C_tenmei
            yak_top(17) = "Pharmacist" & "  " & InsuB.ConvPrivEngInsu(kihonT2.Text, False) ' C_position

            ' The hospital reading is romanized the same way as the patient name and bracketed. It
            ' is stored only when kihonT3 names a hospital.
            If Len(kihonT3.Text) > 0 Then
                s1 = UsefulDB.RefData(yr_hpCON, "hospitals", "HO_medical", kihonT3.Text, "HO_furigana")
                s2 = StrConv(s1, VbStrConv.Wide, 1041)
                s1 = StrConv(s2, VbStrConv.Hiragana, 1041)
                yak_top(18) = "[" & Usefle.HiraRoma(s1, "", 0) & "]"
            End If

        Else
            ' Japanese labels come straight from the controls and the C_ globals. The hospital
            ' name has its sharp marks removed by SharpRemoveInsu.
            yak_top(0) = "内 用 薬 (" & y_titleT(Iprint_ID).Text & ")"
            yak_top(1) = "内　　用　　薬"
            yak_top(2) = kihonT0.Text & "　様"
            yak_top(3) = Trim(y_youhouT(Iprint_ID).Text)
            yak_top(4) = Trim(y_suuT(Iprint_ID).Text) & " " & Trim(y_taniT(Iprint_ID).Text)
            yak_top(5) = "色(記号)"
            yak_top(6) = "くすりの名前・種類"
            yak_top(7) = "くすりの名前"
            yak_top(8) = "起"
            yak_top(9) = "朝"
            yak_top(10) = "昼"
            yak_top(11) = "夕"
            yak_top(12) = "寝"
            yak_top(13) = "調剤日 " & kihonT1.Text
            yak_top(14) = C_addres
            yak_top(15) = C_tel
            yak_top(16) = C_tenmei
            yak_top(17) = C_position & "  " & kihonT2.Text
            If Len(kihonT3.Text) > 0 Then yak_top(18) = "[" & InsuB.SharpRemoveInsu(kihonT3.Text) & "]"
        End If

        ' h(j) marks which drug controls go into the table. It is indexed by control index, so
        ' entries below Idr_start stay False.
        Dim h(Idr_end) As Boolean
        Iday_henkou = 0
        ' Only rows whose y_zaiT reads "一包" are considered; other rows never enter the table or
        ' the count.
        For j As Integer = Idr_start To Idr_end
            Dim Szai As String = y_zaiT(j).Text
            ' In five-slot mode a row is taken if it shares at least one time slot with houCO.
            ' Yobi_flg is reset for each drug so one match cannot leak into the next row.
            If Isate_MIN = 5 And Szai = "一包" Then
                Yobi_flg = False
                For i As Integer = 0 To 4
                    Select Case i
                        ' For slots 0 and 4 the time-of-day match alone is enough.
                        Case 0, 4
                            If AsaHiruBanF(houCO.Text, i) AndAlso AsaHiruBanF(y_youhouT(j).Text, i) Then
                                Yobi_flg = True
                            End If
                        Case Else
                            If AsaHiruBanF(houCO.Text, i) AndAlso AsaHiruBanF(y_youhouT(j).Text, i) Then
                                ' For slots 1 to 3 with the checkbox ticked, one of the four
                                ' ZenGoF qualifiers (0 to 3) must also match in both houCO and the
                                ' row's usage.
                                If Bzengo Then
                                    For k As Integer = 0 To 3
                                        If ZenGoF(houCO.Text, k) AndAlso ZenGoF(y_youhouT(j).Text, k) Then
                                            Yobi_flg = True
                                        End If
                                    Next k
                                Else
                                    Yobi_flg = True
                                End If
                            End If
                    End Select
                Next i
                ' Each selected row adds one to Iday_henkou, which later sets the table size and
                ' switches the layout type.
                If Yobi_flg = True Then
                    h(j) = True
                    Iday_henkou = Iday_henkou + 1
                End If
            ElseIf Szai = "一包" Then
                Dim yobi2 As Boolean = False
                ' Single-slot mode checks the row's own usage only. Slots 0 and 4 need just
                ' AsaHiruBanF, and slots 1 to 3 also need ZenGoF with the qualifier Iaddoha.
                Select Case Isate_MIN
                    Case 0, 4
                        If AsaHiruBanF(y_youhouT(j).Text, Isate_MIN) Then
                            yobi2 = True
                        End If
                    Case Else
                        If AsaHiruBanF(y_youhouT(j).Text, Isate_MIN) And ZenGoF(y_youhouT(j).Text, Iaddoha) Then
                            yobi2 = True
                        End If
                End Select
                If yobi2 Then
                    h(j) = True
                    Iday_henkou = Iday_henkou + 1
                End If
            End If
        Next j

        Ibai = Ibairitu(CShort(y_sizeT(Iprint_ID).Text) - 1)
        ' skei is the layout type taken from the form. Below grade 4, types 6 to 9 fall back to 5.
        Dim skei As Short = y_taiT(Iprint_ID).Text
        If Igrade < 4 AndAlso skei > 5 And skei < 10 Then skei = 5

        ' More than 14 selected rows force the plain type 2, and only types above 2 get the colour
        ' column (Rec_return).
        If Iday_henkou > 14 Then skei = 2
        If skei > 2 Then Rec_return = True

        '20130802
        Iday_henkou = TaiArrange(Iday_henkou, skei, Pitch, Sj1, Sj2, Sj3)
        ' On English pages Sj2, the per-row height step, is cut by 10%; for example 20 becomes 18.
        If InsuDataB.Benglish(InsuDataB.IpresNo) Then Sj2 *= 0.9

        With e.Graphics
            ' sunX and sunY are 1440 divided by the printer DPI; at 96 DPI each is 15. J_3 = 56.7
            ' / sunY * SIbairitu is about 3.78 at that DPI with scale 1, and it is used later to
            ' set the caution text's line gap.
            Dim sunX As Single = 1440.0F / .DpiX
            Dim sunY As Single = 1440.0F / .DpiY
            cou = 56.7
            J_x = cou / sunX * SIbairitu
            J_3 = cou / sunY * SIbairitu

            ' With a title, the heading includes it and PrintFontLen shrinks the font to fit the
            ' width from +20 to +160. Without a title, the fixed heading uses a 30-point bold font
            ' scaled by Sj1.
            If Len(y_titleT(Iprint_ID).Text) > 0 Then
                Sjisyou = yak_top(0)
                TestPrintLen = New PrintFontLen(Sjisyou, Sfont, CShort(30 * SIbairitu * Sj1), CShort((Ix_iti + 160) * SIbairitu) - CShort((Ix_iti + 20) * SIbairitu))
                myFont = TestPrintLen.ChSiseFont(e)
                myFont = New Font(myFont, FontStyle.Bold) '太字フラグ
            Else
                Sjisyou = yak_top(1)
                myFont = New Font(Sfont, CShort(30 * SIbairitu * Sj1), FontStyle.Bold) '太字フラグ
            End If
            ' The heading is centred between +20 and +160 and underlined at 26*Pitch with a pen
            ' 2*SIbairitu wide.
            J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (Ix_iti + 20) * SIbairitu, (Ix_iti + 160) * SIbairitu)
            J_y = (Iy_iti + 8 * Pitch) * SIbairitu
            .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
            bPen.Width = 2 * SIbairitu
            .DrawLine(bPen, (Ix_iti + 20) * SIbairitu, (Iy_iti + 26 * Pitch) * SIbairitu, (Ix_iti + 160) * SIbairitu, (Iy_iti + 26 * Pitch) * SIbairitu)

            ' The hospital name prints at the top left, fitted to a width of 100, only when
            ' hospital printing is enabled and a name was found.
            If Btai_hosp_print AndAlso Len(yak_top(18)) > 0 Then
                Sjisyou = yak_top(18)

                TestPrintLen = New PrintFontLen(Sjisyou, Sfont, CShort(20 * SIbairitu * Sj1), CShort((Ix_iti + 100) * SIbairitu) - CShort((Ix_iti + 0) * SIbairitu))
                myFont = TestPrintLen.ChSiseFont(e)

                J_x = (Ix_iti + 0) * SIbairitu
                J_y = (Iy_iti + 32 * Pitch) * SIbairitu
                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
            End If

            ' The pen goes back to a hairline for the table. Colours 0 to 5 of Lcolor_nai are used
            ' for the name, usage, quantity, doses, rules and pharmacy text.
            bPen.Width = 0.1F
            bPen.Color = ColorTranslator.FromOle(Lcolor_nai(4))
            sBrush.Color = ColorTranslator.FromOle(Lcolor_nai(0))
            myFont = New Font(Sfont, CShort(25 * SIbairitu * Sj1), FontStyle.Bold) '太字フラグ
            Sjisyou = yak_top(2)
            ' The patient name is right-aligned to +160.
            J_x = 調剤支援v12.PrintB.RightX(e, Sjisyou, myFont, (Ix_iti + 160) * SIbairitu)
            J_y = (Iy_iti + 40 * Pitch) * SIbairitu
            .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)

            sBrush.Color = ColorTranslator.FromOle(Lcolor_nai(1))
            myFont = New Font(Sfont, CShort(30 * SIbairitu * Sj1), FontStyle.Bold) '太字フラグ
            ' A usage containing "aa" prints as blanks, so the wrapped block keeps its position
            ' with no visible text.
            If InStr(y_youhouT(Iprint_ID).Text, "aa") > 0 Then
                Sjisyou = "  "

            Else
                Sjisyou = yak_top(3)
            End If

            ' PrintTextYmm wraps the usage between +10 and +175 and returns the bottom y it
            ' reached.
            yj1 = 調剤支援v12.PrintB.PrintTextYmm(e, Sjisyou, myFont, sBrush, (Ix_iti + 10) * SIbairitu, (Iy_iti + 60 * Pitch) * SIbairitu, (Ix_iti + 175) * SIbairitu, 1, 0, 300)
            ' If the usage runs past the quantity line, Iy_iti is moved down by the overflow
            ' converted back to layout units and rounded to Short. Every later block moves with
            ' it; for example, 12 units of overflow at scale 1 adds 12 to Iy_iti.
            If yj1 > (Iy_iti + 78 * Pitch) * SIbairitu Then Iy_iti = CShort(Iy_iti + (yj1 - ((Iy_iti + 78 * Pitch) * SIbairitu)) / SIbairitu) '20130813

            sBrush.Color = ColorTranslator.FromOle(Lcolor_nai(2))
            myFont = New Font(Sfont, CShort(30 * SIbairitu * Sj1), FontStyle.Bold) '太字フラグ
            Sjisyou = yak_top(4)
            ' The quantity is right-aligned to +150 on the line the usage overflow may have moved.
            J_x = 調剤支援v12.PrintB.RightX(e, Sjisyou, myFont, (Ix_iti + 150) * SIbairitu)
            J_y = (Iy_iti + 78 * Pitch) * SIbairitu
            .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)

            ' The table starts 15*Sj1 below the quantity line. It is drawn only when rows were
            ' selected and the type is above 1.
            Cur_y = Iy_iti + 78 * Pitch + 15 * Sj1 '20130813
            If Iday_henkou > 0 And skei > 1 Then
                St_x = Ix_iti
                St_y = Cur_y
                tate = 0
                For j As Integer = Idr_start To Idr_end
                    ' St_j1 is extra height added to Cur_y after this row. It stays 0 unless the
                    ' long effect text below sets it to a character height.
                    St_j1 = 0
                    If h(j) Then
                        For st As Integer = 0 To UBound(yakuzai_sayou)
                            yakuzai_sayou(st) = ""
                        Next
                        Dim cmd As New OleDb.OleDbCommand
                        Dim myReader As OleDb.OleDbDataReader
                        ' The lookup uses the English or Japanese name column to match the page
                        ' language, with the trimmed drug name passed as a parameter. If several
                        ' records match, the last one read wins.
                        cmd.Connection = dr_hpCON
                        If Benglish(IpresNo) Then
                            cmd.CommandText = "SELECT * FROM DrugDatas WHERE D_engl_name=?"
                        Else
                            cmd.CommandText = "SELECT * FROM DrugDatas WHERE D_name=?"
                        End If
                        cmd.Parameters.AddWithValue("@p1", Trim(y_drugT(j).Text))
                        myReader = cmd.ExecuteReader()
                        If myReader.HasRows() Then
                            Do While myReader.Read() = True
                                ' Each text is taken only when its Japanese column is non-empty,
                                ' even on English pages where the English column is printed.
                                If Len(Trim(StrCheck(myReader("I_cust_sayou")))) > 0 Then
                                    If Benglish(IpresNo) Then
                                        yakuzai_sayou(0) = "【Effect】" & Trim(StrCheck(myReader("I_engl_sayou")))
                                    Else
                                        yakuzai_sayou(0) = "【作用】" & Trim(StrCheck(myReader("I_cust_sayou")))
                                    End If

                                End If

                                ' Caution, interaction and the Japanese colour are passed through
                                ' LeftStrSC with "。" before storing.
                                If Len(Trim(StrCheck(myReader("I_cust_tyuui")))) > 0 Then
                                    If Benglish(IpresNo) Then
                                        yakuzai_sayou(1) = "【Caution】" & LeftStrSC(Trim(StrCheck(myReader("I_engl_tyuui"))), "。")
                                    Else
                                        yakuzai_sayou(1) = "【注意】" & LeftStrSC(Trim(StrCheck(myReader("I_cust_tyuui"))), "。")
                                    End If

                                End If
                                If Len(Trim(StrCheck(myReader("I_cust_sougo")))) > 0 Then
                                    If Benglish(IpresNo) Then
                                        yakuzai_sayou(2) = "【Interaction】" & LeftStrSC(Trim(StrCheck(myReader("I_engl_sougo"))), "。")
                                    Else
                                        yakuzai_sayou(2) = "【相互】" & LeftStrSC(Trim(StrCheck(myReader("I_cust_sougo"))), "。")
                                    End If

                                End If

                                If Len(Trim(StrCheck(myReader("D_color")))) > 0 Then
                                    If Benglish(IpresNo) Then
                                        yakuzai_sayou(3) = Trim(StrCheck(myReader("D_engl_color")))
                                    Else
                                        yakuzai_sayou(3) = LeftStrSC(Trim(StrCheck(myReader("D_color"))), "。")
                                    End If

                                End If
                            Loop
                        End If
                        ' The reader and command are released before any drawing so the connection
                        ' is free for the next row's query.
                        If myReader.IsClosed = False Then
                            myReader.Close()
                        End If
                        If cmd IsNot Nothing Then
                            cmd.Dispose()
                        End If

                        If Lim_y > Cur_y Then Cur_y = Lim_y '20130802

                        sBrush.Color = ColorTranslator.FromOle(Lcolor_nai(4))
                        ' The header row is drawn only once, before the first selected row. The
                        ' top rule spans 180 in five-slot mode and 150 in single-slot mode.
                        If tate = 0 Then
                            If Isate_MIN = 5 Then
                                .DrawLine(bPen, St_x * SIbairitu, Cur_y * SIbairitu, (St_x + 180) * SIbairitu, Cur_y * SIbairitu)
                            Else
                                .DrawLine(bPen, St_x * SIbairitu, Cur_y * SIbairitu, (St_x + 150) * SIbairitu, Cur_y * SIbairitu)
                            End If

                            myFont = New Font(Sfont, 16 * Sj3 * SIbairitu, FontStyle.Bold) '太字フラグ
                            ' With the colour column, the header has a colour label in 0 to 20 and
                            ' the drug-name label in 20 to 115. Without it, one name label spans 0
                            ' to 115.
                            If Rec_return = True Then
                                myFont = New Font(Sfont, 12 * Sj3 * SIbairitu)
                                Sjisyou = yak_top(5)
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 0) * SIbairitu, (St_x + 20) * SIbairitu)
                                J_y = (Cur_y + (1.5 * Sj3)) * SIbairitu
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                                myFont = New Font(Sfont, 16 * Sj3 * SIbairitu)
                                Sjisyou = yak_top(6)
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 20) * SIbairitu, (St_x + 115) * SIbairitu)
                                J_y = (Cur_y + (1.5 * Sj3)) * SIbairitu
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                            Else
                                Sjisyou = yak_top(7)
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 0) * SIbairitu, (St_x + 115) * SIbairitu)
                                J_y = (Cur_y + (1.5 * Sj3)) * SIbairitu
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                            End If

                            ' Five 13-unit time columns start at 115: wake 115–128, morning
                            ' 128–141, noon 141–154, evening 154–167, sleep 167–180. Their
                            ' dividers run only down the header height of 8.5*Sj3.
                            If Isate_MIN = 5 Then
                                Sjisyou = yak_top(8) '起床
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 115) * SIbairitu, (St_x + 128) * SIbairitu)
                                J_y = (Cur_y + (1.5 * Sj3)) * SIbairitu
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                                Sjisyou = yak_top(9) '朝
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 128) * SIbairitu, (St_x + 141) * SIbairitu)
                                J_y = (Cur_y + (1.5 * Sj3)) * SIbairitu
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                                Sjisyou = yak_top(10) '昼
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 141) * SIbairitu, (St_x + 154) * SIbairitu)
                                J_y = (Cur_y + (1.5 * Sj3)) * SIbairitu
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                                Sjisyou = yak_top(11) '夕分
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 154) * SIbairitu, (St_x + 167) * SIbairitu)
                                J_y = (Cur_y + (1.5 * Sj3)) * SIbairitu
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                                Sjisyou = yak_top(12) '寝る前
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 167) * SIbairitu, (St_x + 180) * SIbairitu)
                                J_y = (Cur_y + (1.5 * Sj3)) * SIbairitu
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)

                                .DrawLine(bPen, (St_x + 115) * SIbairitu, Cur_y * SIbairitu, (St_x + 115) * SIbairitu, (Cur_y + (8.5F * Sj3)) * SIbairitu)
                                .DrawLine(bPen, (St_x + 128) * SIbairitu, Cur_y * SIbairitu, (St_x + 128) * SIbairitu, (Cur_y + (8.5F * Sj3)) * SIbairitu)
                                .DrawLine(bPen, (St_x + 141) * SIbairitu, Cur_y * SIbairitu, (St_x + 141) * SIbairitu, (Cur_y + (8.5F * Sj3)) * SIbairitu)
                                .DrawLine(bPen, (St_x + 154) * SIbairitu, Cur_y * SIbairitu, (St_x + 154) * SIbairitu, (Cur_y + (8.5F * Sj3)) * SIbairitu)
                                .DrawLine(bPen, (St_x + 167) * SIbairitu, Cur_y * SIbairitu, (St_x + 167) * SIbairitu, (Cur_y + (8.5F * Sj3)) * SIbairitu)
                            Else
                                ' Single-slot mode shows only the header for slot Isate_MIN,
                                ' centred in 115–150; for example, slot 1 shows the morning label.
                                Select Case Isate_MIN
                                    Case 0
                                        Sjisyou = yak_top(8) '起床
                                    Case 1
                                        Sjisyou = yak_top(9) '朝
                                    Case 2
                                        Sjisyou = yak_top(10) '昼
                                    Case 3
                                        Sjisyou = yak_top(11) '夕分
                                    Case 4
                                        Sjisyou = yak_top(12) '寝る前
                                End Select

                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 115) * SIbairitu, (St_x + 150) * SIbairitu)
                                J_y = (Cur_y + (1.5 * Sj3)) * SIbairitu
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                            End If
                        End If

                        ' This rule closes the previous row (or the header) at Cur_y + 8.5*Sj3 +
                        ' Sj2*tate. For example, with Sj3 = 1, Sj2 = 20 and tate = 2, it lies at
                        ' Cur_y + 48.5.
                        If Isate_MIN = 5 Then
                            .DrawLine(bPen, St_x * SIbairitu, (Cur_y + (8.5F * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + 180) * SIbairitu, (Cur_y + (8.5F * Sj3) + (Sj2 * tate)) * SIbairitu)
                        Else
                            .DrawLine(bPen, St_x * SIbairitu, (Cur_y + (8.5F * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + 150) * SIbairitu, (Cur_y + (8.5F * Sj3) + (Sj2 * tate)) * SIbairitu)
                        End If

                        ' Colour-column layout: the colour text plus any Sdrug_pres_Data item 7 in
                        ' brackets on a new line, wrapped between +1.1 and +19.5.
                        If Rec_return = True Then
                            Sjisyou = ""
                            If Len(yakuzai_sayou(3)) > 0 Then
                                Sjisyou = yakuzai_sayou(3) '色
                            End If

                            If Len(Sdrug_pres_Data(IpresNoTai, 7, j)) > 0 Then Sjisyou &= vbCrLf & "(" & Sdrug_pres_Data(IpresNoTai, 7, j) & ")"

                            If Len(Sjisyou) > 0 Then
                                ' The font shrinks with text length: over 15 characters uses 10,
                                ' 13 to 15 uses 12, and 12 or fewer uses 14, each times the scale
                                ' and Sj3. For example, 14 characters gets size 12.
                                If Len(Sjisyou) > 15 Then
                                    myFont = New Font(Sfont, CShort(10 * SIbairitu * Sj3))
                                ElseIf Len(Sjisyou) > 12 And Len(Sjisyou) <= 15 Then
                                    myFont = New Font(Sfont, CShort(12 * SIbairitu * Sj3))
                                Else
                                    myFont = New Font(Sfont, CShort(14 * SIbairitu * Sj3))
                                End If

                                myFont = 調剤支援v12.PrintB.Font_EngJap_Tai(myFont, -1, Benglish(IpresNo))
                                yj1 = 調剤支援v12.PrintB.PrintTextYmm(e, Sjisyou, myFont, sBrush, (St_x + 1.1) * SIbairitu, (Cur_y + (8.5 * Sj3) + 1.5 + (Sj2 * tate)) * SIbairitu, (St_x + 19.5) * SIbairitu, 0.6, 0, 300)
                            End If

                            Sjisyou = Trim(y_drugT(j).Text)
                            ' Type 6 uses a smaller name font and a higher baseline because the
                            ' lower part of its row holds the effect band. The name is fitted to
                            ' the width from +20 to +115.
                            If skei <> 6 Then
                                TestPrintLen = New PrintFontLen(Sjisyou, Sfont, CShort(18 * SIbairitu * Sj3), CShort((St_x + 115) * SIbairitu) - (St_x + 20) * SIbairitu)
                                J_y = (Cur_y + 9.5 * Sj3 + (Sj2 * tate)) * SIbairitu
                            Else
                                TestPrintLen = New PrintFontLen(Sjisyou, Sfont, CShort(16 * SIbairitu * Sj3), CShort((St_x + 115) * SIbairitu) - (St_x + 20) * SIbairitu)
                                J_y = (Cur_y + 8.9 * Sj3 + (Sj2 * tate)) * SIbairitu
                            End If
                            myFont = TestPrintLen.ChSiseFont(e)

                            J_x = (St_x + 21) * SIbairitu
                            .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)

                            ' Type 6 splits each row: name and doses take the top 6.8*Sj3, and a
                            ' rule from +20 leaves the band below for effect and caution. band_right_x
                            ' is that band's right edge.
                            If skei = 6 Then
                                If Isate_MIN = 5 Then
                                    .DrawLine(bPen, (St_x + 115) * SIbairitu, (Cur_y + (8.5F * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + 115) * SIbairitu, (Cur_y + (8.5F * Sj3) + (6.8F * Sj3) + (Sj2 * tate)) * SIbairitu)
                                    .DrawLine(bPen, (St_x + 128) * SIbairitu, (Cur_y + (8.5F * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + 128) * SIbairitu, (Cur_y + (8.5F * Sj3) + (6.8F * Sj3) + (Sj2 * tate)) * SIbairitu)
                                    .DrawLine(bPen, (St_x + 141) * SIbairitu, (Cur_y + (8.5F * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + 141) * SIbairitu, (Cur_y + (8.5F * Sj3) + (6.8F * Sj3) + (Sj2 * tate)) * SIbairitu)
                                    .DrawLine(bPen, (St_x + 154) * SIbairitu, (Cur_y + (8.5F * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + 154) * SIbairitu, (Cur_y + (8.5F * Sj3) + (6.8F * Sj3) + (Sj2 * tate)) * SIbairitu)
                                    .DrawLine(bPen, (St_x + 167) * SIbairitu, (Cur_y + (8.5F * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + 167) * SIbairitu, (Cur_y + (8.5F * Sj3) + (6.8F * Sj3) + (Sj2 * tate)) * SIbairitu)
                                    .DrawLine(bPen, (St_x + 20) * SIbairitu, (Cur_y + (8.5F * Sj3) + (6.8F * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + 180) * SIbairitu, (Cur_y + (8.5F * Sj3) + (6.8F * Sj3) + (Sj2 * tate)) * SIbairitu)
                                    band_right_x = 179.5
                                Else
                                    .DrawLine(bPen, (St_x + 115) * SIbairitu, (Cur_y + (8.5F * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + 115) * SIbairitu, (Cur_y + (8.5F * Sj3) + (6.8F * Sj3) + (Sj2 * tate)) * SIbairitu)
                                    .DrawLine(bPen, (St_x + 20) * SIbairitu, (Cur_y + (8.5F * Sj3) + (6.8F * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + 150) * SIbairitu, (Cur_y + (8.5F * Sj3) + (6.8F * Sj3) + (Sj2 * tate)) * SIbairitu)
                                    band_right_x = 149.5
                                End If

                                ' The band is drawn only if effect or caution text exists. The two
                                ' are joined with a full-width space and line breaks are removed
                                ' so PrintTextYmm wraps them itself.
                                If Len(yakuzai_sayou(0)) > 0 Or Len(yakuzai_sayou(1)) > 0 Then
                                    Sjisyou = ""
                                    If Len(yakuzai_sayou(0)) > 0 Then Sjisyou = yakuzai_sayou(0) '効能
                                    If Len(yakuzai_sayou(1)) > 0 Then Sjisyou &= "　" & yakuzai_sayou(1)
                                    Sjisyou = Usefle.ClearKaigyou(Sjisyou)

                                    ' The base font size follows the row height: Sj2 of 18 or more
                                    ' gives 11, 14 up to 18 gives 10, and below 14 gives 9.
                                    W_y = 1
                                    fontF = 10
                                    If Sj2 >= 18 Then
                                        fontF = 11
                                    ElseIf Sj2 >= 14 And Sj2 < 18 Then
                                        fontF = 10
                                    Else
                                        fontF = 9
                                    End If
                                    ' Iaddoha is reused here as the length limit for long text,
                                    ' 250 characters in English and 130 in Japanese. Its earlier
                                    ' role as the slot qualifier is finished by this point.
                                    Iaddoha = 0
                                    If Benglish(IpresNo) Then
                                        Iaddoha = 250
                                    Else
                                        Iaddoha = 130
                                    End If
                                    ' W_y is the number of lines the text is spread over: long
                                    ' text gets 3 or 4, short text 2 or 3, with the lower count
                                    ' when Sj1 is below 1.
                                    If Len(Sjisyou) > Iaddoha Then
                                        If Sj1 < 1 Then
                                            W_y = 3
                                        Else
                                            W_y = 4
                                        End If

                                        ' The font is fitted so that one W_y-th of the text plus
                                        ' one character spans the band. Example: 200 characters
                                        ' with W_y = 4 fits Left(text, 51) between St_x+20.5 and
                                        ' St_x+band_right_x.
                                        TestPrintLen = New PrintFontLen(Microsoft.VisualBasic.Left(Sjisyou, Len(Sjisyou) / W_y + 1), Sfont, CShort(fontF * SIbairitu), CShort((St_x + band_right_x) * SIbairitu) - (St_x + 20.5) * SIbairitu)
                                        myFont = TestPrintLen.ChSiseFont(e) ' 効能

                                        ' St_j1 takes the fitted character height, so long text
                                        ' also stretches this row and pushes later rows down when
                                        ' Cur_y grows at the end of the row.
                                        Dim ss As System.Drawing.SizeF = .MeasureString("あ", myFont)
                                        St_j1 = ss.Height

                                        ss = .MeasureString("あ", myFont)
                                        ' If W_y lines of this font take up less than the band
                                        ' height times 0.9*(W_y-1)/W_y, one more line is added and
                                        ' the font is refitted smaller. For example, a band of
                                        ' 13.2 with W_y = 3 gives 7.92, so a character height
                                        ' under 2.64 raises W_y to 4. The long-text test also adds
                                        ' St_j1 to the band height.
                                        If ss.Height * W_y < (((Sj2 - (6.8 * Sj3)) * SIbairitu) + St_j1) * (W_y - 1) * 0.9 / W_y Then
                                            W_y += 1
                                            TestPrintLen = New PrintFontLen(Microsoft.VisualBasic.Left(Sjisyou, Len(Sjisyou) / W_y + 1), Sfont, CShort(fontF * SIbairitu), CShort((St_x + band_right_x) * SIbairitu) - (St_x + 20.5) * SIbairitu)
                                            myFont = TestPrintLen.ChSiseFont(e)
                                        End If
                                    Else
                                        If Sj1 < 1 Then
                                            W_y = 2
                                        Else
                                            W_y = 3
                                        End If

                                        TestPrintLen = New PrintFontLen(Microsoft.VisualBasic.Left(Sjisyou, Len(Sjisyou) / W_y + 1), Sfont, CShort(fontF * SIbairitu), CShort((St_x + band_right_x) * SIbairitu) - (St_x + 20.5) * SIbairitu)
                                        myFont = TestPrintLen.ChSiseFont(e) ' 効能

                                        Dim ss As System.Drawing.SizeF = .MeasureString("あ", myFont)
                                        If ss.Height * W_y < ((Sj2 - (6.8 * Sj3)) * SIbairitu) * (W_y - 1) * 0.9 / W_y Then
                                            W_y += 1
                                            TestPrintLen = New PrintFontLen(Microsoft.VisualBasic.Left(Sjisyou, Len(Sjisyou) / W_y + 1), Sfont, CShort(fontF * SIbairitu), CShort((St_x + band_right_x) * SIbairitu) - (St_x + 20.5) * SIbairitu)
                                            myFont = TestPrintLen.ChSiseFont(e)
                                        End If
                                    End If
                                    ' The effect and caution text is drawn in dark red below the
                                    ' upper part of the row, between +20.5 and the band's right
                                    ' edge. The line gap is derived from the font height, J_3 and
                                    ' 7.
                                    sBrush.Color = Color.FromArgb(255, 100, 0, 0)
                                    myFont = 調剤支援v12.PrintB.Font_EngJap_Tai(myFont, -1, Benglish(IpresNo))
                                    yj1 = 調剤支援v12.PrintB.PrintTextYmm(e, Sjisyou, myFont, sBrush, (St_x + 20.5) * SIbairitu, (Cur_y + (8.5 * Sj3) + (7.3 * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + band_right_x) * SIbairitu, -(myFont.Height / J_3 / 7), 0, 300)
                                End If
                            Else
                                ' Other colour-column types show y_kikimeT under the drug name,
                                ' fitted to the width from +20 to +115 and drawn 9*Sj1 lower.
                                Sjisyou = Trim(y_kikimeT(j).Text)
                                TestPrintLen = New PrintFontLen(Sjisyou, Sfont, CShort(14 * Sj3 * SIbairitu), CShort((St_x + 115) * SIbairitu) - (St_x + 20) * SIbairitu)
                                myFont = TestPrintLen.ChSiseFont(e)

                                sBrush.Color = Color.FromArgb(255, 150, 0, 0)
                                J_x = (St_x + 21) * SIbairitu
                                J_y = (Cur_y + 9.5 * Sj3 + (9 * Sj1) + (Sj2 * tate)) * SIbairitu
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                            End If
                            myFont = New Font(Sfont, CShort(25 * SIbairitu * Sj3), FontStyle.Bold)
                        ElseIf CShort(y_taiT(Iprint_ID).Text) > 2 Then
                            Sjisyou = ""
                            If Len(yakuzai_sayou(3)) > 0 Then
                                Sjisyou = yakuzai_sayou(3)
                            End If
                            If (Len(Sdrug_pres_Data(IpresNoTai, 7, j)) > 0) Then Sjisyou &= " (" & Sdrug_pres_Data(IpresNoTai, 7, j) & ")"

                            If Len(Sjisyou) > 0 Then
                                myFont = New Font(Sfont, CShort(10 * SIbairitu * Sj3))
                                myFont = 調剤支援v12.PrintB.Font_EngJap_Tai(myFont, -1, Benglish(IpresNo))
                                yj1 = 調剤支援v12.PrintB.PrintTextYmm(e, Sjisyou, myFont, sBrush, (St_x + 0.7) * SIbairitu, (Cur_y + (9 * Sj3) + (Sj2 * tate)) * SIbairitu, (St_x + 19.5) * SIbairitu, 0, 0, 300)
                            End If

                            Sjisyou = Trim(y_drugT(j).Text)
                            TestPrintLen = New PrintFontLen(Sjisyou, Sfont, CShort(20 * Sj3 * SIbairitu), CShort((St_x + 115) * SIbairitu) - (St_x + 20) * SIbairitu)
                            myFont = TestPrintLen.ChSiseFont(e)

                            J_x = (St_x + 21) * SIbairitu
                            J_y = (Cur_y + 9.5 * Sj3 + (Sj2 * tate)) * SIbairitu
                            .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                        Else
                            ' With no colour column, the name starts at +1 and may use the full
                            ' width from 0 to 115.
                            Sjisyou = Trim(y_drugT(j).Text)
                            TestPrintLen = New PrintFontLen(Sjisyou, Sfont, CShort(20 * Sj3 * SIbairitu), CShort((St_x + 115) * SIbairitu) - (St_x + 0) * SIbairitu)
                            myFont = TestPrintLen.ChSiseFont(e)
                            J_x = CShort((St_x + 1) * SIbairitu)
                            J_y = (Cur_y + 9.5 * Sj3 + (Sj2 * tate)) * SIbairitu
                            .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                        End If
                        ' The dose font and baseline depend on the layout. Type 6 uses 16 and a
                        ' baseline of 9.3 (colour column) or 5.2, and the other types use 20 and a
                        ' baseline of 15.5 or 9.5.
                        If Rec_return = True Then
                            If skei = 6 Then
                                myFont = New Font(Sfont, CShort(16 * Sj3 * SIbairitu), FontStyle.Bold) '太字フラグ
                                J_y = (Cur_y + 9.3 * Sj3 + (Sj2 * tate)) * SIbairitu
                            Else
                                myFont = New Font(Sfont, CShort(20 * Sj3 * SIbairitu), FontStyle.Bold) '太字フラグ
                                J_y = (Cur_y + 15.5 * Sj3 + (Sj2 * tate)) * SIbairitu
                            End If
                        Else
                            If skei = 6 Then
                                myFont = New Font(Sfont, CShort(16 * Sj3 * SIbairitu), FontStyle.Bold) '太字フラグ
                                J_y = (Cur_y + 5.2 * Sj3 + (Sj2 * tate)) * SIbairitu
                            Else
                                myFont = New Font(Sfont, CShort(20 * Sj3 * SIbairitu), FontStyle.Bold) '太字フラグ
                                J_y = (Cur_y + 9.5 * Sj3 + (Sj2 * tate)) * SIbairitu
                            End If
                        End If

                        sBrush.Color = ColorTranslator.FromOle(Lcolor_nai(3))
                        If Isate_MIN = 5 Then
                            ' In five-slot mode a dose prints only when its text is numeric, so
                            ' empty or non-numeric cells stay blank. Each value is centred in its
                            ' 13-unit column.
                            If IsNumeric(Trim(y_okiT(j).Text)) Then
                                Sjisyou = Trim(y_okiT(j).Text)
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 115) * SIbairitu, (St_x + 128) * SIbairitu)
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                            End If


                            If IsNumeric(Trim(y_asaT(j).Text)) Then
                                Sjisyou = Trim(y_asaT(j).Text) 'suuryou
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 128) * SIbairitu, (St_x + 141) * SIbairitu)
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                            End If

                            If IsNumeric(Trim(y_hiruT(j).Text)) Then
                                Sjisyou = Trim(y_hiruT(j).Text) 'suuryou


                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 141) * SIbairitu, (St_x + 154) * SIbairitu)
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                            End If

                            If IsNumeric(Trim(y_yuuT(j).Text)) Then
                                Sjisyou = Trim(y_yuuT(j).Text) 'suuryou
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 154) * SIbairitu, (St_x + 167) * SIbairitu)
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                            End If

                            If IsNumeric(Trim(y_neruT(j).Text)) Then
                                Sjisyou = Trim(y_neruT(j).Text) 'suuryou
                                J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 167) * SIbairitu, (St_x + 180) * SIbairitu)
                                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                            End If

                        Else
                            ' Single-slot mode prints the slot's dose text without the numeric
                            ' check, centred in 115–150.
                            Select Case Isate_MIN
                                Case 0
                                    Sjisyou = Trim(y_okiT(j).Text)
                                Case 1
                                    Sjisyou = Trim(y_asaT(j).Text)
                                Case 2
                                    Sjisyou = Trim(y_hiruT(j).Text)
                                Case 3
                                    Sjisyou = Trim(y_yuuT(j).Text)
                                Case 4
                                    Sjisyou = Trim(y_neruT(j).Text)
                            End Select

                            J_x = 調剤支援v12.PrintB.CenterX(e, Sjisyou, myFont, (St_x + 115) * SIbairitu, (St_x + 150) * SIbairitu)
                            .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
                        End If

                        ' Ilines follows tate, so after the loop it equals the number of rows
                        ' drawn and sets the frame height.
                        Ilines = tate + 1
                        tate = tate + 1
                    End If
                    ' Added after every drug, selected or not; it is non-zero only after a long
                    ' effect text.
                    Cur_y += St_j1
                Next j
                ' The frame ends at Cur_y + 9.5*Sj3 + Sj2*Ilines. For example, 3 rows with Sj2 =
                ' 20 and Sj3 = 1 end at Cur_y + 69.5. The +20 divider appears whenever a colour
                ' column was used.
                .DrawLine(bPen, (St_x + 0) * SIbairitu, St_y * SIbairitu, (St_x + 0) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                If Rec_return Or CShort(y_taiT(Iprint_ID).Text) > 2 Then .DrawLine(bPen, (St_x + 20) * SIbairitu, St_y * SIbairitu, (St_x + 20) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                If Isate_MIN = 5 Then
                    ' Full-height time dividers are skipped for type 6 because each of its rows
                    ' already drew them over its upper part only.
                    If skei <> 6 Then
                        .DrawLine(bPen, (St_x + 115) * SIbairitu, St_y * SIbairitu, (St_x + 115) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                        .DrawLine(bPen, (St_x + 128) * SIbairitu, St_y * SIbairitu, (St_x + 128) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                        .DrawLine(bPen, (St_x + 141) * SIbairitu, St_y * SIbairitu, (St_x + 141) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                        .DrawLine(bPen, (St_x + 154) * SIbairitu, St_y * SIbairitu, (St_x + 154) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                        .DrawLine(bPen, (St_x + 167) * SIbairitu, St_y * SIbairitu, (St_x + 167) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                    End If
                    .DrawLine(bPen, St_x * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu, (St_x + 180) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                    .DrawLine(bPen, (St_x + 180) * SIbairitu, St_y * SIbairitu, (St_x + 180) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                Else
                    If skei <> 6 Then
                        .DrawLine(bPen, (St_x + 115) * SIbairitu, St_y * SIbairitu, (St_x + 115) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                    Else
                        ' Single-slot type 6 runs the 115 divider down through the header only.
                        .DrawLine(bPen, (St_x + 115) * SIbairitu, St_y * SIbairitu, (St_x + 115) * SIbairitu, (St_y + (9.5F * Sj3)) * SIbairitu)

                    End If
                    .DrawLine(bPen, St_x * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu, (St_x + 150) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                    .DrawLine(bPen, (St_x + 150) * SIbairitu, St_y * SIbairitu, (St_x + 150) * SIbairitu, (Cur_y + (9.5F * Sj3) + (Sj2 * Ilines)) * SIbairitu)
                End If
            End If

            ' Footer choice by Itai_blank: 2 draws the image file sized by Pitch, 3 wraps the
            ' Simg_blank text, and 4 prints a QR code.
            If Itai_blank = 2 And My.Computer.FileSystem.FileExists(Simg_nai) Then
                ' The image is disposed right after drawing, so the file is read again on every
                ' page.
                Dim img As Image = Image.FromFile(Simg_nai)
                .DrawImage(img, (Ix_iti + 10 * (1 / Pitch)) * SIbairitu, (Iy_iti + 185 + 45 * (1 - Pitch)) * SIbairitu, 60 * SIbairitu * Pitch, 50 * SIbairitu * Pitch)
                img.Dispose()
            ElseIf Itai_blank = 3 And Len(Simg_blank) > 0 Then
                Sjisyou = Simg_blank
                myFont = New Font(Sfont, CShort(18 * SIbairitu * Sj1))
                sBrush.Color = ColorTranslator.FromOle(Lcolor_nai(5))
                調剤支援v12.PrintB.PrintTextYmm(e, Sjisyou, myFont, sBrush, (Ix_iti + 1 * (1 / Pitch)) * SIbairitu, (Iy_iti + 180 + 40 * (1 - Sj1) + 15 * Sj1) * SIbairitu, (Ix_iti + 85) * SIbairitu, 0.8 * SIbairitu, 0, 50 * SIbairitu)

            ElseIf Itai_blank = 4 And Igrade = 4 And AcquNameInsu(Scust_pres_name(IpresNo)) = kihonT0.Text Then
                ' The QR code holds the JAHISTC_OUT text. It is printed only at grade 4 and only
                ' when the prescription's customer name equals the printed patient name. The
                ' caption is placed below it using the offset QRcood_pri returns.
                Dim jahistcText As String = FileOutB.JAHISTC_OUT(yr_hpCON, dr_hpCON, 2, 1)
                Dim qrYoko As Single = 調剤支援v12.PrintB.QRcood_pri(e, jahistcText, (Ix_iti + 1 * (1 / Pitch)) * SIbairitu, (Iy_iti + 180 + 40 * (1 - Sj1) + 12 * Sj1) * SIbairitu, 1)
                myFont = New Font(Spr_font(3), 11 * SIbairitu)
                Sjisyou = "お薬手帳データ"
                J_x = ((Ix_iti + 1 * (1 / Pitch)) * SIbairitu) + (1 * SIbairitu)
                J_y = ((Iy_iti + 180 + 40 * (1 - Sj1) + 12 * Sj1) * SIbairitu) + qrYoko
                .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
            End If

            ' The pharmacy block starts at +85, 190 + 40*(1-Sj1) below the origin. For example,
            ' Sj1 = 0.8 puts it at 198.
            sBrush.Color = Color.FromArgb(255, 0, 0, 200)
            myFont = New Font(Sfont, CShort(20 * SIbairitu * Sj1))
            Sjisyou = yak_top(13)
            J_x = (Ix_iti + 85) * SIbairitu
            J_y = (Iy_iti + 190 + 40 * (1 - Sj1)) * SIbairitu
            .DrawString(Sjisyou, myFont, sBrush, J_x, J_y)
            St_x = Ix_iti + 85
            Cur_y = Iy_iti + 190 + 40 * (1 - Sj1) + (15 * Sj1)
            sBrush.Color = ColorTranslator.FromOle(Lcolor_nai(5))
            myFont = New Font(Sfont, CShort(16 * SIbairitu * Sj1))
            ' The address wraps within a width of 95. If it runs past the line where the phone
            ' number would go, Cur_y moves down by the overflow so the phone, name and position
            ' lines follow it.
            yj1 = 調剤支援v12.PrintB.PrintTextYmm(e, yak_top(14), myFont, sBrush, St_x * SIbairitu, Cur_y * SIbairitu, (St_x + 95) * SIbairitu, 1, 0, 300)
            If yj1 > (Cur_y + (7 * Sj1)) * SIbairitu Then Cur_y = Cur_y + (yj1 - ((Cur_y + (7 * Sj1)) * SIbairitu)) / SIbairitu
            J_x = (St_x + 10) * SIbairitu
            J_y = (Cur_y + (7 * Sj1)) * SIbairitu
            .DrawString(yak_top(15), myFont, sBrush, J_x, J_y)

            ' The pharmacy name is bold 23 at +10, and the pharmacist line is 18 at +15, 27*Sj1
            ' below the address.
            myFont = New Font(Sfont, CShort(23 * SIbairitu * Sj1), FontStyle.Bold) '太字フラグ
            J_x = (St_x + 10) * SIbairitu
            J_y = (Cur_y + (15 * Sj1)) * SIbairitu
            .DrawString(yak_top(16), myFont, sBrush, J_x, J_y)

            myFont = New Font(Sfont, CShort(18 * SIbairitu * Sj1))
            J_x = (St_x + 15) * SIbairitu
            J_y = (Cur_y + (27 * Sj1)) * SIbairitu
            .DrawString(yak_top(17), myFont, sBrush, J_x, J_y)

            ' When NoPrivate is set, the marker text is drawn three times down the page at a fixed
            ' 30-point bold size that does not scale.
            If NoPrivate Then
                myFont = New Font(Sfont, 30, FontStyle.Bold)
                J_x = 10 * SIbairitu
                J_y = 50 * SIbairitu
                .DrawString("見本です", myFont, sBrush, J_x, J_y)
                J_x = 30 * SIbairitu
                J_y = 100 * SIbairitu
                .DrawString("見本です", myFont, sBrush, J_x, J_y)
                J_x = 50 * SIbairitu
                J_y = 150 * SIbairitu
                .DrawString("見本です", myFont, sBrush, J_x, J_y)
            End If
        End With
        ' Each call draws exactly one page.
        e.HasMorePages = False
        Return True

' Error 450 is skipped silently. Any other error shows its number and text with Abort, Retry and
' Ignore.
ErrorHandler:
        ' エラー処理
        If Err.Number = 450 Then
            Resume Next
        End If

        Dim answer As Short = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)

        ' Abort restores the cursor and leaves with the default False.
        If answer = MsgBoxResult.Abort Then                      ' 中止
            System.Windows.Forms.Cursor.Current = Cursors.Default ' マウス・ポインタを元に戻す
            Exit Function
        ElseIf answer = MsgBoxResult.Retry Then                  ' 再試行
            ' Retry runs the failing statement again, and Ignore continues with the statement
            ' after it.
            Resume                                          ' 再実行
        ElseIf answer = MsgBoxResult.Ignore Then                 ' 無視
            Resume Next                                     ' 次の文へ
        End If
    End Function
End Class
