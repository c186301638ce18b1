' Draws one prescription's notebook sticker onto a print page and returns the vertical position
' reached after the pharmacist line. After a title and an optional date line, it walks the dosage
' groups in Spres_zai and, inside each, the drugs in Spres_drug whose field 0 matches the group's.
' For each drug it prints a shared day or dose label, the name, the quantity, an optional picture,
' a generic or prescribed name and effect text, separated by thin rules. Layout depends on a
' running y value (aw, then Lin_mae) that each PrintTextYmm call advances, while Lin_last and
' Linep2 hold column tops. The two database connections are opened before the loop and closed
' after it, or in the error handler on error 9.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.Text.Encoding
Imports System.Math
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

#Region "NotebookPriPrint(e, SIx, SIy, SIw, SIbairitu, IFont_size, ref Bsize)"
    ''' <summary>
    ''' Horizontal positions are percentages of the page width. SIw is rescaled first, and each x is
    ''' then SIw * percent * SIbairitu + SIx. The return value is Lin_start, not the y after the
    ''' sample text.
    ''' </summary>
    Private Function NotebookPriPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByVal SIw As Single, ByVal SIbairitu As Single, ByVal IFont_size As Integer, ByRef Bsize As Boolean) As Single

        Dim Linep1, Linep2, Lin_start, Lin_mae As Single
        Dim Lin_last As Single
        Dim aw As Single

        Dim Slast_dhd, Sdoct_name As String

        Dim Istencil As Integer
        Dim Z, k, IkeepDX As Integer
        Dim CbackL() As System.Drawing.Color
        Dim CSolid As System.Drawing.SolidBrush
        Dim meFont As System.Drawing.Font
        Dim Pn_size As System.Drawing.Pen
        Dim ASize As Single
        Dim Cpw() As Single
        Dim SsY As Single
        Dim Slast_suu As String = ""
        Dim Slast_zai As String = ""
        Dim Sdepa_name As String = ""
        Dim Slast_youhou As String = ""

        ' CbackL holds nine role colours, and the inline notes name some roles. Cpw holds three
        ' right edges as width percentages: the long rule, the quantity and extra-text column, and
        ' full-width text.
        ReDim CbackL(8)
        ReDim Cpw(2)
        CSolid = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(255, 0, 0, 200))
        Pn_size = New System.Drawing.Pen(System.Drawing.Color.FromArgb(255, 0, 0, 0), 1.0)

        On Error GoTo err_PriPrint

        ' Example: SIw = 300 and SIbairitu = 2 give SIw = 6, so SIw * 20 * SIbairitu + SIx puts x
        ' at 240 + SIx.
        SIw = SIw / 100 * SIbairitu

        ' When colour printing is off, all nine roles are black, so the colour choices made later
        ' have no visible effect.
        If IniB.Btack_color = True Then
            CbackL(0) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            CbackL(1) = System.Drawing.Color.FromArgb(255, 200, 0, 0)
            CbackL(2) = System.Drawing.Color.FromArgb(255, 0, 155, 0) '屯服
            CbackL(3) = System.Drawing.Color.FromArgb(255, 0, 0, 200) '内服
            CbackL(4) = System.Drawing.Color.FromArgb(255, 140, 140, 0)
            CbackL(5) = System.Drawing.Color.FromArgb(255, 0, 100, 80) '数・型
            CbackL(6) = System.Drawing.Color.FromArgb(255, 50, 0, 120) '備考
            CbackL(7) = System.Drawing.Color.FromArgb(255, 100, 0, 50)
            CbackL(8) = System.Drawing.Color.FromArgb(255, 140, 0, 140)
        Else
            For Istencil = 0 To 8
                CbackL(Istencil) = System.Drawing.Color.FromArgb(255, 0, 0, 0)
            Next
        End If
        ' With pictures enabled, the quantity column stops at 92 percent, which leaves room for
        ' the image drawn at SIw * 92.
        If IniB.Btack_picture And IniB.Btack_kounou Then
            Cpw(0) = 100
            Cpw(1) = 92
            Cpw(2) = 99
        Else
            Cpw(0) = 99
            Cpw(1) = 98
            Cpw(2) = 98
        End If
        Dim outstr As String
        Dim drugCON, tyouzaiCON As OleDbConnection
        Dim SsX, Refx, Refy, Mxok, Mxyy, Mlen As Single
        Dim memeRect As RectangleF
        Dim StsrcRect As RectangleF

        Dim g As System.Drawing.Graphics = e.Graphics

        ' These are twips per device pixel. 56.7 twips is one millimetre, so at 96 DPI Mxok is 15
        ' and Refx is 3.78 pixels per millimetre.
        Mxok = 1440 / g.DpiX
        Mxyy = 1440 / g.DpiY
        Mlen = 56.7
        Refx = Mlen / Mxok
        Refy = Mlen / Mxyy
        CSolid.Color = CbackL(7)
        meFont = New System.Drawing.Font(IniB.Spr_font(1), IFont_size + 1)
        SsX = SIw * 8 * SIbairitu + SIx
        ' aw is still zero here, so the title sits 0.6 * SIbairitu below SIy.
        SsY = aw + 0.6 * SIbairitu + SIy
        outstr = AcquNameInsu(custT0.Text) & " 様のお薬です"
        g.DrawString(outstr, meFont, CSolid, SsX, SsY)
        ASize = 3
        ' After the title, aw advances by its offset plus ASize (3) times the scale. The date line
        ' below then starts from there.
        aw = aw + 0.6 * SIbairitu + SIy + ASize * SIbairitu
        ' The date and hospital line is printed only when the stored date parses. Its font drops
        ' to IFont_size and stays at that size for the drug lines.
        If IsDate(Scons_pres_date(IpresNo)) Then
            CSolid.Color = CbackL(6)
            meFont.Dispose()
            meFont = New System.Drawing.Font(IniB.Spr_font(1), IFont_size)
            outstr = DateJapan(CDate(Scons_pres_date(IpresNo)), 1) & "　　" & SharpRemoveInsu(cons_hospT0.Text)
            aw = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 5 * SIbairitu + SIx, aw + 0.6 * SIbairitu, SIw * Cpw(2) * SIbairitu + SIx, 0.2, 0, 300)
        End If
        tyouzaiCON = OpenNewTyouzaiCON()

        drugCON = OpenNewDrugCON()

        aw = aw + 0.4
        Lin_mae = aw
        ' The loop bound is inclusive, so Izai_array_suu holds the last group index, not the group
        ' count.
        For Z = 0 To Izai_array_suu(IpresNo)
            ' The doctor and department header is printed only when field 2 changes from the
            ' previous group. Slast_dhd starts as Nothing, which VB compares as an empty string,
            ' so a first group with an empty field 2 gets no header.
            If Slast_dhd <> Spres_zai(IpresNo, 2, Z) Then
                Slast_dhd = Spres_zai(IpresNo, 2, Z)
                Sdoct_name = AcquNameInsu(ConvDHDInsu(tyouzaiCON, Spres_zai(IpresNo, 2, Z), 0, False))
                Sdepa_name = ConvDHDInsu(tyouzaiCON, Spres_zai(IpresNo, 2, Z), 2, False)
                ' For later groups, this closes the previous block. It draws a rule at the current
                ' y and the vertical divider at 19 percent, running from the previous header's
                ' bottom (Lin_last) down.
                If Z > 0 Then
                    Pn_size.Width = 0.1
                    g.DrawLine(Pn_size, SIw * 1 * SIbairitu + SIx, Lin_mae, SIw * 20 * SIbairitu + SIx, Lin_mae)

                    g.DrawLine(Pn_size, SIw * 19 * SIbairitu + SIx, Lin_last, SIw * 19 * SIbairitu + SIx, Lin_mae)
                End If
                CSolid.Color = CbackL(7)
                outstr = Sdepa_name + "　　" + Sdoct_name + " 医師"
                ' Lin_last keeps the header's bottom so the divider at 19 percent can start there.
                Lin_last = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 20 * SIbairitu + SIx, Lin_mae + 0.6 * SIbairitu, SIw * Cpw(2) * SIbairitu + SIx, 0.2, 0, 300)
                Pn_size.Width = 0.1
                g.DrawLine(Pn_size, SIw * 1 * SIbairitu + SIx, Lin_last, SIw * Cpw(0) * SIbairitu + SIx, Lin_last)
                Lin_mae = Lin_last
            End If
            For k = 0 To Idrug_array_suu(IpresNo)
                ' A drug belongs to group Z when its field 0 equals the group's field 0.
                If Spres_drug(IpresNo, 0, k) = Spres_zai(IpresNo, 0, Z) Then
                    ' This reads as (j_suuT(k).Text = Slast_suu) = False. The day or dose label is
                    ' drawn only when the count, field 7 or the dosage type differs from the
                    ' previous drug, so consecutive matching drugs share one label.
                    If j_suuT(k).Text = Slast_suu = False Or Slast_youhou <> PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, k), 7) Or Slast_zai <> PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, k), 6) Then
                        Slast_suu = j_suuT(k).Text

                        Slast_youhou = PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, k), 7)

                        Linep1 = Lin_mae
                        ' No separator is drawn above the very first drug (k = 0).
                        If k > 0 Then
                            g.DrawLine(Pn_size, SIw * 1 * SIbairitu + SIx, Linep1, SIw * 20 * SIbairitu + SIx, Linep1)
                        End If

                        CSolid.Color = CbackL(7)
                        Slast_zai = PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, k), 6)

                        ' Example: a count of "7" with type 内服 prints "7日分", and with 屯服 it prints
                        ' "7回分". Any other type prints the bare count.
                        If Slast_zai = "内服" Or Slast_zai = "一包" Or Slast_zai = "内服_1" Or Slast_zai = "湯" Or Slast_zai = "内滴" Or Slast_zai = "浸煎" Then
                            outstr = Slast_suu & "日分"
                        ElseIf Slast_zai = "屯服" Then
                            outstr = Slast_suu & "回分"
                        Else
                            outstr = Slast_suu
                        End If
                        SsX = SIw * 3 * SIbairitu + SIx
                        SsY = Linep1 + 0.6 * SIbairitu
                        g.DrawString(outstr, meFont, CSolid, SsX, SsY)
                    End If
                    ' Linep2 pins the quantity column to this drug's top, so the quantity lines up
                    ' with the name even after the name wraps.
                    Linep2 = Lin_mae

                    ' The picture needs both IniB flags, the checkbox, a file name longer than one
                    ' character and an existing file. SIimg_iti(2..5) give the pixel crop taken
                    ' from the source image.
                    If IniB.Btack_picture And IniB.Btack_kounou And no_stPicturCH.Checked And Len(Sdrug_pres_Data(IpresNo, 4, k)) > 1 And My.Computer.FileSystem.FileExists(IniB.Spic_dir & Sdrug_pres_Data(IpresNo, 4, k)) Then
                        Dim img As Image = System.Drawing.Image.FromFile(IniB.Spic_dir & Sdrug_pres_Data(IpresNo, 4, k))

                        memeRect = New RectangleF(SIw * 92 * SIbairitu + SIx, Lin_mae + 0.6 * SIbairitu, 7.5 * SIbairitu, 6.5 * SIbairitu)
                        StsrcRect = New RectangleF(IniB.SIimg_iti(2), IniB.SIimg_iti(3), IniB.SIimg_iti(4), IniB.SIimg_iti(5))
                        g.DrawImage(img, memeRect, StsrcRect, GraphicsUnit.Pixel)
                        img.Dispose()
                    End If

                    ' Name colour comes from CbackL(3) for internal-use drugs that are not 屯服,
                    ' CbackL(2) when the group's field 6 is 屯服, and CbackL(1) otherwise.
                    If AcquZaikeiRese(Sdrug_pres_Data(IpresNo, 5, k), "") = "内用薬" And Slast_zai <> "屯服" Then
                        CSolid.Color = CbackL(3) '内服色
                    ElseIf Spres_zai(IpresNo, 6, Spres_drug(IpresNo, 0, k)) = "屯服" Then
                        CSolid.Color = CbackL(2) '屯服色
                    Else
                        CSolid.Color = CbackL(1) '外用
                    End If
                    ' When NoPrivate is set, only the first five characters of the drug name are
                    ' printed.
                    If NoPrivate = False Then
                        outstr = Trim(j_drugT(k).Text)
                        Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 20 * SIbairitu + SIx, Lin_mae + 0.6 * SIbairitu, SIw * 80 * SIbairitu + SIx, 0.1, 0, 300)
                    Else
                        outstr = Strings.Left(Trim(j_drugT(k).Text), 5)
                        Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 20 * SIbairitu + SIx, Lin_mae + 0.6 * SIbairitu, SIw * 80 * SIbairitu + SIx, 0.1, 0, 300)
                    End If
                    CSolid.Color = CbackL(5)
                    ' Val followed by Format drops the text formatting, so "1.50" becomes "1.5".
                    ' The first two characters of data field 3 are then appended.
                    outstr = Format(Val(Spres_drug(IpresNo, 2, k)), "") + Strings.Left(Sdrug_pres_Data(IpresNo, 3, k), 2)
                    Linep2 = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 80 * SIbairitu + SIx, Linep2 + 0.6 * SIbairitu, SIw * Cpw(1) * SIbairitu + SIx, 0.1, 0, 300)
                    ' Codes ending in "ZZZ" get a generic-name lookup. Other 9-character codes get
                    ' the drug-name lookup with the 【処】 prefix. These lines stack under the drug
                    ' name.
                    If no_stGeneCH.Checked And Strings.Right(Spres_drug(IpresNo, 12, k), 3) = "ZZZ" Then
                        CSolid.Color = CbackL(8)
                        outstr = ConvGeneralInsu(drugCON, Spres_drug(IpresNo, 12, k), 2, False)
                        Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 20 * SIbairitu + SIx, Lin_mae + 0.4 * SIbairitu, SIw * Cpw(1) * SIbairitu + SIx, 0.1, 0, 300)
                    ElseIf no_stGeneCH.Checked = True AndAlso Len(Spres_drug(IpresNo, 12, k)) = 9 Then
                        CSolid.Color = CbackL(8)
                        outstr = "【処】" + ConvDrugInsu(drugCON, Spres_drug(IpresNo, 12, k), 1, False)
                        Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 20 * SIbairitu + SIx, Lin_mae + 0.4 * SIbairitu, SIw * Cpw(1) * SIbairitu + SIx, 0.1, 0, 300)
                    End If

                    If IniB.Btack_kounou And no_stEffectCH.Checked Then
                        CSolid.Color = CbackL(4)
                        outstr = j_kikimeT(k).Text
                        Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 20 * SIbairitu + SIx, Lin_mae + 0.4 * SIbairitu, SIw * Cpw(1) * SIbairitu + SIx, 0.1, 0, 300)
                    End If

                    ' The row ends at the lower of the two columns. Example: the name ends at 40
                    ' and the quantity at 44, so Lin_mae becomes 44.
                    If Lin_mae < Linep2 Then Lin_mae = Linep2
                    ' IkeepDX keeps the last matching drug, whose usage text ends the group. If no
                    ' drug matches, it keeps its earlier value, starting at 0.
                    IkeepDX = k
                End If
                ' Resetting Linep2 on every k, matching or not, keeps it equal to the current
                ' bottom.
                Linep2 = Lin_mae
            Next k
            CSolid.Color = CbackL(6)
            outstr = Slast_zai & "　" & Trim(j_youhouT(IkeepDX).Text)
            ' The usage line closes each group. It uses the dosage type last stored in Slast_zai,
            ' so that type may come from an earlier group.
            Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 30 * SIbairitu + SIx, Lin_mae, SIw * Cpw(2) * SIbairitu + SIx, 0.2, 0, 300)
            ' Only the lines between groups are drawn here. The closing rule after the last group
            ' is drawn after the loop.
            If Z < Izai_array_suu(IpresNo) Then g.DrawLine(Pn_size, SIw * 20 * SIbairitu + SIx, Lin_mae, SIw * Cpw(0) * SIbairitu + SIx, Lin_mae)
        Next Z
        CloseNewTyouzaiCON(tyouzaiCON)
        CloseNewDrugCON(drugCON)

        ' These draw the bottom rule and the last divider segment, which the group loop never
        ' draws for the final block.
        g.DrawLine(Pn_size, SIw * 1 * SIbairitu + SIx, Lin_mae, SIw * Cpw(0) * SIbairitu + SIx, Lin_mae)
        g.DrawLine(Pn_size, SIw * 19 * SIbairitu + SIx, Lin_last, SIw * 19 * SIbairitu + SIx, Lin_mae)
        ' The interaction-checked note needs both Bsougo_nasi and its checkbox.
        If Bsougo_nasi And no_stInterCH.Checked Then
            CSolid.Color = CbackL(1)
            outstr = "[ 相互作用確認済み ]"
            Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 2 * SIbairitu + SIx, Lin_mae + 0.8 * SIbairitu, SIw * Cpw(2) * SIbairitu + SIx, 0.2, 0, 300)
        End If
        CSolid.Color = CbackL(6)
        outstr = no_commentT.Text
        Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 2 * SIbairitu + SIx, Lin_mae + 0.8 * SIbairitu, SIw * Cpw(2) * SIbairitu + SIx, 0.2, 0, 300)

        ' The memo is printed only when Igrade is above 3.
        If Igrade > 3 Then
            CSolid.Color = CbackL(1)
            outstr = no_memoT.Text
            Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 2 * SIbairitu + SIx, Lin_mae + 0.8 * SIbairitu, SIw * Cpw(2) * SIbairitu + SIx, 0.2, 0, 300)
        End If
        ' The bold pharmacist line appears only when a pharmacist name is set and
        ' Scust_pres_yakkyoku is empty.
        If Len(Scust_pres_kakari_ya(IpresNo)) > 0 AndAlso Len(Scust_pres_yakkyoku(IpresNo)) < 1 Then
            meFont.Dispose()
            meFont = New System.Drawing.Font(IniB.Spr_font(1), IFont_size + 1, FontStyle.Bold)
            CSolid.Color = CbackL(1)
            outstr = "かかりつけ薬剤師 " & Scust_pres_kakari_ya(IpresNo)

            Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 20 * SIbairitu + SIx, Lin_mae + 0.8 * SIbairitu, SIw * Cpw(2) * SIbairitu + SIx, 0.2, 0, 300)
        End If

        meFont.Dispose()
        meFont = New System.Drawing.Font(IniB.Spr_font(1), IFont_size + 1)
        CSolid.Color = CbackL(7)
        outstr = C_tenmei & "　　" & C_tel
        Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 5 * SIbairitu + SIx, Lin_mae + 1.5 * SIbairitu, SIw * Cpw(2) * SIbairitu + SIx, 0.2, 0, 300)

        CSolid.Color = CbackL(7)
        outstr = "調剤　" & C_position & " " & S_yakuzai
        Lin_mae = PrintTextYmm(e, outstr, meFont, CSolid, SIw * 20 * SIbairitu + SIx, Lin_mae + 1.5 * SIbairitu, SIw * Cpw(2) * SIbairitu + SIx, 0.2, 0, 300)
        ' Lin_start is captured before the sample text, so the returned position ignores that
        ' text.
        Lin_start = Lin_mae

        ' In NoPrivate mode, the sample text is drawn twice in bold near the page origin, the
        ' second copy offset by 10 and 20.
        If NoPrivate Then
            outstr = "見本です"
            meFont.Dispose()
            meFont = New System.Drawing.Font(IniB.Spr_font(1), 15, FontStyle.Bold)
            SsX = SIx
            SsY = SIy
            g.DrawString(outstr, meFont, CSolid, SsX, SsY)
            SsX = SIx + 10
            SsY = SIy + 20
            g.DrawString(outstr, meFont, CSolid, SsX, SsY)
        End If

        meFont.Dispose()
        CSolid.Dispose()
        Pn_size.Dispose()
        g = Nothing
        NotebookPriPrint = Lin_start
        Exit Function
' Error 9 (subscript out of range) closes both connections and leaves the function with its
' default return of 0. Any other error resumes at the next statement, so drawing continues past
' the failing line.
err_PriPrint:
        If Err.Number = 9 Then
            CloseNewTyouzaiCON(tyouzaiCON)
            CloseNewDrugCON(drugCON)
            Exit Function
        End If
        Resume Next
    End Function

#End Region
End Class
