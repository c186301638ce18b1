' Draws one receipt page onto the printer page passed in `PrintPageEventArgs` and returns True
' when drawing finishes. It reads the current prescription from the `InsuDataB` arrays at index
' `IpresNo`, the patient and fee text boxes on this form, and the pharmacy details in `PrivateB7`.
' Every position is an offset from the origin (`SIx`, `SIy`), and `SIbairitu` multiplies both
' positions and font sizes. The page is built from stacked boxes: a title, a patient block, a
' receipt-details block, an insured-fees block, an uninsured and totals block, a footnote and the
' issuer block. Each box resets `baseX` and `baseY` before drawing its frame, labels and values.
' Centred and right-aligned text is placed through `PrintB.CenterX` and `PrintB.RightX`. Errors go
' to an Abort/Retry/Ignore prompt, and Abort returns False.
Partial Class mainF
    Inherits System.Windows.Forms.Form

    Public Function ReceiveCommon2Print(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByVal SIbairitu As Single) As Boolean
        Dim drugTotal, materialTotal As Single
        Dim i, answer As Integer
        Dim blackBrush As New SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Dim prFont As System.Drawing.Font
        Dim linePen As New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        Dim baseX, baseY As Single
        Dim fontLen As New PrintFontLen()
        ' Error 450 is resumed silently. Any other error asks the user to abort, retry the failing
        ' statement or skip it. Because the handler is armed before any drawing, a single bad
        ' field does not have to stop the whole page.
        On Error GoTo ErrHandler
        Dim x, y As Single
        Dim str As String

        ' The upper bound is inclusive, so entries 0 through `Izai_array_suu(IpresNo)` are all
        ' summed. An entry whose column 6 holds the material label adds its `Lpres_yakuzairyou`
        ' column-0 amount to `materialTotal`. Every other entry adds to `drugTotal`. Both totals
        ' start at 0, so with no matching entries the cells print 0.
        For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "材料" Then
                materialTotal += InsuDataB.Lpres_yakuzairyou(InsuDataB.IpresNo, 0, i)
            Else
                drugTotal += InsuDataB.Lpres_yakuzairyou(InsuDataB.IpresNo, 0, i)
            End If
        Next

        Dim gr As Graphics = e.Graphics
        baseX = SIx
        baseY = SIy
        ' Every font size is multiplied by the same scale as the coordinates, so the layout keeps
        ' its proportions. For example, with `SIbairitu` = 2 the 17-unit title font becomes 34 and
        ' the centring span 0–180 becomes 0–360 (plus the scaled `SIx`).
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 17 * SIbairitu)
        str = "領　　　収　　　証"
        ' The title is centred across the full 180-unit width and drawn at the unshifted `SIy`.
        ' Every box below it uses `SIy` plus a fixed offset (+10, +26, +42, +58, +97).
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (180 + baseX) * SIbairitu)
        y = SIy * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)

        baseX = SIx
        ' The patient box is 113 units wide. A divider at 32 separates the number column from the
        ' name column, and a thinner rule at 5 separates the header row from the value row.
        baseY = SIy + 10
        linePen.Width = 0.2F
        gr.DrawRectangle(linePen, baseX * SIbairitu, baseY * SIbairitu, 113 * SIbairitu, 13 * SIbairitu)
        gr.DrawLine(linePen, (32 + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (32 + baseX) * SIbairitu, (13 + baseY) * SIbairitu)
        linePen.Width = 0.1F
        gr.DrawLine(linePen, (0 + baseX) * SIbairitu, (5 + baseY) * SIbairitu, (113 + baseX) * SIbairitu, (5 + baseY) * SIbairitu)
        ' Each font is disposed before the variable is pointed at a new one, so only the font
        ' currently in use holds a GDI handle at any time.
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)
        str = "患者番号"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (32 + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "氏　　　　名"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (32 + baseX) * SIbairitu, (113 + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 13 * SIbairitu)
        str = "様"
        x = (106 + baseX) * SIbairitu
        y = (7 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu)
        str = Trim(custT1.Text)
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (32 + baseX) * SIbairitu)
        y = (7 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        ' The patient name comes from `AcquNameInsu` applied to the trimmed `custT0` text. Its
        ' font is taken from `PrintFontLen.ChSiseFont`, given a 13-unit starting size and a
        ' 60-unit width, and the result is centred across the 32–113 name cell.
        str = InsuB.AcquNameInsu(Trim(custT0.Text))
        fontLen = New PrintFontLen(str, IniB.Spr_font(3), CInt(13 * SIbairitu), 60 * SIbairitu)
        prFont.Dispose()
        prFont = fontLen.ChSiseFont(e)
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (32 + baseX) * SIbairitu, (113 + baseX) * SIbairitu)
        y = (6.7F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)
        str = "処方医療機関"
        ' The prescribing-institution label and name sit outside the patient box, starting at x =
        ' 116. The name font is likewise obtained from `PrintFontLen`, here with a 12-unit start
        ' and a 60-unit width.
        x = (116 + baseX) * SIbairitu
        y = (6 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = InsuB.SharpRemoveInsu(cons_hospT0.Text)
        fontLen = New PrintFontLen(str, IniB.Spr_font(3), CInt(12 * SIbairitu), 60 * SIbairitu)
        prFont.Dispose()
        prFont = fontLen.ChSiseFont(e)
        x = (116 + baseX) * SIbairitu
        y = (10 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)

        baseX = SIx
        ' The receipt-details box is 172 units wide. Dividers at 32, 80, 126 and 155 create five
        ' cells: receipt number, issue date, cost category, burden rate and the
        ' insured-person/family label.
        baseY = SIy + 26
        linePen.Width = 0.2F
        gr.DrawRectangle(linePen, baseX * SIbairitu, baseY * SIbairitu, 172 * SIbairitu, 13 * SIbairitu)
        gr.DrawLine(linePen, (32 + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (32 + baseX) * SIbairitu, (13 + baseY) * SIbairitu)
        gr.DrawLine(linePen, (80 + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (80 + baseX) * SIbairitu, (13 + baseY) * SIbairitu)
        gr.DrawLine(linePen, (126 + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (126 + baseX) * SIbairitu, (13 + baseY) * SIbairitu)
        gr.DrawLine(linePen, (155 + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (155 + baseX) * SIbairitu, (13 + baseY) * SIbairitu)
        linePen.Width = 0.1F
        gr.DrawLine(linePen, (0 + baseX) * SIbairitu, (5 + baseY) * SIbairitu, (172 + baseX) * SIbairitu, (5 + baseY) * SIbairitu)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)
        str = "領収証 No"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (32 + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "発　行　日"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (32 + baseX) * SIbairitu, (80 + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "費　用　区　分"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (80 + baseX) * SIbairitu, (126 + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "負 担 割 合"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (126 + baseX) * SIbairitu, (155 + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "本・家"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (155 + baseX) * SIbairitu, (172 + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu)
        ' The receipt number is built from pieces of the prescription ID: characters 3–4, 6–7,
        ' 9–10, 12–13 and everything from 15 onward. Characters 1–2, 5, 8, 11 and 14 are dropped.
        ' For example, "ABCDEFGHIJKLMNOPQ" gives "CDFGIJLMOPQ".
        str = Mid(InsuDataB.Scons_pres_ID(InsuDataB.IpresNo), 3, 2) & Mid(InsuDataB.Scons_pres_ID(InsuDataB.IpresNo), 6, 2) & Mid(InsuDataB.Scons_pres_ID(InsuDataB.IpresNo), 9, 2) & Mid(InsuDataB.Scons_pres_ID(InsuDataB.IpresNo), 12, 2) & Mid(InsuDataB.Scons_pres_ID(InsuDataB.IpresNo), 15)
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (32 + baseX) * SIbairitu)
        y = (7 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        ' When `dateT` does not parse as a date, the user is told, the date cell is left blank and
        ' drawing continues with the rest of the page.
        If IsDate(Trim(dateT.Text)) Then
            prFont.Dispose()
            prFont = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu)
            str = Usefle.DateJapan(CDate(dateT.Text), 1)
            x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (32 + baseX) * SIbairitu, (80 + baseX) * SIbairitu)
            y = (6.7F + baseY) * SIbairitu
            gr.DrawString(str, prFont, blackBrush, x, y)
        Else
            MsgBox("年月日が認識できません", MsgBoxStyle.OkOnly)
        End If
        str = ""
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (80 + baseX) * SIbairitu, (126 + baseX) * SIbairitu)
        y = (6.7F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        ' The burden-rate and insured/family cells are filled only when `Ipres_kubun` for this
        ' prescription is 0; otherwise both stay empty.
        If InsuDataB.Ipres_kubun(InsuDataB.IpresNo) = 0 Then
            str = ""
            ' The `Bpres_futan` flags are tested from index 4 down to 0, so the highest-indexed
            ' true flag decides which rate text box is printed. If no flag is set, the text stays
            ' empty.
            If InsuDataB.Bpres_futan(InsuDataB.IpresNo, 4) Then
                str = custT19.Text & " ％"
            ElseIf InsuDataB.Bpres_futan(InsuDataB.IpresNo, 3) Then
                str = custT16.Text & " ％"
            ElseIf InsuDataB.Bpres_futan(InsuDataB.IpresNo, 2) Then
                str = custT13.Text & " ％"
            ElseIf InsuDataB.Bpres_futan(InsuDataB.IpresNo, 1) Then
                str = custT10.Text & " ％"
            ElseIf InsuDataB.Bpres_futan(InsuDataB.IpresNo, 0) Then
                str = custT7.Text & " ％"
            End If
            ' The rate is printed only if it agrees with the amounts. `Val` reads the leading
            ' number of the rate text, so "30 ％" gives 30. With `considerationT5` = 100 the check
            ' value is 100 × 30 / 10 = 300. If `considerationT6` is 300 the rate is kept; if it is
            ' 250 the difference exceeds 10 and the cell is blanked.
            If Val(considerationT5.Text) * Val(str) / 10 > Val(considerationT6.Text) + 10 Or Val(considerationT5.Text) * Val(str) / 10 < Val(considerationT6.Text) - 10 Then
                str = ""
            End If
            x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (126 + baseX) * SIbairitu, (155 + baseX) * SIbairitu)
            y = (6.7F + baseY) * SIbairitu
            gr.DrawString(str, prFont, blackBrush, x, y)
            str = InsuB.ConvHonninKazokuInsu(InsuDataB.Scust_pres_kubun(InsuDataB.IpresNo))
            x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (155 + baseX) * SIbairitu, (172 + baseX) * SIbairitu)
            y = (6.7F + baseY) * SIbairitu
            gr.DrawString(str, prFont, blackBrush, x, y)
        End If

        baseX = SIx
        ' The insured-fees box is 145 units wide. The first 15 units hold the row label, and four
        ' 32.5-unit columns split at 47.5, 80 and 112.5. The header rule at 5 starts at x = 15 so
        ' the label cell spans both rows.
        baseY = SIy + 42
        linePen.Width = 0.2F
        gr.DrawRectangle(linePen, baseX * SIbairitu, baseY * SIbairitu, 145 * SIbairitu, 13 * SIbairitu)
        gr.DrawLine(linePen, (15 + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (15 + baseX) * SIbairitu, (13 + baseY) * SIbairitu)
        gr.DrawLine(linePen, (47.5F + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (47.5F + baseX) * SIbairitu, (13 + baseY) * SIbairitu)
        gr.DrawLine(linePen, (80 + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (80 + baseX) * SIbairitu, (13 + baseY) * SIbairitu)
        gr.DrawLine(linePen, (112.5F + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (112.5F + baseX) * SIbairitu, (13 + baseY) * SIbairitu)
        linePen.Width = 0.1F
        gr.DrawLine(linePen, (15 + baseX) * SIbairitu, (5 + baseY) * SIbairitu, (145 + baseX) * SIbairitu, (5 + baseY) * SIbairitu)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu)
        str = "保　険"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (15 + baseX) * SIbairitu)
        y = (5.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)
        str = "調剤技術料"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (15 + baseX) * SIbairitu, (47.5F + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "薬学管理料"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (47.5F + baseX) * SIbairitu, (80 + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "薬　剤　料"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (80 + baseX) * SIbairitu, (112.5F + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "特定保険医療材料料"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (112.5F + baseX) * SIbairitu, (145 + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "点"
        prFont.Dispose()
        ' A unit mark is drawn 4.5 units left of each column's right edge (43, 75.5, 108, 140.5).
        ' The values are right-aligned 2 units before each mark, at 41, 73.5, 106 and 138.5.
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)
        x = (43 + baseX) * SIbairitu
        y = (7 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        x = (75.5F + baseX) * SIbairitu
        y = (7 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        x = (108 + baseX) * SIbairitu
        y = (7 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        x = (140.5F + baseX) * SIbairitu
        y = (7 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 12 * SIbairitu)
        ' The first fee column is the sum of `considerationT0`, `T2` and `T4`. Because `Val` turns
        ' non-numeric text into 0, an empty box adds nothing. The "##,###,##0" format prints a
        ' zero total as "0" rather than an empty string.
        str = Format(Val(considerationT0.Text) + Val(considerationT2.Text) + Val(considerationT4.Text), "##,###,##0")
        x = 調剤支援v12.PrintB.RightX(e, str, prFont, (41 + baseX) * SIbairitu)
        y = (6.7F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = Format(Val(considerationT1.Text), "##,###,##0")
        x = 調剤支援v12.PrintB.RightX(e, str, prFont, (73.5F + baseX) * SIbairitu)
        y = (6.7F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        ' The drug and material columns print the totals accumulated in the loop at the top, not
        ' values from text boxes.
        str = Format(drugTotal, "##,###,##0")
        x = 調剤支援v12.PrintB.RightX(e, str, prFont, (106 + baseX) * SIbairitu)
        y = (6.7F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = Format(materialTotal, "##,###,##0")
        x = 調剤支援v12.PrintB.RightX(e, str, prFont, (138.5F + baseX) * SIbairitu)
        y = (6.7F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)

        baseX = SIx
        ' The left lower box is 80 × 34 units with a label column of 15. Columns split at 47.5. A
        ' heavier rule at 17 separates the amount rows from the breakdown rows, and thin rules at
        ' 21.25, 25.5 and 29.75 divide the breakdown area into four equal 4.25-unit rows.
        baseY = SIy + 58
        linePen.Width = 0.2F
        gr.DrawRectangle(linePen, baseX * SIbairitu, baseY * SIbairitu, 80 * SIbairitu, 34 * SIbairitu)
        gr.DrawLine(linePen, (15 + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (15 + baseX) * SIbairitu, (34 + baseY) * SIbairitu)
        gr.DrawLine(linePen, (47.5F + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (47.5F + baseX) * SIbairitu, (34 + baseY) * SIbairitu)
        gr.DrawLine(linePen, (15 + baseX) * SIbairitu, (17 + baseY) * SIbairitu, (80 + baseX) * SIbairitu, (17 + baseY) * SIbairitu)
        linePen.Width = 0.1F
        gr.DrawLine(linePen, (15 + baseX) * SIbairitu, (5 + baseY) * SIbairitu, (80 + baseX) * SIbairitu, (5 + baseY) * SIbairitu)
        gr.DrawLine(linePen, (15 + baseX) * SIbairitu, (21.25F + baseY) * SIbairitu, (80 + baseX) * SIbairitu, (21.25F + baseY) * SIbairitu)
        gr.DrawLine(linePen, (15 + baseX) * SIbairitu, (25.5F + baseY) * SIbairitu, (80 + baseX) * SIbairitu, (25.5F + baseY) * SIbairitu)
        gr.DrawLine(linePen, (15 + baseX) * SIbairitu, (29.75F + baseY) * SIbairitu, (80 + baseX) * SIbairitu, (29.75F + baseY) * SIbairitu)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu)
        str = "保険外"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (15 + baseX) * SIbairitu)
        y = (13 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "負　担"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (15 + baseX) * SIbairitu)
        y = (17 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)
        str = "保険外併用療養費"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (15 + baseX) * SIbairitu, (47.5F + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "そ　の　他"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (47.5F + baseX) * SIbairitu, (80 + baseX) * SIbairitu)
        y = (0.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "(内訳)"
        x = (16 + baseX) * SIbairitu
        y = (17.5F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "(内訳)"
        x = (48.5F + baseX) * SIbairitu
        y = (17.5F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)

        ' The totals box starts 83 units right of `SIx` and measures 90 × 34. Its 57-unit divider
        ' stops at 25.5, so the bottom row (received amount) is one merged cell from 24 to 90. The
        ' rule at 25.5 is drawn at the heavier width to set that row apart.
        baseX = SIx + 83
        baseY = SIy + 58
        linePen.Width = 0.2F
        gr.DrawRectangle(linePen, baseX * SIbairitu, baseY * SIbairitu, 90 * SIbairitu, 34 * SIbairitu)
        gr.DrawLine(linePen, (24 + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (24 + baseX) * SIbairitu, (34 + baseY) * SIbairitu)
        gr.DrawLine(linePen, (57 + baseX) * SIbairitu, (0 + baseY) * SIbairitu, (57 + baseX) * SIbairitu, (25.5F + baseY) * SIbairitu)
        linePen.Width = 0.1F
        gr.DrawLine(linePen, (0 + baseX) * SIbairitu, (8.5F + baseY) * SIbairitu, (90 + baseX) * SIbairitu, (8.5F + baseY) * SIbairitu)
        gr.DrawLine(linePen, (0 + baseX) * SIbairitu, (17 + baseY) * SIbairitu, (90 + baseX) * SIbairitu, (17 + baseY) * SIbairitu)
        linePen.Width = 0.2F
        gr.DrawLine(linePen, (0 + baseX) * SIbairitu, (25.5F + baseY) * SIbairitu, (90 + baseX) * SIbairitu, (25.5F + baseY) * SIbairitu)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu)
        str = "保  険"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (24 + baseX) * SIbairitu, (57 + baseX) * SIbairitu)
        y = (3 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "保険外負担"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (57 + baseX) * SIbairitu, (90 + baseX) * SIbairitu)
        y = (3 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "合　計"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (24 + baseX) * SIbairitu)
        y = (11 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "負担額"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (24 + baseX) * SIbairitu)
        y = (19.5F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "領収額"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (24 + baseX) * SIbairitu)
        y = (26 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        str = "合　計"
        x = 調剤支援v12.PrintB.CenterX(e, str, prFont, (0 + baseX) * SIbairitu, (24 + baseX) * SIbairitu)
        y = (30 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)
        str = "円"
        x = (52.5F + baseX) * SIbairitu
        y = (11.3F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        x = (85.5F + baseX) * SIbairitu
        y = (11.3F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        x = (52.5F + baseX) * SIbairitu
        y = (19.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        x = (85.5F + baseX) * SIbairitu
        y = (19.8F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        x = (85.5F + baseX) * SIbairitu
        y = (28 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 12 * SIbairitu)
        ' The insured total is `considerationT5` multiplied by 10; for example, 250 prints as
        ' "2,500". This is the same base that the burden-rate check above divides by 10 against
        ' `considerationT6`.
        str = Format(Val(considerationT5.Text) * 10, "###,###,##0")
        x = 調剤支援v12.PrintB.RightX(e, str, prFont, (50.5F + baseX) * SIbairitu)
        y = (11 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        ' The uninsured total and the uninsured burden are drawn only when their boxes hold a
        ' nonzero number, so a 0 or empty box leaves the cell blank instead of printing 0.
        If Val(considerationT7.Text) <> 0 Then
            str = Format(Val(considerationT7.Text), "###,###,##0")
            x = 調剤支援v12.PrintB.RightX(e, str, prFont, (83.5F + baseX) * SIbairitu)
            y = (11 + baseY) * SIbairitu
            gr.DrawString(str, prFont, blackBrush, x, y)
        End If
        ' The insured burden is printed from `considerationT6` even when it is zero.
        str = Format(Val(considerationT6.Text), "###,###,##0")
        x = 調剤支援v12.PrintB.RightX(e, str, prFont, (50.5F + baseX) * SIbairitu)
        y = (19.5F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        If Val(enoughT.Text) <> 0 Then
            str = Format(Val(enoughT.Text), "###,###,##0")
            x = 調剤支援v12.PrintB.RightX(e, str, prFont, (83.5F + baseX) * SIbairitu)
            y = (19.5F + baseY) * SIbairitu
            gr.DrawString(str, prFont, blackBrush, x, y)
        End If
        prFont.Dispose()
        ' The received amount uses the largest font (15, bold) and is right-aligned at 82. That
        ' places it just left of the unit mark at 85.5 in the merged bottom row.
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 15 * SIbairitu, FontStyle.Bold)
        str = Format(Val(considerationT8.Text), "###,###,##0")
        x = 調剤支援v12.PrintB.RightX(e, str, prFont, (82 + baseX) * SIbairitu)
        y = (27 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)

        str = "※厚生労働省が定める診療報酬や薬価等には、医療機関等が仕入れ時に負担する消費税が反映されています。"
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)
        ' The footnote is printed by `PrintTextYmm`, starting 97 units below `SIy` and bounded on
        ' the right at `SIx` + 80, which keeps it in the column under the left box. The returned y
        ' value is replaced on the next lines because the issuer block is anchored at the same
        ' fixed offset.
        baseY = 調剤支援v12.PrintB.PrintTextYmm(e, str, prFont, blackBrush, SIx * SIbairitu, (SIy + 97) * SIbairitu, (80 + SIx) * SIbairitu, 0.8 * SIbairitu, 0, 300 * SIbairitu)

        baseX = SIx + 82
        baseY = SIy + 97
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)
        str = PrivateB7.C_addres
        x = (1 + baseX) * SIbairitu
        y = baseY * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        ' The shop name font is obtained from `PrintFontLen` with a 14-unit start and a 65-unit
        ' width. The address and phone lines use a fixed 10-unit font.
        str = PrivateB7.C_tenmei
        fontLen = New PrintFontLen(str, IniB.Spr_font(3), CInt(14 * SIbairitu), 65 * SIbairitu)
        prFont.Dispose()
        prFont = fontLen.ChSiseFont(e)
        x = (3 + baseX) * SIbairitu
        y = (5 + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)
        str = PrivateB7.C_tel
        x = (3 + baseX) * SIbairitu
        y = (11.5F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        prFont.Dispose()
        prFont = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)
        str = "領収印"
        x = (70 + baseX) * SIbairitu
        y = (7.5F + baseY) * SIbairitu
        gr.DrawString(str, prFont, blackBrush, x, y)
        ' When `mainB.NoPrivate` is set, a sample mark is drawn three times at fixed page
        ' coordinates in an unscaled 30-point bold font. Neither the origin nor `SIbairitu`
        ' affects it, so its position does not follow the receipt.
        If mainB.NoPrivate Then
            prFont.Dispose()
            prFont = New System.Drawing.Font(IniB.Spr_font(3), 30, FontStyle.Bold)
            str = "見本です"
            x = 10
            y = 20
            gr.DrawString(str, prFont, blackBrush, x, y)
            x = 20
            y = 30
            gr.DrawString(str, prFont, blackBrush, x, y)
            x = 40
            y = 50
            gr.DrawString(str, prFont, blackBrush, x, y)
        End If
        ' On the normal path the page font, brush and pen are disposed before returning True. The
        ' `Graphics` object is only released from the local variable, not disposed, because it
        ' belongs to the print event.
        gr = Nothing
        prFont.Dispose()
        blackBrush.Dispose()
        linePen.Dispose()
        ReceiveCommon2Print = True
        Exit Function

ErrHandler:
        ' Error 450 skips the failing statement with no prompt, so the rest of the page is still
        ' drawn.
        If Err.Number = 450 Then
            Resume Next
        End If
        ' `MsgBox` returns the button the user chose. The value is converted with `CShort`, stored
        ' in the Integer `answer`, and compared against the `MsgBoxResult` values below.
        answer = CShort(MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore))
        Select Case answer
            ' Abort releases the drawing objects, restores the default cursor and leaves without
            ' setting the result, so the function returns False.
            Case MsgBoxResult.Abort
                If prFont IsNot Nothing Then prFont.Dispose()
                blackBrush.Dispose()
                linePen.Dispose()
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Function
            Case MsgBoxResult.Retry
                ' Retry re-executes the statement that raised the error; if the cause persists,
                ' the prompt appears again. Ignore moves on to the next statement.
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Function
End Class
