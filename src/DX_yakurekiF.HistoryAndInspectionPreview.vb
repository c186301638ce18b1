' Draws medication-history records onto a paint event's Graphics, scaled for preview or print.
' INSPECT_PRINT_Pic walks the selected record IDs from Iinspe_ID onward and loads each record. It
' then passes the record's starting row to YAKUREKI_PRINT_Pic, which draws the page frame on row 0
' and then the record's dispensing, drug, status and guidance columns. YAKUREKI_PRINT_Pic returns
' the lowest vertical position it used. The caller turns that position into the next record's row,
' or sets a page break by saving Iinspe_ID and a row of 0 and returning. Page state lives in the
' class fields Iinspe_ID, Iinspe_count, Iinspe_iti, SIend_iti and Bpaint, and fonts are replaced
' through SwapPrintFontPic so each replaced one is disposed.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form
    '
    '
    '

    '
    '
    Private Function YAKUREKI_PRINT_Pic(ByRef yr_yppiCON As OleDbConnection, ByRef dr_yppiCON As OleDbConnection, ByRef e As System.Windows.Forms.PaintEventArgs, ByVal Iy_iti As Integer, ByVal SIbairitu As Single) As Single
        '処方箋印刷 Single
        Dim g As Integer
        ' Six drawing colours. Index 0 is body text, 1 the dispensing date, 2 the
        ' medication-status block, 3 headings, 4 the writer line and 5 the prescription-date
        ' label; all six are black unless colour printing is enabled.
        Dim Scolor(5) As System.Drawing.Color
        '
        Dim Sdisp_name As String
        ' Horizontal left margin of the table, 15 units scaled; being Integer, the scaled value is
        ' rounded to a whole unit.
        Dim WY2 As Integer
        ' Vertical position of the header separator and of row 0, 25 units scaled, also rounded to
        ' an Integer.
        Dim WX1 As Integer
        ' Three candidate bottoms: 0 for the points and management text, 1 for the
        ' medication-status block, 2 for the guidance column. The function returns the largest of
        ' them.
        Dim SY(2) As Single
        ' Vertical base from which the points column and the status block are laid out: the bottom
        ' returned by DRUG_PRINT_Pic for dispensing records, or the row top otherwise.
        Dim shot_hot As Single
        '
        Dim brusha As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0, 0))
        Dim pena As New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, 0, 0), 0.1)
        Dim WAfont As System.Drawing.Font
        Dim sFonts_name As String = IniB.Spr_font(4)
        Dim shot_name As String
        ' Despite the names and comments, every DrawString call passes the ...PosY variable as x
        ' and the ...PosX variable as y, so PosY is horizontal and PosX is vertical throughout.
        Dim SNOWValuePosY As Single                     '現在の印刷Y座標
        Dim SNOWValuePosX As Single                     '現在の印刷X座標
        Dim SNOWValuePos2Y As Single
        ' Running vertical cursor for the guidance column; each printed section moves it down, and
        ' the writer and date lines follow it.
        Dim SNOWValuePos2X As Single                    '現在の印刷X座標
        Dim PFL As New PrintFontLen
        '
        On Error Resume Next
        '
        SIbairitu = SIbairitu * Val(bairituCO.Text) / 100
        ' Integer conversion rounds, so with scale 0.85 the margin 12.75 becomes 13; positions
        ' built from WY2 and WX1 can shift by up to half a unit.
        WY2 = 15 * SIbairitu
        WX1 = 25 * SIbairitu
        '
        Iy_iti = Iy_iti * 5 * SIbairitu
        '
        If IniB.Breki_pr(1) = True Then
            Scolor(0) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            Scolor(1) = System.Drawing.Color.FromArgb(255, 200, 0, 100)
            Scolor(2) = System.Drawing.Color.FromArgb(255, 0, 100, 0)
            Scolor(3) = System.Drawing.Color.FromArgb(255, 0, 0, 200)
            Scolor(4) = System.Drawing.Color.FromArgb(255, 200, 0, 0)
            Scolor(5) = System.Drawing.Color.FromArgb(255, 0, 150, 0)
        Else
            For g = 0 To 5
                Scolor(g) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            Next g
        End If
        '
        With e.Graphics
            ' Hairline pen for the frame, the row lines and the ruler ticks.
            pena.Width = 0.1
            '
            WAfont = SwapPrintFontPic(WAfont, New System.Drawing.Font(sFonts_name, CShort(10 * SIbairitu)))
            SNOWValuePos2Y = 4 * SIbairitu
            '
            If Iy_iti = 0 Then
                ' Outer frame from x WY2 to WY2+180, and from y 15 down to 15+235+WX1, which is
                ' about 275 units (all scaled).
                .DrawRectangle(pena, WY2, 15 * SIbairitu, 180 * SIbairitu, 250 * SIbairitu - (15 * SIbairitu) + WX1)
                ' Column dividers at 15, 40, 49 and 120 units right of the margin; the headings
                ' and record text below are placed against these offsets.
                .DrawLine(pena, 15 * SIbairitu + WY2, 15 * SIbairitu, 15 * SIbairitu + WY2, 250 * SIbairitu + WX1)
                .DrawLine(pena, 40 * SIbairitu + WY2, 15 * SIbairitu, 40 * SIbairitu + WY2, 250 * SIbairitu + WX1)
                .DrawLine(pena, 49 * SIbairitu + WY2, 15 * SIbairitu, 49 * SIbairitu + WY2, 250 * SIbairitu + WX1)
                .DrawLine(pena, 120 * SIbairitu + WY2, 15 * SIbairitu, 120 * SIbairitu + WY2, 250 * SIbairitu + WX1)
                '
                '行印刷
                WAfont = SwapPrintFontPic(WAfont, New System.Drawing.Font(sFonts_name, CShort(8 * SIbairitu)))
                ' Ruler on the right edge: 51 ticks from x 180 to 185, 5 units apart, numbered 0
                ' to 50. Tick g sits at 5*g+WX1, the same grid that Iy_iti uses, so the numbers
                ' match the row values passed in.
                For g = 0 To 50
                    .DrawLine(pena, 180 * SIbairitu + WY2, 5 * g * SIbairitu + WX1, 185 * SIbairitu + WY2, 5 * g * SIbairitu + WX1)
                    shot_name = Format$(g)            '行番号
                    SNOWValuePosY = 180.1 * SIbairitu + WY2
                    SNOWValuePosX = (5 * g * SIbairitu) + (0.2 * SIbairitu) + WX1
                    .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                Next g
                ' Header separator; row 0 of the body starts on this line.
                .DrawLine(pena, WY2, WX1, 180 * SIbairitu + WY2, WX1)
                '
                '2012.4.16
                brusha.Color = Scolor(3)
                WAfont = SwapPrintFontPic(WAfont, New System.Drawing.Font(sFonts_name, CShort(10 * SIbairitu)))
                ' Field 26 of the current customer slot is printed above the patient name in the
                ' top margin.
                shot_name = Scust_data(1, Icust_No, 26)
                SNOWValuePosY = 20 * SIbairitu
                SNOWValuePosX = 6 * SIbairitu
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '名前
                ''024 2019.01.29
                shot_name = yakuT(1).Text & "　様"
                ' The name font comes from a PrintFontLen built from the text, the font name and
                ' the sizes 12 and 50 (both scaled), in place of a fixed size.
                PFL = New PrintFontLen(shot_name, sFonts_name, CShort(12 * SIbairitu), CShort(50 * SIbairitu))
                WAfont = SwapPrintFontPic(WAfont, PFL.ChSiseFontPic(e))
                SNOWValuePosY = 20 * SIbairitu          'Y座標
                SNOWValuePosX = 10 * SIbairitu          'X座標
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '
                WAfont = SwapPrintFontPic(WAfont, New System.Drawing.Font(sFonts_name, CShort(11 * SIbairitu)))
                '生年月日
                shot_name = "生年月日 " & Usefle.DateJapan(Scust_data(1, Icust_No, 27), 0)
                SNOWValuePosY = 70 * SIbairitu          'Y座標
                SNOWValuePosX = 10 * SIbairitu          'X座標
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '
                WAfont = SwapPrintFontPic(WAfont, New System.Drawing.Font(sFonts_name, CShort(8 * SIbairitu)))
                brusha.Color = Scolor(1)
                ' Column headings are two short lines at y 15.9 and 20.9, or a single line at
                ' 18.9, so that each heading fits between the frame top at 15 and the separator at
                ' 25.
                shot_name = "調剤年月日"
                SNOWValuePosY = WY2 + (0.5 * SIbairitu)
                SNOWValuePosX = (15.9 * SIbairitu)

                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '処方年月日
                brusha.Color = Scolor(5)
                shot_name = "処方年月日"
                SNOWValuePosY = WY2 + (0.5 * SIbairitu)
                SNOWValuePosX = (20.9 * SIbairitu)
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                brusha.Color = Scolor(0)
                '医療機関
                shot_name = "医療機関・医師"
                SNOWValuePosY = WY2 + (16 * SIbairitu)
                SNOWValuePosX = (15.9 * SIbairitu)
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '点数項目
                shot_name = "点数・薬学管理"
                SNOWValuePosY = WY2 + (16 * SIbairitu)
                SNOWValuePosX = (20.9 * SIbairitu)
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '日数
                shot_name = "日数"
                SNOWValuePosY = WY2 + (41 * SIbairitu)
                SNOWValuePosX = (18.9 * SIbairitu)
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '処方内容
                shot_name = "処方内容"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (18.9 * SIbairitu)
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '患者の情報等に基づく服薬指導等
                shot_name = "患者情報・服薬指導"
                SNOWValuePosY = WY2 + (121 * SIbairitu)
                SNOWValuePosX = (18.9 * SIbairitu)
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
            End If
            '
            '--------------------------------------------
            '2014.07.16 ここから
            .DrawLine(pena, WY2, Iy_iti + WX1, 180 * SIbairitu + WY2, Iy_iti + WX1)
            '
            If Scust_data(1, Icust_No, 33) = ("調剤") Or Len(Scust_data(1, Icust_No, 33)) < 1 Then
                WAfont = SwapPrintFontPic(WAfont, New System.Drawing.Font(sFonts_name, CShort(9 * SIbairitu)))
                brusha.Color = Scolor(1)
                ' The dispensing date is the last 8 characters of yakuT(3), printed at the row top
                ' in colour 1.
                shot_name = Microsoft.VisualBasic.Right(yakuT(3).Text, 8)
                SNOWValuePosY = WY2 + (1 * SIbairitu)
                SNOWValuePosX = Iy_iti + WX1 + (0.5 * SIbairitu)
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                ' When BtimeFlug is set, a reception time is built from characters 12–13 and 15–16
                ' of yakuT(0) and printed 4 units below the dispensing date.
                If BtimeFlug Then
                    shot_name = "受" & Mid$(yakuT(0).Text, 12, 2) & ":" & Mid$(yakuT(0).Text, 15, 2)
                    SNOWValuePosY = WY2 + (1 * SIbairitu)
                    SNOWValuePosX = Iy_iti + WX1 + (4 * SIbairitu)
                    .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                End If

                brusha.Color = Scolor(0)
                ' Picks the drug arrays that belong to the current customer slot. DRUG_PRINT_Pic
                ' draws from 15 units right of the margin at the row top, and its return value
                ' becomes the base for the points column. Outside 0 to 10 no case runs, and
                ' shot_hot keeps its earlier value.
                Select Case Icust_No
                    Case 0
                        shot_hot = DRUG_PRINT_Pic(yr_yppiCON, dr_yppiCON, e, Szai_data_0, Sdrug_data_0, WY2 + (15 * SIbairitu), Iy_iti + WX1, SIbairitu, False)
                    Case 1
                        shot_hot = DRUG_PRINT_Pic(yr_yppiCON, dr_yppiCON, e, Szai_data_1, Sdrug_data_1, WY2 + (15 * SIbairitu), Iy_iti + WX1, SIbairitu, False)
                    Case 2
                        shot_hot = DRUG_PRINT_Pic(yr_yppiCON, dr_yppiCON, e, Szai_data_2, Sdrug_data_2, WY2 + (15 * SIbairitu), Iy_iti + WX1, SIbairitu, False)
                    Case 3
                        shot_hot = DRUG_PRINT_Pic(yr_yppiCON, dr_yppiCON, e, Szai_data_3, Sdrug_data_3, WY2 + (15 * SIbairitu), Iy_iti + WX1, SIbairitu, False)
                    Case 4
                        shot_hot = DRUG_PRINT_Pic(yr_yppiCON, dr_yppiCON, e, Szai_data_4, Sdrug_data_4, WY2 + (15 * SIbairitu), Iy_iti + WX1, SIbairitu, False)
                    Case 5
                        shot_hot = DRUG_PRINT_Pic(yr_yppiCON, dr_yppiCON, e, Szai_data_5, Sdrug_data_5, WY2 + (15 * SIbairitu), Iy_iti + WX1, SIbairitu, False)
                    Case 6
                        shot_hot = DRUG_PRINT_Pic(yr_yppiCON, dr_yppiCON, e, Szai_data_6, Sdrug_data_6, WY2 + (15 * SIbairitu), Iy_iti + WX1, SIbairitu, False)
                    Case 7
                        shot_hot = DRUG_PRINT_Pic(yr_yppiCON, dr_yppiCON, e, Szai_data_7, Sdrug_data_7, WY2 + (15 * SIbairitu), Iy_iti + WX1, SIbairitu, False)
                    Case 8
                        shot_hot = DRUG_PRINT_Pic(yr_yppiCON, dr_yppiCON, e, Szai_data_8, Sdrug_data_8, WY2 + (15 * SIbairitu), Iy_iti + WX1, SIbairitu, False)
                    Case 9
                        shot_hot = DRUG_PRINT_Pic(yr_yppiCON, dr_yppiCON, e, Szai_data_9, Sdrug_data_9, WY2 + (15 * SIbairitu), Iy_iti + WX1, SIbairitu, False)
                    Case 10
                        shot_hot = DRUG_PRINT_Pic(yr_yppiCON, dr_yppiCON, e, Szai_data_10, Sdrug_data_10, WY2 + (15 * SIbairitu), Iy_iti + WX1, SIbairitu, False)

                End Select
                '
                WAfont = SwapPrintFontPic(WAfont, New System.Drawing.Font(sFonts_name, CShort(7 * SIbairitu)))
                ' yakuT(5) is printed in the institution column at the base returned by the drug
                ' block, in a 7-unit font.
                shot_name = yakuT(5).Text
                SNOWValuePosY = WY2 + (16 * SIbairitu)
                SNOWValuePosX = (0.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '点数等
                WAfont = SwapPrintFontPic(WAfont, New System.Drawing.Font(sFonts_name, CShort(8 * SIbairitu)))
                ' Totals block: each bracketed label sits at x 16 with its value 2 units to the
                ' right. The blocks are spaced 3 to 4 units apart vertically, all relative to
                ' shot_hot.
                shot_name = "【総点数】"
                SNOWValuePosY = WY2 + (16 * SIbairitu)
                SNOWValuePosX = (4.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '
                shot_name = yakuT(7).Text
                SNOWValuePosY = WY2 + (18 * SIbairitu)
                SNOWValuePosX = (7.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '
                shot_name = "【一部負担金】"
                SNOWValuePosY = WY2 + (16 * SIbairitu)
                SNOWValuePosX = (11.3 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '
                shot_name = yakuT(8).Text
                SNOWValuePosY = WY2 + (18 * SIbairitu)
                SNOWValuePosX = (14.3 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '
                shot_name = "【薬学管理】"
                SNOWValuePosY = WY2 + (16 * SIbairitu)
                SNOWValuePosX = (18.3 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                '薬学管理
                shot_name = yakuT(10).Text
                ' The pharmaceutical-management text is wrapped by PrintTextYmmPic between x 18
                ' and 39 (scaled), with a 0.4-unit line gap. Its return value is kept as this
                ' block's bottom.
                SY(0) = PrintTextYmmPic(e, shot_name, WAfont, brusha, WY2 + (18 * SIbairitu), (21.3 * SIbairitu) + shot_hot, WY2 + (39 * SIbairitu), 0.4 * SIbairitu, 0, 300 * SIbairitu)

            Else
                ' Records that are not dispensing show headCO.Text and a short date at the row
                ' top, in colour 1.
                WAfont = SwapPrintFontPic(WAfont, New System.Drawing.Font(sFonts_name, CShort(9 * SIbairitu)))
                brusha.Color = Scolor(1)
                shot_name = headCO.Text
                SNOWValuePosY = WY2 + (1 * SIbairitu)
                SNOWValuePosX = Iy_iti + WX1 + (0.5 * SIbairitu)
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                ' Builds a two-digit, slash-separated date from characters 3–4, 6–7 and 9–10 of
                ' yakuT(0).
                shot_name = Mid$(yakuT(0).Text, 3, 2) & "/" & Mid$(yakuT(0).Text, 6, 2) & "/" & Mid$(yakuT(0).Text, 9, 2)
                SNOWValuePosY = WY2 + (1 * SIbairitu)
                SNOWValuePosX = Iy_iti + WX1 + (4 * SIbairitu)
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                WAfont = SwapPrintFontPic(WAfont, New System.Drawing.Font(sFonts_name, CShort(8 * SIbairitu)))
                ' With no drug block, the status block starts at the row top, and the row top is
                ' also this record's first candidate bottom.
                shot_hot = Iy_iti + WX1
                SY(0) = Iy_iti + WX1
            End If
            '
            '2014.07.16 ここまで
            '
            brusha.Color = Scolor(2)
            '服薬状況
            Dim Bfull As Boolean                                        '2020.09.04
            ' Bfull becomes True if any of yakuCO(0) to yakuCO(10) has non-blank text, so a
            ' non-dispensing record still prints the status block when it has status data.
            Bfull = False
            For g = 0 To 10
                If Len(Trim(yakuCO(g).Text)) > 0 Then
                    Bfull = True
                    Exit For
                End If
            Next
            '
            If Scust_data(1, Icust_No, 33) = ("調剤") Or Bfull Then
                ' Status block: labels at x 51 and values at x 95 (scaled), one pair every 3 units
                ' from 0.5 below shot_hot down to 30.5.
                shot_name = "【服薬状況】"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (0.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = yakuCO(0).Text
                SNOWValuePosY = WY2 + (95 * SIbairitu)
                SNOWValuePosX = (0.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                '服薬中の体調変化
                shot_name = "【服薬中の体調変化】"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (3.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = yakuCO(1).Text
                SNOWValuePosY = WY2 + (95 * SIbairitu)
                SNOWValuePosX = (3.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                '併用薬
                shot_name = "【併用薬】"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (6.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = yakuCO(2).Text
                SNOWValuePosY = WY2 + (95 * SIbairitu)
                SNOWValuePosX = (6.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                '合併症等について』
                shot_name = "【合併症等】"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (9.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = yakuCO(3).Text
                SNOWValuePosY = WY2 + (95 * SIbairitu)
                SNOWValuePosX = (9.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                '他科受診・入院状況について
                shot_name = "【他科受診】"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (12.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = yakuCO(4).Text
                SNOWValuePosY = WY2 + (95 * SIbairitu)
                SNOWValuePosX = (12.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                '副作用発現の有無について』
                shot_name = "【副作用発現の有無】"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (15.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = yakuCO(5).Text
                SNOWValuePosY = WY2 + (95 * SIbairitu)
                SNOWValuePosX = (15.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                '相互作用に係る飲食物の摂取』
                shot_name = "【相互作用に係る飲食物の摂取】"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (18.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = yakuCO(6).Text
                SNOWValuePosY = WY2 + (95 * SIbairitu)
                SNOWValuePosX = (18.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = "【後発医薬品の希望】"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (21.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                ' The printed order is yakuCO 0–6, then 9 and 10, then 7 and 8, so the control
                ' index does not follow the row order.
                shot_name = yakuCO(9).Text
                SNOWValuePosY = WY2 + (95 * SIbairitu)
                SNOWValuePosX = (21.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = "【残薬】"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (24.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = yakuCO(10).Text
                SNOWValuePosY = WY2 + (95 * SIbairitu)
                SNOWValuePosX = (24.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = "【薬剤の服用法】"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (27.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = yakuCO(7).Text
                SNOWValuePosY = WY2 + (95 * SIbairitu)
                SNOWValuePosX = (27.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                '保管
                shot_name = "【保管上の注意】"
                SNOWValuePosY = WY2 + (51 * SIbairitu)
                SNOWValuePosX = (30.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                shot_name = yakuCO(8).Text
                SNOWValuePosY = WY2 + (95 * SIbairitu)
                SNOWValuePosX = (30.5 * SIbairitu) + shot_hot
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

                ' The block's bottom is the last row plus 5 units. If the block is skipped, SY(1)
                ' stays 0 and does not affect the result.
                SY(1) = SNOWValuePosX + (5 * SIbairitu)
            End If
            '
            brusha.Color = Scolor(0)
            ' The guidance column starts half a unit below the row top, independently of the drug
            ' and status blocks.
            SNOWValuePos2X = Iy_iti + WX1 + (0.5 * SIbairitu)
            '患者の情報等に基づく服薬指導等
            If sidouT(0).Text <> "" Then
                '患者からの情報
                brusha.Color = Scolor(3)
                ' Each guidance section prints its heading in colour 3 at x 121 and moves the
                ' cursor down 3.5 units. Its text then follows in black, and the section ends with
                ' a 2-unit gap; an empty control skips the whole section.
                shot_name = "【患者からの情報】"
                SNOWValuePosY = WY2 + (121 * SIbairitu)
                SNOWValuePosX = SNOWValuePos2X
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                SNOWValuePos2X = SNOWValuePos2X + (3.5 * SIbairitu)
                '
                brusha.Color = Scolor(0)
                Sdisp_name = sidouT(0).Text
                ' The text is consumed one line at a time. Each pass takes shot_name from LeftStrS
                ' and the remainder from RightStr, splitting at vbCrLf, and the loop ends once the
                ' remainder is empty.
                Do Until Sdisp_name = ""
                    shot_name = LeftStrS(Sdisp_name, vbCrLf)
                    Sdisp_name = RightStr(Sdisp_name, vbCrLf)
                    ' Each line is wrapped between x 121 and 179 (scaled). The returned position
                    ' becomes the cursor, so long lines push the following sections down.
                    SNOWValuePos2X = PrintTextYmmPic(e, shot_name, WAfont, brusha, (121 * SIbairitu) + WY2, SNOWValuePos2X + (0.5 * SIbairitu), (179 * SIbairitu) + WY2, 0.4 * SIbairitu, 0, 300 * SIbairitu)
                Loop
                SNOWValuePos2X = SNOWValuePos2X + (2 * SIbairitu)
            End If

            If sidouT(1).Text <> "" Then
                '情報に応じた事項
                brusha.Color = Scolor(3)
                ' Same layout as the section above, for sidouT(1).
                shot_name = "【情報に応じた事項】"
                SNOWValuePosY = WY2 + (121 * SIbairitu)
                SNOWValuePosX = SNOWValuePos2X
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                SNOWValuePos2X = SNOWValuePos2X + (3.5 * SIbairitu)
                '
                brusha.Color = Scolor(0)
                Sdisp_name = sidouT(1).Text
                Do Until Sdisp_name = ""
                    shot_name = LeftStrS(Sdisp_name, vbCrLf)
                    Sdisp_name = RightStr(Sdisp_name, vbCrLf)
                    SNOWValuePos2X = PrintTextYmmPic(e, shot_name, WAfont, brusha, (121 * SIbairitu) + WY2, SNOWValuePos2X + (0.5 * SIbairitu), (179 * SIbairitu) + WY2, 0.4 * SIbairitu, 0, 300 * SIbairitu)
                Loop
                SNOWValuePos2X = SNOWValuePos2X + (2 * SIbairitu)
            End If

            If sidouT(2).Text <> "" Then
                '副作用や相互作用
                brusha.Color = Scolor(3)
                ' Same layout, for sidouT(2).
                shot_name = "【副作用や相互作用】"
                SNOWValuePosY = WY2 + (121 * SIbairitu)
                SNOWValuePosX = SNOWValuePos2X
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                SNOWValuePos2X = SNOWValuePos2X + (3.5 * SIbairitu)
                '
                brusha.Color = Scolor(0)
                Sdisp_name = sidouT(2).Text
                Do Until Sdisp_name = ""
                    shot_name = LeftStrS(Sdisp_name, vbCrLf)
                    Sdisp_name = RightStr(Sdisp_name, vbCrLf)
                    SNOWValuePos2X = PrintTextYmmPic(e, shot_name, WAfont, brusha, (121 * SIbairitu) + WY2, SNOWValuePos2X + (0.5 * SIbairitu), (179 * SIbairitu) + WY2, 0.4 * SIbairitu, 0, 300 * SIbairitu)
                Loop
                SNOWValuePos2X = SNOWValuePos2X + (2 * SIbairitu)
            End If

            If sidouT(3).Text <> "" Then
                '服薬中の注意事項
                brusha.Color = Scolor(3)
                ' Same layout, for sidouT(3).
                shot_name = "【服薬中の注意事項】"
                SNOWValuePosY = WY2 + (121 * SIbairitu)
                SNOWValuePosX = SNOWValuePos2X
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                SNOWValuePos2X = SNOWValuePos2X + (3.5 * SIbairitu)
                '
                brusha.Color = Scolor(0)
                Sdisp_name = sidouT(3).Text
                Do Until Sdisp_name = ""
                    shot_name = LeftStrS(Sdisp_name, vbCrLf)
                    Sdisp_name = RightStr(Sdisp_name, vbCrLf)
                    SNOWValuePos2X = PrintTextYmmPic(e, shot_name, WAfont, brusha, (121 * SIbairitu) + WY2, SNOWValuePos2X + (0.5 * SIbairitu), (179 * SIbairitu) + WY2, 0.4 * SIbairitu, 0, 300 * SIbairitu)
                Loop
                SNOWValuePos2X = SNOWValuePos2X + (2 * SIbairitu)
            End If

            If sidouT(4).Text <> "" Then
                '特記事項
                brusha.Color = Scolor(3)
                ' Same layout, for sidouT(4).
                shot_name = "【特記事項】"
                SNOWValuePosY = WY2 + (121 * SIbairitu)
                SNOWValuePosX = SNOWValuePos2X
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                SNOWValuePos2X = SNOWValuePos2X + (3.5 * SIbairitu)
                '
                brusha.Color = Scolor(0)
                Sdisp_name = sidouT(4).Text
                Do Until Sdisp_name = ""
                    shot_name = LeftStrS(Sdisp_name, vbCrLf)
                    Sdisp_name = RightStr(Sdisp_name, vbCrLf)
                    SNOWValuePos2X = PrintTextYmmPic(e, shot_name, WAfont, brusha, (121 * SIbairitu) + WY2, SNOWValuePos2X + (0.5 * SIbairitu), (179 * SIbairitu) + WY2, 0.4 * SIbairitu, 0, 300 * SIbairitu)
                Loop
                SNOWValuePos2X = SNOWValuePos2X + (2 * SIbairitu)
            End If

            If SidouContentsT.Text <> "" Then
                'その他
                brusha.Color = Scolor(3)
                ' Free-form section whose heading comes from SidouTitleT; it prints only when
                ' SidouContentsT has text, even if the title is empty.
                shot_name = "【" & SidouTitleT.Text & "】"
                SNOWValuePosY = WY2 + (121 * SIbairitu)
                SNOWValuePosX = SNOWValuePos2X
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
                SNOWValuePos2X = SNOWValuePos2X + (3.5 * SIbairitu)
                '
                brusha.Color = Scolor(0)
                Sdisp_name = SidouContentsT.Text
                Do Until Sdisp_name = ""
                    shot_name = LeftStrS(Sdisp_name, vbCrLf)
                    Sdisp_name = RightStr(Sdisp_name, vbCrLf)
                    SNOWValuePos2X = PrintTextYmmPic(e, shot_name, WAfont, brusha, (121 * SIbairitu) + WY2, SNOWValuePos2X + (0.5 * SIbairitu), (179 * SIbairitu) + WY2, 0.4 * SIbairitu, 0, 300 * SIbairitu)
                Loop
                SNOWValuePos2X = SNOWValuePos2X + (2 * SIbairitu)
            End If

            '
            '最後の転記者
            brusha.Color = Scolor(4)
            ' The writer line is printed at the current guidance cursor, 128 units right of the
            ' margin, in colour 4.
            shot_name = C_position & "  " & writerL.Text
            SNOWValuePosY = 128 * SIbairitu + WY2
            SNOWValuePosX = SNOWValuePos2X
            .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
            '
            If IniB.Breki_electron = True Then
                brusha.Color = Scolor(3)
                SNOWValuePos2X = SNOWValuePos2X + (3.5 * SIbairitu)                               '2015.01.11
                shot_name = "記録日時  " & record_dateL.Text
                SNOWValuePosY = 125 * SIbairitu + WY2
                SNOWValuePosX = SNOWValuePos2X
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
            End If
            ' When Bchange_pri is set, the change note goes 3.5 units further down at x 131.
            If Bchange_pri = True Then
                brusha.Color = Scolor(3)
                SNOWValuePos2X = SNOWValuePos2X + (3.5 * SIbairitu)
                shot_name = "移動  " & changeL.Text
                SNOWValuePosY = 131 * SIbairitu + WY2
                SNOWValuePosX = SNOWValuePos2X
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)

            End If

            ' The guidance column's bottom is always set, so the return value is at least the row
            ' top plus 5.5 units.
            SY(2) = SNOWValuePos2X + (5 * SIbairitu)
            brusha.Color = Scolor(0)
            '見本です
            If NoPrivate = True Then
                WAfont = SwapPrintFontPic(WAfont, New System.Drawing.Font(sFonts_name, CShort(25 * SIbairitu)))
                shot_name = "見本です"                              '2009.04.19
                SNOWValuePosY = 70 * SIbairitu
                SNOWValuePosX = 100 * SIbairitu
                .DrawString(shot_name, WAfont, brusha, SNOWValuePosY, SNOWValuePosX)
            End If
        End With
        ' Only the last font is still alive here; every earlier one was disposed when
        ' SwapPrintFontPic replaced it.
        If WAfont IsNot Nothing Then WAfont.Dispose()
        pena.Dispose()
        brusha.Dispose()

        '
        YAKUREKI_PRINT_Pic = 0
        ' Returns the lowest of the three bottoms. For example, SY values of 120, 150 and 140
        ' return 150, which the caller then uses for the page-break test and the next row.
        For g = 0 To 2
            If YAKUREKI_PRINT_Pic < SY(g) Then
                YAKUREKI_PRINT_Pic = SY(g)
            End If
        Next
    End Function

    '
    '

    '
    Private Function SwapPrintFontPic(ByVal oldFont As System.Drawing.Font, ByVal newFont As System.Drawing.Font) As System.Drawing.Font
        ' The old font is disposed only when it exists and differs from the new one, so the first
        ' call with Nothing works and passing the same instance twice does not dispose a font that
        ' is still in use.
        If oldFont IsNot Nothing AndAlso oldFont IsNot newFont Then oldFont.Dispose()
        Return newFont
    End Function

    ''' <summary>
    ''' Draws as many records as fit on one page, starting at Iinspe_ID. It resumes from the shared
    ''' fields on each paint call.
    ''' </summary>
    Private Sub INSPECT_PRINT_Pic(ByRef yr_ippiCON As OleDbConnection, ByRef dr_ippiCON As OleDbConnection, ByRef re_ippiCON As OleDbConnection, ByRef e As System.Windows.Forms.PaintEventArgs)

        '
        SIend_iti = 0
        '
        Dim ikei As Integer

        Dim g As Integer

        '-------------------
        For ikei = Iinspe_ID To Sinspe_ID.GetUpperBound(Sinspe_ID.Rank - 1)
            '
            If FU_DATA_YOMIKOMI(yr_ippiCON, dr_ippiCON, re_ippiCON, 10, Sinspe_ID(ikei), 3) = True Then
                ' The message shows when the loader returns True, and the record is still drawn
                ' with whatever the controls hold.
                MsgBox("薬歴データが見つかりませんでした。")
            End If
            '
            '
            DATA_HYOUZI()
            '
            SIend_iti = YAKUREKI_PRINT_Pic(yr_ippiCON, dr_ippiCON, e, Iinspe_iti(Iinspe_count), IniB.SIpr_bairitu(4) / 100)
            ' A record that ends below 270 units marks a page break. This row entry is reset to 0
            ' and Iinspe_ID is set to this record, so the next call starts again with it at the
            ' top of a new page.
            If SIend_iti > (270 * IniB.SIpr_bairitu(4) / 100) Then
                Iinspe_iti(Iinspe_count) = 0                                '位置情報0をセット
                Iinspe_ID = ikei                                            '印刷を開始した行
                Exit Sub
            End If
            '
            Iinspe_count = Iinspe_count + 1
            '
            If Iinspe_count <= Iinspe_iti.GetUpperBound(Iinspe_iti.Rank - 1) Then
                ' Converts the bottom position back to a row number for the next record. At scale
                ' 1 an end of 120 gives (120-25+1)/5 = 19.2, stored as the array's element type
                ' allows. The bound check keeps the index inside Iinspe_iti.
                Iinspe_iti(Iinspe_count) = (SIend_iti - (25 * IniB.SIpr_bairitu(4) / 100) + 1) / (5 * IniB.SIpr_bairitu(4) / 100)
            End If
            '
            If Iinspe_count > Sinspe_ID.GetUpperBound(Sinspe_ID.Rank - 1) OrElse _
              Iinspe_count > (Iinspe_pr_suu - 1) Then
                ' Stops when the count passes the last record index or the print quantity in
                ' Iinspe_pr_suu, and clears the shared Bpaint flag.
                Bpaint = False
                Exit For
            End If
            '
            For g = 0 To 37                                            '2010.09.06
                ' Clears fields 0 to 37 of customer slot 10 and its drug arrays, so that no value
                ' carries over into the next record loaded.
                Scust_data(1, 10, g) = ""
            Next
            Szai_data_10 = Nothing
            Sdrug_data_10 = Nothing
        Next
    End Sub
End Class
