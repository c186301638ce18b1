' Draws one medication-history entry on a printed page through the PrintPageEventArgs graphics. It
' returns the lowest Y the entry reached. The first entry on a page (Iy_iti = 0) also draws the
' page frame, the column rules, the right-hand 0–50 ruler, the patient header and the column
' headings. Each entry then fills up to three columns: dates and totals on the left, the drug list
' and medication status in the middle, and guidance text on the right. Each column records its
' bottom edge in rcntY. Coordinates are layout units multiplied by the scale factor, so one set of
' numbers serves every zoom level.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb


Partial Public Class DX_yakurekiF
    Inherits System.Windows.Forms.Form

    '印刷に使う 20170320

    '20170320

    Private Function YAKUREKI_PRINT_Pri(ByRef yr_yppCON As OleDbConnection, ByRef dr_yppCON As OleDbConnection, ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal Iy_iti As Integer, ByVal SIbairitu As Single) As Single

        Dim g, m, o As Integer
        ' Six colours, one per role: 0 body text, 1 dispensing dates, 2 medication-status block, 3
        ' headings and patient data, 4 writer line, 5 prescription-date label.
        Dim Ct(5) As Color
        Dim Sb As System.Drawing.SolidBrush
        Dim Fo As System.Drawing.Font
        Dim Pn As System.Drawing.Pen
        Dim Sname As String
        Dim Fontnm As String
        Dim rcnt As Single
        ' Bottom Y of the three columns: 0 for totals/management, 1 for the status block, 2 for
        ' the guidance and writer column. The return value is the largest of the three.
        Dim rcntY(2) As Single

        Fontnm = Spr_font(4)

        Sb = New SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Pn = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, 0, 0), 0.1)

        Dim Ytuduke As Single

        Dim temp_mozi As String ''一時文字
        Dim ss As Single
        Dim tt As Single
        Dim zeroSp As Single

        Dim cf As New PrintFontLen

        ' Any failing statement, such as a bad array index or an unparsable field, is skipped and
        ' drawing continues, so a partial entry is still printed rather than aborting the page.
        On Error Resume Next

        ' The caller's scale is multiplied by the percentage in bairituCO. For example, 1.0 with
        ' "80" becomes 0.8. A blank or non-numeric box gives Val = 0, which collapses every
        ' coordinate to zero.
        SIbairitu = SIbairitu * Val(Me.bairituCO.Text) / 100

        ' m and o are Integers, so the scaled margins are rounded. With a scale of 0.9, m = 13.5
        ' rounds to 14 (VB rounds halves to even) and o = 22.5 rounds to 22.
        m = 15 * SIbairitu
        o = 25 * SIbairitu

        ' Iy_iti arrives in 5-unit ruler steps and is converted to a scaled, rounded Y offset. For
        ' example, step 10 at scale 1.2 gives 60. Later code adds o to reach the page position.
        Iy_iti = (Iy_iti * 5) * SIbairitu

        ' Breki_pr(1) selects the colour palette. When it is False, every role prints in black.
        If Breki_pr(1) = True Then
            Ct(0) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            Ct(1) = System.Drawing.Color.FromArgb(255, 200, 0, 100)
            Ct(2) = System.Drawing.Color.FromArgb(255, 0, 100, 0)
            Ct(3) = System.Drawing.Color.FromArgb(255, 0, 0, 200)
            Ct(4) = System.Drawing.Color.FromArgb(255, 200, 0, 0)
            Ct(5) = System.Drawing.Color.FromArgb(255, 0, 150, 0)
        Else
            For g = 0 To 5
                Ct(g) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            Next
        End If


        With e.Graphics
            Pn.Width = 0.1

            ' CShort rounds font sizes to whole points, so small scales change text size in steps.
            ' For example, 8 × 0.8 = 6.4 becomes 6.
            Fo = New Font(Fontnm, CShort(10 * SIbairitu))

            zeroSp = 4 * SIbairitu

            ' The page furniture is drawn only for the first entry on a page.
            If Iy_iti = 0 Then


                ' The frame runs from Y = 15 to 250 + o scaled units. Its height is written as 250
                ' − 15 + o so that the bottom edge matches the column rules and the last ruler
                ' tick.
                .DrawRectangle(Pn, m, 15 * SIbairitu, 180 * SIbairitu, 250 * SIbairitu - 15 * SIbairitu + o)

                ' Vertical rules at 15, 40, 49 and 120 units right of the margin split the page
                ' into the date, totals, day-count, prescription and guidance columns used below.
                .DrawLine(Pn, 15 * SIbairitu + m, 15 * SIbairitu, 15 * SIbairitu + m, 250 * SIbairitu + o)
                .DrawLine(Pn, 40 * SIbairitu + m, 15 * SIbairitu, 40 * SIbairitu + m, 250 * SIbairitu + o)
                .DrawLine(Pn, 49 * SIbairitu + m, 15 * SIbairitu, 49 * SIbairitu + m, 250 * SIbairitu + o)
                .DrawLine(Pn, 120 * SIbairitu + m, 15 * SIbairitu, 120 * SIbairitu + m, 250 * SIbairitu + o)

                Fo.Dispose()
                Fo = New Font(Fontnm, CShort(8 * SIbairitu))
                '文字横位置'
                For g = 0 To 50
                    ' Tick g sits at 5·g + o, the same spacing used to convert Iy_iti. A tick
                    ' number therefore matches the step value a caller passes for an entry
                    ' starting there.
                    .DrawLine(Pn, 180 * SIbairitu + m, 5 * g * SIbairitu + o, 185 * SIbairitu + m, 5 * g * SIbairitu + o)

                    temp_mozi = Format(g, "")

                    ss = 180.1 * SIbairitu + m
                    tt = (5 * g) * SIbairitu + 0.2 * SIbairitu + o

                    .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Next

                ' This line marks Y = o, the top of the entry area that Iy_iti is measured from.
                .DrawLine(Pn, m, o, 180 * SIbairitu + m, o)

                Sb.Color = Ct(3)
                Fo.Dispose()
                Fo = New Font(Fontnm, CShort(10 * SIbairitu))

                ' Field 26 of the current customer's record is printed above the name. Icust_No
                ' selects the record throughout.
                temp_mozi = Scust_data(1, Icust_No, 26)

                ss = 20 * SIbairitu
                tt = 6 * SIbairitu

                .DrawString(temp_mozi, Fo, Sb, ss, tt)


                ' PrintFontLen shrinks the 12-point name font so the text fits within 50 scaled
                ' units. The old font is disposed before being replaced to avoid leaking GDI
                ' handles.
                temp_mozi = yakuT(1).Text & "　様"
                cf = New PrintFontLen(temp_mozi, Fontnm, CShort(12 * SIbairitu), CShort(50 * SIbairitu))

                Fo.Dispose()
                Fo = cf.ChSiseFont(e)

                ss = 20 * SIbairitu
                tt = 10 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Fo.Dispose()
                Fo = New Font(Fontnm, CShort(11 * SIbairitu))

                ' Field 27 holds the birth date and is formatted through DateJapan with mode 0.
                temp_mozi = "生年月日 " & DateJapan(Scust_data(1, Icust_No, 27), 0)

                ss = 70 * SIbairitu
                tt = 10 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Fo.Dispose()
                Fo = New Font(Fontnm, CShort(8 * SIbairitu))

                ' The column headings below use the same x offsets as the rules, plus a small
                ' inset: 0.5, 16, 41, 51 and 121 units.
                Sb.Color = Ct(1)
                '処方箋日'
                temp_mozi = "調剤年月日"

                ss = m + 0.5 * SIbairitu
                tt = 15.9 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Sb.Color = Ct(5)

                temp_mozi = "処方年月日"

                ss = m + 0.5 * SIbairitu
                tt = 20.9 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Sb.Color = Ct(0)

                '処方箋医療機関医師

                temp_mozi = "医療機関・医師"

                ss = m + 16 * SIbairitu
                tt = 15.9 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)


                temp_mozi = "点数・薬学管理"

                ss = m + 16 * SIbairitu
                tt = 20.9 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "日数"

                ss = m + 41 * SIbairitu
                tt = 18.9 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "処方内容"

                ss = m + 51 * SIbairitu
                tt = 18.9 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "患者情報・服薬指導"

                ss = m + 121 * SIbairitu
                tt = 18.9 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)


            End If

            'リスト印刷


            .DrawLine(Pn, m, Iy_iti + o, 180 * SIbairitu + m, Iy_iti + o)


            '日付けと時間

            If Scust_data(1, Icust_No, 33) = "調剤" Or Len(Scust_data(1, Icust_No, 33)) < 1 Then

                ' Dispensing entries are those whose customer field 33 is "調剤" or empty. Any other
                ' value takes the free-text branch.
                Fo.Dispose()
                Fo = New Font(Fontnm, CShort(9 * SIbairitu))
                Sb.Color = Ct(1)
                ' Only the last eight characters of yakuT(3) are printed, so a longer date string
                ' is trimmed from the left.
                temp_mozi = VB.Right(yakuT(3).Text, 8)

                ss = m + 1 * SIbairitu
                tt = Iy_iti + o + 0.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                If BtimeFlug = True Then
                    ' The reception time is taken from fixed character positions 12–13 and 15–16
                    ' of yakuT(0), so the text must keep that layout.
                    temp_mozi = "受" & Mid(yakuT(0).Text, 12, 2) & ":" & Mid(yakuT(0).Text, 15, 2)

                    ss = m + 1 * SIbairitu
                    tt = Iy_iti + o + 4 * SIbairitu
                    .DrawString(temp_mozi, Fo, Sb, ss, tt)
                End If

                Sb.Color = Ct(0)
                '処方処方内容
                '20170315
                Select Case Icust_No

                    Case 0
                        ' Each customer slot 0–10 has its own pair of drug arrays. DRUG_PRINT_Pri
                        ' draws the prescription from the prescription column's left edge at the
                        ' entry's top and returns the Y below the drug list. Any other Icust_No
                        ' leaves rcnt at 0.
                        rcnt = DRUG_PRINT_Pri(yr_yppCON, dr_yppCON, e, Szai_data_0, Sdrug_data_0, 15 * SIbairitu + m, Iy_iti + o, SIbairitu, False)
                    Case 1
                        rcnt = DRUG_PRINT_Pri(yr_yppCON, dr_yppCON, e, Szai_data_1, Sdrug_data_1, 15 * SIbairitu + m, Iy_iti + o, SIbairitu, False)
                    Case 2
                        rcnt = DRUG_PRINT_Pri(yr_yppCON, dr_yppCON, e, Szai_data_2, Sdrug_data_2, 15 * SIbairitu + m, Iy_iti + o, SIbairitu, False)
                    Case 3
                        rcnt = DRUG_PRINT_Pri(yr_yppCON, dr_yppCON, e, Szai_data_3, Sdrug_data_3, 15 * SIbairitu + m, Iy_iti + o, SIbairitu, False)
                    Case 4
                        rcnt = DRUG_PRINT_Pri(yr_yppCON, dr_yppCON, e, Szai_data_4, Sdrug_data_4, 15 * SIbairitu + m, Iy_iti + o, SIbairitu, False)
                    Case 5
                        rcnt = DRUG_PRINT_Pri(yr_yppCON, dr_yppCON, e, Szai_data_5, Sdrug_data_5, 15 * SIbairitu + m, Iy_iti + o, SIbairitu, False)
                    Case 6
                        rcnt = DRUG_PRINT_Pri(yr_yppCON, dr_yppCON, e, Szai_data_6, Sdrug_data_6, 15 * SIbairitu + m, Iy_iti + o, SIbairitu, False)
                    Case 7
                        rcnt = DRUG_PRINT_Pri(yr_yppCON, dr_yppCON, e, Szai_data_7, Sdrug_data_7, 15 * SIbairitu + m, Iy_iti + o, SIbairitu, False)
                    Case 8
                        rcnt = DRUG_PRINT_Pri(yr_yppCON, dr_yppCON, e, Szai_data_8, Sdrug_data_8, 15 * SIbairitu + m, Iy_iti + o, SIbairitu, False)
                    Case 9
                        rcnt = DRUG_PRINT_Pri(yr_yppCON, dr_yppCON, e, Szai_data_9, Sdrug_data_9, 15 * SIbairitu + m, Iy_iti + o, SIbairitu, False)
                    Case 10
                        rcnt = DRUG_PRINT_Pri(yr_yppCON, dr_yppCON, e, Szai_data_10, Sdrug_data_10, 15 * SIbairitu + m, Iy_iti + o, SIbairitu, False)

                End Select

                ' The totals block starts below the drug list, at rcnt. Its labels and values
                ' alternate at fixed steps: 0.5, 4.5, 7.5, 11.3, 14.3 and 18.3 units.
                Fo.Dispose()
                Fo = New Font(Fontnm, CShort(7 * SIbairitu))

                temp_mozi = yakuT(5).Text

                ss = m + 16 * SIbairitu
                tt = rcnt + 0.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Fo.Dispose()
                Fo = New Font(Fontnm, CShort(8 * SIbairitu))
                temp_mozi = "【総点数】"

                ss = m + 16 * SIbairitu
                tt = rcnt + 4.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuT(7).Text

                ss = m + 18 * SIbairitu
                tt = rcnt + 7.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)


                temp_mozi = "【一部負担金】"

                ss = m + 16 * SIbairitu
                tt = rcnt + 11.3 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuT(8).Text

                ss = m + 18 * SIbairitu
                tt = rcnt + 14.3 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "【薬学管理】"

                ss = m + 16 * SIbairitu
                tt = rcnt + 18.3 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuT(10).Text

                ' The management text wraps between x = m+18 and m+39. PrintTextYmm returns the Y
                ' after its last line, which becomes this column's bottom.
                rcntY(0) = PrintTextYmm(e, temp_mozi, Fo, Sb, m + 18 * SIbairitu, rcnt + 21.3 * SIbairitu, m + 39 * SIbairitu, 0.4 * SIbairitu, 0, 300 * SIbairitu)

            Else

                'フリーテキスト

                Fo.Dispose()
                ' Free-text entries show the heading chosen in headCO and a yy/mm/dd date cut from
                ' yakuT(0). They print no drugs or totals.
                Fo = New Font(Fontnm, CShort(9 * SIbairitu))
                Sb.Color = Ct(1)
                temp_mozi = Me.headCO.Text

                ss = m + 1 * SIbairitu
                tt = Iy_iti + o + 0.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = Mid(yakuT(0).Text, 3, 2) & "/" & Mid(yakuT(0).Text, 6, 2) & "/" & Mid(yakuT(0).Text, 9, 2)

                ss = m + 1 * SIbairitu
                tt = Iy_iti + o + 4 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Fo.Dispose()
                Fo = New Font(Fontnm, CShort(8 * SIbairitu))

                ' With no drug list, the status block and the left column's bottom both start at
                ' the entry's top line.
                rcnt = Iy_iti + o

                rcntY(0) = Iy_iti + o

            End If


            Sb.Color = Ct(2)

            ''服薬状況等

            Dim iA As Boolean

            ' The status block prints for every dispensing entry. Otherwise it prints only if at
            ' least one of the eleven yakuCO boxes has non-blank text.
            iA = False
            For g = 0 To 10

                If Len(Trim(yakuCO(g).Text)) > 0 Then
                    iA = True
                    Exit For
                End If
            Next
            If Scust_data(1, Icust_No, 33) = "調剤" Or iA Then
                temp_mozi = "【服薬状況】"

                ss = m + 51 * SIbairitu
                tt = rcnt + 0.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                ' Labels sit at m+51 and values at m+95, with rows 3 units apart. The rows follow
                ' yakuCO indices 0–6, then 9, 10, 7, 8, so the printed order is not the box order.
                temp_mozi = yakuCO(0).Text

                ss = m + 95 * SIbairitu
                tt = rcnt + 0.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "【服薬中の体調変化】"

                ss = m + 51 * SIbairitu
                tt = rcnt + 3.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuCO(1).Text

                ss = m + 95 * SIbairitu
                tt = rcnt + 3.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "【併用薬】"

                ss = m + 51 * SIbairitu
                tt = rcnt + 6.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuCO(2).Text

                ss = m + 95 * SIbairitu
                tt = rcnt + 6.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "【合併症等】"

                ss = m + 51 * SIbairitu
                tt = rcnt + 9.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuCO(3).Text

                ss = m + 95 * SIbairitu
                tt = rcnt + 9.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "【他科受診】"

                ss = m + 51 * SIbairitu
                tt = rcnt + 12.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuCO(4).Text

                ss = m + 95 * SIbairitu
                tt = rcnt + 12.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "【副作用発現の有無】"

                ss = m + 51 * SIbairitu
                tt = rcnt + 15.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuCO(5).Text

                ss = m + 95 * SIbairitu
                tt = rcnt + 15.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "【相互作用に係る飲食物の摂取】"

                ss = m + 51 * SIbairitu
                tt = rcnt + 18.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuCO(6).Text

                ss = m + 95 * SIbairitu
                tt = rcnt + 18.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "【後発医薬品の希望】"

                ss = m + 51 * SIbairitu
                tt = rcnt + 21.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuCO(9).Text

                ss = m + 95 * SIbairitu
                tt = rcnt + 21.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "【残薬】"

                ss = m + 51 * SIbairitu
                tt = rcnt + 24.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuCO(10).Text

                ss = m + 95 * SIbairitu
                tt = rcnt + 24.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "【薬剤の服用法】"

                ss = m + 51 * SIbairitu
                tt = rcnt + 27.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuCO(7).Text

                ss = m + 95 * SIbairitu
                tt = rcnt + 27.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = "【保管上の注意】"

                ss = m + 51 * SIbairitu
                tt = rcnt + 30.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                temp_mozi = yakuCO(8).Text

                ss = m + 95 * SIbairitu
                tt = rcnt + 30.5 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                ' The last row is at rcnt + 30.5, so the block ends 5 units lower, at rcnt + 35.5.
                rcntY(1) = tt + 5 * SIbairitu
            End If

            Sb.Color = Ct(0)

            ' Ytuduke is the running Y of the right-hand guidance column. It starts at the entry's
            ' top and grows with each section printed.
            Ytuduke = Iy_iti + o + 0.5 * SIbairitu

            '親展質問'
            If sidouT(0).Text <> "" Then

                ' Each non-empty guidance box prints a coloured heading and then its text, line by
                ' line.
                Sb.Color = Ct(3)
                temp_mozi = "【患者からの情報】"

                ss = m + 121 * SIbairitu
                tt = Ytuduke
                .DrawString(temp_mozi, Fo, Sb, ss, tt)


                Ytuduke = Ytuduke + 3.5 * SIbairitu

                Sb.Color = Ct(0)
                Sname = sidouT(0).Text

                Do While Sname <> ""

                    ' The text is split at CRLF. Each line is wrapped within m+121 to m+179, and
                    ' Ytuduke advances to the Y PrintTextYmm returns. The loop ends only once
                    ' RightStr yields an empty string.
                    temp_mozi = LeftStrS(Sname, vbCrLf)
                    Sname = RightStr(Sname, vbCrLf)

                    Ytuduke = PrintTextYmm(e, temp_mozi, Fo, Sb, m + 121 * SIbairitu, Ytuduke + 0.5 * SIbairitu, m + 179 * SIbairitu, 0.4 * SIbairitu, 0, 300 * SIbairitu)

                Loop

                ' A 2-unit gap separates this section from the next one.
                Ytuduke = Ytuduke + 2 * SIbairitu


            End If

            ' The remaining boxes repeat the same heading, split-and-wrap and gap steps. Only the
            ' heading text and source box differ.
            If sidouT(1).Text <> "" Then

                Sb.Color = Ct(3)
                temp_mozi = "【情報に応じた事項】"
                ss = m + 121 * SIbairitu
                tt = Ytuduke
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Ytuduke = Ytuduke + 3.5 * SIbairitu

                Sb.Color = Ct(0)
                Sname = sidouT(1).Text

                Do While Sname <> ""

                    temp_mozi = LeftStrS(Sname, vbCrLf)
                    Sname = RightStr(Sname, vbCrLf)

                    Ytuduke = PrintTextYmm(e, temp_mozi, Fo, Sb, 121 * SIbairitu + m, Ytuduke + 0.5 * SIbairitu, m + 179 * SIbairitu, 0.4 * SIbairitu, 0, 300 * SIbairitu)

                Loop

                Ytuduke = Ytuduke + 2 * SIbairitu

            End If

            If sidouT(2).Text <> "" Then

                Sb.Color = Ct(3)
                temp_mozi = "【副作用や相互作用】"
                ss = m + 121 * SIbairitu
                tt = Ytuduke
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Ytuduke = Ytuduke + 3.5 * SIbairitu

                Sb.Color = Ct(0)
                Sname = sidouT(2).Text

                Do While Sname <> ""

                    temp_mozi = LeftStrS(Sname, vbCrLf)
                    Sname = RightStr(Sname, vbCrLf)

                    Ytuduke = PrintTextYmm(e, temp_mozi, Fo, Sb, m + 121 * SIbairitu, Ytuduke + 0.5 * SIbairitu, m + 179 * SIbairitu, 0.4 * SIbairitu, 0, 300 * SIbairitu)

                Loop

                Ytuduke = Ytuduke + 2 * SIbairitu

            End If

            If sidouT(3).Text <> "" Then

                Sb.Color = Ct(3)
                temp_mozi = "【服薬中の注意事項】"
                ss = m + 121 * SIbairitu
                tt = Ytuduke
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Ytuduke = Ytuduke + 3.5 * SIbairitu

                Sb.Color = Ct(0)
                Sname = sidouT(3).Text

                Do While Sname <> ""

                    temp_mozi = LeftStrS(Sname, vbCrLf)
                    Sname = RightStr(Sname, vbCrLf)

                    Ytuduke = PrintTextYmm(e, temp_mozi, Fo, Sb, m + 121 * SIbairitu, Ytuduke + 0.5 * SIbairitu, m + 179 * SIbairitu, 0.4 * SIbairitu, 0, 300 * SIbairitu)

                Loop

                Ytuduke = Ytuduke + 2 * SIbairitu

            End If

            If sidouT(4).Text <> "" Then

                Sb.Color = Ct(3)
                temp_mozi = "【特記事項】"
                ss = m + 121 * SIbairitu
                tt = Ytuduke
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Ytuduke = Ytuduke + 3.5 * SIbairitu

                Sb.Color = Ct(0)
                Sname = sidouT(4).Text

                Do While Sname <> ""

                    temp_mozi = LeftStrS(Sname, vbCrLf)
                    Sname = RightStr(Sname, vbCrLf)

                    Ytuduke = PrintTextYmm(e, temp_mozi, Fo, Sb, m + 121 * SIbairitu, Ytuduke + 0.5 * SIbairitu, m + 179 * SIbairitu, 0.4 * SIbairitu, 0, 300 * SIbairitu)

                Loop

                Ytuduke = Ytuduke + 2 * SIbairitu

            End If

            If SidouContentsT.Text <> "" Then

                Sb.Color = Ct(3)
                ' The free guidance section takes its heading from SidouTitleT, wrapped in
                ' brackets. It prints only when its contents box is non-empty.
                temp_mozi = "【" & SidouTitleT.Text & "】"
                ss = m + 121 * SIbairitu
                tt = Ytuduke
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

                Ytuduke = Ytuduke + 3.5 * SIbairitu

                Sb.Color = Ct(0)
                Sname = SidouContentsT.Text

                Do While Sname <> ""

                    temp_mozi = LeftStrS(Sname, vbCrLf)
                    Sname = RightStr(Sname, vbCrLf)

                    Ytuduke = PrintTextYmm(e, temp_mozi, Fo, Sb, m + 121 * SIbairitu, Ytuduke + 0.5 * SIbairitu, m + 179 * SIbairitu, 0.4 * SIbairitu, 0, 300 * SIbairitu)

                Loop

                Ytuduke = Ytuduke + 2 * SIbairitu

            End If


            Sb.Color = Ct(4)

            ' The writer line always prints, directly below the last guidance section. The
            ' optional lines below each add 3.5 units.
            temp_mozi = C_position & "  " & Me.writerL.Text

            ss = 128 * SIbairitu + m
            tt = Ytuduke
            .DrawString(temp_mozi, Fo, Sb, ss, tt)

            ' Breki_electron adds the record date line.
            If Breki_electron = True Then
                Sb.Color = Ct(3)
                Ytuduke = Ytuduke + 3.5 * SIbairitu

                temp_mozi = "記録日時  " & Me.record_dateL.Text
                ss = 125 * SIbairitu + m
                tt = Ytuduke
                .DrawString(temp_mozi, Fo, Sb, ss, tt)

            End If

            ' Bchange_pri adds a "移動" line showing changeL.
            If Bchange_pri = True Then
                '移動の場合
                Sb.Color = Ct(3)
                Ytuduke = Ytuduke + 3.5 * SIbairitu
                temp_mozi = "移動  " & Me.changeL.Text
                ss = 131 * SIbairitu + m
                tt = Ytuduke

                .DrawString(temp_mozi, Fo, Sb, ss, tt)

            End If

            ' tt still holds the Y of whichever line above was drawn last, so the guidance column
            ' ends 5 units below it.
            rcntY(2) = tt + 5 * SIbairitu


            Sb.Color = Ct(0)

            ' When NoPrivate is set, a large "見本です" mark is drawn at a fixed page position. It is
            ' not offset by the entry's Y, so each entry on a page redraws it in the same place.
            If NoPrivate = True Then
                Fo.Dispose()
                Fo = New Font(Fontnm, CShort(25 * SIbairitu))

                temp_mozi = "見本です"
                ss = 70 * SIbairitu
                tt = 100 * SIbairitu
                .DrawString(temp_mozi, Fo, Sb, ss, tt)
            End If
        End With

        ' These objects are disposed after the With block so every branch above can keep swapping
        ' Fo.
        Fo.Dispose()
        Sb.Dispose()
        Pn.Dispose()


        ' The result starts at 0 and becomes the largest rcntY. For example, column bottoms of 80,
        ' 95.5 and 88 return 95.5.
        YAKUREKI_PRINT_Pri = 0 ''印刷しない場合

        For g = 0 To 2
            If YAKUREKI_PRINT_Pri < rcntY(g) Then
                YAKUREKI_PRINT_Pri = rcntY(g)
            End If

        Next

        ''20170404

    End Function


End Class
