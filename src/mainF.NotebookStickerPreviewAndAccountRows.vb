' Draws a notebook-style medicine sheet onto a paint surface and rebuilds the form's two add-on
' row panels for the current prescription, using InsuDataB data indexed by InsuDataB.IpresNo.
' NotebookPicPrint walks the prescription's groups and, inside each group, the drugs whose field 0
' matches the group's. It draws most text through PrintB.PrintTextYmmPic, and that call's return
' value becomes the next Y, so each block sits below the one before; the function returns the
' final Y to its caller. AccountKihonYakugaku rebuilds both add-on panels, the drug add-on display
' and the point display unless I_ii_continue for the prescription is 1. AccountShowBaseAdd and
' AccountShowConsAdd follow one pattern: dispose the old dynamic rows, count the comma-separated
' codes, size the arrays, then clone a template label and textbox for each code.
Imports System.Data.OleDb

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

#Region "印刷処理"
    ''' <summary>
    ''' Each X is SIx plus a column number times SIw times SIbairitu, where SIw is first reduced to
    ''' one percent of the width scaled by SIbairitu. For SIw 200 and SIbairitu 2, SIw becomes 4 and
    ''' column 20 lands 4*20*2 = 160 past SIx. The function returns the Y below the footer lines, or
    ''' 0 when error 9 ends drawing before the footer.
    ''' </summary>
    Private Function NotebookPicPrint(ByVal e As System.Windows.Forms.PaintEventArgs, _
                            ByVal SIx As Single, ByVal SIy As Single, ByVal SIw As Single, _
                            ByVal SIbairitu As Single, ByVal IFont_size As Integer, _
                            ByRef Bsize As Boolean) As Single
        '処方箋イメージ印刷処理
        Dim Qii, Qk, Mi As Integer
        ' The Slast_ values hold the previous kind, quantity, usage and doctor code, so a header
        ' is redrawn only when one of them changes; they start empty.
        Dim Slast_zai As String = "", Sdepa_name As String = ""
        Dim Sdoct_name As String = "", Slast_dhd As String = ""
        Dim Slast_suu As String = "", Slast_youhou As String = ""
        Dim StateSGra As String
        Dim Sbrush(8) As Color
        ' Right-edge limits, in percent columns: index 0 for full-width rules, 1 for amount,
        ' generic-name and effect text, 2 for the other wrapped text.
        Dim Gyou_spaces(2) As Single
        Dim Sfont As Font
        Dim SPblue_br As SolidBrush : Dim Spen1 As Pen
        Dim SsX, SsY As Single
        ' BaseYw is the running Y of the drug-name column and BaseYw2 that of the amount column.
        ' DocYw keeps the Y below the current doctor header so the rule at column 19 can be drawn
        ' down from it. All three start at 0.
        Dim BaseYw, BaseYw2, DocYw As Single
        Dim gWidthPPI As Single, gHeightPPI As Single
        Dim MMXY As Single, MM2XY As Single
        Dim share_length_tate As Single

        Dim tyouzaiCON As OleDbConnection
        Dim drugCON As OleDbConnection

        SPblue_br = New SolidBrush(Color.FromArgb(255, 0, 0, 200))
        Spen1 = New System.Drawing.Pen(Color.FromArgb(255, 0, 0, 0), 1)
        ' From here error 9 jumps to Err_CP, which releases resources and leaves; any other error
        ' resumes at the statement after the one that failed.
        On Error GoTo Err_CP

        '幅
        SIw = SIw / 100 * SIbairitu
        ' Nine colors are chosen by role (1 red, 2 green, 3 blue, 4 yellow, 5 to 8 further tints);
        ' when color printing is off, all nine are black.
        If IniB.Btack_color = True Then
            Sbrush(0) = Color.FromArgb(255, 0, 0, 0)                        '黒
            Sbrush(1) = Color.FromArgb(255, 200, 0, 0)                      '赤
            Sbrush(2) = Color.FromArgb(255, 0, 155, 0)                      '緑
            Sbrush(3) = Color.FromArgb(255, 0, 0, 200)                      '青
            Sbrush(4) = Color.FromArgb(255, 140, 140, 0)                    '黄
            Sbrush(5) = Color.FromArgb(255, 0, 100, 80)
            Sbrush(6) = Color.FromArgb(255, 50, 0, 120)
            Sbrush(7) = Color.FromArgb(255, 100, 0, 50)
            Sbrush(8) = Color.FromArgb(255, 140, 0, 140)
        Else
            For Qii = 0 To 8
                Sbrush(Qii) = Color.FromArgb(255, 0, 0, 0)                        '黒
            Next
        End If
        ' With picture and effect printing both on, limit 1 is 92, so amount and generic-name text
        ' stop where the drug picture rectangle starts at column 92.
        If IniB.Btack_picture = True And IniB.Btack_kounou = True Then
            Gyou_spaces(0) = 100 : Gyou_spaces(1) = 92 : Gyou_spaces(2) = 99
        Else
            Gyou_spaces(0) = 99 : Gyou_spaces(1) = 98 : Gyou_spaces(2) = 98
        End If

        Dim gra As Graphics = e.Graphics
        ' 1440 twips per inch divided by the DPI gives twips per pixel, 15 at 96 DPI. 56.7 twips
        ' per millimetre divided by 15 gives about 3.78 pixels per millimetre in MM2XY;
        ' share_length_tate is the vertical counterpart.
        gWidthPPI = 1440 / gra.DpiX
        gHeightPPI = 1440 / gra.DpiY
        MMXY = 56.7
        MM2XY = MMXY / gWidthPPI
        share_length_tate = MMXY / gHeightPPI

        '基本料分印刷
        SPblue_br.Color = Sbrush(7)
        ' The heading font is one point larger than the item font. If the prescription date below
        ' is not a valid date, this larger font stays in use for all the item text.
        Sfont = New System.Drawing.Font(IniB.Spr_font(1), IFont_size + 1)    'Group Header Printing 2005.09.20
        SsX = SIw * 8 * SIbairitu + SIx
        SsY = BaseYw + 0.6 * SIbairitu + SIy
        StateSGra = InsuB.AcquNameInsu(custT0.Text) & " 様のお薬です"
        gra.DrawString(StateSGra, Sfont, SPblue_br, SsX, SsY)
        ' BaseYw starts at 0, so for SIbairitu 2 and SIy 10 the next block begins at 0 + 1.2 + 10
        ' + 6 = 17.2.
        BaseYw = BaseYw + 0.6 * SIbairitu + SIy + 3 * SIbairitu

        ' The date and the text of cons_hospT0 print only when the stored prescription date
        ' parses; otherwise nothing is drawn here and BaseYw is unchanged.
        If IsDate(InsuDataB.Scons_pres_date(InsuDataB.IpresNo)) = True Then
            SPblue_br.Color = Sbrush(6)
            Sfont.Dispose() : Sfont = New System.Drawing.Font(IniB.Spr_font(1), IFont_size)         'Item Printing 2005.09.20
            StateSGra = Usefle.DateJapan(CDate(InsuDataB.Scons_pres_date(InsuDataB.IpresNo)), 1) & "　　" & InsuB.SharpRemoveInsu(cons_hospT0.Text)
            BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 5 * SIbairitu + SIx, BaseYw + 0.6 * SIbairitu, SIw * Gyou_spaces(2) * SIbairitu + SIx, 0.2, 0, 300)
        End If

        '医薬品名印刷
        tyouzaiCON = mainB.OpenNewTyouzaiCON() : drugCON = mainB.OpenNewDrugCON()

        BaseYw = BaseYw + 0.4
        ' Izai_array_suu is an inclusive upper bound, so every group from 0 to it is visited. Each
        ' group ends with its usage line, and a separator rule goes between groups.
        For Qii = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            ' The doctor header prints only when the doctor code changes between groups.
            ' Slast_dhd starts empty, so the first group prints unless its code is empty
            ' too.
            If Slast_dhd <> InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Qii) Then
                Slast_dhd = InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Qii)
                Sdoct_name = InsuB.AcquNameInsu(InsuB.ConvDHDInsu(tyouzaiCON, InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Qii), 0, False))
                Sdepa_name = InsuB.ConvDHDInsu(tyouzaiCON, InsuDataB.Spres_zai(InsuDataB.IpresNo, 2, Qii), 2, False)
                ' From the second group on, a rule separates the groups and closes the column 19
                ' line from the previous header's DocYw down to the current Y.
                If Qii > 0 Then
                    Spen1.Width = 0.1
                    gra.DrawLine(Spen1, (SIw * 1 * SIbairitu) + SIx, BaseYw, SIw * 20 * SIbairitu + SIx, BaseYw)    'up line
                    gra.DrawLine(Spen1, SIw * 19 * SIbairitu + SIx, DocYw, (SIw * 19 * SIbairitu) + SIx, BaseYw)  'left line
                End If
                SPblue_br.Color = Sbrush(7)
                StateSGra = Sdepa_name & "　　" & Sdoct_name & " 医師"
                ' DocYw becomes the Y below the doctor header; this group's drug rows and its left
                ' rule start from it.
                DocYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 20 * SIbairitu + SIx, BaseYw + 0.6 * SIbairitu, SIw * Gyou_spaces(2) * SIbairitu + SIx, 0.2, 0, 300)

                Spen1.Width = 0.1
                gra.DrawLine(Spen1, (SIw * 1 * SIbairitu) + SIx, DocYw, (SIw * Gyou_spaces(0) * SIbairitu) + SIx, DocYw)  'docter start down line
                BaseYw = DocYw
            End If

            ' Every drug index is scanned for each group, and only drugs whose field 0 equals the
            ' group's field 0 print, so drugs inside a group appear in drug-index order.
            For Qk = 0 To InsuDataB.Idrug_array_suu(InsuDataB.IpresNo)
                If InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Qk) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, Qii) Then
                    ' The quantity header prints when the quantity text, field 7 or field 6
                    ' differs from the last header, so consecutive drugs sharing all three show it
                    ' once.
                    If j_suuT(Qk).Text <> Slast_suu Or Slast_youhou <> InsuDataB.PD_PZdataInDa(InsuDataB.IpresNo, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Qk), 7) Or Slast_zai <> InsuDataB.PD_PZdataInDa(InsuDataB.IpresNo, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Qk), 6) Then
                        Slast_suu = j_suuT(Qk).Text : Slast_youhou = InsuDataB.PD_PZdataInDa(InsuDataB.IpresNo, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Qk), 7)
                        BaseYw2 = BaseYw
                        ' Qk counts over all drugs, so this rule is skipped only for drug 0, not
                        ' for the first drug of each later group.
                        If Qk > 0 Then
                            gra.DrawLine(Spen1, (SIw * 1 * SIbairitu) + SIx, BaseYw2, (SIw * 20 * SIbairitu) + SIx, BaseYw2) 'item up line
                        End If
                        SPblue_br.Color = Sbrush(7)
                        Slast_zai = InsuDataB.PD_PZdataInDa(InsuDataB.IpresNo, InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Qk), 6)  'Item main Printing
                        ' Kinds in this list get the 日分 suffix, 屯服 gets 回分, and any other kind
                        ' prints the bare quantity; quantity 14 with kind 内服 prints 14日分.
                        If Slast_zai = "内服" Or Slast_zai = "一包" Or Slast_zai = "内服_1" Or Slast_zai = "湯" Or Slast_zai = "内滴" Or Slast_zai = "浸煎" Then
                            StateSGra = Slast_suu & "日分"
                        ElseIf Slast_zai = "屯服" Then
                            StateSGra = Slast_suu & "回分"
                        Else
                            StateSGra = Slast_suu
                        End If
                        SsX = SIw * 3 * SIbairitu + SIx : SsY = BaseYw2 + 0.6 * SIbairitu
                        gra.DrawString(StateSGra, Sfont, SPblue_br, SsX, SsY)
                    End If

                    ' BaseYw2 restarts at the row's top so the amount column at 80 and the name
                    ' column at 20 begin on the same line.
                    BaseYw2 = BaseYw

                    'Picture print
                    If IniB.Btack_picture = True And IniB.Btack_kounou = True And no_stPicturCH.Checked = True And Len(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 4, Qk)) > 1 And My.Computer.FileSystem.FileExists(IniB.Spic_dir & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 4, Qk)) = True Then
                        Dim Himage As System.Drawing.Image = System.Drawing.Image.FromFile(IniB.Spic_dir & InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 4, Qk))
                        ' 出力する矩形
                        Dim rect As System.Drawing.RectangleF = New System.Drawing.RectangleF(SIw * 92 * SIbairitu + SIx, BaseYw + 0.6 * SIbairitu, 7.5 * SIbairitu, 6.5 * SIbairitu)
                        ' 元画像の矩形
                        Dim rect2 As System.Drawing.RectangleF = _
                            New System.Drawing.RectangleF(IniB.SIimg_iti(2), IniB.SIimg_iti(3), IniB.SIimg_iti(4), IniB.SIimg_iti(5))
                        gra.DrawImage(Himage, rect, rect2, GraphicsUnit.Pixel)
                        ' Image.FromFile keeps the file locked until disposal, so disposing here
                        ' frees it row by row.
                        Himage.Dispose()
                    End If

                    ' Internal-use drugs that are not 屯服 get color 3. Otherwise a drug gets color
                    ' 2 when its group, found by using the drug's field 0 as the group index, is
                    ' 屯服, and color 1 in all other cases.
                    If ReseB.AcquZaikeiRese(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 5, Qk), "") = "内用薬" And Slast_zai <> "屯服" Then
                        SPblue_br.Color = Sbrush(3)     'Item Naifuku Blue Printing
                    Else
                        If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, CInt(InsuDataB.Spres_drug(InsuDataB.IpresNo, 0, Qk))) = "屯服" Then
                            SPblue_br.Color = Sbrush(2)
                        Else
                            SPblue_br.Color = Sbrush(1)     'Item Nenkou Red Printing
                        End If
                    End If
                    ' When NoPrivate is set, only the first five characters of the drug name are
                    ' drawn.
                    If mainB.NoPrivate = False Then
                        StateSGra = Trim(j_drugT(Qk).Text)
                        BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 20 * SIbairitu + SIx, BaseYw + 0.6 * SIbairitu, SIw * 80 * SIbairitu + SIx, 0.1, 0, 300)
                    Else
                        StateSGra = Microsoft.VisualBasic.Left(Trim(j_drugT(Qk).Text), 5)
                        BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 20 * SIbairitu + SIx, BaseYw + 0.6 * SIbairitu, SIw * 80 * SIbairitu + SIx, 0.1, 0, 300)
                    End If

                    SPblue_br.Color = Sbrush(5)     'Item Gray_flame Printing2015/04
                    ' The amount is Val of field 2 passed through Format with an empty pattern,
                    ' followed by the first two characters of Sdrug_pres_Data field 3.
                    StateSGra = Format(Val(InsuDataB.Spres_drug(InsuDataB.IpresNo, 2, Qk)), "") & Microsoft.VisualBasic.Left(InsuDataB.Sdrug_pres_Data(InsuDataB.IpresNo, 3, Qk), 2)
                    BaseYw2 = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 80 * SIbairitu + SIx, BaseYw2 + 0.6 * SIbairitu, SIw * Gyou_spaces(1) * SIbairitu + SIx, 0.1, 0, 300)

                    ' A field 12 code ending in ZZZ takes this branch even when it is nine
                    ' characters long; the 【処】 prefixed name is used only for other nine-character
                    ' codes.
                    If no_stGeneCH.Checked = True AndAlso Microsoft.VisualBasic.Right(InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Qk), 3) = "ZZZ" Then
                        'general medicine
                        SPblue_br.Color = Sbrush(8)
                        StateSGra = InsuB.ConvGeneralInsu(drugCON, InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Qk), 2, False)
                        BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 20 * SIbairitu + SIx, BaseYw + 0.4 * SIbairitu, SIw * Gyou_spaces(1) * SIbairitu + SIx, 0.1, 0, 300)
                    ElseIf no_stGeneCH.Checked = True AndAlso Len(InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Qk)) = 9 Then
                        'general medicine
                        SPblue_br.Color = Sbrush(8)
                        StateSGra = "【処】" & InsuB.ConvDrugInsu(drugCON, InsuDataB.Spres_drug(InsuDataB.IpresNo, 12, Qk), 1, False)
                        BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 20 * SIbairitu + SIx, BaseYw + 0.4 * SIbairitu, SIw * Gyou_spaces(1) * SIbairitu + SIx, 0.1, 0, 300)
                    End If
                    ' The text of j_kikimeT for this drug goes under the name, in the same column.
                    If IniB.Btack_kounou = True And no_stEffectCH.Checked = True Then
                        SPblue_br.Color = Sbrush(4)     'Item Kikime Yellow Printing
                        StateSGra = j_kikimeT(Qk).Text
                        BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 20 * SIbairitu + SIx, BaseYw + 0.4 * SIbairitu, SIw * Gyou_spaces(1) * SIbairitu + SIx, 0.1, 0, 300)
                    End If

                    ' The row ends at the lower of the two columns: if the name wraps to Y 50 and
                    ' the amount ends at 44, the next row starts at 50.
                    If BaseYw < BaseYw2 Then
                        BaseYw = BaseYw2
                    End If
                    ' Mi remembers the last matching drug; a group with no matching drug keeps the
                    ' previous value, which starts at 0.
                    Mi = Qk
                End If
                ' This reset runs for every Qk, matched or not, so BaseYw2 never lags behind the
                ' name column.
                BaseYw2 = BaseYw
            Next

            SPblue_br.Color = Sbrush(6)     'Item Ca day Blue Printing
            ' Slast_zai is the kind of the last drug that changed the header.
            StateSGra = Slast_zai & "　" & Trim(j_youhouT(Mi).Text)
            ' The usage text comes from the group's last printed drug and is placed at BaseYw with
            ' no extra gap, closing the group.
            BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 30 * SIbairitu + SIx, BaseYw, SIw * Gyou_spaces(2) * SIbairitu + SIx, 0.2, 0, 300)
            'next line
            If Qii < InsuDataB.Izai_array_suu(InsuDataB.IpresNo) Then
                ' The rule between groups starts at column 20, leaving the doctor column open; the
                ' last group gets the full-width rule after the loop instead.
                gra.DrawLine(Spen1, (SIw * 20 * SIbairitu) + SIx, BaseYw, SIw * Gyou_spaces(0) * SIbairitu + SIx, BaseYw)
            End If
        Next

        mainB.CloseNewTyouzaiCON(tyouzaiCON) : mainB.CloseNewDrugCON(drugCON)
        ' The bottom rule spans from column 1, and the column 19 line is closed for the last
        ' doctor group.
        gra.DrawLine(Spen1, (SIw * 1 * SIbairitu) + SIx, BaseYw, SIw * Gyou_spaces(0) * SIbairitu + SIx, BaseYw)
        gra.DrawLine(Spen1, SIw * 19 * SIbairitu + SIx, DocYw, (SIw * 19 * SIbairitu) + SIx, BaseYw)   'last drug left line

        ' The fixed bracketed note prints only when Bsougo_nasi is true and its checkbox is
        ' ticked.
        If DX_BasB.Bsougo_nasi = True And no_stInterCH.Checked = True Then
            SPblue_br.Color = Sbrush(1)     'Item Final Red
            StateSGra = "[ 相互作用確認済み ]"
            BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 2 * SIbairitu + SIx, BaseYw + 0.8 * SIbairitu, SIw * Gyou_spaces(2) * SIbairitu + SIx, 0.2, 0, 300)
        End If

        SPblue_br.Color = Sbrush(6)
        StateSGra = no_commentT.Text
        BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 2 * SIbairitu + SIx, BaseYw + 0.8 * SIbairitu, SIw * Gyou_spaces(2) * SIbairitu + SIx, 0.2, 0, 300)

        ' The memo text prints only for Igrade 4 and above.
        If mainB.Igrade > 3 Then
            SPblue_br.Color = Sbrush(1)     'Item Final Red
            StateSGra = no_memoT.Text
            BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 2 * SIbairitu + SIx, BaseYw + 0.8 * SIbairitu, SIw * Gyou_spaces(2) * SIbairitu + SIx, 0.2, 0, 300)
        End If

        ' The bold line with Scust_pres_kakari_ya prints only when that value is set and
        ' Scust_pres_yakkyoku is empty.
        If Len(InsuDataB.Scust_pres_kakari_ya(InsuDataB.IpresNo)) > 0 Then
            If Len(InsuDataB.Scust_pres_yakkyoku(InsuDataB.IpresNo)) < 1 Then
                Sfont.Dispose() : Sfont = New System.Drawing.Font(IniB.Spr_font(1), IFont_size + 1, FontStyle.Bold)  'Item Printing 2005.09.20
                SPblue_br.Color = Sbrush(1)     'Item Final Red
                StateSGra = "かかりつけ薬剤師 " & InsuDataB.Scust_pres_kakari_ya(InsuDataB.IpresNo)
                BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 20 * SIbairitu + SIx, BaseYw + 0.8 * SIbairitu, SIw * Gyou_spaces(2) * SIbairitu + SIx, 0.2, 0, 300)
            End If
        End If

        ' The font is rebuilt at the plain heading size because the step before may have left it
        ' bold.
        Sfont.Dispose() : Sfont = New System.Drawing.Font(IniB.Spr_font(1), IFont_size + 1)  'Item Printing 2005.09.20
        SPblue_br.Color = Sbrush(7)
        StateSGra = PrivateB7.C_tenmei & "　　" & PrivateB7.C_tel
        BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 5 * SIbairitu + SIx, BaseYw + 1.5 * SIbairitu, SIw * Gyou_spaces(2) * SIbairitu + SIx, 0.2, 0, 300)
        SPblue_br.Color = Sbrush(7)
        StateSGra = "調剤　" & PrivateB7.C_position & " " & IniB.S_yakuzai
        BaseYw = 調剤支援v12.PrintB.PrintTextYmmPic(e, StateSGra, Sfont, SPblue_br, SIw * 20 * SIbairitu + SIx, BaseYw + 1.5 * SIbairitu, SIw * Gyou_spaces(2) * SIbairitu + SIx, 0.2, 0, 300)
        ' The return value is taken before the stamp, so the stamp drawn at the top-left never
        ' moves the reported Y.
        NotebookPicPrint = BaseYw

        If mainB.NoPrivate = True Then
            ' The stamp is drawn twice, the second copy 10 right and 20 down from SIx and SIy, in
            ' whichever color was set last.
            StateSGra = "見本です"
            Sfont.Dispose() : Sfont = New System.Drawing.Font(IniB.Spr_font(1), 15, FontStyle.Bold)
            SsX = SIx : SsY = SIy
            gra.DrawString(StateSGra, Sfont, SPblue_br, SsX, SsY)
            SsX = SIx + 10 : SsY = SIy + 20
            gra.DrawString(StateSGra, Sfont, SPblue_br, SsX, SsY)
        End If

        ' gra belongs to the paint event and is only released here, not disposed; the font, brush
        ' and pen were created in this function and are disposed.
        gra = Nothing
        Sfont.Dispose() : SPblue_br.Dispose() : Spen1.Dispose()
        Exit Function
