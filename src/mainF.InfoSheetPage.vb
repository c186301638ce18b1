' Prints one page of a patient's medicine information sheet from a PrintPageEventArgs handler.
' Each page gets a title block, a column-heading band and one boxed row per prescribed drug. The
' print engine calls JyouhouPrint once per page: the ByRef cursor Izai, Idrug and Ipag records
' where the next page resumes, and e.HasMorePages requests that next call. Drug data comes from
' InsuDataB arrays indexed by the current prescription InsuDataB.IpresNo, together with form text
' boxes indexed by the same drug index i. Two database connections are opened at the start and
' closed before returning on the page-break, completion and subscript-error paths. Most
' coordinates are layout units that are multiplied by SIbairitu only at the moment of drawing.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

#Region "薬品情報印刷"
    ''' <summary>
    ''' Returns True after a page has been drawn, and the Boolean default False when the
    ''' subscript-error handler ends the call. Izai and Idrug give the group index and drug index to
    ''' start from, and Ipag is the count of pages already printed. SIx and SIy are the layout
    ''' origin, SIintervals_y is the row pitch and SIbairitu is the scale. SIy_end receives the
    ''' unscaled bottom of the last row drawn.
    ''' </summary>
    Private Function JyouhouPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef Izai As Integer, ByRef Idrug As Integer, ByRef Ipag As Integer, ByVal SIx As Single, ByVal SIy As Single, ByVal SIintervals_y As Single, ByVal SIbairitu As Single, ByRef SIy_end As Single) As Boolean

        '転写する
        Dim Bij As Boolean
        ' Eight colours, each with a role: 0 for body and header text, 1 to 3 for drug-name colour
        ' by kind, 4 for row frames, 5 for the dosing cells, 6 for the pharmacy memo and oral
        ' quantity, and 7 for the usage text.
        Dim SGcolor(7) As System.Drawing.Color
        Dim f_name As String
        Dim td_connect As OleDb.OleDbConnection
        Dim Id_connect As OleDb.OleDbConnection
        Dim Sx As Single
        Dim SSy As Single
        Dim i As Integer
        Dim ij As Integer
        Dim JYj As Integer
        Dim Sk As Integer
        ' Counts the rows already drawn on this page. Row n has its top at SSy + SIintervals_y *
        ' n, so this counter sets row placement, SIy_end and the page-full test.
        Dim WW_cnt As Integer = 0
        Dim Ipage As Integer
        Dim brush1 As System.Drawing.SolidBrush
        Dim Sfont As System.Drawing.Font
        Dim f_name_len As Single
        Dim SStx1 As Single
        Dim Swf As String
        Dim PPzai_name As String
        Dim Yy As Single
        Dim Stotal As String
        Dim insu_table As String
        Dim Wf As String
        Dim Wd As String
        Dim Sw As String
        Dim Sj As String
        Dim SItwips_x As Single
        Dim SItwips_y As Single
        Dim SImm As Single
        Dim SIdot_x As Single
        Dim SIdot_y As Single
        Dim SIrect_zaiko As System.Drawing.RectangleF
        Dim SIorgRect_zaiko As System.Drawing.RectangleF

        ' Bij is local, so the title block and heading band are drawn once per call, which means
        ' once per page.
        Bij = False
        brush1 = New SolidBrush(Color.FromArgb(255, 0, 0, 200))
        Dim pens As New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        Dim f_len As New PrintFontLen()

        ' A runtime error jumps to JyouhouPrintERR. Only error 9 stops the page there; any other
        ' error resumes at the statement after the one that failed.
        On Error GoTo JyouhouPrintERR

        ' Ipage is the number printed on this page, one past the pages already done. For example,
        ' Ipag = 0 prints page 1, shown as "(1/N)" with N taken from Ij_page_suu.
        Ipage = Ipag + 1

        '色設定 使用は第一色と用法変更(屯服情報も)
        If IniB.Bzyou_color = True Then
            ' In colour mode each role gets its own colour. Otherwise the Else loop sets all eight
            ' entries to black, so the layout stays the same and only the colour changes.
            SGcolor(0) = Color.FromArgb(255, 0, 0, 0)
            SGcolor(1) = Color.FromArgb(255, 200, 0, 0)
            SGcolor(2) = Color.FromArgb(255, 0, 155, 0)
            SGcolor(3) = Color.FromArgb(255, 0, 0, 200)
            SGcolor(4) = Color.FromArgb(255, 0, 0, 0)
            SGcolor(5) = Color.FromArgb(255, 200, 0, 80)
            SGcolor(6) = Color.FromArgb(255, 50, 0, 200)
            SGcolor(7) = Color.FromArgb(255, 200, 0, 150)
        Else
            For JYj = 0 To 7
                SGcolor(JYj) = Color.FromArgb(255, 0, 0, 0)
            Next JYj
        End If

        ' The first connection serves the RefData furigana lookups for patient and hospital names.
        ' The second serves the high-risk check and the generic-name conversions. Both are closed
        ' before each return below.
        td_connect = OpenNewTyouzaiCON()
        Id_connect = OpenNewDrugCON()

        Dim Sheader_text() As String
        ' Twenty-five header strings are built per language so the drawing code only picks by
        ' index: 0 patient, 1 title with page count, 2 date, 3 institution, 4 to 8 pharmacy block,
        ' 9 to 12 column headings, 13 and 14 photo-heading variants, 15 to 19 dosing-time cells,
        ' 20 and 21 units, 22 to 24 blank.
        Sheader_text = New String(24) {}

        ' English wording is used when this prescription's Benglish flag is set; the Else branch
        ' builds the Japanese set with the same indices.
        If InsuDataB.Benglish(InsuDataB.IpresNo) Then
            If TaTo = True Then
                ' With TaTo set, the name comes from TT_insu and the date from cons_co_dateT.
                ' Otherwise both come from the prescription arrays.
                Sheader_text(0) = InsuB.AcquNameInsu(TT_insu.Spres_name_tato) & " 様"
                Dim cultureInfo As New System.Globalization.CultureInfo("en-US")
                ' The en-US "d" pattern gives a short month/day/year date. CDate fails on text it
                ' cannot parse, which sends control to the error handler.
                Sheader_text(2) = "Date " & CDate(cons_co_dateT.Text).ToString("d", cultureInfo)
            Else
                insu_table = "insu_custs"
                Wf = "IC_customer"
                Wd = "IC_furigana"
                ' Looks up the stored reading of the customer name in insu_custs, then converts it
                ' to full-width and to hiragana under locale &H411 so that HiraRoma receives
                ' hiragana.
                Sj = StrConv(RefData(td_connect, insu_table, Wf, InsuDataB.Scust_pres_name(InsuDataB.IpresNo), Wd), VbStrConv.Wide, &H411)
                Sw = StrConv(Sj, VbStrConv.Hiragana, &H411)

                ' With no stored reading there is nothing to romanise, so even the English sheet
                ' falls back to the Japanese name with its honorific.
                If Len(Sw) > 0 Then
                    Sheader_text(0) = "Dear " & HiraRoma(Sw, "", 0)
                Else
                    Sheader_text(0) = InsuB.AcquNameInsu(InsuDataB.Scust_pres_name(InsuDataB.IpresNo)) & " 様"
                End If

                Dim cultureInfo As New System.Globalization.CultureInfo("en-US")
                Sheader_text(2) = "Date " & CDate(InsuDataB.Scons_pres_date(InsuDataB.IpresNo)).ToString("d", cultureInfo)
            End If
            ' Format$ with an empty pattern renders each integer plainly, so page 2 of 3 reads
            ' "(2/3)".
            Sheader_text(1) = "It is a manual of medicine.(" & Format$(Ipage, "") & "/" & Format$(Ij_page_suu, "") & ")"
            insu_table = "hospitals"
            Wf = "HO_medical"
            Wd = "HO_furigana"
            ' The hospital name is romanised the same way from the hospitals table. This branch
            ' has no fallback to the Japanese name when the reading is empty.
            Sw = RefData(td_connect, insu_table, Wf, cons_hospT0.Text, Wd)
            Sj = StrConv(Sw, VbStrConv.Wide, &H411)
            Swf = StrConv(Sj, VbStrConv.Hiragana, &H411)
            Sheader_text(3) = "Medical institution " & HiraRoma(Swf, "", 0)
            ' On English sheets the pharmacy block comes from ConvPrivEngInsu keyed by fixed tags.
            ' On Japanese sheets it comes from memoT and the PrivateB7 fields.
            Sheader_text(4) = InsuB.ConvPrivEngInsu("COM", False)
            Sheader_text(5) = InsuB.ConvPrivEngInsu("ADD", False)
            Sheader_text(6) = InsuB.ConvPrivEngInsu("TEL", False)
            Sheader_text(7) = InsuB.ConvPrivEngInsu("NAME", False)
            Sheader_text(8) = "Pharmacist  " & InsuB.ConvPrivEngInsu(IniB.S_yakuzai.ToString, False)
            Sheader_text(9) = "Name of medicine"
            Sheader_text(10) = "Usage"
            Sheader_text(11) = "Action of the medicine"
            Sheader_text(12) = "Attention"
            Sheader_text(13) = "Photos" & "|" & "form-generic information, ingredient name, type"
            Sheader_text(14) = "Photo" & "|" & "Color(sign), an ingredient name, type"
            Sheader_text(15) = "Wake"
            Sheader_text(16) = "Morning"
            Sheader_text(17) = "Noon"
            Sheader_text(18) = "Evening"
            Sheader_text(19) = "Sleep"
            Sheader_text(20) = "times"
            Sheader_text(21) = "days"
            Sheader_text(22) = ""
            Sheader_text(23) = ""
            Sheader_text(24) = ""
        Else '日本語
            If TaTo = True Then
                Sheader_text(0) = InsuB.AcquNameInsu(TT_insu.Spres_name_tato) & " 様"
                ' The Japanese date pattern yyyy年M月d日 leaves the month and day unpadded.
                Sheader_text(2) = "調剤日 " & Format$(CDate(cons_co_dateT.Text), "yyyy年M月d日")
            Else
                Sheader_text(0) = InsuB.AcquNameInsu(InsuDataB.Scust_pres_name(InsuDataB.IpresNo)) & " 様"
                Sheader_text(2) = "調剤日 " & Format$(CDate(InsuDataB.Scons_pres_date(InsuDataB.IpresNo)), "yyyy年M月d日")
            End If
            Sheader_text(1) = " のお薬の説明書です。(" & Format$(Ipage, "") & "/" & Format$(Ij_page_suu, "") & ")枚"
            Sheader_text(3) = "医療機関 " & InsuB.SharpRemoveInsu(cons_hospT0.Text)
            Sheader_text(4) = memoT.Text
            Sheader_text(5) = PrivateB7.C_addres
            Sheader_text(6) = PrivateB7.C_tel
            Sheader_text(7) = PrivateB7.C_tenmei
            Sheader_text(8) = PrivateB7.C_position & "  " & IniB.S_yakuzai.ToString
            Sheader_text(9) = "薬　の　名　前"
            Sheader_text(10) = "使　用　法"
            Sheader_text(11) = "薬　の　作　用"
            Sheader_text(12) = "注　　　意"
            Sheader_text(13) = "写真|形・後発情報・成分名・種類"
            Sheader_text(14) = "写真|色(記号)・成分名・種類"
            Sheader_text(15) = "起"
            Sheader_text(16) = "朝"
            Sheader_text(17) = "昼"
            Sheader_text(18) = "夕"
            Sheader_text(19) = "寝"
            Sheader_text(20) = "回分"
            Sheader_text(21) = "日分"
            Sheader_text(22) = ""
            Sheader_text(23) = ""
            Sheader_text(24) = ""
        End If

        ' Rows come out grouped in group order. The outer loop walks dispensing groups ij and the
        ' inner loop walks drugs i. A drug is printed under group ij only when its column 0 equals
        ' that group's column 0. The inner loop starts at Idrug for every ij.
        For ij = Izai To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            For i = Idrug To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                If InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, ij) Then
                    With e.Graphics
                        SItwips_x = 1440 / .DpiX
                        SItwips_y = 1440 / .DpiY
                        SImm = 56.7!
                        SIdot_x = SImm / SItwips_x
                        SIdot_y = SImm / SItwips_y

                        ' The title block and column-heading band are drawn only before the first
                        ' matching row of this call.
                        If Bij = False Then '１枚目
                            Bij = True
                            Sx = SIx
                            SSy = SIy

                            '上タイトル部分
                            f_name = Sheader_text(0)
                            Sfont = New Font(IniB.Spr_font(0), 14.0! * SIbairitu, FontStyle.Bold)
                            brush1.Color() = SGcolor(0)
                            ' PrintEndX draws the patient name. Its return value becomes the x
                            ' where the title text starts, so the title follows the name directly.
                            f_name_len = 調剤支援v12.PrintB.PrintEndX(e, f_name, Sfont, brush1, Sx * SIbairitu, (SSy + 2) * SIbairitu)

                            f_name = Sheader_text(1)
                            ' The title is fitted into whatever width is left up to Sx+106:
                            ' (Sx+106)*SIbairitu minus the end of the name.
                            f_len = New PrintFontLen(f_name, IniB.Spr_font(0), CInt(14.0! * SIbairitu), ((Sx + 106) * SIbairitu - f_name_len))
                            f_name_len = 調剤支援v12.PrintB.PrintEndX(e, f_name, f_len.ChSiseFont(e), brush1, f_name_len, (SSy + 3) * SIbairitu)

                            f_name = Sheader_text(2)
                            ' The date goes 7 units past the end of the title, level with the top
                            ' of the block.
                            e.Graphics.DrawString(f_name, New Font(IniB.Spr_font(0), 11.0! * SIbairitu), brush1, f_name_len + (7 * SIbairitu), (SSy + 0) * SIbairitu)

                            ' Only normal prescriptions print the institution. It sits 5 units
                            ' lower, under the date line, with its font fitted to the space up to
                            ' Sx+170.
                            If TaTo = False Then
                                f_name = Sheader_text(3)
                                f_len = New PrintFontLen(f_name, IniB.Spr_font(0), CInt(9.0! * SIbairitu), ((Sx + 170) * SIbairitu - (f_name_len + (7 * SIbairitu))))
                                e.Graphics.DrawString(f_name, f_len.ChSiseFont(e), brush1, CType(f_name_len + (6.5 * SIbairitu), Single), (SSy + 5) * SIbairitu)
                            End If

                            f_name = Sheader_text(4)
                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                Sfont = New Font(IniB.Spr_font(0), 7.0! * SIbairitu)
                            Else
                                'ゴシック
                                Sfont = New Font(IniB.Spr_font(0), 9.0! * SIbairitu, FontStyle.Bold)
                            End If
                            brush1.Color() = SGcolor(6)
                            ' The memo text wraps through PrintTextYmm between Sx+1 and Sx+145,
                            ' starting 9 units down. English uses plain 7pt and Japanese bold 9pt.
                            ' The returned value is not used.
                            f_name_len = 調剤支援v12.PrintB.PrintTextYmm(e, f_name, Sfont, brush1, (Sx + 1) * SIbairitu, (SSy + 9) * SIbairitu, (Sx + 145) * SIbairitu, (0.8 * SIbairitu), 0, 300 * SIbairitu)

                            f_name = Sheader_text(5)
                            ' The address is fitted into the 75 units between Sx+160 and Sx+235,
                            ' right of the title area.
                            f_len = New PrintFontLen(f_name, IniB.Spr_font(0), CInt(11.0! * SIbairitu), ((Sx + 235) * SIbairitu - (Sx + 160) * SIbairitu))

                            brush1.Color() = SGcolor(0)
                            e.Graphics.DrawString(f_name, f_len.ChSiseFont(e), brush1, (Sx + 160.0!) * SIbairitu, (SSy + 0) * SIbairitu)

                            f_name = Sheader_text(6)
                            e.Graphics.DrawString(f_name, New Font(IniB.Spr_font(0), 11.0! * SIbairitu), brush1, (Sx + 180.0!) * SIbairitu, CType((SSy + 4.5) * SIbairitu, Single))

                            f_name = Sheader_text(7)
                            ' The store name is fitted into the 65 units from Sx+170, below the
                            ' telephone line.
                            f_len = New PrintFontLen(f_name, IniB.Spr_font(0), CInt(13.0! * SIbairitu), ((Sx + 235) * SIbairitu - (Sx + 170.0!) * SIbairitu))
                            e.Graphics.DrawString(f_name, f_len.ChSiseFont(e), brush1, (Sx + 170.0!) * SIbairitu, CType((SSy + 9.5) * SIbairitu, Single))

                            f_name = Sheader_text(8)
                            e.Graphics.DrawString(f_name, New Font(IniB.Spr_font(0), 11.0! * SIbairitu), brush1, (Sx + 167) * SIbairitu, (SSy + 15) * SIbairitu)

                            Sx = SIx
                            ' The heading band starts 23 units below the block top and is 15 units
                            ' tall.
                            SSy = SSy + 23

                            pens.Width = 0.5
                            pens.Color = SGcolor(0)
                            ' The outer frame of the heading band is a 230-unit top edge plus left
                            ' and right edges 15 units long.
                            e.Graphics.DrawLine(pens, Sx * SIbairitu, SSy * SIbairitu, (Sx + 230) * SIbairitu, SSy * SIbairitu) '一番上
                            e.Graphics.DrawLine(pens, Sx * SIbairitu, SSy * SIbairitu, Sx * SIbairitu, (SSy + 15) * SIbairitu) '左端
                            e.Graphics.DrawLine(pens, (Sx + 230) * SIbairitu, SSy * SIbairitu, (Sx + 230) * SIbairitu, (SSy + 15) * SIbairitu) '右端

                            pens.Width = 0.3
                            ' A line at +7 across the name and usage columns splits each into a
                            ' heading half and a sub-heading half. Verticals at 65, 110 and 170
                            ' separate name, usage, action and attention, and the one at 8
                            ' separates the No cell.
                            e.Graphics.DrawLine(pens, Sx * SIbairitu, (SSy + 7) * SIbairitu, (Sx + 110) * SIbairitu, (SSy + 7) * SIbairitu) '一番上
                            e.Graphics.DrawLine(pens, (Sx + 65) * SIbairitu, SSy * SIbairitu, (Sx + 65) * SIbairitu, (SSy + 15) * SIbairitu) '右名前下
                            e.Graphics.DrawLine(pens, (Sx + 110) * SIbairitu, SSy * SIbairitu, (Sx + 110) * SIbairitu, (SSy + 15) * SIbairitu) '右下作用下
                            e.Graphics.DrawLine(pens, (Sx + 170) * SIbairitu, SSy * SIbairitu, (Sx + 170) * SIbairitu, (SSy + 15) * SIbairitu) '右注意下

                            e.Graphics.DrawLine(pens, (Sx + 8) * SIbairitu, (SSy + 7) * SIbairitu, (Sx + 8) * SIbairitu, (SSy + 15) * SIbairitu) 'Nо下

                            ' Dividers at 74, 83, 92 and 101 split usage (65 to 110) into five
                            ' 9-unit dosing cells. For example, Sk = 2 gives 74 + 18 = 92.
                            For Sk = 0 To 3
                                e.Graphics.DrawLine(pens, (Sx + 74 + (9 * Sk)) * SIbairitu, (SSy + 7) * SIbairitu, (Sx + 74 + (9 * Sk)) * SIbairitu, (SSy + 15) * SIbairitu)
                            Next Sk

                            brush1.Color() = SGcolor(0)
                            ' CenterX centres each heading between its column edges. Name and
                            ' usage sit at +2 in the upper half. Action and attention sit at +6
                            ' because those columns have no sub-row.
                            e.Graphics.DrawString(Sheader_text(9), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), brush1, 調剤支援v12.PrintB.CenterX(e, Sheader_text(9), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), Sx * SIbairitu, (Sx + 65) * SIbairitu), (SSy + 2) * SIbairitu)

                            e.Graphics.DrawString(Sheader_text(10), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), brush1, 調剤支援v12.PrintB.CenterX(e, Sheader_text(10), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), (Sx + 65) * SIbairitu, (Sx + 110) * SIbairitu), (SSy + 2) * SIbairitu)

                            e.Graphics.DrawString(Sheader_text(11), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), brush1, 調剤支援v12.PrintB.CenterX(e, Sheader_text(11), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), (Sx + 110) * SIbairitu, (Sx + 170) * SIbairitu), (SSy + 6) * SIbairitu)

                            e.Graphics.DrawString(Sheader_text(12), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), brush1, 調剤支援v12.PrintB.CenterX(e, Sheader_text(12), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), (Sx + 170) * SIbairitu, (Sx + 230) * SIbairitu), (SSy + 6) * SIbairitu)

                            Sfont = New Font(IniB.Spr_font(0), 11.0! * SIbairitu)
                            f_name = "No"
                            e.Graphics.DrawString(f_name, Sfont, brush1, 調剤支援v12.PrintB.CenterX(e, f_name, Sfont, Sx * SIbairitu, (Sx + 8) * SIbairitu), (SSy + 9) * SIbairitu)

                            ' The generic-info photo heading appears only on Japanese sheets with
                            ' j_kouhatuPriCB checked. The same test later picks the three-line row
                            ' layout.
                            If InsuDataB.Benglish(InsuDataB.IpresNo) = False And j_kouhatuPriCB.Checked Then
                                f_name = Sheader_text(13)
                            Else
                                f_name = Sheader_text(14)
                            End If

                            ' English sub-headings get a font fitted to the 57-unit column.
                            ' Japanese ones use a fixed 10pt.
                            If InsuDataB.Benglish(InsuDataB.IpresNo) = True Then
                                f_len = New PrintFontLen(f_name, IniB.Spr_font(0), CInt(10.0! * SIbairitu), (Sx + 65) * SIbairitu - (Sx + 8) * SIbairitu)
                                Sfont = f_len.ChSiseFont(e)
                            Else
                                Sfont = New Font(IniB.Spr_font(0), 10.0! * SIbairitu)
                            End If
                            e.Graphics.DrawString(f_name, Sfont, brush1, 調剤支援v12.PrintB.CenterX(e, f_name, Sfont, (Sx + 8) * SIbairitu, (Sx + 65) * SIbairitu), (SSy + 9) * SIbairitu)

                            f_name = Sheader_text(15)
                            ' English time labels are fitted to a 9-unit cell. In Japanese, the
                            ' 11pt Sfont set here is reused by the next four cells, because their
                            ' If blocks have no Else.
                            If InsuDataB.Benglish(InsuDataB.IpresNo) = True Then
                                f_len = New PrintFontLen(f_name, IniB.Spr_font(0), CInt(11.0! * SIbairitu), 9 * SIbairitu)
                                Sfont = f_len.ChSiseFont(e)
                            Else
                                Sfont = New Font(IniB.Spr_font(0), 11.0! * SIbairitu)
                            End If
                            e.Graphics.DrawString(f_name, Sfont, brush1, 調剤支援v12.PrintB.CenterX(e, f_name, Sfont, (Sx + 65) * SIbairitu, (Sx + 74) * SIbairitu), (SSy + 9) * SIbairitu)

                            f_name = Sheader_text(16)
                            If InsuDataB.Benglish(InsuDataB.IpresNo) = True Then
                                f_len = New PrintFontLen(f_name, IniB.Spr_font(0), CInt(11.0! * SIbairitu), 9 * SIbairitu)
                                Sfont = f_len.ChSiseFont(e)
                            End If
                            e.Graphics.DrawString(f_name, Sfont, brush1, 調剤支援v12.PrintB.CenterX(e, f_name, Sfont, (Sx + 74) * SIbairitu, (Sx + 83) * SIbairitu), (SSy + 9) * SIbairitu)

                            f_name = Sheader_text(17)
                            If InsuDataB.Benglish(InsuDataB.IpresNo) = True Then
                                f_len = New PrintFontLen(f_name, IniB.Spr_font(0), CInt(11.0! * SIbairitu), 9 * SIbairitu)
                                Sfont = f_len.ChSiseFont(e)
                            End If
                            e.Graphics.DrawString(f_name, Sfont, brush1, 調剤支援v12.PrintB.CenterX(e, f_name, Sfont, (Sx + 83) * SIbairitu, (Sx + 92) * SIbairitu), (SSy + 9) * SIbairitu)

                            f_name = Sheader_text(18)
                            If InsuDataB.Benglish(InsuDataB.IpresNo) = True Then
                                f_len = New PrintFontLen(f_name, IniB.Spr_font(0), CInt(11.0! * SIbairitu), 9 * SIbairitu)
                                Sfont = f_len.ChSiseFont(e)
                            End If
                            e.Graphics.DrawString(f_name, Sfont, brush1, 調剤支援v12.PrintB.CenterX(e, f_name, Sfont, (Sx + 92) * SIbairitu, (Sx + 101) * SIbairitu), (SSy + 9) * SIbairitu)

                            f_name = Sheader_text(19)
                            If InsuDataB.Benglish(InsuDataB.IpresNo) = True Then
                                f_len = New PrintFontLen(f_name, IniB.Spr_font(0), CInt(11.0! * SIbairitu), 9 * SIbairitu)
                                Sfont = f_len.ChSiseFont(e)
                            End If
                            e.Graphics.DrawString(f_name, Sfont, brush1, 調剤支援v12.PrintB.CenterX(e, f_name, Sfont, (Sx + 101) * SIbairitu, (Sx + 110) * SIbairitu), (SSy + 9) * SIbairitu)

                            f_name = ""
                            e.Graphics.DrawString(f_name, New Font(IniB.Spr_font(0), 10.0! * SIbairitu), brush1, 調剤支援v12.PrintB.CenterX(e, f_name, New Font(IniB.Spr_font(0), 10.0! * SIbairitu), (Sx + 20.0!) * SIbairitu, (Sx + 160.0!) * SIbairitu), (SSy + 10.0!) * SIbairitu)

                            Sx = SIx
                            ' Drug rows begin 15 units below the top of the heading band, directly
                            ' beneath it.
                            SSy = SSy + 15

                        End If

                        pens.Width = 0.5
                        ' Each drug row draws its own top line and side edges, 26 units tall. Its
                        ' bottom line is drawn after the row is counted.
                        pens.Color = SGcolor(4)

                        ' Example: SIy = 10 makes SSy 48. With SIintervals_y = 27 and WW_cnt = 2,
                        ' this row's top is 102 and its frame reaches 128, each then multiplied by
                        ' SIbairitu.
                        e.Graphics.DrawLine(pens, Sx * SIbairitu, (SSy + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 230) * SIbairitu, (SSy + (SIintervals_y * WW_cnt)) * SIbairitu) '一番上
                        e.Graphics.DrawLine(pens, Sx * SIbairitu, (SSy + (SIintervals_y * WW_cnt)) * SIbairitu, Sx * SIbairitu, (SSy + 26 + (SIintervals_y * WW_cnt)) * SIbairitu) '左端
                        e.Graphics.DrawLine(pens, (Sx + 230) * SIbairitu, (SSy + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 230) * SIbairitu, (SSy + 26 + (SIintervals_y * WW_cnt)) * SIbairitu) '右端

                        pens.Width = 0.1
                        ' A line at +6 under the drug name spans 0 to 65. The 28 to 65 area gets
                        ' lines at +12 and +19 for three text bands in generic-info layout, or one
                        ' line at +16 for two bands otherwise.
                        e.Graphics.DrawLine(pens, Sx * SIbairitu, (SSy + 6 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 65) * SIbairitu, (SSy + 6 + (SIintervals_y * WW_cnt)) * SIbairitu) '上薬の名前から用法名まで
                        If InsuDataB.Benglish(InsuDataB.IpresNo) = False And j_kouhatuPriCB.Checked Then
                            e.Graphics.DrawLine(pens, (Sx + 28) * SIbairitu, (SSy + 12 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 65) * SIbairitu, (SSy + 12 + (SIintervals_y * WW_cnt)) * SIbairitu)
                            e.Graphics.DrawLine(pens, (Sx + 28) * SIbairitu, (SSy + 19 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 65) * SIbairitu, (SSy + 19 + (SIintervals_y * WW_cnt)) * SIbairitu) '薬の名前から用法名まで
                        Else
                            e.Graphics.DrawLine(pens, (Sx + 28) * SIbairitu, (SSy + 16 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 65) * SIbairitu, (SSy + 16 + (SIintervals_y * WW_cnt)) * SIbairitu)
                        End If
                        e.Graphics.DrawLine(pens, (Sx + 8) * SIbairitu, (SSy + 6 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 8) * SIbairitu, (SSy + 26 + (SIintervals_y * WW_cnt)) * SIbairitu)

                        e.Graphics.DrawLine(pens, (Sx + 28) * SIbairitu, (SSy + 6 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 28) * SIbairitu, (SSy + 26 + (SIintervals_y * WW_cnt)) * SIbairitu)

                        pens.Width = 0.3
                        ' The +10 line in the usage column separates the dosing cells above from
                        ' the usage text below.
                        e.Graphics.DrawLine(pens, (Sx + 65) * SIbairitu, (SSy + 10 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 110) * SIbairitu, (SSy + 10 + (SIintervals_y * WW_cnt)) * SIbairitu) 'UP薬の名前から用法名まで
                        e.Graphics.DrawLine(pens, (Sx + 65) * SIbairitu, (SSy + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 65) * SIbairitu, (SSy + 26 + (SIintervals_y * WW_cnt)) * SIbairitu)
                        e.Graphics.DrawLine(pens, (Sx + 110) * SIbairitu, (SSy + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 110) * SIbairitu, (SSy + 26 + (SIintervals_y * WW_cnt)) * SIbairitu)
                        e.Graphics.DrawLine(pens, (Sx + 170) * SIbairitu, (SSy + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 170) * SIbairitu, (SSy + 26 + (SIintervals_y * WW_cnt)) * SIbairitu)

                        ' The group kind of this drug's group is compared with "屯服" to tell
                        ' as-needed rows from regular ones.
                        PPzai_name = InsuDataB.PD_PZdataInDa(InsuDataB.IpresNo, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i), 6)

                        '用法の余りの線表示
                        If AcquZaikeiRese(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 5, i), "") = "内用薬" And PPzai_name <> "屯服" Then
                            ' Only oral, non-屯服 rows fill the five time cells, so only those rows
                            ' get the cell dividers.
                            For Sk = 0 To 3
                                e.Graphics.DrawLine(pens, (Sx + 74 + (9 * Sk)) * SIbairitu, (SSy + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 74 + (9 * Sk)) * SIbairitu, (SSy + 10 + (SIintervals_y * WW_cnt)) * SIbairitu)
                            Next Sk
                        End If

                        '上部最初の色
                        If AcquZaikeiRese(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 5, i), "") = "内用薬" And PPzai_name <> "屯服" Then
                            ' Name colour: 3 for regular oral rows, 2 when the group's kind column
                            ' holds "屯服", and 1 for any other row.
                            brush1.Color() = SGcolor(3)
                        ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, CType(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i), Integer)) = "屯服" Then
                            brush1.Color() = SGcolor(2)
                        Else
                            brush1.Color() = SGcolor(1)
                        End If

                        '薬の名前(提供しているもの)と最初のポイント部分の色設定
                        If NoPrivate = False Then
                            '本物
                            Swf = Trim(j_drugT(i).Text)
                        Else
                            '見本
                            Swf = Microsoft.VisualBasic.Left(Trim(j_drugT(i).Text), 5)
                        End If

                        ' The name is fitted to 64 units from Sx+1 and drawn in a bold copy of the
                        ' fitted font. In sample mode the name was cut to its first 5 characters.
                        f_len = New PrintFontLen(Swf, IniB.Spr_font(0), CInt(12.0! * SIbairitu), 64 * SIbairitu)

                        e.Graphics.DrawString(Swf, New Font(f_len.ChSiseFont(e), FontStyle.Bold), brush1, (Sx + 1) * SIbairitu, (SSy + 1 + (SIintervals_y * WW_cnt)) * SIbairitu)

                        '色を設定
                        brush1.Color() = SGcolor(0)

                        '通常フォント
                        Sfont = New Font(IniB.Spr_font(0), 10.0! * SIbairitu)
                        ' The row number is centred in the No cell (0 to 8), 8 units down.
                        Swf = Trim(j_noL(i).Text)
                        e.Graphics.DrawString(Swf, Sfont, brush1, 調剤支援v12.PrintB.CenterX(e, Swf, Sfont, Sx * SIbairitu, (Sx + 8) * SIbairitu), (SSy + 8 + (SIintervals_y * WW_cnt)) * SIbairitu)

                        'Hマーク
                        If InsuB.BoolHiRiskDrugInsu(Id_connect, InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, i)) And Igrade > 3 Then
                            'Hマーク表示
                            Swf = "H"
                            ' "H" goes at the bottom of the No cell, +23, when the drug is
                            ' reported high-risk and Igrade is above 3.
                            e.Graphics.DrawString(Swf, New Font(IniB.Spr_font(0), 8.0! * SIbairitu), brush1, (Sx + 5.5!) * SIbairitu, (SSy + 23 + (SIintervals_y * WW_cnt)) * SIbairitu)
                        End If

                        '写真印刷
                        If IniB.Bpicture = True And Len(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 4, i)) > 1 And My.Computer.FileSystem.FileExists(IniB.Spic_dir & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 4, i)) = True Then
                            ' The photo is drawn only if pictures are enabled, the stored file
                            ' name is longer than one character, and the file exists under
                            ' Spic_dir.
                            Dim cc_Aimage_Png As System.Drawing.Image

                            cc_Aimage_Png = System.Drawing.Image.FromFile(IniB.Spic_dir & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 4, i))

                            ' The destination starts at Sx+9, row top +7, sized by SIimg_iti(0)
                            ' and (1) times the scale. The source rectangle, SIimg_iti(2) to (5)
                            ' in image pixels, sets which part of the picture is cropped.
                            SIrect_zaiko = New System.Drawing.RectangleF((Sx + 9) * SIbairitu, (SSy + 7 + (SIintervals_y * WW_cnt)) * SIbairitu, IniB.SIimg_iti(0) * SIbairitu, IniB.SIimg_iti(1) * SIbairitu)
                            SIorgRect_zaiko = New System.Drawing.RectangleF(IniB.SIimg_iti(2), IniB.SIimg_iti(3), IniB.SIimg_iti(4), IniB.SIimg_iti(5))

                            e.Graphics.DrawImage(cc_Aimage_Png, SIrect_zaiko, SIorgRect_zaiko, Drawing.GraphicsUnit.Pixel)
                        Else
                            ' Without a photo, the identifier text wraps inside Sx+9 to Sx+29. It
                            ' is 8pt bold above 15 characters and 10pt bold otherwise.
                            Swf = Trim(j_sikibetuT(i).Text)
                            If Len(Swf) > 0 Then
                                If Len(Swf) > 15 Then
                                    SStx1 = 調剤支援v12.PrintB.PrintTextYmm(e, Swf, New Font(IniB.Spr_font(0), 8 * SIbairitu, FontStyle.Bold), brush1, (Sx + 9) * SIbairitu, (SSy + 7 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 29) * SIbairitu, 0.6 * SIbairitu, 0, 300 * SIbairitu)
                                Else
                                    SStx1 = 調剤支援v12.PrintB.PrintTextYmm(e, Swf, New Font(IniB.Spr_font(0), 10 * SIbairitu, FontStyle.Bold), brush1, (Sx + 9) * SIbairitu, (SSy + 7 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 29) * SIbairitu, 0.6 * SIbairitu, 0, 300 * SIbairitu)
                                End If
                            End If
                        End If

                        '後発を表示する場合
                        If j_kouhatuPriCB.Checked And InsuDataB.Benglish(InsuDataB.IpresNo) = False Then
                            ' Status column 9 selects the note: "1" means no generic. For "2" and
                            ' "3", a 9-character column-12 code goes through ConvDrugInsu, a code
                            ' ending "ZZZ" goes through ConvGeneralInsu, and anything else gives
                            ' fixed text.
                            If InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 9, i) = "1" Then
                                '後発品がない
                                Swf = "ジェネリックはありません"
                            ElseIf InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 9, i) = "2" Then
                                '後発医薬品に変更できる
                                If Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, i)) = 9 Then
                                    Swf = InsuB.ConvDrugInsu(Id_connect, InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, i), 1, False) & "を変更"
                                Else
                                    If Microsoft.VisualBasic.Right(InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, i), 3) = "ZZZ" Then
                                        '変更後の成分コード　includeInsu.vb
                                        Swf = InsuB.ConvGeneralInsu(Id_connect, InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, i), 2, False) & "を変更"
                                    Else
                                        '変更後の一般名がない
                                        Swf = "ジェネリックがあります"
                                    End If
                                End If
                            ElseIf InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 9, i) = "3" Then
                                '後発医薬品がある
                                If Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, i)) = 9 Then
                                    Swf = InsuB.ConvDrugInsu(Id_connect, InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, i), 1, False) & "を変更"
                                Else
                                    If Microsoft.VisualBasic.Right(InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, i), 3) = "ZZZ" Then
                                        '変更後の成分コード　includeInsu.vb
                                        Swf = InsuB.ConvGeneralInsu(Id_connect, InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, i), 2, False) & "を変更"
                                    Else
                                        '変更後の一般名がない
                                        Swf = "ジェネリック医薬品です"
                                    End If
                                End If
                            End If
                            If Len(Swf) > 0 Then
                                ' The generic note, the ingredient and the type each get a font
                                ' fitted to 36 units from Sx+28.5, at +6.5, +12.5 and +19.5,
                                ' matching the three bands framed above.
                                f_len = New PrintFontLen(Swf, IniB.Spr_font(0), CInt(10 * SIbairitu), 36 * SIbairitu)
                                e.Graphics.DrawString(Swf, f_len.ChSiseFont(e), brush1, CSng(Sx + 28.5) * SIbairitu, CSng(SSy + 6.5 + (SIintervals_y * WW_cnt)) * SIbairitu)
                            End If

                            Swf = Trim(j_seibunT(i).Text)
                            If Len(Swf) > 0 Then
                                f_len = New PrintFontLen(Swf, IniB.Spr_font(0), CInt(10 * SIbairitu), 36 * SIbairitu)
                                e.Graphics.DrawString(Swf, f_len.ChSiseFont(e), brush1, CSng(Sx + 28.5) * SIbairitu, CSng(SSy + 12.5 + (SIintervals_y * WW_cnt)) * SIbairitu)
                            End If

                            Swf = Trim(j_kikimeT(i).Text)
                            If Len(Swf) > 0 Then
                                f_len = New PrintFontLen(Swf, IniB.Spr_font(0), CInt(10 * SIbairitu), 36 * SIbairitu)
                                e.Graphics.DrawString(Swf, f_len.ChSiseFont(e), brush1, CSng(Sx + 28.5) * SIbairitu, CSng(SSy + 19.5 + (SIintervals_y * WW_cnt)) * SIbairitu)
                            End If

                        Else
                            '薬の名前の下表示
                            Swf = Trim(j_seibunT(i).Text)
                            ' In two-band layout the ingredient wraps from +7 and the type from
                            ' +17, between Sx+29 and Sx+64. Each switches to 8pt above 15
                            ' characters.
                            If Len(Swf) > 0 Then
                                If Len(Swf) > 15 Then
                                    SStx1 = 調剤支援v12.PrintB.PrintTextYmm(e, Swf, New Font(IniB.Spr_font(0), 8 * SIbairitu), brush1, (Sx + 29) * SIbairitu, (SSy + 7 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 64) * SIbairitu, 0.6 * SIbairitu, 0, 300 * SIbairitu)
                                Else
                                    SStx1 = 調剤支援v12.PrintB.PrintTextYmm(e, Swf, New Font(IniB.Spr_font(0), 10 * SIbairitu), brush1, (Sx + 29) * SIbairitu, (SSy + 7 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 64) * SIbairitu, 0.6 * SIbairitu, 0, 300 * SIbairitu)
                                End If
                            End If
                            Swf = Trim(j_kikimeT(i).Text)
                            If Len(Swf) > 0 Then
                                If Len(Swf) > 15 Then
                                    SStx1 = 調剤支援v12.PrintB.PrintTextYmm(e, Swf, New Font(IniB.Spr_font(0), 8 * SIbairitu), brush1, (Sx + 29) * SIbairitu, (SSy + 17 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 64) * SIbairitu, 0.6, 0, 300)
                                Else
                                    SStx1 = 調剤支援v12.PrintB.PrintTextYmm(e, Swf, New Font(IniB.Spr_font(0), 10 * SIbairitu), brush1, (Sx + 29) * SIbairitu, (SSy + 17 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 64) * SIbairitu, 0.6, 0, 300)
                                End If
                            End If

                        End If

                        '用法情報1 服用情報の色
                        brush1.Color() = SGcolor(5)

                        ' On regular oral rows each form box is centred in its own cell in bold
                        ' 12pt, in the order wake, morning, noon, evening, bedtime.
                        If AcquZaikeiRese(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 5, i), "") = "内用薬" And PPzai_name <> "屯服" Then
                            e.Graphics.DrawString(Trim(j_okiT(i).Text), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), brush1, 調剤支援v12.PrintB.CenterX(e, Trim(j_okiT(i).Text), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), (Sx + 65) * SIbairitu, (Sx + 74) * SIbairitu), (SSy + 2 + (SIintervals_y * WW_cnt)) * SIbairitu)
                            e.Graphics.DrawString(Trim(j_asaT(i).Text), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), brush1, 調剤支援v12.PrintB.CenterX(e, Trim(j_asaT(i).Text), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), (Sx + 74) * SIbairitu, (Sx + 83) * SIbairitu), (SSy + 2 + (SIintervals_y * WW_cnt)) * SIbairitu)
                            e.Graphics.DrawString(Trim(j_hiruT(i).Text), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), brush1, 調剤支援v12.PrintB.CenterX(e, Trim(j_hiruT(i).Text), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), (Sx + 83) * SIbairitu, (Sx + 92) * SIbairitu), (SSy + 2 + (SIintervals_y * WW_cnt)) * SIbairitu)
                            e.Graphics.DrawString(Trim(j_yuuT(i).Text), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), brush1, 調剤支援v12.PrintB.CenterX(e, Trim(j_yuuT(i).Text), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), (Sx + 92) * SIbairitu, (Sx + 101) * SIbairitu), (SSy + 2 + (SIintervals_y * WW_cnt)) * SIbairitu)
                            e.Graphics.DrawString(Trim(j_neruT(i).Text), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), brush1, 調剤支援v12.PrintB.CenterX(e, Trim(j_neruT(i).Text), New Font(IniB.Spr_font(0), 12.0! * SIbairitu, FontStyle.Bold), (Sx + 101) * SIbairitu, (Sx + 110) * SIbairitu), (SSy + 2 + (SIintervals_y * WW_cnt)) * SIbairitu)
                        Else
                            '頓服表示
                            If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, CType(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i), Integer)) = "屯服" Then
                                If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                    Swf = "Once　" & Format$(Val(Trim(j_okiT(i).Text)), "")
                                Else
                                    Swf = "１回　" & Trim(j_okiT(i).Text)
                                End If
                            Else
                                Swf = Trim(j_okiT(i).Text)
                            End If
                            e.Graphics.DrawString(Swf, New Font(IniB.Spr_font(0), 12.0! * SIbairitu), brush1, 調剤支援v12.PrintB.CenterX(e, Swf, New Font(IniB.Spr_font(0), 12.0! * SIbairitu), (Sx + 65) * SIbairitu, (Sx + 110) * SIbairitu), (SSy + 2 + (SIintervals_y * WW_cnt)) * SIbairitu)
                        End If

                        '従来は薬の作用が色変化あり⇒なしへ

                        Swf = Trim(j_youhouT(i).Text)

                        brush1.Color() = SGcolor(7)
                        ' Usage text size depends on length: over 30 characters 8pt, 21 to 30
                        ' characters 9pt, 20 or fewer 12pt. A 25-character text therefore prints
                        ' at 9pt.
                        If Len(Swf) > 30 Then
                            Yy = 8.0!
                        ElseIf Len(Swf) <= 30 And Len(Swf) > 20 Then
                            Yy = 9.0!
                        Else
                            Yy = 12.0!
                        End If

                        ' The usage text wraps between Sx+66 and Sx+109, starting at +11 just
                        ' below the dosing cells.
                        SStx1 = 調剤支援v12.PrintB.PrintTextYmm(e, Swf, New Font(IniB.Spr_font(0), Yy * SIbairitu, FontStyle.Bold), brush1, (Sx + 66) * SIbairitu, (SSy + 11 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 109) * SIbairitu, 0.2 * SIbairitu, 0, 300 * SIbairitu)

                        ' A total-quantity line is added only for groups classed as 内用薬.
                        If AcquZaikeiRese(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 5, i), "") = "内用薬" Then

                            ' Multiplies the numeric quantity in column 2 by AcquTyouzaiSuuInsu
                            ' for the group, then appends the first two characters of the unit
                            ' column. For example, 3 and 14 with unit "錠" give "42錠".
                            Stotal = Format$(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, i)) * InsuB.AcquTyouzaiSuuInsu(CType(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i), Short), 1), "") & Microsoft.VisualBasic.Left(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 3, i), 2)

                            ' Values below 1, including non-numeric text, drop the line. English
                            ' shows only the number, as " (42)", because Val stops at the unit.
                            If Val(Stotal) < 1 Then
                                Stotal = ""
                            ElseIf InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                Stotal = " (" & Format$(Val(Stotal), "") & ")"
                            Else
                                Stotal = " (" & Stotal & ")"
                            End If

                            ' 屯服 rows word the quantity with ConvTonSuuryouEngInsu in colour 2.
                            ' Regular rows use ConvNaiSuuryouEngInsu in colour 6.
                            If PPzai_name = "屯服" Then
                                Swf = InsuB.ConvTonSuuryouEngInsu(Val(j_suuT(i).Text), InsuDataB.Benglish(InsuDataB.IpresNo)) & Stotal
                                brush1.Color() = SGcolor(2)
                            Else
                                Swf = InsuB.ConvNaiSuuryouEngInsu(Val(j_suuT(i).Text), InsuDataB.Benglish(InsuDataB.IpresNo)) & Stotal
                                brush1.Color() = SGcolor(6)
                            End If

                            ' RightX right-aligns the quantity line to Sx+109 at +21, along the
                            ' bottom of the usage column.
                            e.Graphics.DrawString(Swf, New Font(IniB.Spr_font(0), 11.0! * SIbairitu), brush1, 調剤支援v12.PrintB.RightX(e, Swf, New Font(IniB.Spr_font(0), 11.0! * SIbairitu), (Sx + 109) * SIbairitu), (SSy + 21 + (SIintervals_y * WW_cnt)) * SIbairitu)

                        End If

                        brush1.Color() = SGcolor(0)

                        Swf = Trim(j_sayouT(i).Text)
                        '20130405変更
                        If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                            If Len(Swf) > 300 Then
                                Yy = 6
                            ElseIf Len(Swf) > 240 And Len(Swf) <= 300 Then
                                Yy = 7
                            ElseIf Len(Swf) > 140 And Len(Swf) <= 240 Then
                                Yy = 8
                            Else
                                Yy = 10
                            End If
                        Else
                            If Len(Swf) > 100 Then
                                Yy = 7
                            ElseIf Len(Swf) > 70 And Len(Swf) <= 100 Then
                                Yy = 8
                            Else
                                Yy = 10
                            End If

                        End If
                        ' The action text wraps from +1 between Sx+111 and Sx+169.
                        SStx1 = 調剤支援v12.PrintB.PrintTextYmm(e, Swf, New Font(IniB.Spr_font(0), Yy * SIbairitu), brush1, (Sx + 111) * SIbairitu, (SSy + 1 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 169) * SIbairitu, 0.5, 0, 300)

                        ' The attention text uses the same length thresholds as the action text.
                        Swf = Trim(j_tyuuiT(i).Text)
                        '20130405変更
                        If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                            If Len(Swf) > 300 Then
                                Yy = 6
                            ElseIf Len(Swf) > 240 And Len(Swf) <= 300 Then
                                Yy = 7
                            ElseIf Len(Swf) > 140 And Len(Swf) <= 240 Then
                                Yy = 8
                            Else
                                Yy = 10
                            End If
                        Else
                            If Len(Swf) > 100 Then
                                Yy = 7
                            ElseIf Len(Swf) > 70 And Len(Swf) <= 100 Then
                                Yy = 8
                            Else
                                Yy = 10
                            End If

                        End If
                        ' The attention text wraps from +1 between Sx+171 and Sx+229, the
                        ' rightmost column.
                        SStx1 = 調剤支援v12.PrintB.PrintTextYmm(e, Swf, New Font(IniB.Spr_font(0), Yy * SIbairitu), brush1, (Sx + 171) * SIbairitu, (SSy + 1 + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 229) * SIbairitu, 0.5, 0, 300)

                        ' The row is counted only after all of it is drawn, so the bottom line
                        ' below sits where the next row's top will be.
                        WW_cnt = WW_cnt + 1

                        pens.Width = 0.5

                        e.Graphics.DrawLine(pens, Sx * SIbairitu, (SSy + (SIintervals_y * WW_cnt)) * SIbairitu, (Sx + 230) * SIbairitu, (SSy + (SIintervals_y * WW_cnt)) * SIbairitu) '一番下

                        ' SIy_end is left unscaled, in the same units as SIy, so the caller must
                        ' scale it itself.
                        SIy_end = (SSy + (SIintervals_y * WW_cnt))

                        '１ページごとにページ改行
                        If WW_cnt Mod Ij_page_dr_suu = 0 Then
                            '見本の場合の表示
                            If NoPrivate = True Then
                                ' The page is full when WW_cnt reaches a multiple of
                                ' Ij_page_dr_suu; with 5 rows per page, the break comes after the
                                ' fifth row. Sample mode stamps "見本です" three times at unscaled
                                ' offsets from SIx and SIy.
                                f_name = "見本です"
                                Sfont = New Font(IniB.Spr_font(0), 30.0!, FontStyle.Bold)
                                e.Graphics.DrawString(f_name, Sfont, brush1, SIx + 10, SIy + 20)
                                e.Graphics.DrawString(f_name, Sfont, brush1, SIx + 30, SIy + 70)
                                e.Graphics.DrawString(f_name, Sfont, brush1, SIx + 80, SIy + 120)
                            End If

                            ' Sets where the next page resumes. If drug i+1 is in the same group,
                            ' the next call restarts group ij at i+1. Otherwise it moves to group
                            ' ij+1 at drug 0.
                            If i < InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) Then
                                If InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i) = InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i + 1) Then
                                    Izai = ij
                                    Idrug = i + 1
                                Else
                                    Izai = ij + 1
                                    Idrug = 0
                                End If
                                Ipag = Ipage
                                ' More rows remain, so another page is requested. When i was the
                                ' last drug, Bj_last_page is set instead and HasMorePages is left
                                ' unchanged.
                                e.HasMorePages = True
                            Else
                                Bj_last_page = True
                                '次ページなし
                            End If
                            ' Both connections are closed before the early return, because the
                            ' cleanup after the loops is skipped on a page break.
                            CloseNewTyouzaiCON(td_connect)
                            CloseNewDrugCON(Id_connect)
                            JyouhouPrint = True
                            Exit Function
                        End If

                    End With
                End If
            Next i
        Next ij

        CloseNewTyouzaiCON(td_connect)
        CloseNewDrugCON(Id_connect)

        ' The sample-mode watermark on the final page matches the one stamped at each page break.
        If NoPrivate = True Then
            f_name = "見本です"
            Sfont = New Font(IniB.Spr_font(0), 30.0!, FontStyle.Bold)
            e.Graphics.DrawString(f_name, Sfont, brush1, SIx + 10, SIy + 20)
            e.Graphics.DrawString(f_name, Sfont, brush1, SIx + 30, SIy + 70)
            e.Graphics.DrawString(f_name, Sfont, brush1, SIx + 80, SIy + 120)
        End If

        JyouhouPrint = True

        ' After both loops finish, ij and i hold the values the For loops left behind, and these
        ' are stored back as the cursor.
        Izai = ij
        Idrug = i
        Ipag = Ipage

        ' Every remaining row fitted on this page, so the sheet is marked finished for the caller.
        Bj_last_page = True

        Exit Function

JyouhouPrintERR:

        ' Error 9 (subscript out of range) closes both connections and falls through to End
        ' Function, which returns False with HasMorePages unchanged. Any other error resumes at
        ' the following statement.
        If Err.Number = 9 Then
            '添字が有効範囲にありません
            CloseNewTyouzaiCON(td_connect)
            CloseNewDrugCON(Id_connect)
        Else
            Resume Next
        End If

    End Function
#End Region
End Class
