Option Strict Off
Option Explicit On

Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    '返戻ファイル1行目(HY)の審査支払機関
    Private Enum koueki
        社保 = 1
        国保 = 2
    End Enum

#Region "画面表示用変換"
    ''' <summary>
    ''' 使いやすい配列に変換: the "code a count b points," lists that RECEIPT builds become the
    ''' "name count回" texts that SCREEN_OUT shows beside the time and management totals.
    ''' </summary>
    Private Sub SCREEN_HENKAN()
        ' Both texts feed the 摘要 area of MeisaiDraw, which adds each one only when it is
        ' non-empty, so this has to run before a page is drawn for them to appear.
        S_Kkasan_mozi = ConvMgMozi(S_Kkasan_mg)
        S_Yakugaku_mozi = ConvMgMozi(S_Yakugaku_mg)
    End Sub

    ''' <summary>
    ''' Each comma-separated item holds a code before "a" and a count between "a" and "b"; anything
    ''' after "b" is dropped. For example, the item "12a3b40" becomes the name
    ''' ReseB.AcquTyouMastRese gives for "12", then " 3回 ". An empty list returns "".
    ''' </summary>
    Private Function ConvMgMozi(ByVal Smg As String) As String
        Dim Sitem As String
        Dim Smozi As String = ""
        ' The loop ends once RightStr leaves nothing after the last comma.
        Do While Smg <> ""
            Sitem = LeftStrS(Smg, ",")
            Smg = RightStr(Smg, ",")
            Smozi = Smozi & ReseB.AcquTyouMastRese(LeftStrS(Sitem, "a"), 5) & " " & LeftStrS(RightStr(Sitem, "a"), "b") & "回 "
        Loop
        ' Trim removes the space left after the final "回".
        Return Trim(Smozi)
    End Function
#End Region

#Region "SH・CZ・STレコード出力処理"
    ''' <summary>
    ''' SH record of prescription Ish, numbered Ino. ReseB.Read_SH reads the same fields back.
    ''' </summary>
    Private Function Out_SH(ByVal Ish As Integer, ByVal Ino As Integer) As String
        Dim Sdata As String
        Dim Sdt(8) As String
        Dim Icou As Integer

        ' The tag is followed by nine fields, each with a trailing comma except the last. Every
        ' FU_Check_Field result is appended to Serror, and the record is built whether or not a
        ' check fails.
        Sdata = "SH,"
        '剤番号
        Sdt(0) = Format(Ino, "")
        Serror = Serror & FU_Check_Field(Sdt(0), 2, 2, False, "SH", "剤番号")
        Sdata = Sdata & Sdt(0) & ","
        '剤形コード
        Sdt(1) = ReseB.AcquZaikeiMgRese(SSH(1, Ish))
        Serror = Serror & FU_Check_Field(Sdt(1), 2, 1, False, "SH", "剤形コード")
        Sdata = Sdata & Sdt(1) & ","
        '用法コード、コードのない用法は900と文字で
        If IsNumeric(LeftStr(SSH(2, Ish), ",")) Then
            Sdt(2) = LeftStr(SSH(2, Ish), ",")
            Sdt(3) = ""
        Else
            Sdt(2) = "900"
            Sdt(3) = LeftB(ChrWid(SSH(2, Ish)), 80)
        End If
        Serror = Serror & FU_Check_Field(Sdt(2), 2, 3, False, "SH", "用法コード")
        Sdata = Sdata & Sdt(2) & ","
        Serror = Serror & FU_Check_Field(Sdt(3), 3, 80, True, "SH", "用法")
        Sdata = Sdata & Sdt(3) & ","
        '単位薬剤料
        Sdt(4) = Format(Val(SSH(3, Ish)), "0")
        Serror = Serror & FU_Check_Field(Sdt(4), 2, 7, False, "SH", "単位薬剤料")
        Sdata = Sdata & Sdt(4) & ","
        '公費１～４の単位薬剤料
        For Icou = 1 To 4
            If Bcu_kouhi(Icou) And Val(SSH(3 + Icou, Ish)) > 0 Then
                Sdt(4 + Icou) = Format(Val(SSH(3 + Icou, Ish)), "0")
            Else
                Sdt(4 + Icou) = ""
            End If
            Serror = Serror & FU_Check_Field(Sdt(4 + Icou), 2, 7, True, "SH", "公費単位薬剤料")
            Sdata = Sdata & Sdt(4 + Icou)
            If Icou < 4 Then Sdata = Sdata & ","
        Next
        Out_SH = Sdata
    End Function

    ''' <summary>
    ''' CZ record of dispensing row Icz of prescription Ish. ReseB.Read_CZ reads the same fields
    ''' back: 10 addition triplets from field 15, 投与済数量 at 45 and the split kind at 46.
    ''' </summary>
    Private Function Out_CZ(ByVal Ish As Integer, ByVal Icz As Integer, ByVal Ino As Integer, ByRef dose_a As Integer) As String
        Dim Sdata As String
        Dim Sdt(45) As String
        Dim Icou As Integer
        Dim Skasan, Swork As String

        ' All 46 columns start as "", so any slot the code below does not fill still comes out as
        ' an empty field between commas.
        For Icou = 0 To Sdt.GetUpperBound(0)
            Sdt(Icou) = ""
        Next

        Sdata = "CZ,"
        Sdt(0) = Format(Val(SCZ(2, Icz)), "")
        Serror = Serror & FU_Check_Field(Sdt(0), 2, 2, False, "CZ", "医師番号")
        Sdt(1) = ConvNengetuMG(True, SCZ(3, Icz), 2)
        Serror = Serror & FU_Check_Field(Sdt(1), 2, 7, False, "CZ", "処方月日")
        Sdt(2) = ConvNengetuMG(True, SCZ(4, Icz), 2)
        Serror = Serror & FU_Check_Field(Sdt(2), 2, 7, False, "CZ", "調剤月日")
        '処方せん受付回はKIの受付回
        For Icou = 0 To UBound(ReseB.SKI, 2)
            If ReseB.SKI(0, Icou) = SCZ(1, Icz) Then Sdt(3) = Format(Val(ReseB.SKI(2, Icou)), "") : Exit For
        Next
        Serror = Serror & FU_Check_Field(Sdt(3), 2, 2, False, "CZ", "処方せん受付回")
        Sdt(4) = Format(Val(SCZ(5, Icz)), "")
        Serror = Serror & FU_Check_Field(Sdt(4), 2, 3, False, "CZ", "調剤数量")
        ' The caller receives the dispensing quantity through dose_a as a number.
        dose_a = Val(Sdt(4))
        ' SCZ(7) packs three fields: the first character is the burden kind, the second is the fee
        ' kind, and the rest is the fee number. For example, "123" gives "1", "2" and "3".
        Sdt(5) = Strings.Left(SCZ(7, Icz), 1)
        Serror = Serror & FU_Check_Field(Sdt(5), 1, 1, False, "CZ", "負担区分")
        Sdt(6) = Mid(SCZ(7, Icz), 2, 1)
        Serror = Serror & FU_Check_Field(Sdt(6), 2, 1, True, "CZ", "調剤料区分")
        Sdt(7) = Mid(SCZ(7, Icz), 3)
        Serror = Serror & FU_Check_Field(Sdt(7), 2, 2, True, "CZ", "調剤料区分 番号")
        Sdt(8) = Format(Ino, "")
        Sdt(9) = Format(Val(SCZ(8, Icz)), "0")
        Serror = Serror & FU_Check_Field(Sdt(9), 2, 5, False, "CZ", "調剤料")
        '分割調剤 "B回/総回/" または "T回/総回/"
        If Strings.Left(SCZ(12, Icz), 1) = "B" Or Strings.Left(SCZ(12, Icz), 1) = "T" Then
            Sdt(10) = LeftStrS(Mid(SCZ(12, Icz), 2), "/")
            Sdt(11) = LeftStrS(RightStr(SCZ(12, Icz), "/"), "/")
            Sdt(45) = IIf(Strings.Left(SCZ(12, Icz), 1) = "B", "1", "2")
        End If
        Serror = Serror & FU_Check_Field(Sdt(10), 2, 2, True, "CZ", "分割調剤 回")
        Serror = Serror & FU_Check_Field(Sdt(11), 2, 2, True, "CZ", "分割調剤 総回数")
        ' Sdt(13) is never filled here, so that column is always empty.
        Sdt(12) = Format(Val(SCZ(9, Icz)), "0")
        Serror = Serror & FU_Check_Field(Sdt(12), 2, 7, False, "CZ", "薬剤料")
        '加算 負担区分x コードy 点数
        Skasan = SCZ(10, Icz)
        For Icou = 0 To 9
            Swork = LeftStrS(Skasan, ",")
            Skasan = RightStr(Skasan, ",")
            If InStr(Swork, "x") > 0 Then
                Sdt(14 + Icou * 3) = AcquKasanSplitInsu(Swork, 1)
                Serror = Serror & FU_Check_Field(Sdt(14 + Icou * 3), 1, 1, True, "CZ", "加算 負担区分")
                Sdt(15 + Icou * 3) = AcquKasanSplitInsu(Swork, 2)
                Serror = Serror & FU_Check_Field(Sdt(15 + Icou * 3), 2, 9, False, "CZ", "加算 コード")
                Sdt(16 + Icou * 3) = Format(Val(AcquKasanSplitInsu(Swork, 3)), "0")
                Serror = Serror & FU_Check_Field(Sdt(16 + Icou * 3), 2, 5, False, "CZ", "加算 点数")
            End If
        Next
        '投与済数量
        If InStr(SCZ(13, Icz), "h") > 0 And Val(RightStr(SCZ(13, Icz), "h")) > 0 Then
            Sdt(44) = Format(Val(RightStr(SCZ(13, Icz), "h")), "")
        End If
        Serror = Serror & FU_Check_Field(Sdt(44), 2, 3, True, "CZ", "投与済数量")
        ' The 46 columns are joined with 45 commas, so the record has no trailing comma.
        For Icou = 0 To 45
            Sdata = Sdata & Sdt(Icou)
            If Icou < 45 Then Sdata = Sdata & ","
        Next
        Out_CZ = Sdata
    End Function

    ''' <summary>
    ''' ST record of split-dispensing row Ist: doctor, prescription and dispensing dates, then
    ''' SST columns 4 to 15 as they stand.
    ''' </summary>
    Private Function Out_ST(ByVal Ist As Integer) As String
        Dim Sdt(14) As String
        Dim Icou As Integer

        ' The record has fifteen columns: the doctor number with leading zeros removed by Val, two
        ' converted dates, then SST rows 4 to 15 copied unchanged.
        Sdt(0) = Format(Val(ReseB.SST(1, Ist)), "")
        Serror = Serror & FU_Check_Field(Sdt(0), 2, 2, False, "ST", "医師番号")
        Sdt(1) = ConvNengetuMG(True, ReseB.SST(2, Ist), 2)
        Serror = Serror & FU_Check_Field(Sdt(1), 2, 7, False, "ST", "処方月日")
        Sdt(2) = ConvNengetuMG(True, ReseB.SST(3, Ist), 2)
        Serror = Serror & FU_Check_Field(Sdt(2), 2, 7, False, "ST", "調剤月日")
        For Icou = 3 To 14
            ' Appending "" turns a Nothing cell into an empty string before it is checked and
            ' joined.
            Sdt(Icou) = ReseB.SST(Icou + 1, Ist) & ""
            Serror = Serror & FU_Check_Field(Sdt(Icou), 2, 3, True, "ST", "分割調剤")
        Next
        Out_ST = "ST," & Join(Sdt, ",")
    End Function
