' Draws one printed label page for a group of consecutive prescription rows that share the same
' dosage form, onto the Graphics of a PrintPageEventArgs. Every label string is first placed in
' one array, in English or Japanese depending on Benglish(IpresNo). The drawing then runs from top
' to bottom: heading, optional hospital name, patient name, usage, quantity, then a table with one
' band per drug row, then a footer, date, pharmacy block and an optional sample stamp. All
' positions are millimetre-like units offset by Ix_iti/Iy_iti and multiplied by SIbairitu. A
' failing statement is routed to one error handler that asks the user to abort, retry or ignore.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Globalization

Partial Friend Class DX_yakutaiF
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Renders the page and returns True when drawing reaches the end; after an Abort in the error
	''' handler it leaves without setting the result, so it returns False. yr_npCON is used for the
	''' furigana lookups and the QR data, dr_npCON for the DrugDatas query, and you_npCON for the
	''' English usage conversion. Iy_iti is pushed down when the usage text overflows; because it is
	''' ByVal, the caller's value does not change.
	''' </summary>
	Private Function NAI_PRINT(ByRef yr_npCON As OleDbConnection, ByRef dr_npCON As OleDbConnection, ByRef you_npCON As OleDbConnection, ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal Ix_iti As Integer, ByVal Iy_iti As Integer, ByVal SIbairitu As Single) As Boolean
		Dim ct_top, syosai_tyuuiM, zaikei_rate As Single
		Dim c, line_tai_suu, kurikaesi_suu, Ikazu, SIzaikei_rate As Integer
		Dim Siimage As Image
		Dim st_Siimage, line_tai_suuR As Integer
		Dim rct_eri As Single
		Dim SIfn_color As System.Drawing.SolidBrush
		Dim Sifont As System.Drawing.Font
		Dim SIpen As System.Drawing.Pen
		Dim Aw_font_type As String
		Dim SItyouzai_kei As String = ""
		' raku_ct holds the table's column x offsets relative to the table's left edge; raku_ct(6)
		' is the right edge of the table.
		Dim raku_ct(6), Scom_space, Scom_width As Single
		Dim SiCLF As PrintFontLen
		Dim ct_left, SIct_top, SIdrug_left, SiCLF_width, SitajiY2, SIzaikei_height As Single
		Dim SIprint_str, syori_yound_srt_, Sukana_s As String
		Dim CLF_ret, zaikei, Ibunkatu As Integer
		' Slots 0-3 are headings with the title, 4-7 headings without it, 8 the patient, 9 the
		' usage, 10-14 the table headers, 15 the total label, 16-20 the five time slots, 21 the
		' date, 22-25 the pharmacy block and 26 the hospital name.
		Dim Siname_arr(26) As String
		Dim Gr As System.Drawing.Graphics
		Dim dbcom As OleDbCommand
		Dim dbread As OleDbDataReader

		' Every font in this method except the QR caption uses this face taken from the settings.
		Aw_font_type = IniB.Spr_font(6)

		' Drawing starts in blue; later sections recolor the same brush and pen from Lcolor_nai
		' rather than creating new ones, so each section must set its color before drawing.
		SIfn_color = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0, 200))
		SIpen = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, 0, 200), 0.1)
		SiCLF = New PrintFontLen

		' From here on, any runtime error jumps to ERR_, where error 450 is skipped and other
		' errors go to the user.
		On Error GoTo ERR_

		' English mode fills the label array with English text and romanized names; the Else
		' branch fills the same slots in Japanese.
		If Benglish(IpresNo) = True Then 'システム英語ならば

			Siname_arr(0) = "Hot water medicine (" & y_titleT(Iprint_ID).Text & ")"
			Siname_arr(1) = "Decoction (" & y_titleT(Iprint_ID).Text & ")"
			Siname_arr(2) = "Internal drop medicine (" & y_titleT(Iprint_ID).Text & ")"
			Siname_arr(3) = "Internal medicine (" & y_titleT(Iprint_ID).Text & ")"

			Siname_arr(4) = "Hot water medicine"
			Siname_arr(5) = "Decoction"
			Siname_arr(6) = "Internal drop medicine"
			Siname_arr(7) = "Internal medicine"

			' When TaTo is set, the name in kihonT0 is printed as it is, with the Japanese
			' honorific.
			If TaTo = True Then
				Siname_arr(8) = kihonT0.Text & "　様"
			Else
				Dim syori_yound_srt As String

				' The customer's furigana is read from insu_custs, converted to wide characters
				' and then to hiragana so that HiraRoma can romanize it. An empty reading falls
				' back to the Japanese name with the honorific.
				syori_yound_srt = RefData(yr_npCON, "insu_custs", "IC_customer", kihonT0.Text, "IC_furigana")
				syori_yound_srt_ = StrConv(syori_yound_srt, VbStrConv.Wide, &H411)
				Sukana_s = StrConv(syori_yound_srt_, VbStrConv.Hiragana, &H411)

				If Len(Sukana_s) > 0 Then
					Siname_arr(8) = "Dear " & HiraRoma(Sukana_s, "", 0)
				Else
					Siname_arr(8) = kihonT0.Text & "　様"
				End If
			End If
			' The usage text is converted to English through the you_npCON connection instead of
			' being printed as typed.
			Siname_arr(9) = ConvNaiYouhouEnglishInsu(you_npCON, Trim(y_youhouT(Iprint_ID).Text), False)

			Siname_arr(10) = "Photo"
			Siname_arr(11) = "Name of medicine"
			Siname_arr(12) = "Name and usage of medicine"
			Siname_arr(13) = "Name and type of medicine"
			Siname_arr(14) = "Name and description of medicine"
			Siname_arr(15) = "Total"
			Siname_arr(16) = "Wake"
			Siname_arr(17) = "Morning"
			Siname_arr(18) = "Noon"
			Siname_arr(19) = "Evening"
			Siname_arr(20) = "Sleep"

			Dim enUS As New CultureInfo("en-US")
			' A valid prescription date is printed with the en-US short date pattern; any other
			' value falls back to today's date in the same pattern.
			If IsDate(Scons_pres_date(IpresNo)) Then
				Siname_arr(21) = "Date " & CDate(Scons_pres_date(IpresNo)).ToString("d", enUS)
			Else
				Siname_arr(21) = "Date " & Now.ToString("d", enUS)
			End If

			' The pharmacy address, phone, name and pharmacist name all go through ConvPrivEngInsu
			' for their English form.
			Siname_arr(22) = ConvPrivEngInsu("ADD", False)
			Siname_arr(23) = ConvPrivEngInsu("TEL", False)
			Siname_arr(24) = ConvPrivEngInsu("NAME", False)
			Siname_arr(25) = "Pharmacist  " & ConvPrivEngInsu(kihonT2.Text, False)

			' The hospital slot is filled only when kihonT3 has text, so Siname_arr(26) stays
			' Nothing otherwise and the hospital line further down is skipped.
			If Len(kihonT3.Text) > 0 Then
				Dim syori_yound_srt As String

				' The hospital furigana from the hospitals table is romanized the same way as the
				' patient name and wrapped in square brackets.
				syori_yound_srt = RefData(yr_npCON, "hospitals", "HO_medical", kihonT3.Text, "HO_furigana")
				syori_yound_srt_ = StrConv(syori_yound_srt, VbStrConv.Wide, &H411)
				Sukana_s = StrConv(syori_yound_srt_, VbStrConv.Hiragana, &H411)

				Siname_arr(26) = "[" & HiraRoma(Sukana_s, "", 0) & "]"
			End If
		Else

			' The Japanese headings differ from slots 4-7 only in adding the title in parentheses.
			Siname_arr(0) = "湯 薬 (" & y_titleT(Iprint_ID).Text & ")"
			Siname_arr(1) = "浸 煎 薬 (" & y_titleT(Iprint_ID).Text & ")"
			Siname_arr(2) = "内 滴 薬 (" & y_titleT(Iprint_ID).Text & ")"
			Siname_arr(3) = "内 用 薬 (" & y_titleT(Iprint_ID).Text & ")"

			Siname_arr(4) = "湯　　　　　薬"
			Siname_arr(5) = "浸　　煎　　薬"
			Siname_arr(6) = "内　　滴　　薬"
			Siname_arr(7) = "内　　用　　薬"

			Siname_arr(8) = kihonT0.Text & "　様"
			Siname_arr(9) = Trim(y_youhouT(Iprint_ID).Text)

			Siname_arr(10) = "写真"
			Siname_arr(11) = "くすりの名前"
			Siname_arr(12) = "くすりの名前・用法"
			Siname_arr(13) = "くすりの名前・種類"
			Siname_arr(14) = "くすりの名前・説明"
			Siname_arr(15) = "全数量"
			Siname_arr(16) = "起"
			Siname_arr(17) = "朝"
			Siname_arr(18) = "昼"
			Siname_arr(19) = "夕"
			Siname_arr(20) = "寝"

			' In Japanese mode the date is taken as typed in kihonT1 and is not parsed.
			Siname_arr(21) = "調剤日 " & kihonT1.Text

			Siname_arr(22) = C_addres
			Siname_arr(23) = C_tel
			Siname_arr(24) = C_tenmei
			Siname_arr(25) = C_position & "  " & kihonT2.Text

			If Len(kihonT3.Text) > 0 Then
				' The Japanese hospital name passes through SharpRemoveInsu before it is
				' bracketed.
				Siname_arr(26) = "[" & SharpRemoveInsu(kihonT3.Text) & "]"
			End If
		End If

		'繰り返し回数を数える
		kurikaesi_suu = 0
		' Counts how many rows, starting at Iprint_ID, belong on this label, up to 25. Counting
		' stops at the row just past the end of the list, at a row whose y_autoCH is visible, or
		' at a row with a different form in y_zaiT. Example: rows 3, 4 and 5 hold the same form
		' and row 6 holds another, so kurikaesi_suu = 3.
		For c = 0 To 24
			If c = 0 Then
				SItyouzai_kei = y_zaiT(Iprint_ID).Text
				kurikaesi_suu = kurikaesi_suu + 1
			Else
				If Iprint_ID + c = Idrug_array_suu(IpresNoTai) + 1 + Iadd_tai_suu Then
					Exit For
				ElseIf y_autoCH(Iprint_ID + c).Visible = True Then
					Exit For
				ElseIf y_zaiT(Iprint_ID + c).Text <> SItyouzai_kei Then
					Exit For
				Else
					kurikaesi_suu = kurikaesi_suu + 1
				End If
			End If
		Next

		SIzaikei_rate = IniB.Ibairitu(CShort(y_sizeT(Iprint_ID).Text) - 1)

		' The row-type code from y_taiT picks the table layout below. Cases 2 to 6 are handled;
		' photos appear when the code is above 3, and 6 is the detailed layout.
		line_tai_suu = CShort(y_taiT(Iprint_ID).Text)
		' Below grade 4, codes 6 to 9 are reduced to 5. Example: grade 3 with code 6 gives flag 1,
		' and the code becomes 5. Grade 4 with code 6 keeps 6.
		If Igrade >= 4 OrElse line_tai_suu <= 5 Then
			line_tai_suuR = 0
		Else
			line_tai_suuR = 1
		End If
		'**** 体数変更
		If line_tai_suu < 10 And line_tai_suuR = 1 Then
			line_tai_suu = 5
		End If
		'******* 5(以下)体成分表
		kurikaesi_suu = TaiArrange(kurikaesi_suu, line_tai_suu, syosai_tyuuiM, zaikei_rate, Scom_space, Scom_width)

		' The photo column spans 0-20, the drug name 20-115, and the five time-slot columns are
		' each 13 wide, from 115 to 180.
		raku_ct(0) = 20 'デフォルト
		raku_ct(1) = 115
		raku_ct(2) = 128
		raku_ct(3) = 141
		raku_ct(4) = 154
		raku_ct(5) = 167
		raku_ct(6) = 180

		Gr = e.Graphics
		Dim HDpi, VDpi, yokumm, mmX, mmY As Single
		' There are 1440 twips per inch and 56.7 per millimetre, so mmY works out to printer
		' pixels per millimetre times the scale. Example: at DpiY 100, VDpi = 14.4 and mmY ≈ 3.94
		' × SIbairitu. mmY is used later to turn font height into a line-spacing argument.
		HDpi = 1440 / Gr.DpiX
		VDpi = 1440 / Gr.DpiY
		yokumm = 56.7
		mmX = yokumm / HDpi * SIbairitu
		mmY = yokumm / VDpi * SIbairitu

		'薬効
		If Len(y_titleT(Iprint_ID).Text) > 0 Then
			'薬効の変換
			Select Case y_zaiT(Iprint_ID).Text
				' The form code in y_zaiT picks the heading; any code other than the three listed
				' falls to the general internal-medicine heading.
				Case "湯"
					SIprint_str = Siname_arr(0)
				Case "浸煎"
					SIprint_str = Siname_arr(1)
				Case "内滴"
					SIprint_str = Siname_arr(2)
				Case Else
					SIprint_str = Siname_arr(3)
			End Select

			' With a title the heading is longer, so PrintFontLen shrinks the 30-point font until
			' the text fits the 140-unit span between Ix+20 and Ix+160. The result is then made
			' bold.
			SiCLF = New PrintFontLen(SIprint_str, Aw_font_type, CShort(30 * SIbairitu * zaikei_rate), CSng(CShort((Ix_iti + 160) * SIbairitu)) - CSng(CShort((Ix_iti + 20) * SIbairitu)))
			Sifont = SiCLF.ChSiseFont(e)
			Sifont = New System.Drawing.Font(Sifont, FontStyle.Bold)
		Else
			'薬効の変換
			Select Case y_zaiT(Iprint_ID).Text
				Case "湯"
					SIprint_str = Siname_arr(4)
				Case "浸煎"
					SIprint_str = Siname_arr(5)
				Case "内滴"
					SIprint_str = Siname_arr(6)
				Case Else
					SIprint_str = Siname_arr(7)
			End Select

			' Without a title the heading uses the fixed bold size and is not fitted to a width.
			Sifont = New System.Drawing.Font(Aw_font_type, CShort(30 * SIbairitu * zaikei_rate), FontStyle.Bold)
		End If
		'中央位置を得る
		ct_top = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, CSng(Ix_iti + 20) * SIbairitu, CSng(Ix_iti + 160) * SIbairitu)

		SIct_top = (Iy_iti + 8 * syosai_tyuuiM) * SIbairitu
		Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_top, SIct_top)

		SIpen.Width = 2 * SIbairitu
		Gr.DrawLine(SIpen, (Ix_iti + 20) * SIbairitu, (Iy_iti + 26 * syosai_tyuuiM) * SIbairitu, (Ix_iti + 160) * SIbairitu, (Iy_iti + 26 * syosai_tyuuiM) * SIbairitu)

		'病院名
		If IniB.Btai_hosp_print = True Then
			' The hospital name is fitted into 100 units starting at Ix and sits below the
			' underline.
			If Len(Siname_arr(26)) > 0 Then
				SIprint_str = Siname_arr(26)
				SiCLF = New PrintFontLen(SIprint_str, Aw_font_type, CShort(20 * SIbairitu * zaikei_rate), CSng(CShort((Ix_iti + 100) * SIbairitu)) - CSng(CShort((Ix_iti + 0) * SIbairitu)))
				Sifont = SiCLF.ChSiseFont(e)
				ct_top = (Ix_iti + 0) * SIbairitu
				SIct_top = (Iy_iti + 32 * syosai_tyuuiM) * SIbairitu
				Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_top, SIct_top)
			End If
		End If

		SIpen.Width = 0.1

		'名前
		SIpen.Color = System.Drawing.ColorTranslator.FromOle(Lcolor_nai(4))
		SIfn_color.Color = System.Drawing.ColorTranslator.FromOle(Lcolor_nai(0))
		Sifont = New System.Drawing.Font(Aw_font_type, CShort(25 * SIbairitu * zaikei_rate), FontStyle.Bold)
		SIprint_str = Siname_arr(8)
		' The patient name is right-aligned to Ix+160.
		ct_top = 調剤支援v12.PrintB.RightX(e, SIprint_str, Sifont, CSng(Ix_iti + 160) * SIbairitu)
		SIct_top = (Iy_iti + 40 * syosai_tyuuiM) * SIbairitu
		Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_top, SIct_top)

		SIfn_color.Color = System.Drawing.ColorTranslator.FromOle(Lcolor_nai(1))
		Sifont = New System.Drawing.Font(Aw_font_type, CShort(30 * SIbairitu * zaikei_rate), FontStyle.Bold)
		' Usage text containing "aa" prints as blanks. A multi-row group whose first row has a
		' j_kaisibiT tag and a non-white usage background prints only the part taken from the
		' usage text with LeftStrS on "(" and then RightStrS on "回". Every other case prints the
		' full usage.
		If InStr(y_youhouT(Iprint_ID).Text, "aa") > 0 Then
			SIprint_str = "  "
		ElseIf kurikaesi_suu = 1 Then
			SIprint_str = Siname_arr(9)
		ElseIf Len(mainF.FormInstance.j_kaisibiT(Iprint_ID).Tag) > 0 And (y_youhouT(Iprint_ID).BackColor <> System.Drawing.Color.FromArgb(255, 255, 255, 255)) And kurikaesi_suu > 1 Then
			SIprint_str = RightStrS(LeftStrS(Trim(y_youhouT(Iprint_ID).Text), "("), "回")
		Else
			SIprint_str = Siname_arr(9)
		End If
		' Usage longer than 20 characters switches to a 20-point non-bold font.
		If Len(SIprint_str) > 20 Then
			Sifont = New System.Drawing.Font(Aw_font_type, CShort(20 * SIbairitu * zaikei_rate))
		End If
		'用法
		rct_eri = 調剤支援v12.PrintB.PrintTextYmm(e, SIprint_str, Sifont, SIfn_color, (Ix_iti + 10) * SIbairitu, (Iy_iti + 60 * syosai_tyuuiM) * SIbairitu, (Ix_iti + 175) * SIbairitu, 1, 0, 300)
		If rct_eri > (Iy_iti + 78 * syosai_tyuuiM) * SIbairitu Then
			Iy_iti = CShort(Iy_iti + (rct_eri - (Iy_iti + 78 * syosai_tyuuiM) * SIbairitu) / SIbairitu)
		End If
		'数量
		SIfn_color.Color = System.Drawing.ColorTranslator.FromOle(Lcolor_nai(2))
		Sifont = New System.Drawing.Font(Aw_font_type, CShort(30 * SIbairitu * zaikei_rate), FontStyle.Bold)
		' A light-green usage background on a multi-row group means the quantities of all grouped
		' rows are added up. Example: three rows of 14, 14 and 7 print 35 with the first row's
		' unit.
		If y_youhouT(Iprint_ID).BackColor = System.Drawing.Color.FromArgb(255, 200, 255, 200) And kurikaesi_suu > 1 Then
			Ikazu = 0
			For c = Iprint_ID To Iprint_ID + kurikaesi_suu - 1
				Ikazu = Ikazu + CInt(Val(y_suuT(c).Text))
			Next
			If Benglish(IpresNo) = True Then
				SIprint_str = ConvNaiSuuryouEngInsu((Ikazu), Benglish(IpresNo))
			Else
				SIprint_str = Format(Ikazu, "") & " " & Trim(y_taniT(Iprint_ID).Text)
			End If
		Else
			If Benglish(IpresNo) = True Then
				SIprint_str = ConvNaiSuuryouEngInsu(Val(y_suuT(Iprint_ID).Text), Benglish(IpresNo))
			Else
				SIprint_str = Trim(y_suuT(Iprint_ID).Text) & " " & Trim(y_taniT(Iprint_ID).Text)
			End If
		End If
		' The quantity is right-aligned to Ix+170, on the line below the usage block.
		ct_top = 調剤支援v12.PrintB.RightX(e, SIprint_str, Sifont, CSng(Ix_iti + 170) * SIbairitu)
		SIct_top = (Iy_iti + 78 * syosai_tyuuiM) * SIbairitu
		Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_top, SIct_top)

		Dim raku_bottom, raku_SItop, raku_SItopR As Single
		' raku_SItop is the table's top y in unscaled units; raku_bottom later keeps this starting
		' value for the full-height border lines.
		raku_SItop = Iy_iti + 78 * syosai_tyuuiM + 15 * zaikei_rate
		' The table is drawn only when there is at least one row and the layout code is above 1.
		If kurikaesi_suu > 0 And line_tai_suu > 1 Then
			ct_top = Ix_iti
			raku_bottom = raku_SItop
			st_Siimage = 0
			' Rows whose drug name and five slot fields are all blank draw nothing. st_Siimage is
			' set from the row's position in the group, so a blank row still leaves its band
			' empty.
			For c = Iprint_ID To Iprint_ID + kurikaesi_suu - 1
				SIzaikei_height = 0
				If Trim(y_drugT(c).Text) <> "" Or Trim(y_okiT(c).Text) <> "" Or Trim(y_asaT(c).Text) <> "" Or Trim(y_hiruT(c).Text) <> "" Or Trim(y_yuuT(c).Text) <> "" Or Trim(y_neruT(c).Text) <> "" Then

					st_Siimage = c - Iprint_ID
					If raku_SItopR > raku_SItop Then
						raku_SItop = raku_SItopR
					End If

					SIfn_color.Color = System.Drawing.ColorTranslator.FromOle(Lcolor_nai(4))
					'枠上罫線
					If st_Siimage = 0 Then
						Gr.DrawLine(SIpen, ct_top * SIbairitu, raku_SItop * SIbairitu, (ct_top + raku_ct(6)) * SIbairitu, raku_SItop * SIbairitu)
						Sifont = New System.Drawing.Font(Aw_font_type, 16 * Scom_width * SIbairitu, FontStyle.Bold)
						Sifont = 調剤支援v12.PrintB.Font_EngJap_Tai(Sifont, -3, Benglish(IpresNo))
						If line_tai_suu > 3 Then
							SIprint_str = Siname_arr(10)
							ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + 0) * SIbairitu, (ct_top + raku_ct(0)) * SIbairitu)
							SIct_top = (raku_SItop + 1 * Scom_width) * SIbairitu
							Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)
						End If

						Select Case line_tai_suu
							Case 2, 4  '(短冊2×4）
								SIprint_str = Siname_arr(11)
							Case 3, 5  '(短冊3×4）
								If Len(mainF.FormInstance.j_kaisibiT(Iprint_ID).Tag) > 0 And (y_youhouT(Iprint_ID).BackColor <> System.Drawing.Color.FromArgb(255, 255, 255, 255)) And kurikaesi_suu > 1 Then
									SIprint_str = Siname_arr(12)
								Else
									SIprint_str = Siname_arr(13)
								End If
							Case 6
								SIprint_str = Siname_arr(14)
						End Select
						' SitajiY2 is in fact an x coordinate, the left edge of the wake column.
						' It moves 15 units left when the total amount is printed, so the centred
						' header stays clear of it.
						SitajiY2 = (ct_top + raku_ct(1)) * SIbairitu '起の位置
						If IniB.Ball_suu_print = True Then SitajiY2 = SitajiY2 - 15 * SIbairitu
						Select Case line_tai_suu
							Case 2, 3
								ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + 0) * SIbairitu, SitajiY2)
							Case 4, 5, 6
								ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + raku_ct(0)) * SIbairitu, SitajiY2)
						End Select
						SIct_top = (raku_SItop + 1 * Scom_width) * SIbairitu
						Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)
						'20090301起の上に全数を表示する
						If IniB.Ball_suu_print = True Then
							Sifont = New System.Drawing.Font(Aw_font_type, 12 * Scom_width * SIbairitu)
							SIprint_str = Siname_arr(15)
							ct_left = 調剤支援v12.PrintB.RightX(e, SIprint_str, Sifont, (ct_top + raku_ct(1)) * SIbairitu)
							SIct_top = (raku_SItop + 2 * Scom_width) * SIbairitu
							Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)
							Sifont = New System.Drawing.Font(Aw_font_type, 16 * Scom_width * SIbairitu, FontStyle.Bold)
						End If

						SIprint_str = Siname_arr(16)
						ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + raku_ct(1)) * SIbairitu, (ct_top + raku_ct(2)) * SIbairitu)
						' AsaHiruBanF tests slot index 0-4 (wake to sleep) against the usage text
						' before "(". A matching slot gets a pale-yellow fill and a bold heading;
						' a non-matching slot gets a smaller regular heading set lower in the
						' band.
						If AsaHiruBanF(LeftStrS(Trim(y_youhouT(Iprint_ID).Text), "("), 0) Then
							SIct_top = (raku_SItop + 1 * Scom_width) * SIbairitu
							Sifont = 調剤支援v12.PrintB.Font_EngJap_Tai(New System.Drawing.Font(Aw_font_type, 16 * Scom_width * SIbairitu, FontStyle.Bold), 2, Benglish(IpresNo))
							Dim brushColor As New SolidBrush(Color.FromArgb(255, 255, 255, 150))
							Gr.FillRectangle(brushColor, CSng((ct_top + raku_ct(1) + 0.5) * SIbairitu), CSng((raku_SItop + 0.5 * Scom_width) * SIbairitu), 13 * SIbairitu, CSng(7.5 * Scom_width * SIbairitu))
							brushColor.Dispose()
						Else
							SIct_top = CSng((raku_SItop + 1.6 * Scom_width) * SIbairitu)
							Sifont = New System.Drawing.Font(Aw_font_type, 14 * Scom_width * SIbairitu)
						End If
						' Font_EngJap_Tai adjusts the font size by the given step, depending on
						' whether the language is English.
						Sifont = 調剤支援v12.PrintB.Font_EngJap_Tai(Sifont, -2, Benglish(IpresNo))
						Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)

						SIprint_str = Siname_arr(17)
						ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + raku_ct(2)) * SIbairitu, (ct_top + raku_ct(3)) * SIbairitu)
						If AsaHiruBanF(LeftStrS(Trim(y_youhouT(Iprint_ID).Text), "("), 1) Then
							SIct_top = (raku_SItop + 1 * Scom_width) * SIbairitu
							Sifont = New System.Drawing.Font(Aw_font_type, 16 * Scom_width * SIbairitu, FontStyle.Bold)
							Dim brushColor As New SolidBrush(Color.FromArgb(255, 255, 255, 150))
							Gr.FillRectangle(brushColor, CSng((ct_top + raku_ct(2) + 0.5) * SIbairitu), CSng((raku_SItop + 0.5 * Scom_width) * SIbairitu), 13 * SIbairitu, CSng(7.5 * Scom_width * SIbairitu))
							brushColor.Dispose()
						Else
							SIct_top = CSng((raku_SItop + 1.6 * Scom_width) * SIbairitu)
							Sifont = New System.Drawing.Font(Aw_font_type, 14 * Scom_width * SIbairitu)
						End If
						Sifont = 調剤支援v12.PrintB.Font_EngJap_Tai(Sifont, -2, Benglish(IpresNo))
						Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)

						SIprint_str = Siname_arr(18)
						ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + raku_ct(3)) * SIbairitu, (ct_top + raku_ct(4)) * SIbairitu)
						If AsaHiruBanF(LeftStrS(Trim(y_youhouT(Iprint_ID).Text), "("), 2) Then
							SIct_top = (raku_SItop + 1 * Scom_width) * SIbairitu
							Sifont = New System.Drawing.Font(Aw_font_type, 16 * Scom_width * SIbairitu, FontStyle.Bold)
							Dim brushColor As New SolidBrush(Color.FromArgb(255, 255, 255, 150))
							Gr.FillRectangle(brushColor, CSng((ct_top + raku_ct(3) + 0.5) * SIbairitu), CSng((raku_SItop + 0.5 * Scom_width) * SIbairitu), 13 * SIbairitu, CSng(7.5 * Scom_width * SIbairitu))
							brushColor.Dispose()
						Else
							SIct_top = CSng((raku_SItop + 1.6 * Scom_width) * SIbairitu)
							Sifont = New System.Drawing.Font(Aw_font_type, 14 * Scom_width * SIbairitu)
						End If
						Sifont = 調剤支援v12.PrintB.Font_EngJap_Tai(Sifont, -2, Benglish(IpresNo))
						Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)

						SIprint_str = Siname_arr(19)
						ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + raku_ct(4)) * SIbairitu, (ct_top + raku_ct(5)) * SIbairitu)
						If AsaHiruBanF(LeftStrS(Trim(y_youhouT(Iprint_ID).Text), "("), 3) Then
							SIct_top = (raku_SItop + 1 * Scom_width) * SIbairitu
							Sifont = New System.Drawing.Font(Aw_font_type, 16 * Scom_width * SIbairitu, FontStyle.Bold)
							Dim brushColor As New SolidBrush(Color.FromArgb(255, 255, 255, 150))
							Gr.FillRectangle(brushColor, CSng((ct_top + raku_ct(4) + 0.5) * SIbairitu), CSng((raku_SItop + 0.5 * Scom_width) * SIbairitu), 13 * SIbairitu, CSng(7.5 * Scom_width * SIbairitu))
							brushColor.Dispose()
						Else
							SIct_top = CSng((raku_SItop + 1.6 * Scom_width) * SIbairitu)
							Sifont = New System.Drawing.Font(Aw_font_type, 14 * Scom_width * SIbairitu)
						End If
						Sifont = 調剤支援v12.PrintB.Font_EngJap_Tai(Sifont, -2, Benglish(IpresNo))
						Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)

						SIprint_str = Siname_arr(20)
						ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + raku_ct(5)) * SIbairitu, (ct_top + raku_ct(6)) * SIbairitu)
						If AsaHiruBanF(LeftStrS(Trim(y_youhouT(Iprint_ID).Text), "("), 4) Then
							SIct_top = (raku_SItop + 1 * Scom_width) * SIbairitu
							Sifont = New System.Drawing.Font(Aw_font_type, 16 * Scom_width * SIbairitu, FontStyle.Bold)
							Dim brushColor As New SolidBrush(Color.FromArgb(255, 255, 255, 150))
							Gr.FillRectangle(brushColor, CSng((ct_top + raku_ct(5) + 0.5) * SIbairitu), CSng((raku_SItop + 0.5 * Scom_width) * SIbairitu), 13 * SIbairitu, CSng(7.5 * Scom_width * SIbairitu))
							brushColor.Dispose()
						Else
							SIct_top = CSng((raku_SItop + 1.6 * Scom_width) * SIbairitu)
							Sifont = New System.Drawing.Font(Aw_font_type, 14 * Scom_width * SIbairitu)
						End If
						Sifont = 調剤支援v12.PrintB.Font_EngJap_Tai(Sifont, -2, Benglish(IpresNo))
						Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)

						' These vertical lines separate the five slot headings and reach only the
						' bottom of the header band.
						Gr.DrawLine(SIpen, (ct_top + raku_ct(1)) * SIbairitu, raku_SItop * SIbairitu, (ct_top + raku_ct(1)) * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width) * SIbairitu))
						Gr.DrawLine(SIpen, (ct_top + raku_ct(2)) * SIbairitu, raku_SItop * SIbairitu, (ct_top + raku_ct(2)) * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width) * SIbairitu))
						Gr.DrawLine(SIpen, (ct_top + raku_ct(3)) * SIbairitu, raku_SItop * SIbairitu, (ct_top + raku_ct(3)) * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width) * SIbairitu))
						Gr.DrawLine(SIpen, (ct_top + raku_ct(4)) * SIbairitu, raku_SItop * SIbairitu, (ct_top + raku_ct(4)) * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width) * SIbairitu))
						Gr.DrawLine(SIpen, (ct_top + raku_ct(5)) * SIbairitu, raku_SItop * SIbairitu, (ct_top + raku_ct(5)) * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width) * SIbairitu))
					End If

					' Each content row gets a bottom rule one Scom_space further down per row
					' position.
					Gr.DrawLine(SIpen, ct_top * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu), (ct_top + raku_ct(6)) * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu))

					If line_tai_suu > 3 Then '写真であれば
						' A photo is drawn only when pictures are enabled, the file name in
						' Sdrug_pres_Data field 4 is longer than one character, and the file
						' exists under Spic_dir. The destination size comes from SIimg_iti(0) and
						' (1), scaled by Scom_space/20. The source crop comes from
						' SIimg_iti(2)-(5) in pixels. Example: Scom_space 20 gives the configured
						' size unchanged.
						If IniB.Bpicture = True And Len(Sdrug_pres_Data(IpresNoTai, 4, c)) > 1 And My.Computer.FileSystem.FileExists(IniB.Spic_dir & Sdrug_pres_Data(IpresNoTai, 4, c)) = True Then
							Siimage = Image.FromFile(IniB.Spic_dir & Sdrug_pres_Data(IpresNoTai, 4, c))
							'面積拡大縮小比からコピーする領域を設定する
							Dim destRect As New Rectangle( _
									CInt((ct_top + 0.5) * SIbairitu), _
									CInt((raku_SItop + 8.5 * Scom_width + 0.5 + Scom_space * st_Siimage) * SIbairitu), _
									CInt(IniB.SIimg_iti(0) * (Scom_space / 20) * SIbairitu), _
									CInt(IniB.SIimg_iti(1) * (Scom_space / 20) * SIbairitu))
							Dim srcRect As New RectangleF(IniB.SIimg_iti(2), IniB.SIimg_iti(3), IniB.SIimg_iti(4), IniB.SIimg_iti(5))
							Gr.DrawImage(Siimage, destRect, srcRect, GraphicsUnit.Pixel)
							Siimage.Dispose()
						Else
							' Without a photo, field 6 is printed, and field 7 is added in
							' parentheses on a second line when present. Text longer than 12
							' characters uses the 11-point size instead of 13.
							SIprint_str = ""
							If Len(Sdrug_pres_Data(IpresNoTai, 6, c)) > 0 Then
								SIprint_str = Sdrug_pres_Data(IpresNoTai, 6, c)
							End If
							If Len(Sdrug_pres_Data(IpresNoTai, 7, c)) > 0 Then
								SIprint_str = Sdrug_pres_Data(IpresNoTai, 6, c) & vbCrLf & "(" & Sdrug_pres_Data(IpresNoTai, 7, c) & ")"
							End If
							If Len(SIprint_str) > 0 Then
								If Len(SIprint_str) > 12 Then
									Sifont = New System.Drawing.Font(Aw_font_type, CShort(11 * SIbairitu * Scom_width))
								Else
									Sifont = New System.Drawing.Font(Aw_font_type, CShort(13 * SIbairitu * Scom_width))
								End If
								rct_eri = 調剤支援v12.PrintB.PrintTextYmm(e, SIprint_str, Sifont, SIfn_color, CSng((ct_top + 0.6) * SIbairitu), CSng((raku_SItop + 8.5 * Scom_width + 1.5 + Scom_space * st_Siimage) * SIbairitu), CSng((ct_top + 19.5) * SIbairitu), 0.6, 0, 300)
							End If
						End If
					End If

					' For layouts 2 and 3 the drug name starts near the left edge; for 4-6 it
					' starts after the photo column. Its fitted width ends at column 100 when
					' per-dose amounts are printed, leaving 100-115 for them.
					SIprint_str = Trim(y_drugT(c).Text)
					Select Case line_tai_suu
						Case 2, 3 '(短冊2×4）
							SIdrug_left = (ct_top + 1) * SIbairitu
						Case 4, 5, 6 '(短冊3×4）
							SIdrug_left = (ct_top + raku_ct(0)) * SIbairitu
					End Select
					If IniB.Ball_suu_print = True Then
						SiCLF_width = (ct_top + 100) * SIbairitu - SIdrug_left
					Else
						SiCLF_width = (ct_top + raku_ct(1)) * SIbairitu - SIdrug_left
					End If

					' Layout 6 fits the name at 16 points and places it higher, which leaves room
					' for the effect text below it.
					Select Case line_tai_suu
						Case 2, 3, 4, 5
							SiCLF = New PrintFontLen(SIprint_str, Aw_font_type, CShort(18 * SIbairitu * Scom_width), SiCLF_width)
							SIct_top = CSng((raku_SItop + 9.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu)
						Case 6
							SiCLF = New PrintFontLen(SIprint_str, Aw_font_type, CShort(16 * SIbairitu * Scom_width), SiCLF_width)
							SIct_top = CSng((raku_SItop + 8.9 * Scom_width + Scom_space * st_Siimage) * SIbairitu)
					End Select
					Sifont = SiCLF.ChSiseFont(e)
					ct_left = SIdrug_left
					Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)

					'１回量
					If IniB.Ball_suu_print = True Then
						' The per-dose amount is the count from AcquTyouzaiSuuInsu times the
						' numeric value of Spres_drug field 2. The decimals shown follow that
						' value. Example: "0.25mg" gives 2.5 Mod 1 > 0, so two decimals; "0.5"
						' gives one decimal; "2" gives a whole number with grouping.
						SIprint_str = AcquTyouzaiSuuInsu(CInt(Val(InsuDataB.Spres_drug(IpresNo, 0, c))), 1)
						'１回量の定数＝単位量　＋　容量
						If (Val(InsuDataB.Spres_drug(IpresNo, 2, c)) * 10) Mod 1 > 0 Then
							SIprint_str = Format(Val(InsuDataB.Spres_drug(IpresNo, 2, c)) * Val(SIprint_str), "###0.##")
						Else
							If Val(InsuDataB.Spres_drug(IpresNo, 2, c)) Mod 1 > 0 Then
								SIprint_str = Format(Val(InsuDataB.Spres_drug(IpresNo, 2, c)) * Val(SIprint_str), "####0.#")
							Else
								SIprint_str = Format(Val(InsuDataB.Spres_drug(IpresNo, 2, c)) * Val(SIprint_str), "###,##0")
							End If
						End If

						' The unit is the text left in field 2 after its number. Example:
						' Format(Val("0.25mg"), "") is "0.25", four characters, so Mid starts at 5
						' and "mg" goes to ConvUnitPrintInsu.
						SIprint_str = SIprint_str & ConvUnitPrintInsu(Mid(InsuDataB.Spres_drug(IpresNo, 2, c), Len(Format(Val(InsuDataB.Spres_drug(IpresNo, 2, c)), "")) + 1))
						' The amount is fitted into the 15 units between column 100 and the wake
						' column and right-aligned to the wake column.
						SiCLF = New PrintFontLen(SIprint_str, Aw_font_type, CShort(14 * SIbairitu * Scom_width), (ct_top + raku_ct(1)) * SIbairitu - (ct_top + 100) * SIbairitu)
						Sifont = SiCLF.ChSiseFont(e)
						ct_left = 調剤支援v12.PrintB.RightX(e, SIprint_str, Sifont, (ct_top + raku_ct(1)) * SIbairitu)
						SIct_top = CSng((raku_SItop + 10.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu)
						Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)
					End If

					Select Case line_tai_suu    '(短冊3×4,8）
						Case 3, 5
							If line_tai_suu = 3 Then
								ct_left = CSng((ct_top + 1) * SIbairitu)
							Else
								ct_left = CSng((ct_top + 21) * SIbairitu)
							End If
							SIfn_color.Color = System.Drawing.Color.FromArgb(255, 150, 0, 0)
							If Len(My.Forms.mainF.j_kaisibiT(c).Tag) > 0 And (y_youhouT(c).BackColor <> System.Drawing.Color.FromArgb(255, 255, 255, 255)) And kurikaesi_suu > 1 Then
								SIprint_str = RightStrS(LeftStrS(Trim(y_youhouT(c).Text), ")"), "(")
							Else
								SIprint_str = Trim(y_kikimeT(c).Text)
							End If
							SiCLF = New PrintFontLen(SIprint_str, Aw_font_type, CShort(14 * SIbairitu * Scom_width), CShort((ct_top + raku_ct(1)) * SIbairitu) - ct_left)
							Sifont = SiCLF.ChSiseFont(e)
							SIct_top = CSng((raku_SItop + 16.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu)
							Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)
						' Layout 6 highlights each slot whose count is above zero, draws slot
						' dividers only to 15.3×Scom_width, and closes the slot area with a
						' horizontal rule. The effect and caution text then fill the space below.
						Case 6
							'起　背景色の変更
							'背景色をつける
							If Val(Trim(y_okiT(c).Text)) > 0 Then
								Dim brushColor As New SolidBrush(Color.FromArgb(255, 255, 255, 150))
								Gr.FillRectangle( _
									brushColor, _
									CSng((ct_top + raku_ct(1) + 0.5) * SIbairitu), _
									CSng((raku_SItop + 9 * Scom_width + Scom_space * st_Siimage) * SIbairitu), _
									CSng(13 * SIbairitu), _
									CSng(5.5 * Scom_width * SIbairitu))
								brushColor.Dispose()
							End If
							'起 枠線
							Gr.DrawLine(SIpen, _
								CSng((ct_top + raku_ct(1)) * SIbairitu), _
								CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu), _
								CSng((ct_top + raku_ct(1)) * SIbairitu), _
								CSng((raku_SItop + 15.3 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
							'朝　背景色の変更
							If Val(Trim(y_asaT(c).Text)) > 0 Then
								Dim brushColor As New SolidBrush(Color.FromArgb(255, 255, 255, 150))
								Gr.FillRectangle( _
									brushColor, _
									CSng((ct_top + raku_ct(2) + 0.5) * SIbairitu), _
									CSng((raku_SItop + 9 * Scom_width + Scom_space * st_Siimage) * SIbairitu), _
									CSng(13 * SIbairitu), _
									CSng(5.5 * Scom_width * SIbairitu))
								brushColor.Dispose()
							End If
							'朝 枠線
							Gr.DrawLine(SIpen, _
								CSng((ct_top + raku_ct(2)) * SIbairitu), _
								CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu), _
								CSng((ct_top + raku_ct(2)) * SIbairitu), _
								CSng((raku_SItop + 15.3 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
							'昼　背景色の変更
							If Val(Trim(y_hiruT(c).Text)) > 0 Then
								Dim brushColor As New SolidBrush(Color.FromArgb(255, 255, 255, 150))
								Gr.FillRectangle( _
									brushColor, _
									CSng((ct_top + raku_ct(3) + 0.5) * SIbairitu), _
									CSng((raku_SItop + 9 * Scom_width + Scom_space * st_Siimage) * SIbairitu), _
									CSng(13 * SIbairitu), _
									CSng(5.5 * Scom_width * SIbairitu))
								brushColor.Dispose()
							End If
							'昼 枠線
							Gr.DrawLine(SIpen, _
								CSng((ct_top + raku_ct(3)) * SIbairitu), _
								CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu), _
								CSng((ct_top + raku_ct(3)) * SIbairitu), _
								CSng((raku_SItop + 15.3 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
							'夕　背景色の変更
							If Val(Trim(y_yuuT(c).Text)) > 0 Then
								Dim brushColor As New SolidBrush(Color.FromArgb(255, 255, 255, 150))
								Gr.FillRectangle( _
									brushColor, _
									CSng((ct_top + raku_ct(4) + 0.5) * SIbairitu), _
									CSng((raku_SItop + 9 * Scom_width + Scom_space * st_Siimage) * SIbairitu), _
									CSng(13 * SIbairitu), _
									CSng(5.5 * Scom_width * SIbairitu))
								brushColor.Dispose()
							End If
							'夕　枠線
							Gr.DrawLine(SIpen, _
								CSng((ct_top + raku_ct(4)) * SIbairitu), _
								CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu), _
								CSng((ct_top + raku_ct(4)) * SIbairitu), _
								CSng((raku_SItop + 15.3 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
							'寝　背景色の変更
							If Val(Trim(y_neruT(c).Text)) > 0 Then
								Dim brushColor As New SolidBrush(Color.FromArgb(255, 255, 255, 150))
								Gr.FillRectangle( _
									brushColor, _
									CSng((ct_top + raku_ct(5) + 0.5) * SIbairitu), _
									CSng((raku_SItop + 9 * Scom_width + Scom_space * st_Siimage) * SIbairitu), _
									CSng(13 * SIbairitu), _
									CSng(5.5 * Scom_width * SIbairitu))
								brushColor.Dispose()
							End If
							'寝　枠線
							Gr.DrawLine(SIpen, _
								CSng((ct_top + raku_ct(5)) * SIbairitu), _
								CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu), _
								CSng((ct_top + raku_ct(5)) * SIbairitu), _
								CSng((raku_SItop + 15.3 * Scom_width + Scom_space * st_Siimage) * SIbairitu))

							'横線
							Gr.DrawLine(SIpen, _
								CSng((ct_top + raku_ct(0)) * SIbairitu), _
								CSng((raku_SItop + 15.3 * Scom_width + Scom_space * st_Siimage) * SIbairitu), _
								CSng((ct_top + raku_ct(6)) * SIbairitu), _
								CSng((raku_SItop + 15.3 * Scom_width + Scom_space * st_Siimage) * SIbairitu))

							' DrugDatas is looked up by the English name in English mode and by
							' the Japanese name otherwise, with the drug name passed as a
							' parameter.
							dbcom = New OleDbCommand
							dbcom.Connection = dr_npCON
							If Benglish(IpresNo) = True Then
								dbcom.CommandText = "SELECT * FROM DrugDatas WHERE D_engl_name=?"
							Else
								dbcom.CommandText = "SELECT * FROM DrugDatas WHERE D_name=?"
							End If
							dbcom.Parameters.AddWithValue("?", Trim(y_drugT(c).Text))
							dbread = dbcom.ExecuteReader
							If dbread.HasRows = True Then

								' When several records match, each Read overwrites SIprint_str, so
								' the last one is printed. Both the effect and the caution parts
								' are included only if their Japanese column is non-empty, in
								' either language. The caution is cut at the first "。" by
								' LeftStrSC.
								Do While dbread.Read
									'作用表示
									SIprint_str = ""
									If Len(Trim(StrCheck(dbread.Item("I_cust_sayou")))) > 0 Then
										If Benglish(IpresNo) = True Then
											SIprint_str = "【Effect】" & Trim(StrCheck(dbread.Item("I_engl_sayou")))
										Else
											SIprint_str = "【作用】" & Trim(StrCheck(dbread.Item("I_cust_sayou")))
										End If
									End If
									'注意表示
									If Len(Trim(StrCheck(dbread.Item("I_cust_tyuui")))) > 0 Then
										If Benglish(IpresNo) = True Then
											SIprint_str = SIprint_str & "　【Caution】" & LeftStrSC(Trim(StrCheck(dbread.Item("I_engl_tyuui"))), "。")
										Else
											SIprint_str = SIprint_str & "　【注意】" & LeftStrSC(Trim(StrCheck(dbread.Item("I_cust_tyuui"))), "。")
										End If
									End If
								Loop

								'20060301改行を取り除く
								SIprint_str = ClearKaigyou(SIprint_str)
								'作用区切り
								Ibunkatu = 1
								' The base font size for the effect text follows the row spacing:
								' 11 points from 18 upward, 10 from 14 to below 18, and 9 below
								' 14.
								zaikei = 10
								If Scom_space >= 18 Then
									zaikei = 11
								ElseIf (Scom_space >= 14) And (Scom_space < 18) Then
									zaikei = 10
								Else
									zaikei = 9
								End If
								' Ibunkatu is the intended number of lines. The font is fitted so
								' that roughly Len/Ibunkatu+1 characters span the width from
								' column 20.5 to 179.5. Example: 200 characters at zaikei_rate 1
								' give 4 lines, so the first 51 characters are fitted.
								If Len(SIprint_str) > 150 Then
									'150文字を超える
									If zaikei_rate < 1 Then
										Ibunkatu = 3
									Else
										Ibunkatu = 4
									End If
									SiCLF = New PrintFontLen(Strings.Left(SIprint_str, Len(SIprint_str) / Ibunkatu + 1), Aw_font_type, CShort(zaikei * SIbairitu), CShort((ct_top + 179.5) * SIbairitu) - CSng((ct_top + raku_ct(0) + 0.5) * SIbairitu))
									Sifont = SiCLF.ChSiseFont(e)
									'ﾌｫﾝﾄ取得
									Dim maxSize As SizeF
									maxSize = Gr.MeasureString("あ", Sifont)
									'調剤行文字高
									SIzaikei_height = maxSize.Height
									maxSize = Gr.MeasureString("あ", Sifont)
									' If the height of Ibunkatu lines of "あ" stays under this
									' fraction of the free band height, one more line is allowed,
									' which means a smaller fitted font. The long-text branch also
									' records the character height in SIzaikei_height, which
									' pushes later rows down.
									If (maxSize.Height * Ibunkatu) < ((Scom_space - 6.8 * Scom_width) * SIbairitu + SIzaikei_height) * (Ibunkatu - 1) * 0.9 / Ibunkatu Then
										Ibunkatu = Ibunkatu + 1
										SiCLF = New PrintFontLen(Strings.Left(SIprint_str, Len(SIprint_str) / Ibunkatu + 1), Aw_font_type, CShort(zaikei * SIbairitu), CShort((ct_top + 179.5) * SIbairitu) - CSng((ct_top + raku_ct(0) + 0.5) * SIbairitu))
										Sifont = SiCLF.ChSiseFont(e)
									End If
								Else
									If zaikei_rate < 1 Then
										Ibunkatu = 2
									Else
										Ibunkatu = 3
									End If
									SiCLF = New PrintFontLen(Strings.Left(SIprint_str, Len(SIprint_str) / Ibunkatu + 1), Aw_font_type, CShort(zaikei * SIbairitu), CShort((ct_top + 179.5) * SIbairitu) - CSng((ct_top + raku_ct(0) + 0.5) * SIbairitu))
									Sifont = SiCLF.ChSiseFont(e)
									Dim maxSize As SizeF
									maxSize = Gr.MeasureString("あ", Sifont)
									If (maxSize.Height * Ibunkatu) < ((Scom_space - 6.8 * Scom_width) * SIbairitu) * (Ibunkatu - 1) * 0.9 / Ibunkatu Then
										Ibunkatu = Ibunkatu + 1
										SiCLF = New PrintFontLen(Strings.Left(SIprint_str, Len(SIprint_str) / Ibunkatu + 1), Aw_font_type, CShort(zaikei * SIbairitu), CShort((ct_top + 179.5) * SIbairitu) - CSng((ct_top + raku_ct(0) + 0.5) * SIbairitu))
										Sifont = SiCLF.ChSiseFont(e)
									End If
								End If
								SIfn_color.Color = System.Drawing.Color.FromArgb(255, 100, 0, 0)
								'日英表示の場合フォントを大きくする
								Sifont = 調剤支援v12.PrintB.Font_EngJap_Tai(Sifont, -1, Benglish(IpresNo))
								' The text is wrapped from 7.3 widths below the slot area to
								' column 179.5. The line-spacing argument is derived from the font
								' height converted to millimetres through mmY.
								rct_eri = 調剤支援v12.PrintB.PrintTextYmm(e, SIprint_str, Sifont, SIfn_color, CSng((ct_top + raku_ct(0) + 0.5) * SIbairitu), CSng((raku_SItop + 8.5 * Scom_width + 7.3 * Scom_width + Scom_space * st_Siimage) * SIbairitu), CSng((ct_top + 179.5) * SIbairitu), -Sifont.Height / mmY / 7, 0, 300)
							End If
							' The reader is closed and the command disposed inside each row, so
							' the next layout-6 row can create new ones on the same connection.
							If Not dbread.IsClosed Then
								dbread.Close()
							End If
							If dbcom IsNot Nothing Then
								dbcom.Dispose()
							End If
					End Select

					SIfn_color.Color = System.Drawing.ColorTranslator.FromOle(Lcolor_nai(3))

					Sifont = New System.Drawing.Font(Aw_font_type, CShort(20 * SIbairitu * Scom_width), FontStyle.Bold)
					'用量表示
					If line_tai_suu > 2 Then    '(短冊3×4)
						If line_tai_suu = 6 Then
							SIct_top = CSng((raku_SItop + 8.9 * Scom_width + Scom_space * st_Siimage) * SIbairitu)
							Sifont = New System.Drawing.Font(Aw_font_type, CShort(16 * SIbairitu * Scom_width), FontStyle.Bold)
						Else
							SIct_top = (raku_SItop + 14 * Scom_width + Scom_space * st_Siimage) * SIbairitu
						End If
					Else
						SIct_top = CSng((raku_SItop + 9.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu)
					End If

					SIprint_str = Trim(y_okiT(c).Text)
					ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + raku_ct(1)) * SIbairitu, (ct_top + raku_ct(2)) * SIbairitu)
					Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)

					SIprint_str = Trim(y_asaT(c).Text)
					ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + raku_ct(2)) * SIbairitu, (ct_top + raku_ct(3)) * SIbairitu)
					Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)

					SIprint_str = Trim(y_hiruT(c).Text)
					ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + raku_ct(3)) * SIbairitu, (ct_top + raku_ct(4)) * SIbairitu)
					Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)

					SIprint_str = Trim(y_yuuT(c).Text)
					ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + raku_ct(4)) * SIbairitu, (ct_top + raku_ct(5)) * SIbairitu)
					Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)

					SIprint_str = Trim(y_neruT(c).Text)
					ct_left = 調剤支援v12.PrintB.CenterX(e, SIprint_str, Sifont, (ct_top + raku_ct(5)) * SIbairitu, (ct_top + raku_ct(6)) * SIbairitu)
					Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)

					' st_Siimage ends as one past the last drawn row's position, which is where
					' the closing lines below are placed.
					st_Siimage = CShort(st_Siimage + 1)
				End If
				' SIzaikei_height is non-zero only after long effect text was measured, so only
				' then do the following rows move down.
				raku_SItop = raku_SItop + SIzaikei_height
			Next c

			' These closing lines draw the bottom rule and the left and right borders from the
			' table top. Layouts 4-6 also get the photo divider.
			Gr.DrawLine(SIpen, ct_top * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu), (ct_top + raku_ct(6)) * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
			Gr.DrawLine(SIpen, (ct_top + 0) * SIbairitu, raku_bottom * SIbairitu, (ct_top + 0) * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
			If line_tai_suu = 4 Or line_tai_suu = 5 Or line_tai_suu = 6 Then
				Gr.DrawLine(SIpen, (ct_top + raku_ct(0)) * SIbairitu, raku_bottom * SIbairitu, (ct_top + raku_ct(0)) * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
			End If

			Gr.DrawLine(SIpen, (ct_top + raku_ct(6)) * SIbairitu, raku_bottom * SIbairitu, (ct_top + raku_ct(6)) * SIbairitu, CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu))

			' Layouts other than 6 get full-height slot dividers here, because layout 6 draws its
			' dividers row by row.
			If line_tai_suu <> 6 Then
				Gr.DrawLine(SIpen, _
					CSng((ct_top + raku_ct(1)) * SIbairitu), _
					CSng(raku_bottom * SIbairitu), _
					CSng((ct_top + raku_ct(1)) * SIbairitu), _
					CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
				Gr.DrawLine(SIpen, _
					CSng((ct_top + raku_ct(2)) * SIbairitu), _
					CSng(raku_bottom * SIbairitu), _
					CSng((ct_top + raku_ct(2)) * SIbairitu), _
					CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
				Gr.DrawLine(SIpen, _
					CSng((ct_top + raku_ct(3)) * SIbairitu), _
					CSng(raku_bottom * SIbairitu), _
					CSng((ct_top + raku_ct(3)) * SIbairitu), _
					CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
				Gr.DrawLine(SIpen, _
					CSng((ct_top + raku_ct(4)) * SIbairitu), _
					CSng(raku_bottom * SIbairitu), _
					CSng((ct_top + raku_ct(4)) * SIbairitu), _
					CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
				Gr.DrawLine(SIpen, _
					CSng((ct_top + raku_ct(5)) * SIbairitu), _
					CSng(raku_bottom * SIbairitu), _
					CSng((ct_top + raku_ct(5)) * SIbairitu), _
					CSng((raku_SItop + 8.5 * Scom_width + Scom_space * st_Siimage) * SIbairitu))
			End If
		End If
		'定型文
		If Itai_blank = 2 And My.Computer.FileSystem.FileExists(IniB.Simg_nai) = True Then
			Siimage = Image.FromFile(IniB.Simg_nai)
			Gr.DrawImage(Siimage, CSng((Ix_iti + 10 * (1 / syosai_tyuuiM)) * SIbairitu), CSng(Iy_iti + 185 + 45 * (1 - syosai_tyuuiM)) * SIbairitu, CSng(60) * SIbairitu * syosai_tyuuiM, (CSng(50) * SIbairitu) * syosai_tyuuiM)
			Siimage.Dispose()
		ElseIf Itai_blank = 3 And Len(IniB.Simg_blank) > 0 Then
			'定型文章
			SIprint_str = IniB.Simg_blank
			Sifont = New System.Drawing.Font(Aw_font_type, CShort(18 * SIbairitu * zaikei_rate))
			SIfn_color.Color = System.Drawing.ColorTranslator.FromOle(Lcolor_nai(5))
			rct_eri = 調剤支援v12.PrintB.PrintTextYmm(e, SIprint_str, Sifont, SIfn_color, CSng((Ix_iti + 1 * (1 / syosai_tyuuiM)) * SIbairitu), (Iy_iti + 180 + 40 * (1 - zaikei_rate) + 15 * zaikei_rate) * SIbairitu, CSng(Ix_iti + 85) * SIbairitu, CSng(0.8 * SIbairitu), 0, 50 * SIbairitu)
		ElseIf Itai_blank = 4 And Igrade = 4 And InsuB.AcquNameInsu(Scust_pres_name(IpresNo)) = kihonT0.Text Then
			'****20120201 5番目お薬手帳QRコード呼び出し
			Dim JASHISTCdata As String
			JASHISTCdata = FileOutB.JAHISTC_OUT(yr_npCON, dr_npCON, 2, 1)

			Dim QR_height As Single
			QR_height = 調剤支援v12.PrintB.QRcood_pri(e, JASHISTCdata, CSng((Ix_iti + 1 * (1 / syosai_tyuuiM)) * SIbairitu), CSng(Iy_iti + 180 + 40 * (1 - zaikei_rate) + 12 * zaikei_rate) * SIbairitu, 1)
			Sifont = New Font(Spr_font(3), 11 * SIbairitu)
			SIprint_str = "お薬手帳データ"
			ct_left = CSng((Ix_iti + 1 * (1 / syosai_tyuuiM)) * SIbairitu) + (1 * SIbairitu)
			SIct_top = CSng(Iy_iti + 180 + 40 * (1 - zaikei_rate) + 12 * zaikei_rate) * SIbairitu + QR_height
			Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)
		End If

		'日付
		SIfn_color.Color = System.Drawing.Color.FromArgb(255, 0, 0, 200)

		' The date is printed at Ix+85 in blue; its height, like the block below it, scales with
		' zaikei_rate.
		Sifont = New System.Drawing.Font(Aw_font_type, CShort(20 * SIbairitu * zaikei_rate))
		SIprint_str = Siname_arr(21)
		ct_left = CSng(Ix_iti + 85) * SIbairitu
		SIct_top = CSng(Iy_iti + 190 + 40 * (1 - zaikei_rate)) * SIbairitu
		Gr.DrawString(SIprint_str, Sifont, SIfn_color, ct_left, SIct_top)
		'住所TEL
		ct_top = Ix_iti + 85
		raku_SItop = Iy_iti + 190 + 40 * (1 - zaikei_rate) + 15 * zaikei_rate

		SIfn_color.Color = System.Drawing.ColorTranslator.FromOle(Lcolor_nai(5))
		Sifont = New System.Drawing.Font(Aw_font_type, CShort(16 * SIbairitu * zaikei_rate))
		' The address wraps within 95 units. If it ends past its expected single line, raku_SItop
		' moves down by the overflow, so the phone, pharmacy name and pharmacist lines follow it.
		rct_eri = 調剤支援v12.PrintB.PrintTextYmm(e, Siname_arr(22), Sifont, SIfn_color, ct_top * SIbairitu, raku_SItop * SIbairitu, (ct_top + 95) * SIbairitu, 1, 0, 300)
		'住所が３行以上あればTELを段落させる
		If rct_eri > (raku_SItop + 7 * zaikei_rate) * SIbairitu Then
			raku_SItop = raku_SItop + (rct_eri - (raku_SItop + 7 * zaikei_rate) * SIbairitu) / SIbairitu
		End If
		ct_left = (ct_top + 10) * SIbairitu
		SIct_top = (raku_SItop + 7 * zaikei_rate) * SIbairitu
		Gr.DrawString(Siname_arr(23), Sifont, SIfn_color, ct_left, SIct_top)
		Sifont = New System.Drawing.Font(Aw_font_type, CShort(23 * SIbairitu * zaikei_rate), FontStyle.Bold)
		ct_left = (ct_top + 10) * SIbairitu
		SIct_top = (raku_SItop + 14 * zaikei_rate) * SIbairitu
		Gr.DrawString(Siname_arr(24), Sifont, SIfn_color, ct_left, SIct_top)
		'薬剤師
		Sifont = New System.Drawing.Font(Aw_font_type, CShort(18 * SIbairitu * zaikei_rate))
		ct_left = (ct_top + 15) * SIbairitu
		SIct_top = (raku_SItop + 25 * zaikei_rate) * SIbairitu
		Gr.DrawString(Siname_arr(25), Sifont, SIfn_color, ct_left, SIct_top)

		' In NoPrivate mode a sample stamp is drawn three times, stepping diagonally across the
		' page, in an unscaled 30-point font.
		If NoPrivate = True Then
			Sifont = New System.Drawing.Font(Aw_font_type, 30, FontStyle.Bold)
			ct_left = 10 * SIbairitu
			SIct_top = 50 * SIbairitu
			Gr.DrawString("見本です", Sifont, SIfn_color, ct_left, SIct_top)
			ct_left = 30 * SIbairitu
			SIct_top = 100 * SIbairitu
			Gr.DrawString("見本です", Sifont, SIfn_color, ct_left, SIct_top)
			ct_left = 50 * SIbairitu
			SIct_top = 150 * SIbairitu
			Gr.DrawString("見本です", Sifont, SIfn_color, ct_left, SIct_top)
		End If

		Gr = Nothing
		' Each call draws exactly one page, so the print job ends after this page.
		e.HasMorePages = False
		'ページ続く後続はなし
		NAI_PRINT = True
		Exit Function
ERR_:
		' Error 450 is skipped silently and execution continues with the next statement.
		If Err.Number = 450 Then
			Resume Next
		End If

		' Other errors are shown to the user. Abort closes any open reader and command, resets the
		' cursor and returns False. Retry runs the failing statement again. Ignore continues after
		' it.
		CLF_ret = CShort(MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
		If CLF_ret = MsgBoxResult.Abort Then
			If dbread IsNot Nothing AndAlso Not dbread.IsClosed Then
				dbread.Close()
			End If
			If dbcom IsNot Nothing Then
				dbcom.Dispose()
			End If
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Function
		ElseIf CLF_ret = MsgBoxResult.Retry Then
			Resume
		ElseIf CLF_ret = MsgBoxResult.Ignore Then
			Resume Next
		End If
	End Function
End Class