Err_CP:
        ' Error 9 is subscript out of range, so any array index past its bounds stops drawing
        ' after the connections close. The return value stays 0 if this happens before the footer.
        If Err.Number = 9 Then
            mainB.CloseNewTyouzaiCON(tyouzaiCON) : mainB.CloseNewDrugCON(drugCON)
            If Sfont IsNot Nothing Then Sfont.Dispose()
            SPblue_br.Dispose() : Spen1.Dispose()
            Exit Function
        End If
        ' Any other error skips the failing statement and drawing continues.
        Resume Next
    End Function

    ''' <summary>
    ''' Unless I_ii_continue for the current prescription is 1, the add-on panels and the point
    ''' display are rebuilt from InsuDataB; both lists are enabled either way.
    ''' </summary>
    Private Sub AccountKihonYakugaku()
        If I_ii_continue(InsuDataB.IpresNo) <> 1 Then
            AccountShowBaseAdd()
            AccountShowConsAdd()
            AccountShowDrugAdd()
            AccountTensuuHyouzi(InsuDataB.IpresNo)
        End If
        bas_addLI.Enabled = True
        co_addLI.Enabled = True
    End Sub
#End Region

#Region "加算追加表示"
    ''' <summary>
    ''' Builds one label and textbox pair for each comma-separated code in Spres_bas_add, cloned
    ''' from bas_addL0 and bas_addT0 and stacked downward. With no codes the arrays stay Nothing and
    ''' Ibas_copy_suu is 0.
    ''' </summary>
    Public Sub AccountShowBaseAdd()
        Dim ii, i, j, K_buf, Irow_gap, Irow_pitch, Irow_top As Integer
        Dim StemP, Stem As String

        Me.SuspendLayout()
        ' Old rows are removed from the group box and disposed, last first, before the arrays are
        ' cleared.
        If acc_bas_addL IsNot Nothing Then
            For ii = UBound(acc_bas_addL) To 0 Step -1
                bas_addGB.Controls.Remove(acc_bas_addL(ii))
                bas_addGB.Controls.Remove(acc_bas_addT(ii))
                If acc_bas_addT(ii) IsNot Nothing Then acc_bas_addL(ii).Dispose() : acc_bas_addT(ii).Dispose()
            Next
        End If
        acc_bas_addL = Nothing : acc_bas_addT = Nothing
        Ibas_copy_suu = 0   '個数
        Irow_gap = 1
        Irow_pitch = bas_addT0.Height + Irow_gap
        If InsuDataB.Spres_bas_add(InsuDataB.IpresNo) <> "" Then
            Stem = InsuDataB.Spres_bas_add(InsuDataB.IpresNo) : j = 0
            ' The first pass only counts codes so the arrays can be sized; three codes give arrays
            ' indexed 0 to 2.
            Do Until Stem = ""
                StemP = Usefle.LeftStrS(Stem, ",") : Stem = Usefle.RightStr(Stem, ",") : Ibas_copy_suu = Ibas_copy_suu + 1
            Loop

            ReDim acc_bas_addL(Ibas_copy_suu - 1) : ReDim acc_bas_addT(Ibas_copy_suu - 1)
            Stem = InsuDataB.Spres_bas_add(InsuDataB.IpresNo)
            j = 0
            Do Until Stem = ""
                StemP = Usefle.LeftStrS(Stem, ",") : Stem = Usefle.RightStr(Stem, ",")
                ' A code without x gets its points from AcquKasanPointInsu, passing Ipres_kihon
                ' when master field 10 is 5 and K_buf otherwise, which stays 0 in this method. A
                ' code with x takes its points from split part 3 through CShort.
                If InStr(StemP, "x") = 0 Then
                    If ReseB.AcquTyouMastRese(StemP, 10) = "5" Then
                        j = InsuB.AcquKasanPointInsu(StemP, InsuDataB.Ipres_kihon(InsuDataB.IpresNo))
                    Else
                        j = InsuB.AcquKasanPointInsu(StemP, K_buf)
                    End If
                Else
                    j = CShort(InsuB.AcquKasanSplitInsu(StemP, 3))
                End If
                ' Row i is offset by i times the pitch; with a 20-pixel template textbox and gap
                ' 1, the third row sits 42 below the template.
                Irow_top = Irow_pitch * i
                acc_bas_addL(i) = New Label() : Usefle.CtlCopyArrayLbl(bas_addL0, acc_bas_addL(i), bas_addL0.Left, bas_addL0.Top + Irow_top) : bas_addGB.Controls.Add(acc_bas_addL(i)) : acc_bas_addL(i).BringToFront()
                acc_bas_addT(i) = New TextBox() : Usefle.CtlCopyArrayTxt(bas_addT0, acc_bas_addT(i), bas_addT0.Left, bas_addT0.Top + Irow_top) : bas_addGB.Controls.Add(acc_bas_addT(i)) : acc_bas_addT(i).BringToFront()

                ' The label is the master name of the code, or of split part 2 for a code
                ' containing x.
                If InStr(StemP, "x") = 0 Then acc_bas_addL(i).Text = ReseB.AcquTyouMastRese(StemP, 5) Else acc_bas_addL(i).Text = ReseB.AcquTyouMastRese(InsuB.AcquKasanSplitInsu(StemP, 2), 5)
                ' The point value is shown as text, and i moves to the next row slot.
                acc_bas_addT(i).Text = j : i = i + 1
            Loop
        End If
        ' ResumeLayout(False) leaves the new controls to the next layout pass instead of forcing
        ' one now.
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Same pattern as AccountShowBaseAdd, but for Spres_co_add, co_addGB and its templates, with a
    ''' row gap of 3; with a 20-pixel template the third row sits 46 below.
    ''' </summary>
    Public Sub AccountShowConsAdd()
        Dim ii, i, j, K_buf, Irow_gap, Irow_pitch, Irow_top As Integer
        Dim StemP, Stem As String

        Me.SuspendLayout()
        If acc_co_addL IsNot Nothing Then
            For ii = UBound(acc_co_addL) To 0 Step -1
                co_addGB.Controls.Remove(acc_co_addL(ii))
                co_addGB.Controls.Remove(acc_co_addT(ii))
                If acc_co_addT(ii) IsNot Nothing Then acc_co_addL(ii).Dispose() : acc_co_addT(ii).Dispose()
            Next
        End If
        acc_co_addL = Nothing : acc_co_addT = Nothing
        Ico_copy_suu = 0   '個数
        Irow_gap = 3
        Irow_pitch = co_addT0.Height + Irow_gap
        If InsuDataB.Spres_co_add(InsuDataB.IpresNo) <> "" Then
            Stem = InsuDataB.Spres_co_add(InsuDataB.IpresNo) : j = 0
            Do Until Stem = ""
                StemP = Usefle.LeftStrS(Stem, ",") : Stem = Usefle.RightStr(Stem, ",") : Ico_copy_suu = Ico_copy_suu + 1
            Loop

            ReDim acc_co_addL(Ico_copy_suu - 1) : ReDim acc_co_addT(Ico_copy_suu - 1)
            Stem = InsuDataB.Spres_co_add(InsuDataB.IpresNo)
            j = 0
            Do Until Stem = ""
                StemP = Usefle.LeftStrS(Stem, ",") : Stem = Usefle.RightStr(Stem, ",")
                If InStr(StemP, "x") = 0 Then
                    If ReseB.AcquTyouMastRese(StemP, 10) = "5" Then
                        j = InsuB.AcquKasanPointInsu(StemP, InsuDataB.Ipres_kihon(InsuDataB.IpresNo))
                    Else
                        j = InsuB.AcquKasanPointInsu(StemP, K_buf)
                    End If
                Else
                    ' CShort raises an error for text that is not numeric or is outside the Short
                    ' range, and this method has no handler, so such an error reaches the caller.
                    j = CShort(InsuB.AcquKasanSplitInsu(StemP, 3))
                End If
                Irow_top = Irow_pitch * i
                acc_co_addL(i) = New Label() : Usefle.CtlCopyArrayLbl(co_addL0, acc_co_addL(i), co_addL0.Left, co_addL0.Top + Irow_top) : co_addGB.Controls.Add(acc_co_addL(i)) : acc_co_addL(i).BringToFront()
                acc_co_addT(i) = New TextBox() : Usefle.CtlCopyArrayTxt(co_addT0, acc_co_addT(i), co_addT0.Left, co_addT0.Top + Irow_top) : co_addGB.Controls.Add(acc_co_addT(i)) : acc_co_addT(i).BringToFront()

                If InStr(StemP, "x") = 0 Then acc_co_addL(i).Text = ReseB.AcquTyouMastRese(StemP, 5) Else acc_co_addL(i).Text = ReseB.AcquTyouMastRese(InsuB.AcquKasanSplitInsu(StemP, 2), 5)
                acc_co_addT(i).Text = j : i = i + 1
            Loop
        End If
        Me.ResumeLayout(False)
    End Sub

#End Region

End Class