#End Region

#Region "明細書印刷"
    ''' <summary>
    ''' Draws preview page SHcount on its picture box. A claim with more lines than the page holds
    ''' gets the next page, up to paperP(4).
    ''' </summary>
    Private Sub MeisaiPrintPic(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal SIbai As Single, ByVal SHcount As Integer)
        ' The page is drawn first because MeisaiDraw sets Bprint_paper for it, which the test
        ' below reads.
        MeisaiDraw(e.Graphics, SIbai, SHcount)
        ' Ipaper_suu = SHcount means only the last page shown opens the next one, so repainting an
        ' earlier page adds nothing. Pages 0 to 4 give at most five pages.
        If Bprint_paper(SHcount) And SHcount < 4 And Ipaper_suu = SHcount Then
            Ipaper_suu = SHcount + 1
            PaperShow(Ipaper_suu)
        End If
    End Sub

    ''' <summary>
    ''' Draws page SHpage for the printer and asks for the next one while lines remain.
    ''' </summary>
    Private Sub MeisaiPrintPri(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIbai As Single, ByVal SHpage As Integer)
        MeisaiDraw(e.Graphics, SIbai, SHpage)
        ' SHpage_array carries the next page number to the following PrintPage call. It goes back
        ' to 0 once the last page is drawn.
        If Bprint_paper(SHpage) And SHpage < 4 Then
            SHpage_array = SHpage + 1
            e.HasMorePages = True
        Else
            SHpage_array = 0
            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' 調剤報酬明細書 page Ipage in millimetres, scaled by SIbai. Page 0 carries the totals and the
    ''' OCR rows; later pages continue the prescription lines from Iprint_iti/Iprint_dr_iti and
    ''' the remarks. Each field is drawn only while its PrintCH box is checked.
    ''' </summary>
    Private Sub MeisaiDraw(ByVal g As Graphics, ByVal SIbai As Single, ByVal Ipage As Integer)
        ' Each page holds 28 prescription lines and 7 remark lines.
        Const Iline_max As Integer = 28
        Const Iteki_max As Integer = 7
        Dim Fmin, Fmid, Fbig, Focr As Font
        Dim Pn As Pen = New Pen(Color.FromArgb(255, 200, 80, 80), 0.2F)
        Dim Br As Brush = Brushes.Black
        Dim Sline(,) As String
        Dim Ilines, Iy, i, k, n, Icz, Idr As Integer
        Dim Steki() As String
        Dim Stmp, Sitem As String
        Dim COB As System.Data.OleDb.OleDbConnection
        Dim Irow() As Integer
        ' These are column start positions in mm. Ix(9) = 198 serves only as the right edge for
        ' right-aligning column 8.
        Dim Ix() As Single = {12, 22, 36, 50, 118, 136, 152, 168, 184, 198}

        ' Any statement that raises an error, such as CDate on a malformed date, is skipped, and
        ' drawing goes on with the next statement.
        On Error Resume Next

        ' Laid out in millimetres but drawn in device pixels: with millimetre page units Mono's
        ' GDI+ places text in pixels while lines follow the unit.
        g.PageUnit = GraphicsUnit.Pixel
        ' SImm is pixels per millimetre. For example, at 96 dpi with SIbai = 1 it is 96 / 25.4 ≈
        ' 3.78, and at 600 dpi it is about 23.6.
        Dim SImm As Single = SIbai * g.DpiX / 25.4F
        Pn.Width = 0.2F * SImm

        ' Font sizes are in points, so only SIbai scales them, not SImm.
        Fmin = New Font("ＭＳ 明朝", 7 * SIbai)
        Fmid = New Font("ＭＳ 明朝", 9 * SIbai)
        Fbig = New Font("ＭＳ 明朝", 14 * SIbai, FontStyle.Bold)
        Focr = New Font("ＭＳ ゴシック", 10 * SIbai)

        '----- 見出し
        g.DrawString("調剤報酬明細書", Fbig, Br, 80 * SImm, 6 * SImm)
        g.DrawString(DateJapan(CDate(ReseB.Schoice_month & "/01"), 6), Fmid, Br, 12 * SImm, 8 * SImm)
        g.DrawString("都道府県番号 " & PrivateB7.C_ken & "　薬局コード " & PrivateB7.C_code, Fmin, Br, 140 * SImm, 8 * SImm)
        If Ipage > 0 Then g.DrawString("続紙 " & Format(Ipage + 1) & "枚目", Fmid, Br, 170 * SImm, 14 * SImm)
        ' The header box runs from 10 to 200 mm across and 16 to 66 mm down. Rules at 24, 32, 40,
        ' 48 and 56 mm give six 8 mm rows.
        g.DrawRectangle(Pn, 10 * SImm, 16 * SImm, 190 * SImm, 50 * SImm)
        For i = 1 To 5
            g.DrawLine(Pn, 10 * SImm, (16 + i * 8) * SImm, 200 * SImm, (16 + i * 8) * SImm)
        Next

        If PrintCH8.Checked Then g.DrawString("種別 " & detailsT8.Text, Fmid, Br, 12 * SImm, 18 * SImm)
        If PrintCH3.Checked Then g.DrawString("保険者番号 " & detailsT3.Text, Fmid, Br, 80 * SImm, 18 * SImm)
        If PrintCH7.Checked Then g.DrawString("給付割合 " & detailsT6.Text, Fmid, Br, 150 * SImm, 18 * SImm)
        If PrintCH17.Checked Then g.DrawString("公費負担者番号① " & kouhi_1T0.Text, Fmid, Br, 12 * SImm, 26 * SImm)
        If PrintCH18.Checked Then g.DrawString("受給者番号① " & kouhi_1T1.Text, Fmid, Br, 62 * SImm, 26 * SImm)
        If PrintCH40.Checked Then g.DrawString("公費負担者番号② " & kouhi_2T0.Text, Fmid, Br, 105 * SImm, 26 * SImm)
        If PrintCH41.Checked Then g.DrawString("受給者番号② " & kouhi_2T1.Text, Fmid, Br, 155 * SImm, 26 * SImm)
        If PrintCH4.Checked Then g.DrawString("被保険者証・被保険者手帳等の記号・番号 " & detailsT4.Text & "・" & detailsT5.Text, Fmid, Br, 12 * SImm, 34 * SImm)
        If PrintCH0.Checked Then g.DrawString("氏名 " & detailsT0.Text, Fmid, Br, 12 * SImm, 42 * SImm)
        If PrintCH2.Checked Then g.DrawString("性別 " & detailsT2.Text, Fmid, Br, 80 * SImm, 42 * SImm)
        If PrintCH1.Checked Then g.DrawString("生年月日 " & detailsT1.Text, Fmid, Br, 110 * SImm, 42 * SImm)
        g.DrawString("特記事項 " & ReseB.AcquTokkiRese(ReseB.Stokki_r), Fmin, Br, 160 * SImm, 42 * SImm)
        g.DrawString("保険薬局の所在地及び名称 " & PrivateB7.C_addres & "　" & PrivateB7.C_tenmei, Fmid, Br, 12 * SImm, 50 * SImm)
        If PrintCH9.Checked Then g.DrawString("保険医療機関の所在地及び名称 " & ReseB.Saddress_r & "　" & doctorT0.Text, Fmid, Br, 12 * SImm, 58 * SImm)
        If PrintCH26.Checked Then
            Stmp = ""
            ' Only non-empty doctorT1 to doctorT8 boxes are listed, each prefixed with its number.
            For i = 1 To 8
                If CType(detailsPA.Controls("doctorT" & i.ToString), TextBox).Text <> "" Then Stmp = Stmp & Format(i) & " " & CType(detailsPA.Controls("doctorT" & i.ToString), TextBox).Text & "　"
            Next
            g.DrawString("保険医氏名 " & Stmp, Fmin, Br, 12 * SImm, 67 * SImm)
        End If

        '----- 処方内容の行を組み立てる(医師番号,処方月日,調剤月日,医薬品名等,単位薬剤料,調剤数量,調剤料,薬剤料,加算料)
        ReDim Sline(8, 0)
        ReDim Irow(0)
        Ilines = 0
        If PrintCH25.Checked And Bsyohou And Irese_tairyou <> 2 Then
            COB = mainB.OpenNewDrugCON()
            For i = 0 To UBound(ReseB.SSH, 2)
                Icz = 0 : Idr = 0
                n = Ilines
                For k = 0 To UBound(ReseB.SCZ, 2)
                    If i = Val(ReseB.SCZ(0, k)) Then
                        ' The arrays grow one line at a time, and Preserve keeps the lines already
                        ' built.
                        If n + Icz > UBound(Sline, 2) Then ReDim Preserve Sline(8, n + Icz) : ReDim Preserve Irow(n + Icz)
                        Sline(0, n + Icz) = ReseB.SCZ(2, k)
                        Sline(1, n + Icz) = Format(CDate(ReseB.SCZ(3, k)), "M/d")
                        Sline(2, n + Icz) = Format(CDate(ReseB.SCZ(4, k)), "M/d")
                        Sline(5, n + Icz) = ReseB.SCZ(5, k)
                        Sline(6, n + Icz) = ReseB.SCZ(8, k)
                        Sline(7, n + Icz) = ReseB.SCZ(9, k)
                        ' The points of every addition item containing "y" are summed into the 加算料
                        ' column, which stays empty when the total is 0.
                        Stmp = ReseB.SCZ(10, k) : Iy = 0
                        Do While Stmp <> ""
                            Sitem = LeftStrS(Stmp, ",")
                            Stmp = RightStr(Stmp, ",")
                            If InStr(Sitem, "y") > 0 Then Iy = Iy + Val(AcquKasanSplitInsu(Sitem, 3))
                        Loop
                        If Iy > 0 Then Sline(8, n + Icz) = Format(Iy)
                        Irow(n + Icz) = i
                        Icz = Icz + 1
                    End If
                Next
                For k = 0 To UBound(ReseB.SDR, 2)
                    ' Only drug rows whose SDR(8) is empty are listed.
                    If i = Val(ReseB.SDR(0, k)) And Len(ReseB.SDR(8, k)) < 1 Then
                        If n + Idr > UBound(Sline, 2) Then ReDim Preserve Sline(8, n + Idr) : ReDim Preserve Irow(n + Idr)
                        Sline(3, n + Idr) = ConvDrugInsu(COB, ReseB.SDR(2, k), 1, False) & "　" & ReseB.SDR(3, k)
                        Irow(n + Idr) = i
                        Idr = Idr + 1
                    End If
                Next
                Ilines = n + IIf(Icz > Idr, Icz, Idr)
                If Ilines > UBound(Sline, 2) Then ReDim Preserve Sline(8, Ilines) : ReDim Preserve Irow(Ilines)
                ' This closing line shows the form between brackets, the usage text after the
                ' comma, and the unit drug fee.
                Sline(3, Ilines) = "【" & ReseB.SSH(1, i) & "】" & RightStrS(ReseB.SSH(2, i), ",")
                Sline(4, Ilines) = ReseB.SSH(3, i)
                Irow(Ilines) = i
                Ilines = Ilines + 1
            Next
            mainB.CloseNewDrugCON(COB)
        End If

        '----- 処方内容
        Iy = 76
        ' The box is 28 × 4.5 + 6 = 132 mm high, from 70 to 202 mm. Headings sit in the 70–75 mm
        ' strip, and rows start at 76 mm in 4.5 mm steps.
        g.DrawRectangle(Pn, 10 * SImm, 70 * SImm, 190 * SImm, (Iline_max * 4.5F + 6) * SImm)
        g.DrawLine(Pn, 10 * SImm, 75 * SImm, 200 * SImm, 75 * SImm)
        Dim Shead() As String = {"医師", "処方月日", "調剤月日", "医薬品名・規格・用量・剤形・用法", "単位薬剤料", "調剤数量", "調剤料", "薬剤料", "加算料"}
        For i = 0 To 8
            g.DrawString(Shead(i), Fmin, Br, Ix(i) * SImm, 71 * SImm)
            If i > 0 Then g.DrawLine(Pn, (Ix(i) - 1) * SImm, 70 * SImm, (Ix(i) - 1) * SImm, (76 + Iline_max * 4.5F) * SImm)
        Next
        ' Iprint_iti holds the first line of each page; later pages start where the last ended.
        k = Iprint_iti(Ipage)
        n = 0
        Do While k < Ilines And n < Iline_max
            For i = 0 To 8
                If Sline(i, k) <> "" Then
                    ' Columns 4 to 8 are right-aligned: each string ends 2 mm left of the next
                    ' column's start. For example, column 8 ends at 196 mm.
                    If i >= 4 Then
                        g.DrawString(Sline(i, k), Fmid, Br, (Ix(i + 1) - 2) * SImm - g.MeasureString(Sline(i, k), Fmid).Width, (Iy + n * 4.5F) * SImm)
                    Else
                        g.DrawString(Sline(i, k), Fmid, Br, Ix(i) * SImm, (Iy + n * 4.5F) * SImm)
                    End If
                End If
            Next
            k = k + 1
            n = n + 1
        Loop
        ' Iprint_iti and Iprint_dr_iti are written only up to index 4, matching the five-page
        ' limit.
        If Ipage < 4 Then
            Iprint_iti(Ipage + 1) = k
            ' The prescription the next page starts in, so its lines can be told apart.
            If k < Ilines Then Iprint_dr_iti(Ipage + 1) = Irow(k)
        End If
        ' Iprint_dr_iti is zero-based, so 1 is added to print the prescription number.
        If Ipage > 0 Then g.DrawString("(" & Format(Iprint_dr_iti(Ipage) + 1) & "剤目から)", Fmin, Br, 150 * SImm, 66 * SImm)

        '----- 請求(1枚目のみ)
        Iy = 204
        If Ipage = 0 Then
            g.DrawRectangle(Pn, 10 * SImm, Iy * SImm, 190 * SImm, 30 * SImm)
            Dim Stit() As String = {"受付回数", "請求点", "一部負担金", "基本料", "時間外", "薬学管理料"}
            For i = 0 To 5
                g.DrawString(Stit(i), Fmin, Br, (40 + i * 26) * SImm, (Iy + 1) * SImm)
            Next
            g.DrawString("保険", Fmin, Br, 12 * SImm, (Iy + 6) * SImm)
            For i = 0 To 5
                ' Columns 0 and 1 use PrintCH10 and PrintCH11, and columns 2 to 5 use PrintCH13 to
                ' PrintCH16. For example, i = 2 gives PrintCH13.
                If CType(detailsPA.Controls("PrintCH" & Format(IIf(i < 2, 10 + i, 11 + i))), CheckBox).Checked Then
                    g.DrawString(CType(detailsPA.Controls("insuranceT" & Format(i)), TextBox).Text, Fmid, Br, (40 + i * 26) * SImm, (Iy + 6) * SImm)
                End If
            Next
            If ReseB.Bcu_kouhi(1) Then
                g.DrawString("公費①", Fmin, Br, 12 * SImm, (Iy + 12) * SImm)
                For i = 0 To 5
                    ' Public expense ① uses PrintCH19 to PrintCH24, and Bpub_print must also allow
                    ' the column. Expense ② uses PrintCH28 to PrintCH33, and 医保分 uses PrintCH34 to
                    ' PrintCH39.
                    If CType(detailsPA.Controls("PrintCH" & Format(19 + i)), CheckBox).Checked And Bpub_print(0, i) Then
                        g.DrawString(CType(detailsPA.Controls("kouhiT" & Format(i)), TextBox).Text, Fmid, Br, (40 + i * 26) * SImm, (Iy + 12) * SImm)
                    End If
                Next
            End If
            If ReseB.Bcu_kouhi(2) Then
                g.DrawString("公費②", Fmin, Br, 12 * SImm, (Iy + 18) * SImm)
                For i = 0 To 5
                    If CType(detailsPA.Controls("PrintCH" & Format(28 + i)), CheckBox).Checked And Bpub_print(1, i) Then
                        g.DrawString(CType(detailsPA.Controls("kouhi2T" & Format(i)), TextBox).Text, Fmid, Br, (40 + i * 26) * SImm, (Iy + 18) * SImm)
                    End If
                Next
            End If
            If Iheiyou > 0 Then
                g.DrawString("医保分", Fmin, Br, 12 * SImm, (Iy + 24) * SImm)
                For i = 0 To 5
                    If CType(detailsPA.Controls("PrintCH" & Format(34 + i)), CheckBox).Checked Then
                        g.DrawString(CType(detailsPA.Controls("ihoT" & Format(i)), TextBox).Text, Fmid, Br, (40 + i * 26) * SImm, (Iy + 24) * SImm)
                    End If
                Next
            End If
        End If

        '----- 摘要(返戻理由、加算、時間外、摘要コメント)
        ReDim Steki(0)
        n = 0
        Stmp = Shenrei_mozi
        Do While Stmp <> ""
            ReDim Preserve Steki(n) : Steki(n) = "返戻 " & LeftStrS(Stmp, vbCrLf) : n = n + 1
            Stmp = RightStr(Stmp, vbCrLf)
        Loop
        If S_Kkasan_mozi <> "" Then ReDim Preserve Steki(n) : Steki(n) = S_Kkasan_mozi : n = n + 1
        If S_Yakugaku_mozi <> "" Then ReDim Preserve Steki(n) : Steki(n) = S_Yakugaku_mozi : n = n + 1
        Stmp = Skasan_time
        Do While Stmp <> ""
            ReDim Preserve Steki(n) : Steki(n) = LeftStrS(Stmp, "-") : n = n + 1
            Stmp = RightStr(Stmp, "-")
        Loop
        Stmp = ReseB.Stekiyou_r
        Do While Stmp <> ""
            ReDim Preserve Steki(n) : Steki(n) = ReseB.AcquTekiyouRese(LeftStrS(Stmp, ",")) : n = n + 1
            Stmp = RightStr(Stmp, ",")
        Loop
        Iy = 236
        g.DrawRectangle(Pn, 10 * SImm, Iy * SImm, 190 * SImm, (Iteki_max * 4 + 6) * SImm)
        g.DrawString("摘要", Fmin, Br, 12 * SImm, (Iy + 1) * SImm)
        ' Page p shows remarks p·7 to p·7 + 6; for example, page 1 shows entries 7 to 13.
        For i = Ipage * Iteki_max To Ipage * Iteki_max + Iteki_max - 1
            If i < n Then g.DrawString(Steki(i), Fmid, Br, 24 * SImm, (Iy + 1 + (i - Ipage * Iteki_max) * 4) * SImm)
        Next
        ' This is true while remarks remain after this page. For example, with 10 remarks, page 0
        ' gives 10 > 7, so it is true, and page 1 gives 10 > 14, so it is false.
        Btekiyou_print = (n > (Ipage + 1) * Iteki_max)

        '----- OCR(1枚目のみ)
        If Ipage = 0 And PrintCH27.Checked Then
            ' ocr_offsetCO moves the OCR rows by up to 10 mm to fit the printer.
            Dim SIocr As Single = 274 + Val(ocr_offsetCO.Text)
            ' The three OCR rows sit 6 mm apart from a base of 274 mm plus the offset typed in
            ' ocr_offsetCO.
            g.DrawString(FU_OCR_1(PrintCH11.Checked), Focr, Br, 12 * SImm, SIocr * SImm)
            g.DrawString(FU_OCR_2(), Focr, Br, 12 * SImm, (SIocr + 6) * SImm)
            g.DrawString(FU_OCR_3(), Focr, Br, 12 * SImm, (SIocr + 12) * SImm)
        End If

        ' A page continues while prescription lines or remarks are left.
        Bprint_paper(Ipage) = (k < Ilines) Or Btekiyou_print
        Pn.Dispose()
    End Sub
#End Region

End Class
