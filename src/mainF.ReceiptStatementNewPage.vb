' Draws one page of a combined dispensing statement and receipt onto the print page graphics. It
' reads patient, insurance and payment values from the form's text boxes, and drug and group data
' from the prescription arrays indexed by IpresNo. The page is built top to bottom: a header box,
' a drug table, a points breakdown, then a payment box beside it that takes either a QR layout or
' a stamp layout. Each position is an offset added to SIx or SIy and then multiplied by SIbairitu,
' so one factor scales both the placement and the font sizes. A drug-name connection is opened
' just for the drug table and closed after it. The whole body runs under one error handler that
' offers Abort, Retry or Ignore.
Option Strict Off
Option Explicit On
Partial Friend Class mainF
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナーで生成されたコード "
	
	''' <summary>
	''' Returns True only when drawing reaches the end, and False when the error handler aborts. The
	''' two ByRef connections are used only to build the QR data. SIx and SIy are unscaled origin
	''' offsets, and SIbairitu multiplies every coordinate and font size. Because SIbairitu is
	''' ByVal, the 15% enlargement below does not reach the caller.
	''' </summary>
	Public Function ReceiveDetailNewPrint(ByRef yr_rdpCON As System.Data.OleDb.OleDbConnection, ByRef dr_rdpCON As System.Data.OleDb.OleDbConnection, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByVal SIbairitu As Single) As Boolean
		Dim SIline As Single
		Dim i, J, J_0 As Integer
		Dim syohou_mei As String
		Dim SIline_x, SIline_y As Single
		Dim qr_data As String
		Dim qr_mag As Single
		' Running total of the drug fees of every group whose column 6 is 材料. It is printed later
		' as its own line in the points box.
		Dim tokutei_jyou As Single
		' Used for two subtotals in turn: first the technical-fee rows, then, after it is reset to
		' zero, the management-fee rows.
		Dim sum_ten_add_TENSU As Integer
		'Return値の初期化
		ReceiveDetailNewPrint = False
		' One pen is shared by every line on the page. Its width changes per section, and the dash
		' pattern set for the drug table stays in force until the points box sets DashStyle back
		' to Solid.
		Dim pen As New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, 0, 0), 1)
		Dim print_item_class As New PrintFontLen
		Dim FZS As Single
		Dim FZY As Single
		' From here on, any runtime error jumps to ErrHand, where the user chooses how to
		' continue.
		On Error GoTo ErrHand
		' Receipt type 3 enlarges the whole layout by 15%. For example, a factor of 1.0 becomes
		' 1.15, so the 155-wide frames print 178.25 wide.
		If IniB.Ireceipt = 3 Then
			SIbairitu = 1.15 * SIbairitu
		End If
		
		With e.Graphics
			'タイトル　日付　のセット------------------------------------------------------------
			SIline_x = SIx
			' The title and the date below are placed at fixed scaled positions with no SIx or SIy
			' added, so they do not move when the origin changes.
			SIline_y = SIy
			syohou_mei = "調剤明細書 兼 領収証"  '処方名セット
			Dim fontMINtyo As Font = New Font(IniB.Spr_font(3), 17 * SIbairitu)
			FZS = 50 * SIbairitu
			FZY = 5 * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			'日付------------------------------------------------------------
			syohou_mei = dateT.Text
			fontMINtyo = New Font(IniB.Spr_font(3), 12 * SIbairitu)
			FZS = 130 * SIbairitu
			FZY = 7 * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			
			' The header box starts 10 units below the origin, under the title line.
			SIline_y = SIy + 10
			
			' < 一つめ ; 上の段 >
			pen.Width = 0.2
			'枠線
			.DrawRectangle(pen, SIline_x * SIbairitu, SIline_y * SIbairitu, 155 * SIbairitu, 20 * SIbairitu)
			
			'欄罫線
			.DrawLine(pen, (50 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (50 + SIline_x) * SIbairitu, (10 + SIline_y) * SIbairitu)
			.DrawLine(pen, (120 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (120 + SIline_x) * SIbairitu, (10 + SIline_y) * SIbairitu)
			.DrawLine(pen, (70 + SIline_x) * SIbairitu, (10 + SIline_y) * SIbairitu, (70 + SIline_x) * SIbairitu, (20 + SIline_y) * SIbairitu)
			.DrawLine(pen, (SIline_x) * SIbairitu, (10 + SIline_y) * SIbairitu, (155 + SIline_x) * SIbairitu, (10 + SIline_y) * SIbairitu)
			
			'補助罫線
			pen.Width = 0.1
			' Each thin line sits 4 units right of a column line, which leaves a narrow strip
			' where a vertical caption is drawn.
			.DrawLine(pen, (4 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (4 + SIline_x) * SIbairitu, (20 + SIline_y) * SIbairitu)
			.DrawLine(pen, (54 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (54 + SIline_x) * SIbairitu, (10 + SIline_y) * SIbairitu)
			
			.DrawLine(pen, (124 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (124 + SIline_x) * SIbairitu, (10 + SIline_y) * SIbairitu)
			.DrawLine(pen, (74 + SIline_x) * SIbairitu, (10 + SIline_y) * SIbairitu, (74 + SIline_x) * SIbairitu, (20 + SIline_y) * SIbairitu)
			
			'\タイトルセット\---------------------------------------------------
			Dim sfemb As StringFormat = New StringFormat()
			' Vertical direction together with the "@" font face makes the captions run top to
			' bottom inside the 4-unit strips.
			sfemb.FormatFlags = StringFormatFlags.DirectionVertical
			fontMINtyo = New Font("@" & IniB.Spr_font(3), 8 * SIbairitu)
			syohou_mei = "コード"
			FZS = (0.5 + SIline_x) * SIbairitu
			FZY = (0.2 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY, sfemb)
			syohou_mei = "お名前"
			FZS = (50.5 + SIline_x) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY, sfemb)
			syohou_mei = "負担割"
			FZS = (120.5 + SIline_x) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY, sfemb)
			syohou_mei = "医機関"
			FZS = (0.5 + SIline_x) * SIbairitu
			FZY = (10.2 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY, sfemb)
			syohou_mei = "調剤日"
			FZS = (70.5 + SIline_x) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY, sfemb)
			
			' < 二つめ >
			'コード------------------------------------------------------------
			syohou_mei = "様"
			fontMINtyo = New Font(IniB.Spr_font(3), 14 * SIbairitu)
			FZS = (112 + SIline_x) * SIbairitu
			FZY = (3.1 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			' The code cell shows the prescription ID for the current IpresNo.
			syohou_mei = scons_pres_ID(IpresNo)
			fontMINtyo = New Font(IniB.Spr_font(3), 12 * SIbairitu)
			FZS = (6 + SIline_x) * SIbairitu
			FZY = (4 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			'名前------------------------------------------------------------
			syohou_mei = InsuB.AcquNameInsu(Trim(custT0.Text))
			print_item_class = New PrintFontLen(syohou_mei, IniB.Spr_font(3), 14 * SIbairitu, 55 * SIbairitu)
			fontMINtyo = print_item_class.ChSiseFont(e)
			FZS = 調剤支援v12.PrintB.CenterX(e, syohou_mei, fontMINtyo, (57 + SIline_x) * SIbairitu, (112 + SIline_x) * SIbairitu)
			FZY = (3.5 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			
			'負担割------------------------------------------------------------
			syohou_mei = ""
			' Checks the burden slots from index 4 down to 0, and the first set flag picks the
			' matching text box. For example, with slots 0 and 2 set, custT13 (slot 2) wins.
			If Bpres_futan(IpresNo, 5 - 1) Then
				syohou_mei = custT19.Text & " ％"
			ElseIf Bpres_futan(IpresNo, 4 - 1) Then 
				syohou_mei = custT16.Text & " ％"
			ElseIf Bpres_futan(IpresNo, 3 - 1) Then 
				syohou_mei = custT13.Text & " ％"
			ElseIf Bpres_futan(IpresNo, 2 - 1) Then 
				syohou_mei = custT10.Text & " ％"
			ElseIf Bpres_futan(IpresNo, 1 - 1) Then 
				syohou_mei = custT7.Text & " ％"
			End If
			' The percentage is shown only if total points × percent / 10 lies within ±10 of the
			' patient charge in considerationT6. Example: 1000 points and "30 ％" give 1000 × 30 /
			' 10 = 3000, so the ratio prints only when the charge is between 2990 and 3010.
			If Val(considerationT5.Text) * Val(syohou_mei) / 10 > Val(considerationT6.Text) + 10 Or Val(considerationT5.Text) * Val(syohou_mei) / 10 < Val(considerationT6.Text) - 10 Then
				syohou_mei = ""
			End If
			fontMINtyo = New Font(IniB.Spr_font(3), 12 * SIbairitu)
			FZS = (135 + SIline_x) * SIbairitu
			FZY = (4 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			'医機関
			syohou_mei = InsuB.SharpRemoveInsu(cons_hospT0.Text)
			print_item_class = New PrintFontLen(syohou_mei, IniB.Spr_font(3), 12 * SIbairitu, 65 * SIbairitu)
			fontMINtyo = print_item_class.ChSiseFont(e)
			FZS = (7 + SIline_x) * SIbairitu
			FZY = (13.5 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			'調剤日
			syohou_mei = cons_co_dateT.Text
			fontMINtyo = New Font(IniB.Spr_font(3), 12 * SIbairitu)
			FZS = (98 + SIline_x) * SIbairitu
			FZY = (13.5 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			
			'品名,用法：用量等------------------------------------------------------------
			SIline_x = SIx
			' The drug table starts 32 units below the origin and is 106 units tall, with its
			' heading row closed off by the line at 6.5.
			SIline_y = SIy + 32
			
			pen.Width = 0.2
			'枠線
			.DrawRectangle(pen, SIline_x * SIbairitu, SIline_y * SIbairitu, 155 * SIbairitu, 106 * SIbairitu)
			
			'項目罫線
			'上
			.DrawLine(pen, (SIline_x + 0) * SIbairitu, (6.5F + SIline_y) * SIbairitu, (155 + SIline_x) * SIbairitu, (6.5F + SIline_y) * SIbairitu)
			
			'補助罫線
			pen.Width = 0.1
			'左
			.DrawLine(pen, (60 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (60 + SIline_x) * SIbairitu, (106 + SIline_y) * SIbairitu)
			' The thin column lines split the table into name (0–60), price (60–75.5), quantity
			' (75.5–95), usage (95–125), drug fee (125–140) and dispensing fee (140–155).
			.DrawLine(pen, (75.5F + SIline_x) * SIbairitu, SIline_y * SIbairitu, (75.5F + SIline_x) * SIbairitu, (106 + SIline_y) * SIbairitu)
			
			'右
			.DrawLine(pen, (95 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (95 + SIline_x) * SIbairitu, (106 + SIline_y) * SIbairitu)
			
			.DrawLine(pen, (125 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (125 + SIline_x) * SIbairitu, (106 + SIline_y) * SIbairitu)
			.DrawLine(pen, (140 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (140 + SIline_x) * SIbairitu, (106 + SIline_y) * SIbairitu)
			
			'項目名------------------------------------------------------------
			'左
			syohou_mei = "処　  方 　　薬　 　名"
			fontMINtyo = New Font(IniB.Spr_font(3), 11 * SIbairitu)
			FZS = (10 + SIline_x) * SIbairitu
			FZY = (1.3 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			syohou_mei = "薬  価"
			FZS = (62 + SIline_x) * SIbairitu
			FZY = (1.5 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			syohou_mei = "数  量"
			FZS = (79.5 + SIline_x) * SIbairitu
			FZY = (1.5 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			'右
			syohou_mei = "用　　　法"
			fontMINtyo = New Font(IniB.Spr_font(3), 10 * SIbairitu)
			FZS = (102 + SIline_x) * SIbairitu
			FZY = (1.55 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			syohou_mei = "薬剤料"
			fontMINtyo = New Font(IniB.Spr_font(3), 10 * SIbairitu)
			FZS = (127 + SIline_x) * SIbairitu
			FZY = (1.55 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			syohou_mei = "調剤料"
			fontMINtyo = New Font(IniB.Spr_font(3), 10 * SIbairitu)
			FZS = (142 + SIline_x) * SIbairitu
			FZY = (1.55 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			
			Dim dr_rsCON As System.Data.OleDb.OleDbConnection
			' This connection feeds ConvDrugInsu for each printed drug name and is closed once the
			' table loop ends.
			dr_rsCON = mainB.OpenNewDrugCON
			
			'点数欄行間隔------------------------------------------------------------
			SIline = 4.1
			' This dash pattern applies to the separator drawn under each group's last row.
			pen.DashPattern = New Single() {3, 4, 2, 3}
			
			' Each group i prints its drugs on rows indexed by drug position J_0, not by i. Usage
			' and fees go on the row of the group's last matching drug, kept in J. A group with no
			' row of its own, its drugs all past row 22, prints nothing more: the summary line
			' counts them.
			For i = 0 To Izai_array_suu(IpresNo)
				'材料　特定保険材料金額判断
				If Spres_zai(IpresNo, 6, i) = "材料" Then
					' Material groups add their drug fee here rather than being told apart in the
					' table itself.
					tokutei_jyou = tokutei_jyou + Lpres_yakuzairyou(IpresNo, 0, i)
				End If
				J = -1
				For J_0 = 0 To Idrug_array_suu(IpresNo)
					' A drug belongs to group i when its column 0 key equals the group's column 0
					' key.
					If Spres_drug(IpresNo, 0, J_0) = Spres_zai(IpresNo, 0, i) Then
						' Only drug indexes 0 to 22 get their own row. The group holding index 23
						' draws one summary line that counts the rest, Idrug_array_suu - J_0 + 1;
						' with Idrug_array_suu = 30 that is 8 (indexes 23 to 30). Exit For leaves J
						' at the previous match, or -1 when there is none.
						If J_0 > 22 Then
							syohou_mei = "その他、医薬品 " & Idrug_array_suu(IpresNo) - J_0 + 1 & " 種類、処方"
							FZS = (3 + SIline_x) * SIbairitu
							FZY = (SIline * (J_0 + 1) + (SIline_y + 3)) * SIbairitu
							If J_0 = 23 Then .DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
							Exit For
						End If
						
						' Each row is numbered from 1 by its drug position, so numbering runs
						' across groups, and the name is looked up through the open drug
						' connection.
						syohou_mei = Format(J_0 + 1, "") & " " & InsuB.ConvDrugInsu(dr_rsCON, Spres_drug(IpresNo, 1, J_0), 1, False)
						' The name is shrunk to fit 59 units so it stays left of the column line
						' at 60.
						print_item_class = New PrintFontLen(syohou_mei, IniB.Spr_font(3), 10 * SIbairitu, 59 * SIbairitu)
						fontMINtyo = print_item_class.ChSiseFont(e)
						FZS = (1 + SIline_x) * SIbairitu
						FZY = (SIline * (J_0 + 1) + (SIline_y + 3)) * SIbairitu
						.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
						
						fontMINtyo = New Font(IniB.Spr_font(3), 9 * SIbairitu)
						syohou_mei = Format(SIdrug_pres_yakka(IpresNo, J_0), "###,##0.0")
						' RightX right-aligns the price so it ends at 75, just inside the column
						' line at 75.5.
						FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (75 + SIline_x) * SIbairitu)
						FZY = (SIline * (J_0 + 1) + (SIline_y + 3)) * SIbairitu
						.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
						
						' Quantity is the numeric value of column 2 times the factor
						' AcquTyouzaiSuuInsu returns for the group key.
						syohou_mei = InsuB.AcquTyouzaiSuuInsu(Val(Spres_drug(IpresNo, 0, J_0)), 1)
						syohou_mei = Format(Val(Spres_drug(IpresNo, 2, J_0)) * Val(syohou_mei), "###,##0.0")
						' Appends up to two characters of ChrCndK(column 2), taken after the
						' length of the plain number. For example, with column 2 = "3", Len("3")
						' is 1, so the suffix starts at character 2.
						syohou_mei = syohou_mei & Mid(ChrCndK(Spres_drug(IpresNo, 2, J_0)), Len(Format(Val(Spres_drug(IpresNo, 2, J_0)), "")) + 1, 2)
						FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (94.5 + SIline_x) * SIbairitu)
						FZY = (SIline * (J_0 + 1) + (SIline_y + 3)) * SIbairitu
						.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
						' Keeps the row of the latest printed drug, so usage and fees line up with
						' the group's last visible row.
						J = J_0
					End If
				Next J_0
				' Groups with no printed row skip usage, fees and the separator, so nothing is
				' drawn past the table.
				If J < 0 Then Continue For

				' For 外用 groups whose field 5 is above 1, the day count from field 5 is appended
				' as "(n日分)". Otherwise only the RightStrS result of field 7 for "," is shown.
				If PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, J), 6) = "外用" AndAlso Val(PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, J), 5)) > 1 Then
					syohou_mei = RightStrS(PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, J), 7), ",") & "(" & PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, J), 5) & "日分)"
				Else
					syohou_mei = RightStrS(PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, J), 7), ",")
				End If
				'用法------------------------------------------------------------
				print_item_class = New PrintFontLen(syohou_mei, IniB.Spr_font(3), 9 * SIbairitu, 30 * SIbairitu)
				fontMINtyo = print_item_class.ChSiseFont(e)
				FZS = (95.5 + SIline_x) * SIbairitu
				FZY = (SIline * (J + 1) + (SIline_y + 3)) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				fontMINtyo = New Font(IniB.Spr_font(3), 9 * SIbairitu)
				' The drug fee is padded by NumLenZ to 8 characters and right-aligned at 140.5,
				' within the 125–140 column.
				syohou_mei = NumLenZ(Lpres_yakuzairyou(IpresNo, 0, i), 8)
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (140.5 + SIline_x) * SIbairitu)
				FZY = (SIline * (J + 1) + (SIline_y + 3)) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				' 薬剤料　調剤料
				fontMINtyo = New Font(IniB.Spr_font(3), 9 * SIbairitu)
				' A B or T flag in column 18 prefixes the dispensing fee with that letter.
				' Right(Space(10) & text, 8) keeps exactly 8 characters, so "B 1,234" (7
				' characters) gains one leading space, and anything longer loses characters from
				' the left.
				If InStr(Spres_zai(IpresNo, 18, i), "B") > 0 Then
					syohou_mei = Microsoft.VisualBasic.Right(Space(10) & "B " & Format(Lpres_tyouzairyou(IpresNo, 0, i), "###,###"), 8)
				ElseIf InStr(Spres_zai(IpresNo, 18, i), "T") > 0 Then 
					syohou_mei = Microsoft.VisualBasic.Right(Space(10) & "T " & Format(Lpres_tyouzairyou(IpresNo, 0, i), "###,###"), 8)
				Else
					syohou_mei = NumLenZ(CStr(Lpres_tyouzairyou(IpresNo, 0, i)), 8)
				End If
				
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (154.5 + SIline_x) * SIbairitu)
				FZY = (SIline * (J + 1) + (SIline_y + 3)) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				' The separator is placed at 4.1 × (J + 2) + 2.8, just above the next row's text,
				' so it marks the end of the group under its last drug.
				If i <= Idrug_array_suu(IpresNo) Then
					.DrawLine(pen, (0 + SIline_x) * SIbairitu, (SIline * (J + 2) + (SIline_y + 2.8F)) * SIbairitu, (155 + SIline_x) * SIbairitu, (SIline * (J + 2) + (SIline_y + 2.8F)) * SIbairitu)
				End If
			Next i

			mainB.CloseNewDrugCON(dr_rsCON)
			
			'点数------------------------------------------------------------
			SIline_x = SIx
			' The points box sits 141 units below the origin, 93 wide and 91 tall. A line at 6
			' closes its heading and a line at 85 marks off the total row. The column line at 78
			' separates labels from points.
			SIline_y = SIy + 141
			'枠線
			pen.Width = 0.2
			pen.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
			.DrawRectangle(pen, SIline_x * SIbairitu, SIline_y * SIbairitu, 93 * SIbairitu, 91 * SIbairitu)
			'項目罫線
			'上
			.DrawLine(pen, (0 + SIline_x) * SIbairitu, (6 + SIline_y) * SIbairitu, (93 + SIline_x) * SIbairitu, (6 + SIline_y) * SIbairitu)
			'下
			.DrawLine(pen, (0 + SIline_x) * SIbairitu, (85 + SIline_y) * SIbairitu, (93 + SIline_x) * SIbairitu, (85 + SIline_y) * SIbairitu)
			'補助罫線
			pen.Width = 0.1
			'右
			.DrawLine(pen, (78 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (78 + SIline_x) * SIbairitu, (91 + SIline_y) * SIbairitu)
			
			'項目名------------------------------------------------------------
			'左
			syohou_mei = "点　　　数　　　内　　　訳"
			fontMINtyo = New Font(IniB.Spr_font(3), 10 * SIbairitu)
			FZS = (20 + SIline_x) * SIbairitu
			FZY = (1.5 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			syohou_mei = "点　数"
			
			FZS = (81 + SIline_x) * SIbairitu
			FZY = (1.5 + SIline_y) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			
			'計算------------------------------------------------------------
			SIline_y = SIline_y + 3
			
			sum_ten_add_TENSU = 0
			'基本料
			syohou_mei = "基本料"
			FZS = (1 + SIline_x) * SIbairitu
			FZY = (SIline_y + SIline) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			'点数------------------------------------------------------------
			syohou_mei = Format(InsuB.AcquKasanPointInsu(Spres_kihon(IpresNo), 0), "########")
			sum_ten_add_TENSU = sum_ten_add_TENSU + CInt(Val(syohou_mei))
			FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (77 + SIline_x) * SIbairitu)
			FZY = (SIline_y + SIline) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			SIline = SIline + 4
			'手技料等
			If acc_bas_addL IsNot Nothing Then
				For i = 0 To UBound(acc_bas_addL)
					If acc_bas_addT(i) IsNot Nothing Then
						syohou_mei = acc_bas_addL(i).Text
						print_item_class = New PrintFontLen(syohou_mei, IniB.Spr_font(3), 10 * SIbairitu, 64 * SIbairitu)
						fontMINtyo = print_item_class.ChSiseFont(e)
						FZS = (SIline_x + 1) * SIbairitu
						FZY = (SIline_y + SIline) * SIbairitu
						.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
						fontMINtyo = New Font(IniB.Spr_font(3), 10 * SIbairitu)
						syohou_mei = Format(Val(acc_bas_addT(i).Text), "########")
						sum_ten_add_TENSU = sum_ten_add_TENSU + CInt(Val(syohou_mei))
						FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (77 + SIline_x) * SIbairitu)
						FZY = (SIline_y + SIline) * SIbairitu
						.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
						SIline = SIline + 4
					End If
				Next
			End If
			' The dispensing fee in considerationT4 is counted into the same subtotal as the basic
			' and procedure fees.
			syohou_mei = "調剤料"
			FZS = (1 + SIline_x) * SIbairitu
			FZY = (SIline_y + SIline) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			syohou_mei = Format(Val(considerationT4.Text), "########")
			sum_ten_add_TENSU = sum_ten_add_TENSU + CInt(Val(syohou_mei))
			
			FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (77 + SIline_x) * SIbairitu)
			FZY = (SIline_y + SIline) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			SIline = SIline + 4
			'投薬ここから
			If acc_dr_addL IsNot Nothing Then
				' SIline is folded into the base and reset to 0, so the following rows and
				' subtotals are measured from the current position.
				SIline_y = SIline_y + SIline
				SIline = 0
				For i = 0 To UBound(acc_dr_addL)
					If acc_dr_addT(i) IsNot Nothing Then
						syohou_mei = acc_dr_addL(i).Text
						print_item_class = New PrintFontLen(syohou_mei, IniB.Spr_font(3), 10 * SIbairitu, 64 * SIbairitu)
						fontMINtyo = print_item_class.ChSiseFont(e)
						FZS = (SIline_x + 1) * SIbairitu
						FZY = (SIline_y + SIline) * SIbairitu
						.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
						fontMINtyo = New Font(IniB.Spr_font(3), 10 * SIbairitu)
						syohou_mei = Format(Val(acc_dr_addT(i).Text), "########")
						sum_ten_add_TENSU = sum_ten_add_TENSU + CInt(Val(syohou_mei))
						FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (77 + SIline_x) * SIbairitu)
						FZY = (SIline_y + SIline) * SIbairitu
						.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
						SIline = SIline + 4
					End If
				Next
			End If
			
			' A subtotal is shown only when the basic, procedure, dispensing and drug add-on rows
			' sum above zero. Its label is right-aligned at 76.5 and its value at 92.5, past the
			' column at 78, and an underline plus a 0.5 gap follows.
			If sum_ten_add_TENSU > 0 Then
				SIline = SIline + 1
				syohou_mei = "調剤技術料"
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (76.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				syohou_mei = Format(sum_ten_add_TENSU, "##,###,##0")
				
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (92.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				SIline = SIline + 4
				
				.DrawLine(pen, (0 + SIline_x) * SIbairitu, (SIline_y + SIline) * SIbairitu, (93 + SIline_x) * SIbairitu, (SIline_y + SIline) * SIbairitu)
				SIline = SIline + 0.5
			End If
			'薬学管理料------------------------------------------------------------
			sum_ten_add_TENSU = 0
			
			If acc_co_addL IsNot Nothing Then
				' The extra 0.5 spaces the management rows off the previous underline.
				SIline_y = SIline_y + SIline + 0.5
				SIline = 0
				For i = 0 To UBound(acc_co_addL)
					If acc_co_addT(i) IsNot Nothing Then
						syohou_mei = acc_co_addL(i).Text
						print_item_class = New PrintFontLen(syohou_mei, IniB.Spr_font(3), 10 * SIbairitu, 64 * SIbairitu)
						fontMINtyo = print_item_class.ChSiseFont(e)
						FZS = (SIline_x + 1) * SIbairitu
						FZY = (SIline_y + SIline) * SIbairitu
						.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
						fontMINtyo = New Font(IniB.Spr_font(3), 10 * SIbairitu)
						syohou_mei = Format(Val(acc_co_addT(i).Text), "########")
						sum_ten_add_TENSU = sum_ten_add_TENSU + CInt(Val(syohou_mei))
						FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (77 + SIline_x) * SIbairitu)
						FZY = (SIline_y + SIline) * SIbairitu
						.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
						SIline = SIline + 4
					End If
				Next
			End If
			
			If sum_ten_add_TENSU > 0 Then
				SIline = SIline + 1
				syohou_mei = "薬学管理料"
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (76.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				syohou_mei = Format(sum_ten_add_TENSU, "##,###,##0")
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (92.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				SIline = SIline + 4
				
				.DrawLine(pen, (0 + SIline_x) * SIbairitu, (SIline_y + SIline) * SIbairitu, (93 + SIline_x) * SIbairitu, (SIline_y + SIline) * SIbairitu)
				SIline = SIline + 0.5
			End If
			
			' The drug fee total from considerationT3 gets a row only when it is positive, drawn
			' with the same right-aligned label and underline pattern as the subtotals.
			If Val(considerationT3.Text) > 0 Then
				SIline = SIline + 1
				syohou_mei = "薬剤料"
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (76.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				syohou_mei = Format(Val(considerationT3.Text), "##,###,##0")
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (92.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				SIline = SIline + 4
				.DrawLine(pen, (0 + SIline_x) * SIbairitu, (SIline_y + SIline) * SIbairitu, (93 + SIline_x) * SIbairitu, (SIline_y + SIline) * SIbairitu)
				SIline = SIline + 0.5
			End If
			' The material fee collected in the drug loop prints only when positive.
			If tokutei_jyou > 0 Then
				SIline = SIline + 1
				syohou_mei = "特定保険医療材料料"
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (76.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				syohou_mei = Format(tokutei_jyou, "##,###,##0")
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (92.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				SIline = SIline + 4
				.DrawLine(pen, (0 + SIline_x) * SIbairitu, (SIline_y + SIline) * SIbairitu, (93 + SIline_x) * SIbairitu, (SIline_y + SIline) * SIbairitu)
				SIline = SIline + 0.5
			End If
			fontMINtyo = New Font(IniB.Spr_font(3), 10 * SIbairitu)
			' Public-expense slots 1 to 4 each print a row when their flag is set and their amount
			' is positive. The rows stack 4 units apart.
			If Bpres_futan(IpresNo, 2 - 1) AndAlso Val(kouhi1T5.Text) > 0 Then
				syohou_mei = "公費1 分"
				FZS = (0 + 2 + SIline_x) * SIbairitu
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				syohou_mei = Format(Val(kouhi1T5.Text), "##,###,###")
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (92.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				SIline = SIline + 4
			End If
			If Bpres_futan(IpresNo, 3 - 1) AndAlso Val(kouhi2T5.Text) > 0 Then
				syohou_mei = "公費2 分"
				FZS = (0 + 2 + SIline_x) * SIbairitu
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				syohou_mei = Format(Val(kouhi2T5.Text), "##,###,###")
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (92.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				SIline = SIline + 4
			End If
			If Bpres_futan(IpresNo, 4 - 1) AndAlso Val(kouhi3T5.Text) > 0 Then
				syohou_mei = "公費3 分"
				FZS = (0 + 2 + SIline_x) * SIbairitu
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				syohou_mei = Format(Val(kouhi3T5.Text), "##,###,###")
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (92.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				SIline = SIline + 4
			End If
			' No advance follows the fourth public-expense row because nothing else is placed
			' relative to SIline after it.
			If Bpres_futan(IpresNo, 5 - 1) AndAlso Val(kouhi4T5.Text) > 0 Then
				syohou_mei = "公費4 分"
				FZS = (0 + 2 + SIline_x) * SIbairitu
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				syohou_mei = Format(Val(kouhi4T5.Text), "##,###,###")
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (92.5 + SIline_x) * SIbairitu)
				FZY = (SIline_y + SIline) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			End If
			' The points total uses a fixed position 227 below the origin, inside the bottom band
			' of the points box, whatever height the rows above have reached.
			syohou_mei = "点    　数    　合    　計"
			FZS = (SIline_x + 20) * SIbairitu
			FZY = (SIy + 227) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			
			syohou_mei = Format(Val(considerationT5.Text), "##,###,###")
			FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (92.5 + SIline_x) * SIbairitu)
			FZY = (SIy + 227) * SIbairitu
			.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			syohou_mei = "※厚生労働省が定める診療報酬や薬価等には、医療機関等が仕入れ時に負担する消費税が反映されています。"
			fontMINtyo = New Font(IniB.Spr_font(3), 9 * SIbairitu)
			' PrintTextYmm wraps the tax notice into the width from the box's left edge to 90
			' units, starting 234 below the origin.
			SIline_y = 調剤支援v12.PrintB.PrintTextYmm(e, syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, SIline_x * SIbairitu, (SIy + 234) * SIbairitu, (90 + SIline_x) * SIbairitu, 0.8 * SIbairitu, 0, 300 * SIbairitu)
			' The payment box sits to the right of the points box, at x 95 and the same 141 depth.
			SIline_x = SIx + 95
			SIline_y = SIy + 141
			' The QR layout is used only when QR printing is enabled and Igrade is above 3.
			' Otherwise a taller payment box with a stamp label is drawn and the pharmacy details
			' move lower.
			If IniB.Brece_qr = True AndAlso Igrade > 3 Then
				pen.Width = 0.4
				.DrawRectangle(pen, SIline_x * SIbairitu, SIline_y * SIbairitu, 60 * SIbairitu, 30 * SIbairitu)
				.DrawLine(pen, SIline_x * SIbairitu, (20 + SIline_y) * SIbairitu, (60 + SIline_x) * SIbairitu, (20 + SIline_y) * SIbairitu)
				
				pen.Width = 0.2
				.DrawLine(pen, (30 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (30 + SIline_x) * SIbairitu, (30 + SIline_y) * SIbairitu)
				
				fontMINtyo = New Font(IniB.Spr_font(3), 11 * SIbairitu)
				syohou_mei = "患者負担金"
				FZS = (1.5 + SIline_x) * SIbairitu
				FZY = (1 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				syohou_mei = Format(Val(considerationT6.Text), "##,###,##0")
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (58 + SIline_x) * SIbairitu)
				FZY = (1 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				syohou_mei = "保険外販売"
				FZS = (1.5 + SIline_x) * SIbairitu
				FZY = (6 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				syohou_mei = Format(Val(considerationT7.Text), "##,###,##0")
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (58 + SIline_x) * SIbairitu)
				FZY = (6 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				' The over/short row appears only when enoughT's value is nonzero after conversion
				' to an integer.
				If CInt(Val(enoughT.Text)) <> 0 Then
					syohou_mei = "過不足金額"
					FZS = (1.5 + SIline_x) * SIbairitu
					FZY = (10 + SIline_y) * SIbairitu
					.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
					syohou_mei = Format(Val(enoughT.Text), "##,###,##0")
					FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (58 + SIline_x) * SIbairitu)
					FZY = (10 + SIline_y) * SIbairitu
					.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				End If
				
				
				fontMINtyo = New Font(IniB.Spr_font(3), 9 * SIbairitu)
				' When Icust_aged is positive, a monthly total is shown as m_receT plus this
				' visit's received amount in considerationT8.
				If Icust_aged(IpresNo) > 0 Then
					syohou_mei = "今月のお支払金額"
					FZS = (0.8 + SIline_x) * SIbairitu
					FZY = (15 + SIline_y) * SIbairitu
					.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
					syohou_mei = Format(Val(m_receT.Text) + Val(considerationT8.Text), "##,###,##0")
					FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (58 + SIline_x) * SIbairitu)
					FZY = (15 + SIline_y) * SIbairitu
					.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				End If
				
				fontMINtyo = New Font(IniB.Spr_font(3), 11 * SIbairitu, FontStyle.Bold)
				syohou_mei = "領 収 金 額"
				FZS = (4 + SIline_x) * SIbairitu
				FZY = (23 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				fontMINtyo = New Font(IniB.Spr_font(3), 12 * SIbairitu, FontStyle.Bold)
				syohou_mei = Format(Val(considerationT8.Text), "##,###,##0") & " 円"
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (59 + SIline_x) * SIbairitu)
				FZY = (23 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				fontMINtyo = New Font(IniB.Spr_font(3), 10 * SIbairitu)
				syohou_mei = "上記正に領収いたしました"
				FZS = (0 + SIline_x) * SIbairitu
				FZY = (31.5 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				SIline_x = SIx + 95
				' In the QR layout the pharmacy details start at 180 below the origin, leaving
				' room for the code under them.
				SIline_y = SIy + 180
				
				syohou_mei = PrivateB7.C_addres
				print_item_class = New PrintFontLen(syohou_mei, IniB.Spr_font(3), 11 * SIbairitu, 65 * SIbairitu)
				fontMINtyo = print_item_class.ChSiseFont(e)
				FZS = (SIline_x) * SIbairitu
				FZY = (SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				syohou_mei = PrivateB7.C_tenmei
				print_item_class = New PrintFontLen(syohou_mei, IniB.Spr_font(3), 15 * SIbairitu, 62 * SIbairitu)
				fontMINtyo = print_item_class.ChSiseFont(e)
				FZS = (10 + SIline_x) * SIbairitu
				FZY = (5.5 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				fontMINtyo = New Font(IniB.Spr_font(3), 11 * SIbairitu)
				syohou_mei = PrivateB7.C_tel
				FZS = (10 + SIline_x) * SIbairitu
				FZY = (11.5 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				'お薬QR
				qr_data = FileOutB.JAHISTC_OUT(yr_rdpCON, dr_rdpCON, 2, 1)
				qr_mag = 調剤支援v12.PrintB.QRcood_pri(e, qr_data, (SIline_x + 0) * SIbairitu, (SIline_y + 17) * SIbairitu, SIbairitu)
				fontMINtyo = New Font(IniB.Spr_font(3), 9 * SIbairitu)
				syohou_mei = "お薬手帳QR"
				FZS = (SIline_x + 1 + qr_mag) * SIbairitu
				FZY = (SIline_y + 11 + qr_mag) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			Else
				' The stamp layout's box is 40 units tall with its divider at 30, leaving a band
				' for the received amount and 領収印 under the statement line.
				pen.Width = 0.4
				.DrawRectangle(pen, SIline_x * SIbairitu, SIline_y * SIbairitu, 60 * SIbairitu, 40 * SIbairitu)
				.DrawLine(pen, SIline_x * SIbairitu, (30 + SIline_y) * SIbairitu, (60 + SIline_x) * SIbairitu, (30 + SIline_y) * SIbairitu)
				
				pen.Width = 0.2
				.DrawLine(pen, (30 + SIline_x) * SIbairitu, SIline_y * SIbairitu, (30 + SIline_x) * SIbairitu, (40 + SIline_y) * SIbairitu)
				
				fontMINtyo = New Font(IniB.Spr_font(3), 11 * SIbairitu)
				syohou_mei = "患者負担金"
				FZS = (1.5 + SIline_x) * SIbairitu
				FZY = (3 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				syohou_mei = Format(Val(considerationT6.Text), "##,###,##0")
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (58 + SIline_x) * SIbairitu)
				FZY = (3 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				syohou_mei = "保険外販売"
				FZS = (1.5 + SIline_x) * SIbairitu
				FZY = (9 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				syohou_mei = Format(Val(considerationT7.Text), "##,###,##0")
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (58 + SIline_x) * SIbairitu)
				FZY = (9 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				If CInt(Val(enoughT.Text)) <> 0 Then
					syohou_mei = "過不足金額"
					FZS = (1.5 + SIline_x) * SIbairitu
					FZY = (15 + SIline_y) * SIbairitu
					.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
					syohou_mei = Format(Val(enoughT.Text), "##,###,##0")
					FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (58 + SIline_x) * SIbairitu)
					FZY = (15 + SIline_y) * SIbairitu
					.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				End If
				
				
				fontMINtyo = New Font(IniB.Spr_font(3), 9 * SIbairitu)
				If Icust_aged(IpresNo) > 0 Then
					syohou_mei = "今月のお支払金額"
					FZS = (0.8 + SIline_x) * SIbairitu
					FZY = (24 + SIline_y) * SIbairitu
					.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
					syohou_mei = Format(Val(m_receT.Text) + Val(considerationT8.Text), "##,###,##0")
					FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (58 + SIline_x) * SIbairitu)
					FZY = (24 + SIline_y) * SIbairitu
					.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				End If
				
				fontMINtyo = New Font(IniB.Spr_font(3), 11 * SIbairitu, FontStyle.Bold)
				syohou_mei = "領 収 金 額"
				FZS = (4 + SIline_x) * SIbairitu
				FZY = (33 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				fontMINtyo = New Font(IniB.Spr_font(3), 12 * SIbairitu, FontStyle.Bold)
				syohou_mei = Format(Val(considerationT8.Text), "##,###,##0") & " 円"
				FZS = 調剤支援v12.PrintB.RightX(e, syohou_mei, fontMINtyo, (59 + SIline_x) * SIbairitu)
				FZY = (33 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				fontMINtyo = New Font(IniB.Spr_font(3), 12 * SIbairitu)
				syohou_mei = "上記正に領収いたしました"
				FZS = (0 + SIline_x) * SIbairitu
				FZY = (43 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				fontMINtyo = New Font(IniB.Spr_font(3), 10 * SIbairitu)
				syohou_mei = "領収印"
				FZS = (50 + SIline_x) * SIbairitu
				FZY = (53 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				SIline_x = SIx + 95
				' Here the pharmacy details go lower, at 217 below the origin, below the taller
				' payment box.
				SIline_y = SIy + 217
				syohou_mei = PrivateB7.C_addres
				print_item_class = New PrintFontLen(syohou_mei, IniB.Spr_font(3), 11 * SIbairitu, 65 * SIbairitu)
				fontMINtyo = print_item_class.ChSiseFont(e)
				FZS = (SIline_x) * SIbairitu
				FZY = (SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				
				syohou_mei = PrivateB7.C_tenmei

				print_item_class = New PrintFontLen(syohou_mei, IniB.Spr_font(3), 15 * SIbairitu, 62 * SIbairitu)
				fontMINtyo = print_item_class.ChSiseFont(e)
				FZS = (10 + SIline_x) * SIbairitu
				FZY = (7 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
				fontMINtyo = New Font(IniB.Spr_font(3), 11 * SIbairitu)
				syohou_mei = PrivateB7.C_tel
				FZS = (10 + SIline_x) * SIbairitu
				FZY = (15 + SIline_y) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			End If
			
			' The sample mark is drawn at a fixed scaled position with no SIx or SIy added.
			If NoPrivate = True Then
				fontMINtyo = New Font(IniB.Spr_font(3), 25 * SIbairitu)
				syohou_mei = "見本です"
				FZS = (70) * SIbairitu
				FZY = (100) * SIbairitu
				.DrawString(syohou_mei, fontMINtyo, System.Drawing.Brushes.Black, FZS, FZY)
			End If
		End With
		' Each call draws a complete page, so printing stops after it.
		e.HasMorePages = False
		ReceiveDetailNewPrint = True
		Exit Function
ErrHand: 
		Dim mm As Short
		' Error number 450 is passed over without a prompt, and drawing continues with the next
		' statement.
		If Err.Number = 450 Then
			Resume Next
		End If
		' Any other error shows its number and text. Abort resets the cursor and returns False,
		' Retry runs the failing statement again, and Ignore continues after it, after which the
		' function can still return True.
		mm = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
		Select Case mm
			Case MsgBoxResult.Abort
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
				Exit Function
			Case MsgBoxResult.Retry
				Resume
			Case MsgBoxResult.Ignore
				Resume Next
		End Select
	End Function
	
	
#End Region 
End Class
