' Draws one medicine bag label for a single dosing time onto a print page, and returns True when
' the page has been laid out. POINT_PRINT first decides which drug rows belong on the label. It
' uses the form's per-row text boxes, the Iadd_youhou settings for the label row Iprint_ID, and
' the DX_BasB timing checks. It then draws, in order, the title, patient name, usage text, the
' drug table, the optional blank-area content and the pharmacy footer. TaiArrange must run before
' any drawing, because it fills P_thight, Mm4X, Maxyokuyou_y and A_width, which scale every later
' position. All coordinates are layout units offset from (Ix_iti, Iy_iti) and multiplied by
' SIbairitu to give page units.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Friend Class DX_yakutaiF
	Inherits System.Windows.Forms.Form
    ''内用薬印字
    Private Function POINT_PRINT(ByRef yr_ppCON As OleDbConnection, ByRef dr_ppCON As OleDbConnection, ByRef you_ppCON As OleDbConnection, ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal Ix_iti As Integer, Iy_iti As Integer, SIbairitu As Single) As Boolean
        ' i counts the table rows actually printed, and I_drug walks every drug row. I_kijyounai
        ' is the table layout kind (2 to 6) read from y_taiT. IasaP, IhiruP, AsaP and IFItem_R
        ' come from Iadd_youhou.
        Dim i, I_drug, I_kijyounai, IasaP, IhiruP, AsaP, bangou_row As Integer

        Dim p0_line, P_lineX, P_lineY, A_width, P_namaeX, Myokuyou_y, Maxyokuyou_y, H_asa_hiru As Single
        ' One flag per drug row, set when that row is printed on this label.
        Dim B_naiyou() As Boolean
        ' Column boundaries of the drug table, measured in layout units from its left edge.
        Dim L_teisuuWr(3) As Single
        Dim Sm, Mokuyou_y, Smokuyou_y, P_aidaY, P_drug, P_tekiyou As Single
        Dim S_naiyou_youhou As Boolean
        Dim Img As Image
        Dim IFItem_R, Isize_bai As Integer
        Dim Ix As Single
        Dim Bikou As String

        Dim P_suryou As Single
        Dim FontN As String

        Dim Brush As SolidBrush
        Dim PFont As System.Drawing.Font
        Dim Pen As Pen
        Dim Hum As Integer

        ' Every text on the label uses this font family, except the caption under the QR code.
        FontN = IniB.Spr_font(6)


        ' Blue brush for the title. Its colour is replaced from IniB.Lcolor_nai before each later
        ' section.
        Brush = New SolidBrush(Color.FromArgb(255, 0, 0, 200))

        '罫線描画用ペン(小)
        Pen = New Pen(Color.FromArgb(255, 0, 0, 200), 0.1)

        ' Placeholder only. Each text that must be fitted gets a new PrintFontLen, and ChSiseFont
        ' then supplies the font to draw with.
        Dim R As PrintFontLen = New PrintFontLen

        Dim iw, ih, P_thight, P_titleX, P_titleY, Mm4X As Single
        Dim Adds As String
        ' From here on, any runtime error goes to ErrorHandler, which may skip, retry or abandon
        ' the failing statement.
        On Error GoTo ErrorHandler
        '用法表示行算出
        Bikou = Trim(y_youhouT(Iprint_ID).Text)
        ' Label rows are stored after the drug rows, so the column into Iadd_youhou is Iprint_ID
        ' minus the last drug index minus 1. For example, with drug indices 0 to 4 and Iprint_ID
        ' 6, column 1 is read.
        IasaP = Iadd_youhou(0, Iprint_ID - InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) - 1)
        IhiruP = Iadd_youhou(1, Iprint_ID - InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) - 1)
        AsaP = Iadd_youhou(2, Iprint_ID - InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) - 1)
        ' IFItem_R is read here but is overwritten by TaiArrange before it is used as the table
        ' switch.
        IFItem_R = Iadd_youhou(3, Iprint_ID - InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai) - 1)
        ' The array is sized to the last drug index, so it holds one flag per row. Rows that never
        ' pass the checks below keep the default False.
        ReDim B_naiyou(InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai))
        S_naiyou_youhou = False
        ' Selection loop: a row is printed only if its form column reads "内服" and its usage text
        ' passes the timing checks for IasaP (and IhiruP).
        For i = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai)
            If IthisPoint = 2 Then
                ' In mode 2, a row qualifies only when its quantity is positive and equals AsaP. A
                ' row whose quantity is zero or non-numeric changes nothing, so it inherits the
                ' verdict of the previous row.
                If CInt(Val(y_suuT(i).Text)) > 0 AndAlso AsaP = CInt(Val(y_suuT(i).Text)) Then
                    S_naiyou_youhou = True
                ElseIf CInt(Val(y_suuT(i).Text)) > 0 AndAlso AsaP <> CInt(Val(y_suuT(i).Text)) Then
                    S_naiyou_youhou = False
                End If
            Else
                S_naiyou_youhou = True
            End If
            If y_zaiT(i).Text = "内服" Then
                Select Case IasaP
                    Case 0, 4 '朝
                        If S_naiyou_youhou = True Then
                            ' For timing cases 0 and 4, only AsaHiruBanF is consulted.
                            If DX_BasB.AsaHiruBanF(y_youhouT(i).Text, IasaP) Then
                                B_naiyou(i) = True
                            End If
                        End If
                    Case Else '朝昼
                        ' For every other timing, ZenGoF with IhiruP must also pass. Because the
                        ' second operator is And, both helpers are called even when the first
                        ' returns False.
                        If S_naiyou_youhou = True AndAlso DX_BasB.AsaHiruBanF(y_youhouT(i).Text, IasaP) And DX_BasB.ZenGoF(y_youhouT(i).Text, IhiruP) Then
                            B_naiyou(i) = True
                        End If
                End Select

                If B_naiyou(i) = True Then
                    B_naiyou(i) = True
                Else
                    B_naiyou(i) = False
                End If
            End If

        Next

        '大きさの太さ
        Isize_bai = IniB.Ibairitu(CShort(y_sizeT(Iprint_ID).Text) - 1)
        '大きさ算出（y）

        I_kijyounai = CShort(y_taiT(Iprint_ID).Text)
        'まず高さを調整する
        '間隔調整

        IFItem_R = TaiArrange(IFItem_R, I_kijyounai, P_thight, Mm4X, Maxyokuyou_y, A_width)

        '各薬品欄の幅
        L_teisuuWr(0) = 20
        ' Drug table columns: photo 0–20, name 0 or 20 up to 120 or 150, days 120–150 (only when
        ' IthisPoint is 1), per-dose amount 150–180.
        L_teisuuWr(1) = 120
        L_teisuuWr(2) = 150
        L_teisuuWr(3) = 180


        ' All drawing below goes through the page's Graphics object.
        With e.Graphics
            iw = 1440 / .DpiX
            ih = 1440 / .DpiY
            p0_line = 56.7 'ラインの幅（フォームの最初の座標から）

            P_lineX = p0_line / iw * SIbairitu
            P_lineY = p0_line / ih * SIbairitu

            'タイトル印字
            If Len(y_titleT(Iprint_ID).Text) > 0 Then
                ' A non-empty title text is wrapped into the heading. PrintFontLen gets the width
                ' of the 20–160 band, and the fitted font is then made bold.
                Adds = "内 用 薬 (" & y_titleT(Iprint_ID).Text & ")"
                R = New PrintFontLen(Adds, FontN, CShort(30 * SIbairitu * Mm4X), CShort((Ix_iti + 160) * SIbairitu) - CShort((Ix_iti + 20) * SIbairitu))
                PFont = R.ChSiseFont(e)
                PFont = New Font(PFont, FontStyle.Bold)
            Else
                Adds = "内　　用　　薬"
                PFont = New Font(FontN, CShort(30 * SIbairitu * Mm4X), FontStyle.Bold)
            End If

            ' The title is centred between x 20 and x 160, and its top sits at 8 × P_thight.
            P_namaeX = 調剤支援v12.PrintB.CenterX(e, Adds, PFont, (Ix_iti + 20) * SIbairitu, (Ix_iti + 160) * SIbairitu)
            P_titleY = (Iy_iti + 8 * P_thight) * SIbairitu
            .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)


            'ペンサイズ
            Pen.Width = 2.0 * SIbairitu
            ''線
            .DrawLine(Pen, (Ix_iti + 20) * SIbairitu, (Iy_iti + 26 * P_thight) * SIbairitu, (Ix_iti + 160) * SIbairitu, (Iy_iti + 26 * P_thight) * SIbairitu)
            'ペンサイズ

            Pen.Width = 0.1


            ''名前項目印字
            Pen.Color = ColorTranslator.FromOle(IniB.Lcolor_nai(4))


            ' Colour slots used in this method: 0 name, 1 usage, 2 quantity, 3 totals, 4 table
            ' lines and headers, 5 footer and blank-area comment.
            Brush.Color = ColorTranslator.FromOle(IniB.Lcolor_nai(0))


            '苗字印字
            PFont = New Font(FontN, CShort(25 * SIbairitu * Mm4X), FontStyle.Bold)
            Adds = kihonT0.Text

            ' The surname is right-aligned so that it ends at x 160. The honorific is then drawn
            ' at the fixed x 150.
            P_namaeX = 調剤支援v12.PrintB.RightX(e, Adds, PFont, (Ix_iti + 160) * SIbairitu)
            P_titleY = (Iy_iti + 40 * P_thight) * SIbairitu



            ''名前
            .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)
            P_namaeX = (Ix_iti + 150) * SIbairitu
            P_titleY = (Iy_iti + 40 * P_thight) * SIbairitu
            ''様
            .DrawString("様", PFont, Brush, P_namaeX, P_titleY)
            ''用法印字
            Brush.Color = ColorTranslator.FromOle(IniB.Lcolor_nai(1))

            PFont = New Font(FontN, CShort(30 * SIbairitu * Mm4X), FontStyle.Bold)
            Adds = Trim(y_youhouT(Iprint_ID).Text)

            ' PrintTextYmm wraps the usage text between x 10 and x 175 and returns the page-unit Y
            ' reached.
            P_aidaY = 調剤支援v12.PrintB.PrintTextYmm(e, Adds, PFont, Brush, (Ix_iti + 10) * SIbairitu, (Iy_iti + 60 * P_thight) * SIbairitu, _
                                   (Ix_iti + 175) * SIbairitu, 1.0, 0, 300)
            ' If the usage text runs past the 78 × P_thight line, Iy_iti (a local copy) is pushed
            ' down by the overflow, so everything below moves down too. For example, with
            ' SIbairitu 2, Iy_iti 10 and P_thight 1, the limit is 176; a return of 196 makes
            ' Iy_iti 20.
            If P_aidaY > (Iy_iti + 78 * P_thight) * SIbairitu Then
                Iy_iti = CShort(Iy_iti + (P_aidaY - (Iy_iti + 78 * P_thight) * SIbairitu) / SIbairitu)
            End If
            ' The prescribed quantity and unit are shown only when IthisPoint is above 1. They are
            ' right-aligned at x 180.
            If IthisPoint > 1 Then
                Brush.Color = ColorTranslator.FromOle(IniB.Lcolor_nai(2))

                PFont = New Font(FontN, CShort(30 * SIbairitu * Mm4X), FontStyle.Bold)
                Adds = Trim(y_suuT(Iprint_ID).Text) & " " & Trim(y_taniT(Iprint_ID).Text)
                P_namaeX = 調剤支援v12.PrintB.RightX(e, Adds, PFont, (Ix_iti + 180) * SIbairitu)

                ''処方数印字

                P_titleY = (Iy_iti + 78 * P_thight) * SIbairitu
                .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)
            End If


            ''処方　罫線書き
            Mokuyou_y = Iy_iti + 78 * P_thight + 15 * Mm4X
            ' The table is drawn only when TaiArrange leaves a positive IFItem_R and the layout
            ' kind is above 1. Mokuyou_y is the header top, 15 × Mm4X below the usage line.
            If IFItem_R > 0 And I_kijyounai > 1 Then

                Sm = Ix_iti
                ' The header top is saved so the closing vertical lines can start there.
                Smokuyou_y = Mokuyou_y
                i = 0

                ' P_drug is the right edge of the name column: 150 when there is no days column
                ' (IthisPoint > 1), otherwise 120.
                If IthisPoint > 1 Then
                    P_drug = (Sm + L_teisuuWr(2)) * SIbairitu
                Else
                    P_drug = (Sm + L_teisuuWr(1)) * SIbairitu
                End If

                ' Row r of the table starts at Mokuyou_y + 8.5 × A_width + Maxyokuyou_y × r. For
                ' example, with A_width 1 and Maxyokuyou_y 20, the third printed row starts 48.5
                ' units below Mokuyou_y.
                For I_drug = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNoTai)
                    ' P_tekiyou is reset for every drug row. Only a row that takes the
                    ' long-description branch adds extra height at the end of the loop.
                    P_tekiyou = 0
                    If B_naiyou(I_drug) = True Then
                        If Myokuyou_y > Mokuyou_y Then Mokuyou_y = Myokuyou_y


                        Brush.Color = ColorTranslator.FromOle(IniB.Lcolor_nai(4))

                        ' The header band is drawn once, just before the first printed row.
                        If i = 0 Then

                            .DrawLine(Pen, Sm * SIbairitu, Mokuyou_y * SIbairitu, (Sm + L_teisuuWr(3)) * SIbairitu, Mokuyou_y * SIbairitu)

                            PFont = New Font(FontN, 16 * A_width * SIbairitu, FontStyle.Bold)
                            '項目の項目　薬　用法
                            If I_kijyounai > 3 Then
                                Adds = "写真"
                                P_namaeX = 調剤支援v12.PrintB.CenterX(e, Adds, PFont, (Sm + 0) * SIbairitu, (Sm + L_teisuuWr(0)) * (SIbairitu))
                                P_titleY = (Mokuyou_y + 1.0 * A_width) * SIbairitu
                                .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)

                            End If

                            ' The header label follows the layout kind. Kinds 2 and 4 show the
                            ' name only, 3 and 5 add the efficacy line, and 6 adds the description
                            ' block.
                            Select Case I_kijyounai
                                Case 2, 4
                                    Adds = "くすりの名前"
                                Case 3, 5
                                    Adds = "くすりの名前・種類"
                                Case 6
                                    Adds = "くすりの名前・説明"
                            End Select

                            P_titleY = (Mokuyou_y + 1.5 * A_width) * SIbairitu

                            ' Without a photo column (kinds 2 and 3), the name header is centred
                            ' from x 0; otherwise it is centred from x 20.
                            Select Case I_kijyounai
                                Case 2, 3
                                    P_namaeX = 調剤支援v12.PrintB.CenterX(e, Adds, PFont, (Sm + 0) * SIbairitu, (P_drug))
                                Case 4, 5, 6
                                    P_namaeX = 調剤支援v12.PrintB.CenterX(e, Adds, PFont, (Sm + L_teisuuWr(0)) * SIbairitu, (P_drug))
                            End Select

                            .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)


                            '全数記入する
                            If IniB.Ball_suu_print Then
                                PFont = New Font(FontN, 12 * A_width * SIbairitu)
                                Adds = "全数量"
                                P_namaeX = 調剤支援v12.PrintB.RightX(e, Adds, PFont, P_drug)
                                P_titleY = (Mokuyou_y + 2.0 * A_width) * SIbairitu
                                .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)
                                ' Restores the bold header font for the column headers that
                                ' follow.
                                PFont = New Font(FontN, 16 * A_width * SIbairitu, FontStyle.Bold)
                            End If


                            ' The days column and its header exist only when IthisPoint is 1.
                            If IthisPoint = 1 Then

                                Adds = "調剤日数"

                                P_namaeX = 調剤支援v12.PrintB.CenterX(e, Adds, PFont, (Sm + L_teisuuWr(1)) * (SIbairitu), (Sm + L_teisuuWr(2)) * SIbairitu)
                                P_titleY = (Mokuyou_y + 1.5 * A_width) * SIbairitu
                                .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)
                                '罫線
                                If I_kijyounai = 6 Then .DrawLine(Pen, (Sm + L_teisuuWr(1)) * SIbairitu, Mokuyou_y * SIbairitu, (Sm + L_teisuuWr(1)) * SIbairitu, (Mokuyou_y + (8.5F * A_width) + Maxyokuyou_y * i) * SIbairitu)
                            End If
                            ' The per-dose column header shows the usage text itself, centred
                            ' between x 150 and x 180.
                            Adds = Trim(y_youhouT(Iprint_ID).Text)

                            P_namaeX = 調剤支援v12.PrintB.CenterX(e, Adds, PFont, (Sm + L_teisuuWr(2)) * (SIbairitu), (Sm + L_teisuuWr(3)) * SIbairitu)
                            P_titleY = (Mokuyou_y + 1.5 * A_width) * SIbairitu
                            .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)
                            '罫線
                            If I_kijyounai = 6 Then .DrawLine(Pen, (Sm + L_teisuuWr(2)) * SIbairitu, Mokuyou_y * SIbairitu, (Sm + L_teisuuWr(2)) * SIbairitu, (Mokuyou_y + (8.5F * A_width) + Maxyokuyou_y * i) * SIbairitu)

                        End If
                        ' A horizontal rule is drawn at the top of every printed row.
                        .DrawLine(Pen, Sm * SIbairitu, (Mokuyou_y + (8.5F * A_width) + Maxyokuyou_y * i) * SIbairitu, (Sm + L_teisuuWr(3)) * SIbairitu, (Mokuyou_y + (8.5F * A_width) + Maxyokuyou_y * i) * SIbairitu)

                        ''薬計算
                        '薬の数字計算
                        If IasaP = 0 Then '朝
                            ' The per-dose amount is taken from the form column that matches IasaP
                            ' (0 to 4). Any other value leaves H_asa_hiru unchanged from the
                            ' previous row, starting at 0.
                            H_asa_hiru = Val(y_okiT(I_drug).Text)
                        ElseIf IasaP = 1 Then '朝昼
                            H_asa_hiru = Val(y_asaT(I_drug).Text)
                        ElseIf IasaP = 2 Then '昼
                            H_asa_hiru = Val(y_hiruT(I_drug).Text)
                        ElseIf IasaP = 3 Then '昼夜
                            H_asa_hiru = Val(y_yuuT(I_drug).Text)
                        ElseIf IasaP = 4 Then '夜
                            H_asa_hiru = Val(y_neruT(I_drug).Text)
                        End If

                        ' Photo column for kinds 4 to 6. The image is used only if pictures are
                        ' enabled, field 4 holds more than one character, and the file exists
                        ' under Spic_dir.
                        If I_kijyounai > 3 Then
                            '写真印字
                            If IniB.Bpicture And Len(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 4, I_drug)) > 1 _
                            And My.Computer.FileSystem.FileExists(IniB.Spic_dir & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 4, I_drug)) Then
                                ' The image is loaded and disposed within the same row, so the
                                ' file is not held open between rows.
                                Img = Image.FromFile(IniB.Spic_dir & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 4, I_drug))
                                'コピーされた部分を拡大して貼り付ける領域を指定
                                Dim rectDest As Rectangle = New Rectangle( _
                              CInt((Sm + 0.5) * SIbairitu), _
                              CInt((Mokuyou_y + 8.5 * A_width + 0.5 + (Maxyokuyou_y * i)) * SIbairitu), _
                              CInt(IniB.SIimg_iti(0) * (Maxyokuyou_y / 20) * SIbairitu), _
                              CInt(IniB.SIimg_iti(1) * (Maxyokuyou_y / 20) * SIbairitu))

                                'コピー元の画像の一部を表すRectangleF構造体を作成
                                Dim rectSrc As RectangleF = New RectangleF( _
                                    IniB.SIimg_iti(2), _
                                    IniB.SIimg_iti(3), _
                                    IniB.SIimg_iti(4), _
                                    IniB.SIimg_iti(5))

                                ' The source rectangle from SIimg_iti(2..5) is interpreted in
                                ' image pixels.
                                .DrawImage(Img, rectDest, rectSrc, GraphicsUnit.Pixel)
                                Img.Dispose()
                            Else
                                'ビットマップがない場合


                                Adds = ""
                                ' With no picture, field 6 is written in the photo column. If
                                ' field 7 is present, it is appended on a new line in brackets.
                                If Len(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 6, I_drug)) > 0 Then
                                    Adds = InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 6, I_drug)
                                End If
                                If Len(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 7, I_drug)) > 0 Then
                                    Adds = InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 6, I_drug) & vbCrLf & "(" & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNoTai, 7, I_drug) & ")"
                                End If

                                If Len(Adds) > 0 Then
                                    ' Texts longer than 12 characters get size 11 instead of 13,
                                    ' scaled by A_width, and are wrapped between x 0.6 and x 19.5.
                                    If Len(Adds) > 12 Then
                                        PFont = New Font(FontN, CShort(11 * SIbairitu * A_width))
                                    Else
                                        PFont = New Font(FontN, CShort(13 * SIbairitu * A_width))
                                    End If
                                    P_aidaY = 調剤支援v12.PrintB.PrintTextYmm(e, Adds, PFont, Brush, (Sm + 0.6) * SIbairitu, _
                                        (Mokuyou_y + (8.5 * A_width) + 1.5 + Maxyokuyou_y * i) * SIbairitu, (Sm + 19.5) * SIbairitu, 0.6, 0, 300)
                                End If

                            End If

                        End If
                        ' The drug name starts at x 1 without a photo column, or at x 20 with one.
                        Adds = Trim(y_drugT(I_drug).Text)

                        Select Case I_kijyounai
                            Case 2, 3
                                P_titleX = (Sm + 1) * (SIbairitu)
                            Case 4, 5, 6
                                P_titleX = (Sm + L_teisuuWr(0)) * (SIbairitu)
                        End Select

                        ' When totals are printed, 15 × SIbairitu is kept free for them. For
                        ' example, kind 4 with IthisPoint 1 and SIbairitu 2 gives a width of 200 −
                        ' 30 = 170.
                        If IniB.Ball_suu_print = True Then
                            P_suryou = P_drug - P_titleX - (15 * SIbairitu)

                        Else
                            P_suryou = P_drug - P_titleX
                        End If
                        ' Kind 6 uses a smaller name font set higher in the row (8.9 instead of
                        ' 9.5 × A_width), which leaves room for the description block.
                        Select Case I_kijyounai
                            Case 2, 3, 4, 5
                                R = New PrintFontLen(Adds, FontN, CShort(18 * SIbairitu * A_width), P_suryou)
                                P_titleY = (Mokuyou_y + (9.5 * A_width) + Maxyokuyou_y * i) * (SIbairitu)
                            Case 6
                                R = New PrintFontLen(Adds, FontN, CShort(16 * SIbairitu * A_width), P_suryou)
                                P_titleY = (Mokuyou_y + (8.9 * A_width) + Maxyokuyou_y * i) * (SIbairitu)
                        End Select
                        PFont = R.ChSiseFont(e)

                        P_namaeX = P_titleX
                        '薬品目印字
                        '薬品数
                        .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)

                        If IniB.Ball_suu_print = True Then
                            ' Total = per-dose amount × the value AcquTyouzaiSuuInsu returns for
                            ' field 0. For example, 2 per dose and 14 give "28". The format
                            ' "###,##0.##" turns 1234.5 into "1,234.5".
                            Adds = InsuB.AcquTyouzaiSuuInsu(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, I_drug)), 1)
                            Adds = Format(H_asa_hiru * Val(Adds), "###,##0.##")
                            ' The unit is the part of field 2 after its leading number. The length
                            ' of that number's formatted text is skipped, so "3錠" yields "錠"
                            ' before ConvUnitPrintInsu converts it.
                            Adds = Adds & InsuB.ConvUnitPrintInsu(Mid(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, I_drug), Len(Format(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, I_drug)), "")) + 1))
                            ' The total is fitted into a 15 × SIbairitu width and right-aligned at
                            ' P_drug.
                            R = New PrintFontLen(Adds, FontN, CShort(14 * SIbairitu * A_width), CSng((15 * SIbairitu)))
                            PFont = R.ChSiseFont(e)
                            P_namaeX = 調剤支援v12.PrintB.RightX(e, Adds, PFont, P_drug)
                            P_titleY = (Mokuyou_y + (10.5 * A_width) + Maxyokuyou_y * i) * (SIbairitu)
                            .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)
                        End If
                        Select Case I_kijyounai
                            Case 3, 5
                                ' Kinds 3 and 5 add the efficacy text in green under the name. It
                                ' starts at x 1 or x 21 and is fitted to end at x 150.
                                If I_kijyounai = 3 Then
                                    Ix = (Sm + 1) * (SIbairitu)
                                Else
                                    Ix = (Sm + 21) * (SIbairitu)
                                End If
                                Brush.Color = Color.FromArgb(255, 0, 150, 0)
                                Adds = Trim(y_kikimeT(I_drug).Text)
                                R = New PrintFontLen(Adds, FontN, CShort(14 * SIbairitu * A_width), CShort((Sm + L_teisuuWr(2)) * SIbairitu) - Ix)
                                PFont = R.ChSiseFont(e)
                                P_titleY = (Mokuyou_y + (16.5 * A_width) + Maxyokuyou_y * i) * (SIbairitu)
                                .DrawString(Adds, PFont, Brush, Ix, P_titleY)

                            Case 6
                                If IthisPoint = 1 Then
                                    ' Kind 6 closes the name band (6.8 × A_width high) with its
                                    ' own column separators. A rule from x 20 to x 180 then sets
                                    ' off the description area below it.
                                    .DrawLine(Pen, (Sm + L_teisuuWr(1)) * SIbairitu, (Mokuyou_y + (8.5F * A_width) + Maxyokuyou_y * i) * SIbairitu, (Sm + L_teisuuWr(1)) * SIbairitu, (Mokuyou_y + (8.5F * A_width) + (6.8F * A_width) + Maxyokuyou_y * i) * SIbairitu)
                                End If
                                .DrawLine(Pen, (Sm + L_teisuuWr(2)) * SIbairitu, (Mokuyou_y + (8.5F * A_width) + Maxyokuyou_y * i) * SIbairitu, (Sm + L_teisuuWr(2)) * SIbairitu, (Mokuyou_y + (8.5F * A_width) + (6.8F * A_width) + Maxyokuyou_y * i) * SIbairitu)
                                .DrawLine(Pen, (Sm + L_teisuuWr(0)) * SIbairitu, (Mokuyou_y + (8.5F * A_width) + (6.8F * A_width) + Maxyokuyou_y * i) * SIbairitu, (Sm + L_teisuuWr(3)) * SIbairitu, (Mokuyou_y + (8.5F * A_width) + (6.8F * A_width) + Maxyokuyou_y * i) * SIbairitu)

                                Dim cmn As OleDbCommand
                                Dim dR As OleDbDataReader = Nothing
                                cmn = New OleDbCommand
                                cmn.Connection = dr_ppCON
                                ' The drug is looked up by its displayed name, using the English
                                ' name column when the prescription is flagged English. OleDb
                                ' parameters are positional, so the parameter name given does not
                                ' matter.
                                If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                    cmn.CommandText = "SELECT * FROM DrugDatas WHERE D_engl_name=?"
                                Else
                                    cmn.CommandText = "SELECT * FROM DrugDatas WHERE D_name=?"
                                End If
                                cmn.Parameters.AddWithValue("D_name", Trim(y_drugT(I_drug).Text))

                                dR = cmn.ExecuteReader
                                If dR.HasRows Then
                                    Do While dR.Read
                                        ' Adds is reset on every record, so with several matches
                                        ' only the last record's text is printed.
                                        Adds = ""
                                        ' In both languages, whether an effect is shown depends on
                                        ' the custom column I_cust_sayou. Only the printed text
                                        ' switches to the English column.
                                        If Len(Trim(Usefle.StrCheck(dR("I_cust_sayou")))) > 0 Then
                                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                                Adds = "【Effect】" & Trim(Usefle.StrCheck(dR("I_engl_sayou")))
                                            Else
                                                Adds = "【作用】" & Trim(Usefle.StrCheck(dR("I_cust_sayou")))
                                            End If
                                        End If
                                        If Len(Trim(Usefle.StrCheck(dR("I_cust_tyuui")))) > 0 Then
                                            If InsuDataB.Benglish(InsuDataB.IpresNo) Then
                                                Adds = Adds & "　【Caution】" & Usefle.LeftStrSC(Trim(Usefle.StrCheck(dR("I_engl_tyuui"))), "。")
                                            Else
                                                ' The caution text goes through Usefle.LeftStrSC
                                                ' with the full stop character before it is appended
                                                ' after the effect.
                                                Adds = Adds & "　【注意】" & Usefle.LeftStrSC(Trim(Usefle.StrCheck(dR("I_cust_tyuui"))), "。")
                                            End If
                                        End If
                                    Loop
                                    Adds = Usefle.ClearKaigyou(Adds)

                                    Hum = 1
                                    ' The base font size follows the row height: 11 when
                                    ' Maxyokuyou_y ≥ 18, 10 from 14 to below 18, otherwise 9.
                                    Dim S_mojisu As Integer = 10
                                    If Maxyokuyou_y >= 18 Then
                                        S_mojisu = 11
                                    ElseIf Maxyokuyou_y >= 14 And Maxyokuyou_y < 18 Then
                                        S_mojisu = 10
                                    Else
                                        S_mojisu = 9
                                    End If

                                    ' Hum is the number of pieces the text is split into for font
                                    ' fitting, and only the first piece is measured. For example,
                                    ' 200 characters with Mm4X 1 give Hum 4, so the first 51
                                    ' characters are fitted to the 20–180 width less 0.5.
                                    If Len(Adds) > 150 Then
                                        If Mm4X < 1.0 Then
                                            Hum = 3
                                        Else
                                            Hum = 4
                                        End If
                                        R = New PrintFontLen(Microsoft.VisualBasic.Left(Adds, CInt(Len(Adds) / Hum + 1)), FontN, CShort(S_mojisu * SIbairitu), CShort((Sm + L_teisuuWr(3)) * SIbairitu) - ((Sm + L_teisuuWr(0) + 0.5) * SIbairitu))
                                        PFont = R.ChSiseFont(e)
                                        ' This line height is kept in P_tekiyou and later added to
                                        ' Mokuyou_y, which pushes all following rows down.
                                        P_tekiyou = .MeasureString("あ", PFont).Height
                                        ' If Hum lines take less height than the available part of
                                        ' the row, Hum is raised by one and the text is fitted
                                        ' again using a shorter sample.
                                        If .MeasureString("あ", PFont).Height * Hum < (((Maxyokuyou_y - 6.3) * SIbairitu) + P_tekiyou) / Hum * (Hum - 1) Then
                                            Hum += 1
                                            R = New PrintFontLen(Microsoft.VisualBasic.Left(Adds, CInt(Len(Adds) / Hum + 1)), FontN, CShort(S_mojisu * SIbairitu), CShort((Sm + L_teisuuWr(3)) * SIbairitu) - ((Sm + L_teisuuWr(0) + 0.5) * SIbairitu))
                                            PFont = R.ChSiseFont(e)
                                        End If

                                    Else
                                        If Mm4X < 1.0 Then
                                            Hum = 2
                                        Else
                                            Hum = 3
                                        End If
                                        R = New PrintFontLen(Microsoft.VisualBasic.Left(Adds, CInt(Len(Adds) / Hum + 1)), FontN, CShort(S_mojisu * SIbairitu), CShort((Sm + L_teisuuWr(3)) * SIbairitu) - ((Sm + L_teisuuWr(0) + 0.5) * SIbairitu))
                                        PFont = R.ChSiseFont(e)
                                        ' Short texts use the same test with a 0.9 margin and
                                        ' without the extra line height.
                                        If .MeasureString("あ", PFont).Height * Hum < ((Maxyokuyou_y - 6.3) * SIbairitu) * (Hum - 1) * 0.9 / Hum Then
                                            Hum += 1
                                            R = New PrintFontLen(Microsoft.VisualBasic.Left(Adds, CInt(Len(Adds) / Hum + 1)), FontN, CShort(S_mojisu * SIbairitu), CShort((Sm + L_teisuuWr(3)) * SIbairitu) - ((Sm + L_teisuuWr(0) + 0.5) * SIbairitu))
                                            PFont = R.ChSiseFont(e)
                                        End If
                                    End If


                                    Brush.Color = Color.FromArgb(255, 100, 0, 0)

                                    ' The description is wrapped in dark red from x 20.5 to x 180,
                                    ' starting 15.5 × A_width into the row.
                                    P_aidaY = 調剤支援v12.PrintB.PrintTextYmm(e, Adds, PFont, Brush, (Sm + L_teisuuWr(0) + 0.5) * SIbairitu, _
                                                       (Mokuyou_y + (15.5 * A_width) + Maxyokuyou_y * i) * SIbairitu, (Sm + L_teisuuWr(3)) * SIbairitu, 0, 0, 300)
                                End If

                                ' The reader and command are released for each row, so each kind 6
                                ' row runs its own query on dr_ppCON.
                                If Not dR.IsClosed Then
                                    dR.Close()
                                End If
                                If Not cmn Is Nothing Then
                                    cmn.Dispose()
                                End If

                        End Select

                        ''合計数印字
                        If I_kijyounai > 2 Then

                            ' Font and Y for the days and per-dose numbers depend on the kind.
                            ' Kind 6 uses 16 at 9.3, kinds 3 to 5 use 20 at 15.5, and kind 2 uses
                            ' 18 at 9.5 (all × A_width).
                            If I_kijyounai = 6 Then
                                PFont = New Font(FontN, CShort(16 * A_width * SIbairitu), FontStyle.Bold)
                                P_titleY = (Mokuyou_y + (9.3 * A_width) + Maxyokuyou_y * i) * SIbairitu
                            Else
                                PFont = New Font(FontN, CShort(20 * A_width * SIbairitu), FontStyle.Bold)
                                P_titleY = (Mokuyou_y + (15.5 * A_width) + Maxyokuyou_y * i) * SIbairitu
                            End If
                        Else
                            PFont = New Font(FontN, CShort(18 * A_width * SIbairitu), FontStyle.Bold)
                            P_titleY = (Mokuyou_y + (9.5 * A_width) + Maxyokuyou_y * i) * SIbairitu

                        End If
                        Brush.Color = ColorTranslator.FromOle(IniB.Lcolor_nai(3))


                        If IthisPoint = 1 Then
                            ' The days figure with the "日分" suffix is centred between x 120 and x
                            ' 150, but only when IthisPoint is 1.
                            Adds = InsuB.AcquTyouzaiSuuInsu(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, I_drug)), 1) & "日分"
                            P_namaeX = 調剤支援v12.PrintB.CenterX(e, Adds, PFont, (Sm + L_teisuuWr(1)) * (SIbairitu), (Sm + L_teisuuWr(2)) * SIbairitu)
                            .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)
                        End If

                        ' The per-dose amount is centred between x 150 and x 180.
                        Adds = Format(H_asa_hiru, "###,##0.##")
                        P_namaeX = 調剤支援v12.PrintB.CenterX(e, Adds, PFont, ((Sm + L_teisuuWr(2)) * SIbairitu), ((Sm + L_teisuuWr(3)) * SIbairitu))
                        '日数
                        .DrawString(Adds, PFont, Brush, P_namaeX, P_titleY)
                        ' bangou_row ends as the number of printed rows and sets the height of the
                        ' closing frame.
                        bangou_row = i + 1
                        i += 1

                    End If
                    ' P_tekiyou is still 0 unless this row's description took the long-text
                    ' branch, so only such rows shift the rows after them.
                    Mokuyou_y += P_tekiyou

                Next
                '行
                ''項目計
                .DrawLine(Pen, (Sm + 0) * SIbairitu, Smokuyou_y * SIbairitu, (Sm + 0) * SIbairitu, (Mokuyou_y + (9.5F * A_width) + Maxyokuyou_y * bangou_row) * SIbairitu)
                If I_kijyounai > 3 Then
                    .DrawLine(Pen, (Sm + L_teisuuWr(0)) * SIbairitu, Smokuyou_y * SIbairitu, (Sm + L_teisuuWr(0)) * SIbairitu, (Mokuyou_y + (9.5F * A_width) + Maxyokuyou_y * bangou_row) * SIbairitu)
                End If
                ' Kind 6 already drew its inner separators row by row, so the full-height lines at
                ' 120 and 150 are drawn only for the other kinds.
                If I_kijyounai <> 6 Then
                    If IthisPoint = 1 Then
                        .DrawLine(Pen, (Sm + L_teisuuWr(1)) * SIbairitu, Smokuyou_y * SIbairitu, _
                                  (Sm + L_teisuuWr(1)) * SIbairitu, (Mokuyou_y + (9.5F * A_width) + Maxyokuyou_y * bangou_row) * SIbairitu)
                    End If
                    .DrawLine(Pen, (Sm + L_teisuuWr(2)) * SIbairitu, Smokuyou_y * SIbairitu, _
                (Sm + L_teisuuWr(2)) * SIbairitu, (Mokuyou_y + (9.5F * A_width) + Maxyokuyou_y * bangou_row) * SIbairitu)
                End If
                .DrawLine(Pen, Sm * SIbairitu, (Mokuyou_y + (9.5F * A_width) + Maxyokuyou_y * bangou_row) * SIbairitu, _
                          (Sm + L_teisuuWr(3)) * SIbairitu, (Mokuyou_y + (9.5F * A_width) + Maxyokuyou_y * bangou_row) * SIbairitu)
                .DrawLine(Pen, (Sm + L_teisuuWr(3)) * SIbairitu, Smokuyou_y * SIbairitu, _
          (Sm + L_teisuuWr(3)) * SIbairitu, (Mokuyou_y + (9.5F * A_width) + Maxyokuyou_y * bangou_row) * SIbairitu)

            End If

            '空欄処方箋フォーマット挿入
            If IniB.Itai_blank = 2 _
                And My.Computer.FileSystem.FileExists(IniB.Simg_nai) Then

                ' Blank-area mode 2 draws a stock image sized by P_thight. With P_thight 1, it
                ' sits at x + 10, y + 185 and measures 60 × 50. With P_thight 0.5, it sits at x +
                ' 20, y + 207.5 and measures 30 × 25 (all × SIbairitu).
                Img = Image.FromFile(IniB.Simg_nai)
                .DrawImage(Img, CSng((Ix_iti + (10 * (1 / P_thight))) * SIbairitu), _
                           CSng(((Iy_iti + 185) + (45 * (1 - P_thight))) * SIbairitu), _
                           CSng((60 * SIbairitu) * P_thight), _
                           CSng((50 * SIbairitu) * P_thight))
                Img.Dispose()
            ElseIf IniB.Itai_blank = 3 And Len(IniB.Simg_blank) > 0 Then

                ''コメント
                Adds = IniB.Simg_blank
                ' Mode 3 wraps the configured comment text in the left half of the lower area,
                ' ending at x 85.
                PFont = New Font(FontN, CShort(18 * SIbairitu * Mm4X))
                Brush.Color = ColorTranslator.FromOle(IniB.Lcolor_nai(5))

                P_aidaY = 調剤支援v12.PrintB.PrintTextYmm(e, Adds, PFont, Brush, (Ix_iti + (1 * (1 / P_thight))) * SIbairitu, _
                                            (Iy_iti + 180 + (40 * (1 - Mm4X)) + (15 * Mm4X)) * SIbairitu, _
                                            (Ix_iti + 85) * SIbairitu, (0.8 * SIbairitu), 0, 50 * SIbairitu)
            ElseIf IniB.Itai_blank = 4 And mainB.Igrade = 4 And InsuB.AcquNameInsu(InsuDataB.Scust_pres_name(InsuDataB.IpresNo)) = kihonT0.Text Then
                Dim Pr_text1 As String
                ' Mode 4 needs grade 4 and a prescription name matching the printed patient name.
                ' It encodes the text from FileOutB.JAHISTC_OUT as a QR code.
                Pr_text1 = FileOutB.JAHISTC_OUT(yr_ppCON, dr_ppCON, 2, 1)
                ' QRcood_pri returns a height, which is used to place the caption directly under
                ' the code.
                Dim yy As Single = 調剤支援v12.PrintB.QRcood_pri(e, Pr_text1, CSng((Ix_iti + (1 * (1 / P_thight))) * SIbairitu), _
                                           CSng(((Iy_iti + 180) + (40 * (1 - Mm4X)) + (12 * Mm4X)) * SIbairitu), 1.0)
                PFont = New Font((IniB.Spr_font(3)), 11 * SIbairitu)
                .DrawString("お薬手帳データ", PFont, Brush, CSng((Ix_iti + (1 * (1 / P_thight))) * SIbairitu) + 1 * SIbairitu, _
                               CSng(((Iy_iti + 180) + (40 * (1 - Mm4X)) + (12 * Mm4X)) * SIbairitu) + yy)
            End If


            ' Footer: the dispensing date is drawn at x 85, and Smokuyou_y is reused as the top of
            ' the pharmacy block.
            Brush.Color = Color.FromArgb(255, 0, 0, 200)
            PFont = New Font(FontN, CShort(20 * SIbairitu * Mm4X))
            .DrawString("調剤日 " & kihonT1.Text, PFont, Brush, CSng(((Ix_iti + 85) * SIbairitu)), CSng(((Iy_iti + 190) + (40 * (1 - Mm4X))) * SIbairitu))
            Sm = (Ix_iti + 85)
            Smokuyou_y = (Iy_iti + 190) + (40 * (1 - Mm4X)) + (15 * Mm4X)

            Brush.Color = ColorTranslator.FromOle(IniB.Lcolor_nai(5))

            PFont = New Font(FontN, CShort(16 * SIbairitu * Mm4X))
            ' The address is wrapped between x 85 and x 180.
            P_aidaY = 調剤支援v12.PrintB.PrintTextYmm(e, PrivateB7.C_addres, PFont, Brush, (Sm * SIbairitu), Smokuyou_y * SIbairitu, _
                              (Sm + 95) * SIbairitu, 1.0, 0, 300)

            ' If the address wraps past one line, the phone, store and position lines move down by
            ' the overflow, as the usage text did above.
            If P_aidaY > (Smokuyou_y + (7 * Mm4X)) * (SIbairitu) Then
                Smokuyou_y += (P_aidaY - ((Smokuyou_y + (7 * Mm4X)) * (SIbairitu))) / SIbairitu
            End If

            '電話番号
            .DrawString(PrivateB7.C_tel, PFont, Brush, CSng(((Sm + 10) * SIbairitu)), CSng(((Smokuyou_y + (7 * Mm4X)) * (SIbairitu))))
            ' The store name is bold at 15 × Mm4X, and the position and staff name follow at 27 ×
            ' Mm4X.
            PFont = New Font(FontN, CShort(23 * SIbairitu * Mm4X), FontStyle.Bold)
            .DrawString(PrivateB7.C_tenmei, PFont, Brush, CSng(((Sm + 10) * SIbairitu)), CSng(((Smokuyou_y + (15 * Mm4X)) * (SIbairitu))))
            PFont = New Font(FontN, CShort(18 * SIbairitu * Mm4X))
            .DrawString(PrivateB7.C_position & "  " & kihonT2.Text, PFont, Brush, CSng(((Sm + 15) * SIbairitu)), CSng(((Smokuyou_y + (27 * Mm4X)) * (SIbairitu))))
            If mainB.NoPrivate = True Then
                Dim umie As Font
                ' The sample watermark uses a fixed size of 30 that is not scaled by SIbairitu,
                ' repeated at three diagonal positions.
                umie = New Font(FontN, 30, FontStyle.Bold)
                .DrawString("見本です", umie, Brush, 10 * SIbairitu, 50 * SIbairitu)
                .DrawString("見本です", umie, Brush, 30 * SIbairitu, 100 * SIbairitu)
                .DrawString("見本です", umie, Brush, 50 * SIbairitu, 150 * SIbairitu)
            End If

            ' Each call renders one complete page, so no further pages are requested.
            e.HasMorePages = False
            ' The result is True only on this normal path. If the user chooses Abort, the function
            ' returns its default False.
            POINT_PRINT = True

        End With
        Exit Function
ErrorHandler:
        ' Error number 450 is skipped silently with Resume Next. Every other error asks the user
        ' how to proceed.
        If Err.Number = 450 Then Resume Next

        '何れかのボタンで処理を選択します。
        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.DefaultButton1)
            Case MsgBoxResult.Abort         '[中止]      カーソルを元に戻して中止します。
                ' The cursor is restored before abandoning the page.
                System.Windows.Forms.Cursor.Current = Cursors.Default
                Exit Function
            Case MsgBoxResult.Retry         '[再試行]    処理を再試行します。
                ' Runs the failing statement again.
                Resume
            Case MsgBoxResult.Ignore        '[無視]      処理を続行します。
                ' Continues with the statement after the one that failed, so the label may be
                ' printed without the failed element.
                Resume Next
        End Select
    End Function
End Class
