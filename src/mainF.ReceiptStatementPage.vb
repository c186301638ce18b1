' Draws one printed page that combines a dispensing statement and a receipt for the prescription
' selected by InsuDataB.IpresNo. Its values come from the form's text boxes and control arrays,
' the InsuDataB arrays and helper modules. ReceiveDetailPrint runs inside a PrintPage event and
' draws four blocks: a patient header grid, the prescription list, a points breakdown, and a
' receipt panel to the right of that breakdown. Every position is a layout offset added to SIx or
' SIy and then multiplied by SIbairitu, so the origin is scaled too. A drug-database connection is
' opened only for the prescription list, and the two connections passed in are used only to build
' QR data.
Option Strict Off
Option Explicit On
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the whole page on e.Graphics and returns True when it reaches the end. Choosing Abort
    ''' in the error dialog leaves the default False. SIx and SIy are the page origin in unscaled
    ''' layout units, and SIbairitu scales both positions and font sizes. yr_rdpCON and dr_rdpCON
    ''' are passed through unchanged to JAHISTC_OUT when the QR receipt layout is chosen.
    ''' </summary>
    Function ReceiveDetailPrint(ByRef yr_rdpCON As System.Data.OleDb.OleDbConnection, ByRef dr_rdpCON As System.Data.OleDb.OleDbConnection, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByVal SIbairitu As Single) As Boolean
        ' i indexes the drug rows and the addition control arrays; j holds the button chosen in
        ' the error dialog.
        Dim i, j As Integer

        Dim Brs As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0, 0))
        Dim Font1 As System.Drawing.Font
        Dim pen1 As New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, 0, 0), 1) ' Pen の作成 
        Dim Xpos, Ypos, now_line As Single
        Dim FontLen As New PrintFontLen

        ' Any runtime error jumps to ErrorHandler. Ignore resumes at the next statement, so a
        ' failure in one DrawString drops only that item and the rest of the page is still drawn.
        On Error GoTo ErrorHandler

        '数量は、大きめに印字するため、フォントバランスを崩すため倍率調整
        If IniB.Ireceipt = 3 Then
            ' This scale factor multiplies every coordinate below as well as every font size, so
            ' the whole layout grows by 15 percent. For example, the 17-point title becomes 19.55
            ' points at a base factor of 1.
            SIbairitu = SIbairitu * 1.15F
        End If

        Dim Px, Py As Single
        Dim MojiW As String
        Dim drCON As System.Data.OleDb.OleDbConnection
        Dim Sf As System.Drawing.StringFormat
        Dim qd As String
        Dim qrs As Single
        Dim G As System.Drawing.Graphics = e.Graphics

        'タイトル
        Xpos = SIx
        Ypos = SIy

        MojiW = "調剤明細書 兼 領収証"
        Font1 = New System.Drawing.Font(IniB.Spr_font(3), 17 * SIbairitu)
        ' The offset is added before scaling. With SIx = 10 and SIbairitu = 1.15, the title starts
        ' at (50 + 10) * 1.15 = 69.
        Px = (50 + Xpos) * SIbairitu
        Py = (5 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        ' The date from dateT is printed to the right of the title on the same band.
        MojiW = dateT.Text
        Font1 = New System.Drawing.Font(IniB.Spr_font(3), 12 * SIbairitu)
        Px = (130 + Xpos) * SIbairitu
        Py = (7 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        ' The header grid starts 11 units below the origin, under the title band.
        Ypos = SIy + 11

        pen1.Width = 0.2
        ' Builds a 155 by 24 grid split at 12. The top row is divided at 50 and 120 for code, name
        ' and rate. The bottom row is divided at 70 for medical institution and dispensing date.
        G.DrawRectangle(pen1, Xpos * SIbairitu, Ypos * SIbairitu, 155 * SIbairitu, 24 * SIbairitu)
        G.DrawLine(pen1, (50 + Xpos) * SIbairitu, Ypos * SIbairitu, (50 + Xpos) * SIbairitu, (12 + Ypos) * SIbairitu)
        G.DrawLine(pen1, (120 + Xpos) * SIbairitu, Ypos * SIbairitu, (120 + Xpos) * SIbairitu, (12 + Ypos) * SIbairitu)
        G.DrawLine(pen1, (70 + Xpos) * SIbairitu, (12 + Ypos) * SIbairitu, (70 + Xpos) * SIbairitu, (24 + Ypos) * SIbairitu)
        G.DrawLine(pen1, Xpos * SIbairitu, (12 + Ypos) * SIbairitu, (155 + Xpos) * SIbairitu, (12 + Ypos) * SIbairitu)
        pen1.Width = 0.1
        ' Each thin line sits 4 units right of a thick divider, at 0, 50, 120 and 70. Together
        ' they form narrow strips that hold the vertical captions drawn below.
        G.DrawLine(pen1, (4 + Xpos) * SIbairitu, Ypos * SIbairitu, (4 + Xpos) * SIbairitu, (24 + Ypos) * SIbairitu)
        G.DrawLine(pen1, (54 + Xpos) * SIbairitu, Ypos * SIbairitu, (54 + Xpos) * SIbairitu, (12 + Ypos) * SIbairitu)
        G.DrawLine(pen1, (124 + Xpos) * SIbairitu, Ypos * SIbairitu, (124 + Xpos) * SIbairitu, (12 + Ypos) * SIbairitu)
        G.DrawLine(pen1, (74 + Xpos) * SIbairitu, (12 + Ypos) * SIbairitu, (74 + Xpos) * SIbairitu, (24 + Ypos) * SIbairitu)

        Sf = New System.Drawing.StringFormat
        ' The vertical flag, combined with the "@" prefix on the font name, gives the
        ' vertical-writing variant of a CJK font. This is how the captions fit standing upright in
        ' the 4-unit strips.
        Sf.FormatFlags = System.Drawing.StringFormatFlags.DirectionVertical

        'タイトル文字
        Font1 = New System.Drawing.Font("@" & IniB.Spr_font(3), 8 * SIbairitu)
        MojiW = "コード"
        Px = (0.5F + Xpos) * SIbairitu
        Py = (1.2F + Ypos) * SIbairitu
        ' Each caption's X of n + 0.5 places it inside the strip that starts at n.
        G.DrawString(MojiW, Font1, Brs, Px, Py, Sf)

        MojiW = "お名前"
        Px = (50.5F + Xpos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py, Sf)

        MojiW = "負担割"
        Px = (120.5F + Xpos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py, Sf)

        '下２段
        MojiW = "医療機関"
        Px = (0.5F + Xpos) * SIbairitu
        Py = (12.2F + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py, Sf)

        MojiW = "調剤日"
        Px = (70.5F + Xpos) * SIbairitu
        ' The dispensing-date caption starts 13.1 down, not 12.2, so it sits lower in its strip
        ' than the institution caption.
        Py = (13.1F + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py, Sf)

        '2行目の後半
        MojiW = "様"
        Font1 = New System.Drawing.Font(IniB.Spr_font(3), 14 * SIbairitu)
        Px = (112 + Xpos) * SIbairitu
        Py = (3.5F + Ypos) * SIbairitu
        ' The honorific is placed at 112, just right of the span the name is centred in.
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        ' The prescription's code from Scons_pres_ID goes in the code cell, right of the first
        ' strip.
        MojiW = InsuDataB.Scons_pres_ID(InsuDataB.IpresNo)
        Font1 = New System.Drawing.Font(IniB.Spr_font(3), 12 * SIbairitu)
        Px = (6 + Xpos) * SIbairitu
        Py = (4 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        '名前(何故か全角が消える事があるのでTEXTに書き換え）
        MojiW = InsuB.AcquNameInsu(Trim(custT0.Text))
        ' Uses a starting size of CInt(14 * SIbairitu), for example 16 at 1.15, and a width limit
        ' of 55 scaled units, the span between the name strip and the honorific. ChSiseFont
        ' supplies the font that is actually drawn.
        FontLen = New PrintFontLen(MojiW, IniB.Spr_font(3), CInt(14 * SIbairitu), 55 * SIbairitu)
        Font1 = FontLen.ChSiseFont(e)
        ' CenterX receives the left and right bounds 57 and 112, so the name is centred between
        ' the vertical strip and the honorific.
        Px = 調剤支援v12.PrintB.CenterX(e, MojiW, Font1, (57 + Xpos) * SIbairitu, (112 + Xpos) * SIbairitu)
        Py = (3.5F + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        '負担区分
        MojiW = ""
        ' Checks burden flags 4 down to 0 and takes the rate text of the highest-numbered flag
        ' that is set. For example, if flags 0 and 2 are set, custT13 is used. If no flag is set,
        ' the cell stays empty.
        If InsuDataB.Bpres_futan(InsuDataB.IpresNo, 4) = True Then
            MojiW = custT19.Text & " ％"
        Else
            If InsuDataB.Bpres_futan(InsuDataB.IpresNo, 3) = True Then
                MojiW = custT16.Text & " ％"
            Else
                If InsuDataB.Bpres_futan(InsuDataB.IpresNo, 2) = True Then
                    MojiW = custT13.Text & " ％"
                Else
                    If InsuDataB.Bpres_futan(InsuDataB.IpresNo, 1) = True Then
                        MojiW = custT10.Text & " ％"
                    Else
                        If InsuDataB.Bpres_futan(InsuDataB.IpresNo, 0) = True Then
                            MojiW = custT7.Text & " ％"
                        End If
                    End If
                End If
            End If
        End If
        ' Blanks the rate unless total points times rate divided by 10 is within 10 of the patient
        ' burden in considerationT6. Val reads "30 ％" as 30. With 1000 points, 1000 * 30 / 10 =
        ' 3000, so a burden of 2995 keeps "30 ％" and a burden of 2500 clears it.
        If Val(considerationT5.Text) * Val(MojiW) / 10 > Val(considerationT6.Text) + 10 Or Val(considerationT5.Text) * Val(MojiW) / 10 < Val(considerationT6.Text) - 10 Then
            MojiW = ""
        End If
        Font1 = New System.Drawing.Font(IniB.Spr_font(3), 12 * SIbairitu)
        Px = (135 + Xpos) * SIbairitu
        Py = (4 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        '医療機関
        MojiW = InsuB.SharpRemoveInsu(cons_hospT0.Text)
        ' The hospital name is passed through SharpRemoveInsu and fitted to 65 units starting at
        ' size 12, within the 70-unit institution cell.
        FontLen = New PrintFontLen(MojiW, IniB.Spr_font(3), CInt(12 * SIbairitu), 65 * SIbairitu)
        Font1 = FontLen.ChSiseFont(e)
        Px = (7 + Xpos) * SIbairitu
        Py = (16 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        ' The dispensing date is placed at 98, right of the "調剤日" strip that starts at 70.
        MojiW = cons_co_dateT.Text
        Font1 = New System.Drawing.Font(IniB.Spr_font(3), 12 * SIbairitu)
        Px = (98 + Xpos) * SIbairitu
        Py = (16 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        '処方

        Xpos = SIx
        ' The prescription box starts 38 units below the origin, leaving 3 units under the 24-high
        ' header grid that ends at 35.
        Ypos = SIy + 38

        pen1.Width = 0.2
        ' Draws a 155 by 106 box with a header band 6.5 high. Column dividers at 80, 120 and 137
        ' separate drug name, usage, price and quantity.
        G.DrawRectangle(pen1, Xpos * SIbairitu, Ypos * SIbairitu, 155 * SIbairitu, 106 * SIbairitu)
        G.DrawLine(pen1, Xpos * SIbairitu, (6.5F + Ypos) * SIbairitu, (155 + Xpos) * SIbairitu, (6.5F + Ypos) * SIbairitu)
        pen1.Width = 0.1
        G.DrawLine(pen1, (80 + Xpos) * SIbairitu, Ypos * SIbairitu, (80 + Xpos) * SIbairitu, (106 + Ypos) * SIbairitu)
        G.DrawLine(pen1, (120 + Xpos) * SIbairitu, Ypos * SIbairitu, (120 + Xpos) * SIbairitu, (106 + Ypos) * SIbairitu)
        G.DrawLine(pen1, (137 + Xpos) * SIbairitu, Ypos * SIbairitu, (137 + Xpos) * SIbairitu, (106 + Ypos) * SIbairitu)

        MojiW = "処　 　 方 　　　薬　 　　名"
        Font1 = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu)
        Px = (13 + Xpos) * SIbairitu
        Py = (1.3F + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        MojiW = "使用法、又は使用部位"
        Font1 = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)
        Px = (82 + Xpos) * SIbairitu
        Py = (1.55F + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        MojiW = "薬  価"
        Px = (123 + Xpos) * SIbairitu
        Py = (1.5F + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        MojiW = "数  量"
        Px = (140 + Xpos) * SIbairitu
        Py = (1.5F + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        '薬剤

        drCON = mainB.OpenNewDrugCON()

        ' This is the row pitch. Row i is drawn at 4.1 * (i + 1) + 3 below the box top, so row 0
        ' sits at 7.1, just under the 6.5 header line.
        now_line = 4.1F

        ' The upper bound is inclusive, so Idrug_array_suu is the last row index, not a count.
        For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
            ' Only rows 0 to 22 (23 drugs) get full lines. Row 23 prints a summary instead at 4.1
            ' * 24 + 3 = 101.4, still inside the 106-high box. It uses whatever font the previous
            ' row left in Font1, which is the 9-point font.
            If i > 22 Then
                ' Counts the remaining entries from i to the upper bound. With an upper bound of
                ' 30 and i = 23, it prints 30 - 23 + 1 = 8.
                MojiW = "その他、医薬品 " & InsuDataB.Idrug_array_suu(InsuDataB.IpresNo) - i + 1 & " 種類、処方"
                Px = (3 + Xpos) * SIbairitu
                Py = (now_line * (i + 1) + (Ypos + 3)) * SIbairitu
                G.DrawString(MojiW, Font1, Brs, Px, Py)
                Exit For
            End If
            ' Prints a 1-based row number followed by the name that ConvDrugInsu returns for field
            ' 1 of the drug entry, read through the connection opened for this list.
            MojiW = Format(i + 1, "") & " " & InsuB.ConvDrugInsu(drCON, InsuDataB.Spres_drug(InsuDataB.IpresNo, 1, i), 1, False)

            ' The drug name must fit the 78 units left of the usage divider at 80, starting from
            ' size 10.
            FontLen = New PrintFontLen(MojiW, IniB.Spr_font(3), CInt(10 * SIbairitu), 78 * SIbairitu)
            Font1 = FontLen.ChSiseFont(e)
            Px = (1 + Xpos) * SIbairitu
            Py = (now_line * (i + 1) + (Ypos + 3)) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            ' Field 0 of the drug entry keys a PD_PZdataInDa lookup of item 7, and RightStrS with
            ' "," selects the usage text shown in the 39-unit usage column.
            MojiW = Usefle.RightStrS(InsuDataB.PD_PZdataInDa(InsuDataB.IpresNo, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i), 7), ",")

            FontLen = New PrintFontLen(MojiW, IniB.Spr_font(3), CInt(9 * SIbairitu), 39 * SIbairitu)
            Font1 = FontLen.ChSiseFont(e)
            Px = (81 + Xpos) * SIbairitu
            Py = (now_line * (i + 1) + (Ypos + 3)) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            ' Price and quantity use a fixed 9-point font, because RightX needs the same font for
            ' measuring that DrawString uses.
            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)

            ' Two decimals with grouping, so 1234.5 prints as "1,234.50".
            MojiW = Format(InsuDataB.SIdrug_pres_yakka(InsuDataB.IpresNo, i), "###,##0.00")
            ' RightX aligns the price's right edge at 136.5, half a unit inside the divider at
            ' 137. Quantity below uses 154.5, inside the box edge at 155.
            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (136.5F + Xpos) * SIbairitu)
            Py = (now_line * (i + 1) + (Ypos + 3)) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            ' The per-drug figure from AcquTyouzaiSuuInsu, keyed by the integer value of field 0,
            ' is multiplied by the numeric value of field 2 and shown with one decimal.
            MojiW = InsuB.AcquTyouzaiSuuInsu(CInt(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, i))), 1)
            MojiW = Format(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, i)) * Val(MojiW), "###,##0.0")
            ' Appends up to two characters of ChrCndK's result. They are taken starting just after
            ' the length of field 2's numeric prefix, where that length is measured on the raw
            ' field. So the unit text that follows the number is appended after the formatted
            ' product.
            MojiW = MojiW & Mid(Usefle.ChrCndK(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, i)), Len(Format(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, i)), "")) + 1, 2)

            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (154.5F + Xpos) * SIbairitu)
            Py = (now_line * (i + 1) + (Ypos + 3)) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

        Next i

        ' The drug connection is closed once the list is done. The error handler also closes it on
        ' Abort.
        mainB.CloseNewDrugCON(drCON)

        Xpos = SIx
        ' The points box starts at 147, one unit below the prescription box that ends at 38 + 106
        ' + 3.
        Ypos = SIy + 147

        pen1.Width = 0.2
        ' Draws a 90 by 85 box with a header band 7 high and a footer line at 78 for the total.
        ' Values sit right of the divider at 70 and are right-aligned at 89.
        G.DrawRectangle(pen1, Xpos * SIbairitu, Ypos * SIbairitu, 90 * SIbairitu, 85 * SIbairitu)
        G.DrawLine(pen1, Xpos * SIbairitu, (7 + Ypos) * SIbairitu, (90 + Xpos) * SIbairitu, (7 + Ypos) * SIbairitu)
        G.DrawLine(pen1, Xpos * SIbairitu, (78 + Ypos) * SIbairitu, (90 + Xpos) * SIbairitu, (78 + Ypos) * SIbairitu)

        pen1.Width = 0.1
        G.DrawLine(pen1, (70 + Xpos) * SIbairitu, Ypos * SIbairitu, (70 + Xpos) * SIbairitu, (85 + Ypos) * SIbairitu)

        MojiW = "点    　数    　内    　訳"
        Font1 = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)
        Px = (10 + Xpos) * SIbairitu
        Py = (1.5F + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        MojiW = "点   数"
        Px = (73 + Xpos) * SIbairitu
        Py = (1.5F + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        MojiW = "基本料"
        Px = (2 + Xpos) * SIbairitu
        Py = (8 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        ' The base fee points come from AcquKasanPointInsu applied to the prescription's
        ' Spres_kihon entry.
        MojiW = Format(InsuB.AcquKasanPointInsu(InsuDataB.Spres_kihon(InsuDataB.IpresNo), 0), "##,###,###")
        Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (89 + Xpos) * SIbairitu)
        Py = (8 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        '調剤料計　等
        MojiW = "調剤料計"
        Px = (2 + Xpos) * SIbairitu
        Py = (12 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        ' The "##,###,###" format has no zero placeholder, so a zero value prints as an empty
        ' string rather than "0".
        MojiW = Format(Val(considerationT4.Text), "##,###,###")
        Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (89 + Xpos) * SIbairitu)
        Py = (12 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        MojiW = "薬剤料計"
        Px = (2 + Xpos) * SIbairitu
        Py = (16 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        MojiW = Format(Val(considerationT3.Text), "##,###,###")
        Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (89 + Xpos) * SIbairitu)
        Py = (16 + Ypos) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        ' The three fixed rows sit at 8, 12 and 16, so the variable rows start at 20.
        Ypos = Ypos + 20

        ' now_line is reused here as a vertical offset within each section, stepping 4 units per
        ' printed row.
        now_line = 0
        ' Each addition section pairs a label array (…L) with a value array (…T) by index. Both
        ' must cover the same index range, because only the value entry is checked for Nothing
        ' before its label is read.
        If Not acc_bas_addL Is Nothing Then
            For i = 0 To UBound(acc_bas_addL)
                If Not acc_bas_addT(i) Is Nothing Then
                    MojiW = acc_bas_addL(i).Text

                    FontLen = New PrintFontLen(MojiW, IniB.Spr_font(3), CInt(10 * SIbairitu), 68 * SIbairitu)
                    Font1 = FontLen.ChSiseFont(e)
                    Px = (Xpos + 2) * SIbairitu
                    Py = (Ypos + now_line) * SIbairitu
                    G.DrawString(MojiW, Font1, Brs, Px, Py)

                    Font1 = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)

                    MojiW = Format(Val(acc_bas_addT(i).Text), "##,###,###")
                    Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (89 + Xpos) * SIbairitu)
                    Py = (Ypos + now_line) * SIbairitu
                    G.DrawString(MojiW, Font1, Brs, Px, Py)
                    now_line = now_line + 4
                End If
            Next
        End If
        If Not acc_co_addL Is Nothing Then
            ' Adds the previous section's height to Ypos so the sections stack without gaps. If
            ' the basic section array is Nothing, the offset is still 0.
            Ypos = Ypos + now_line
            now_line = 0
            For i = 0 To UBound(acc_co_addL)
                If Not acc_co_addT(i) Is Nothing Then
                    MojiW = acc_co_addL(i).Text

                    FontLen = New PrintFontLen(MojiW, IniB.Spr_font(3), CInt(10 * SIbairitu), 68 * SIbairitu)
                    Font1 = FontLen.ChSiseFont(e)
                    Px = (Xpos + 2) * SIbairitu
                    Py = (Ypos + now_line) * SIbairitu
                    G.DrawString(MojiW, Font1, Brs, Px, Py)

                    Font1 = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)

                    MojiW = Format(Val(acc_co_addT(i).Text), "##,###,###")
                    Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (89 + Xpos) * SIbairitu)
                    Py = (Ypos + now_line) * SIbairitu
                    G.DrawString(MojiW, Font1, Brs, Px, Py)
                    now_line = now_line + 4
                End If
            Next
        End If
        If Not acc_dr_addL Is Nothing Then
            Ypos = Ypos + now_line
            now_line = 0
            For i = 0 To UBound(acc_dr_addL)
                If Not acc_dr_addT(i) Is Nothing Then
                    MojiW = acc_dr_addL(i).Text

                    FontLen = New PrintFontLen(MojiW, IniB.Spr_font(3), CInt(10 * SIbairitu), 68 * SIbairitu)
                    Font1 = FontLen.ChSiseFont(e)
                    Px = (Xpos + 2) * SIbairitu
                    Py = (Ypos + now_line) * SIbairitu
                    G.DrawString(MojiW, Font1, Brs, Px, Py)

                    Font1 = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)

                    MojiW = Format(Val(acc_dr_addT(i).Text), "##,###,###")
                    Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (89 + Xpos) * SIbairitu)
                    Py = (Ypos + now_line) * SIbairitu
                    G.DrawString(MojiW, Font1, Brs, Px, Py)
                    now_line = now_line + 4
                End If
            Next
        End If

        ' Public-expense flags 1 to 4 each add one row, holding the matching kouhiN amount, after
        ' the addition rows.
        Font1 = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)
        If InsuDataB.Bpres_futan(InsuDataB.IpresNo, 1) Then
            MojiW = "公費1 分"
            Px = (Xpos + 2) * SIbairitu
            Py = (Ypos + now_line) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = Format(Val(kouhiT5.Text), "##,###,###")
            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (89 + Xpos) * SIbairitu)
            Py = (Ypos + now_line) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            now_line = now_line + 4
        End If

        If InsuDataB.Bpres_futan(InsuDataB.IpresNo, 2) Then
            MojiW = "公費2 分"
            Px = (Xpos + 2) * SIbairitu
            Py = (Ypos + now_line) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = Format(Val(kouhi2T5.Text), "##,###,###")
            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (89 + Xpos) * SIbairitu)
            Py = (Ypos + now_line) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            now_line = now_line + 4
        End If

        If InsuDataB.Bpres_futan(InsuDataB.IpresNo, 3) Then
            MojiW = "公費3 分"
            Px = (Xpos + 2) * SIbairitu
            Py = (Ypos + now_line) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = Format(Val(kouhi3T5.Text), "##,###,###")
            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (89 + Xpos) * SIbairitu)
            Py = (Ypos + now_line) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            now_line = now_line + 4
        End If

        ' The last public-expense row does not advance now_line because nothing follows it in this
        ' column.
        If InsuDataB.Bpres_futan(InsuDataB.IpresNo, 4) Then
            MojiW = "公費4 分"
            Px = (Xpos + 2) * SIbairitu
            Py = (Ypos + now_line) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = Format(Val(kouhi4T5.Text), "##,###,###")
            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (89 + Xpos) * SIbairitu)
            Py = (Ypos + now_line) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)
        End If

        MojiW = "点    　数    　合    　計"
        Px = (Xpos + 10) * SIbairitu
        ' The total row is anchored at SIy + 227, just below the footer line at 147 + 78 = 225,
        ' however many rows were printed above it.
        Py = (SIy + 227) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        MojiW = Format(Val(considerationT5.Text), "##,###,###")
        Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (89 + Xpos) * SIbairitu)
        Py = (SIy + 227) * SIbairitu
        G.DrawString(MojiW, Font1, Brs, Px, Py)

        MojiW = "※厚生労働省が定める診療報酬や薬価等には、医療機関等が仕入れ時に負担する消費税が反映されています。"
        Font1 = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)
        ' PrintTextYmm wraps the tax note within 90 units starting at SIy + 234. Its returned Y is
        ' replaced right after, when Ypos is reset for the receipt panel.
        Ypos = 調剤支援v12.PrintB.PrintTextYmm(e, MojiW, Font1, Brs, Xpos * SIbairitu, (SIy + 234) * SIbairitu, (90 + Xpos) * SIbairitu, 0.8 * SIbairitu, 0, 300 * SIbairitu)

        '領収
        Xpos = SIx + 95
        ' The receipt panel sits 95 units right of the origin, level with the points box, and is
        ' 60 wide so it ends at 155.
        Ypos = SIy + 147

        ' With the QR option on and a grade above 3, a shorter 30-high amount box is used. This
        ' makes room for shop details at SIy + 184 and a QR code below them. Otherwise a 40-high
        ' box, a stamp label and the shop details at SIy + 217 are drawn.
        If IniB.Brece_qr AndAlso mainB.Igrade > 3 Then

            pen1.Width = 0.4
            G.DrawRectangle(pen1, Xpos * SIbairitu, Ypos * SIbairitu, 60 * SIbairitu, 30 * SIbairitu)
            G.DrawLine(pen1, (Xpos) * SIbairitu, (20 + Ypos) * SIbairitu, (60 + Xpos) * SIbairitu, (20 + Ypos) * SIbairitu)

            pen1.Width = 0.2
            G.DrawLine(pen1, (30 + Xpos) * SIbairitu, Ypos * SIbairitu, (30 + Xpos) * SIbairitu, (30 + Ypos) * SIbairitu)

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu)
            MojiW = "患者負担金"
            Px = (Xpos + 1.5F) * SIbairitu
            Py = (1 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = Format(Val(considerationT6.Text), "##,###,##0")
            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (58 + Xpos) * SIbairitu)
            Py = (1 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = "保険外販売"
            Px = (Xpos + 1.5F) * SIbairitu
            Py = (6 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = Format(Val(considerationT7.Text), "##,###,##0")
            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (58 + Xpos) * SIbairitu)
            Py = (6 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            ' CInt rounds before the comparison, so an over/short value of 0.4 rounds to 0 and the
            ' row is not printed.
            If CInt(Val(enoughT.Text)) <> 0 Then
                MojiW = "過不足金額"
                Px = (Xpos + 1.5F) * SIbairitu
                Py = (10 + Ypos) * SIbairitu
                G.DrawString(MojiW, Font1, Brs, Px, Py)

                MojiW = Format(Val(enoughT.Text), "##,###,##0")
                Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (58 + Xpos) * SIbairitu)
                Py = (10 + Ypos) * SIbairitu
                G.DrawString(MojiW, Font1, Brs, Px, Py)
            End If

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)

            ' Only when Icust_aged is above zero does the monthly payment line appear. It is the
            ' sum of m_receT and the received amount in considerationT8.
            If InsuDataB.Icust_aged(InsuDataB.IpresNo) > 0 Then
                MojiW = "今月のお支払金額"
                Px = (Xpos + 0.8F) * SIbairitu
                Py = (15 + Ypos) * SIbairitu
                G.DrawString(MojiW, Font1, Brs, Px, Py)

                MojiW = Format(Val(m_receT.Text) + Val(considerationT8.Text), "##,###,##0")
                Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (58 + Xpos) * SIbairitu)
                Py = (15 + Ypos) * SIbairitu
                G.DrawString(MojiW, Font1, Brs, Px, Py)
            End If

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu, System.Drawing.FontStyle.Bold)
            MojiW = "領 収 金 額"
            Px = (Xpos + 4) * SIbairitu
            Py = (23 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            ' The received amount uses "##,###,##0", so zero prints as "0 円" instead of being
            ' blank.
            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 12 * SIbairitu, System.Drawing.FontStyle.Bold)

            MojiW = Format(Val(considerationT8.Text), "##,###,##0") & " 円"
            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (59 + Xpos) * SIbairitu)
            Py = (23 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)
            MojiW = "上記正に領収いたしました"
            Px = (Xpos + 0) * SIbairitu
            Py = (31.5F + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            Xpos = SIx + 95
            Ypos = SIy + 184

            ' Shop address, name and phone come from PrivateB7. The name starts larger, at 15, and
            ' is fitted to 62 units.
            MojiW = PrivateB7.C_addres

            FontLen = New PrintFontLen(MojiW, IniB.Spr_font(3), CInt(11 * SIbairitu), 65 * SIbairitu)
            Font1 = FontLen.ChSiseFont(e)
            Px = Xpos * SIbairitu
            Py = Ypos * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = PrivateB7.C_tenmei

            FontLen = New PrintFontLen(MojiW, IniB.Spr_font(3), CInt(15 * SIbairitu), 62 * SIbairitu)
            Font1 = FontLen.ChSiseFont(e)
            Px = (10 + Xpos) * SIbairitu
            Py = (5.5F + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu)
            MojiW = PrivateB7.C_tel
            Px = (10 + Xpos) * SIbairitu
            Py = (11.5F + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            ' JAHISTC_OUT builds the QR payload from the two connections passed into this method.
            qd = FileOutB.JAHISTC_OUT(yr_rdpCON, dr_rdpCON, 2, 1)

            ' QRcood_pri draws the code at the given scaled position. Its return value is added to
            ' the layout coordinates before scaling, placing the caption that much further right
            ' and down.
            qrs = 調剤支援v12.PrintB.QRcood_pri(e, qd, (Xpos + 0) * SIbairitu, (17 + Ypos) * SIbairitu, SIbairitu)

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)
            MojiW = "お薬手帳データ"
            Px = (Xpos + 1 + qrs) * SIbairitu
            Py = (11 + Ypos + qrs) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)
        Else
            pen1.Width = 0.4
            ' The standard layout uses a 40-high box with the received-amount row split off at 30.
            ' All rows are spaced more widely than in the QR layout.
            G.DrawRectangle(pen1, Xpos * SIbairitu, Ypos * SIbairitu, 60 * SIbairitu, 40 * SIbairitu)
            G.DrawLine(pen1, (Xpos) * SIbairitu, (30 + Ypos) * SIbairitu, (60 + Xpos) * SIbairitu, (30 + Ypos) * SIbairitu)

            pen1.Width = 0.2
            G.DrawLine(pen1, (30 + Xpos) * SIbairitu, Ypos * SIbairitu, (30 + Xpos) * SIbairitu, (40 + Ypos) * SIbairitu)

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu)
            MojiW = "患者負担金"
            Px = (Xpos + 1.5F) * SIbairitu
            Py = (3 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = Format(Val(considerationT6.Text), "##,###,##0")
            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (58 + Xpos) * SIbairitu)
            Py = (3 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = "保険外販売"
            Px = (Xpos + 1.5F) * SIbairitu
            Py = (9 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = Format(Val(considerationT7.Text), "##,###,##0")
            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (58 + Xpos) * SIbairitu)
            Py = (9 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            If CInt(Val(enoughT.Text)) <> 0 Then
                MojiW = "過不足金額"
                Px = (Xpos + 1.5F) * SIbairitu
                Py = (15 + Ypos) * SIbairitu
                G.DrawString(MojiW, Font1, Brs, Px, Py)

                MojiW = Format(Val(enoughT.Text), "##,###,##0")
                Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (58 + Xpos) * SIbairitu)
                Py = (15 + Ypos) * SIbairitu
                G.DrawString(MojiW, Font1, Brs, Px, Py)
            End If

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 9 * SIbairitu)

            If InsuDataB.Icust_aged(InsuDataB.IpresNo) > 0 Then
                MojiW = "今月のお支払金額"
                Px = (Xpos + 0.8F) * SIbairitu
                Py = (24 + Ypos) * SIbairitu
                G.DrawString(MojiW, Font1, Brs, Px, Py)

                MojiW = Format(Val(m_receT.Text) + Val(considerationT8.Text), "##,###,##0")
                Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (58 + Xpos) * SIbairitu)
                Py = (24 + Ypos) * SIbairitu
                G.DrawString(MojiW, Font1, Brs, Px, Py)
            End If

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu, System.Drawing.FontStyle.Bold)
            MojiW = "領 収 金 額"
            Px = (Xpos + 4) * SIbairitu
            Py = (33 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 12 * SIbairitu, System.Drawing.FontStyle.Bold)

            MojiW = Format(Val(considerationT8.Text), "##,###,##0") & " 円"
            Px = 調剤支援v12.PrintB.RightX(e, MojiW, Font1, (59 + Xpos) * SIbairitu)
            Py = (33 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 12 * SIbairitu)
            MojiW = "上記正に領収いたしました"
            Px = (Xpos + 0) * SIbairitu
            Py = (43 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 10 * SIbairitu)
            ' The stamp label appears only in this layout, at 53 below the panel top, next to the
            ' space under the box.
            MojiW = "領収印"
            Px = (Xpos + 50) * SIbairitu
            Py = (53 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            Xpos = SIx + 95
            ' The shop details move down to SIy + 217, below the stamp area.
            Ypos = SIy + 217

            MojiW = PrivateB7.C_addres

            FontLen = New PrintFontLen(MojiW, IniB.Spr_font(3), CInt(11 * SIbairitu), 65 * SIbairitu)
            Font1 = FontLen.ChSiseFont(e)
            Px = Xpos * SIbairitu
            Py = Ypos * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            MojiW = PrivateB7.C_tenmei

            FontLen = New PrintFontLen(MojiW, IniB.Spr_font(3), CInt(15 * SIbairitu), 62 * SIbairitu)
            Font1 = FontLen.ChSiseFont(e)
            Px = (10 + Xpos) * SIbairitu
            Py = (7 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)

            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 11 * SIbairitu)
            MojiW = PrivateB7.C_tel
            Px = (10 + Xpos) * SIbairitu
            Py = (15 + Ypos) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)
        End If

        ' When NoPrivate is set, a sample marker is drawn at a fixed (70, 100) scaled position
        ' that does not depend on SIx or SIy.
        If mainB.NoPrivate Then
            Font1 = New System.Drawing.Font(IniB.Spr_font(3), 25 * SIbairitu)
            MojiW = "見本です"
            Px = (70) * SIbairitu
            Py = (100) * SIbairitu
            G.DrawString(MojiW, Font1, Brs, Px, Py)
        End If
        G = Nothing

        ' Ends the job after this page, so anything that does not fit, such as drugs past row 23,
        ' appears only as the summary line.
        e.HasMorePages = False

        ' Reached on a normal run and after any Ignore, so True means drawing got to the end, not
        ' that every item was drawn.
        ReceiveDetailPrint = True

        Exit Function

ErrorHandler:
        ' VB error 450 (wrong number of arguments or invalid property assignment) is skipped
        ' silently without showing the dialog.
        If Err.Number = 450 Then Resume Next

        ' Any other error shows its number and text with Abort, Retry and Ignore buttons, and j
        ' receives the chosen button.
        j = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case j
            Case MsgBoxResult.Abort 'Abort ボタン
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ' Abort restores the cursor, closes the drug connection and leaves with the
                ' default return value False.
                mainB.CloseNewDrugCON(drCON)
                Exit Function
            Case MsgBoxResult.Retry 'Retry ボタン
                ' Retry re-runs the statement that failed, so an error that keeps recurring brings
                ' the dialog back each time.
                Resume
            Case MsgBoxResult.Ignore 'Ignore ボタン
                ' Ignore continues with the statement after the one that failed.
                Resume Next
        End Select
        Exit Function
    End Function

End Class
