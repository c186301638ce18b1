' Prints or previews a one-page generic-drug change report on the form's shared PrinDocu.
' KouhatuHandlerPrint picks the printer, paper source, scale SIratio and paper size from Igrade
' and Ireceipt, then attaches KouhatuSparePrint to PrintPage just for one preview or print run.
' KouhatuSparePrint reads the kouhatuRB radio buttons to choose which layers to draw. The layers
' are the empty frame, then the prescription details, then the before/after drug list, each one
' drawn in millimetres at shared section offsets so the values land in the frame's cells. A
' separate handler offers to save the memo text when it loses focus.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    '------- 後発医薬品簡素化対応関連

    Public Sub KouhatuHandlerPrint(ByRef P_obj As System.Drawing.Printing.PrintDocument, ByVal Bpreview As Boolean)
        ' Blandscape is never changed, so the landscape flag passed to PapersSizePrint depends
        ' only on receRB0 in cases 1 to 3.
        Dim Blandscape As Boolean = True

        ' Index 3 is used throughout this code for printer name, paper source, scale percentage
        ' and font, so all of this report's print settings come from that one slot.
        If Igrade > 1 Then SetPrinterPrint(Spr_name(3))     'プリンタ設定
        If Igrade = 4 Then SetPaperSourcePrint(Ipr_PaperSource(3))   '給紙カセット

        '2:処方せんの場合
        Select Case Ireceipt
            Case 1 '院外処方
                ' SIpr_bairitu(3) is a percentage, so with 100 the scale here is 0.83 * 100 / 100
                ' = 0.83; any Ireceipt outside 1 to 5 leaves SIratio and the paper size as they
                ' were before.
                SIratio = 0.83F * SIpr_bairitu(3) / 100
                If Blandscape = True And receRB0.Checked = True Then PapersSizePrint(3, True) Else PapersSizePrint(3, False)
            Case 2 '内科系病院連合会処方
                SIratio = 1 * SIpr_bairitu(3) / 100
                If Blandscape = True And receRB0.Checked = True Then PapersSizePrint(2, True) Else PapersSizePrint(2, False)
            Case 3 '複写式
                ' The drawing functions multiply by 1.15 again when Ireceipt is 3, so at 100
                ' percent the effective scale there is 1.15 * 1.15, about 1.32.
                SIratio = 1.15F * SIpr_bairitu(3) / 100
                If Blandscape = True And receRB0.Checked = True Then PapersSizePrint(1, True) Else PapersSizePrint(1, False)
            Case 4 'Ａ４レセプト１Ｐ形式
                SIratio = 0.83F * SIpr_bairitu(3) / 100
                ' Cases 4 and 5 always pass False, whatever receRB0 says.
                PapersSizePrint(1, False)
            Case 5 '院外２行
                SIratio = 0.73F * SIpr_bairitu(3) / 100
                PapersSizePrint(2, False)
        End Select

        If 1 = 1 Then
            With P_obj
                Try
                    ' P_obj is already typed as PrintDocument, so this test only fails when P_obj
                    ' is Nothing; the printing itself uses the form's PrinDocu.
                    If TypeOf P_obj Is System.Drawing.Printing.PrintDocument Then
                        If Bpreview = True Then     '見本の場合
                            Dim PrinPreviDlg As New PrintPreviewDialog
                            ' The preview renders pages by raising PrintPage, so the handler must
                            ' be attached before ShowDialog; removing it afterwards keeps a later
                            ' call from adding a second handler that would draw every page twice.
                            AddHandler PrinDocu.PrintPage, AddressOf KouhatuSparePrint
                            PrinPreviDlg.Top = 5
                            PrinPreviDlg.Left = 5
                            ' The dialog size follows the scale, e.g. SIratio 0.83 gives 498 by
                            ' 830 pixels.
                            PrinPreviDlg.Height = 600 * SIratio
                            PrinPreviDlg.Width = 1000 * SIratio
                            PrinPreviDlg.BackColor = Color.FromArgb(255, 200, 200, 255)
                            PrinPreviDlg.Document = PrinDocu
                            PrinPreviDlg.ShowDialog()
                            RemoveHandler PrinDocu.PrintPage, AddressOf KouhatuSparePrint
                            PrinPreviDlg.Dispose()
                        Else
                            AddHandler PrinDocu.PrintPage, AddressOf KouhatuSparePrint '印刷を実行
                            ' Print runs the page loop before returning, so the handler can be
                            ' removed right after it.
                            PrinDocu.Print() 'Bpreview: True:プレビュー表示 False:印刷実行
                            RemoveHandler PrinDocu.PrintPage, AddressOf KouhatuSparePrint
                        End If
                    End If
                Catch ex As Exception
                    ' Removing a handler that is not attached does nothing, so this is harmless
                    ' whichever step threw.
                    RemoveHandler PrinDocu.PrintPage, AddressOf KouhatuSparePrint
                    MessageBox.Show(ex.Message)
                End Try
            End With
        End If
    End Sub

    Private Sub KouhatuSparePrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' All coordinates passed by the drawing functions below are millimetres.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter

        ' Bpres_change stays False if any selected part fails, because each failure exits before
        ' it is set back to True; with none of the three buttons checked, nothing is drawn and it
        ' still becomes True.
        Bpres_change = False    '処方箋を変更する (保存データ書き出し準備)

        ' Each level adds a layer: RB0 draws only the frame, RB1 adds the prescription details and
        ' RB2 also adds the drug list, all from origin (15, 4) mm.
        If kouhatuRB0.Checked = True Then
            ' These functions return False only when the user picks Abort in their error dialog,
            ' since Exit Function then leaves the default False.
            If KouhatuHenkouWakuPrint(e, 15, 4, SIratio) = False Then
                MsgBox("後発医薬品変更報告書の印刷に失敗しました。")
                Exit Sub
            End If
        ElseIf kouhatuRB1.Checked = True Then '後発医薬品変更報告書
            If KouhatuHenkouWakuPrint(e, 15, 4, SIratio) = False Then
                MsgBox("後発医薬品変更報告書の印刷に失敗しました。")
                Exit Sub
            End If
            If KouhatuHenkouPrint(e, 15, 4, SIratio) = False Then
                MsgBox("後発医薬品変更報告書の印刷に失敗しました。")
                Exit Sub
            End If
        ElseIf kouhatuRB2.Checked = True Then
            If KouhatuHenkouWakuPrint(e, 15, 4, SIratio) = False Then
                MsgBox("後発医薬品変更報告書の印刷に失敗しました。")
                Exit Sub
            End If
            If KouhatuHenkouPrint(e, 15, 4, SIratio) = False Then
                MsgBox("後発医薬品変更報告書の印刷に失敗しました。")
                Exit Sub
            End If
            If KouhatuHenkouDrugPrint(e, 15, 4, SIratio) = False Then
                MsgBox("後発医薬品変更報告書の印刷に失敗しました。")
                Exit Sub
            End If
        End If

        Bpres_change = True '保存データ書き出し実行
    End Sub

    '1:変更報告書枠
    Public Function KouhatuHenkouWakuPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByVal SIbairitu As Single) As Boolean

        ' Black brush and pen shared by every element; the pen width is set to 0.2 mm before each
        ' box is drawn.
        Dim B As New SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Dim drawFont As Font
        Dim p As New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        Dim px As Single, py As Single, SIlen As Single
        Dim PrtFontL As New PrintFontLen
        Dim i As Short

        On Error GoTo ErrHand

        ' SIbairitu is passed ByVal, so this extra factor applies only inside this call, and each
        ' drawing function applies it on its own.
        If Ireceipt = 3 Then
            SIbairitu = 1.15F * SIbairitu
        End If

        With e.Graphics
            px = SIx
            py = SIy

            ' The title and issue date use fixed positions and do not move with SIx and SIy.
            drawFont = New System.Drawing.Font(Spr_font(3), 17 * SIbairitu)
            .DrawString("医薬品変更報告書", drawFont, B, 50 * SIbairitu, 5 * SIbairitu)
            drawFont = New System.Drawing.Font(Spr_font(3), 12 * SIbairitu)
            ' CDate raises an error for text that is not a date, which goes to ErrHand below.
            .DrawString(DateJapan(CDate(dateT.Text), 1), drawFont, B, 130 * SIbairitu, 12 * SIbairitu)


            px = SIx
            ' The section offsets 18, 48, 67, 102 and 205 below are repeated in KouhatuHenkouPrint
            ' and KouhatuHenkouDrugPrint, so changing one here means changing it there too.
            py = SIy + 18
            p.Width = 0.2
            drawFont = New System.Drawing.Font(Spr_font(3), 12 * SIbairitu)
            .DrawString("医療機関", drawFont, B, (0.5F + px) * SIbairitu, (1.2F + py) * SIbairitu)
            ' The line ends at x offset 110, and KouhatuHenkouPrint limits the institution name to
            ' 85 mm starting at offset 25, so the name ends at this line's end.
            .DrawLine(p, (px + 0) * SIbairitu, (py + 6.8F) * SIbairitu, (px + 110) * SIbairitu, (py + 6.8F) * SIbairitu)

            .DrawString("担当医", drawFont, B, (0.5F + px) * SIbairitu, (10.2F + py) * SIbairitu)
            .DrawString("先生", drawFont, B, (100 + px) * SIbairitu, (10.2F + py) * SIbairitu)
            .DrawLine(p, (px + 0) * SIbairitu, (py + 15.8F) * SIbairitu, (px + 110) * SIbairitu, (py + 15.8F) * SIbairitu)

            drawFont = New System.Drawing.Font(Spr_font(3), 10 * SIbairitu)
            .DrawString("下記患者様の薬剤を以下の通り変更いたしましたので、報告いたします。", drawFont, B, (0.5F + px) * SIbairitu, (20 + py) * SIbairitu)

            px = SIx
            py = SIy + 48
            p.Width = 0.2
            drawFont = New System.Drawing.Font(Spr_font(3), 11 * SIbairitu)
            ' The box is 120 by 16 mm with two 8 mm rows and a 25 mm label column; each label is
            ' centred between px and px + 25 and sits 1.8 mm below its row top.
            .DrawRectangle(p, px * SIbairitu, py * SIbairitu, 120 * SIbairitu, 16 * SIbairitu)
            .DrawLine(p, px * SIbairitu, (py + 8) * SIbairitu, (120 + px) * SIbairitu, (py + 8) * SIbairitu)
            .DrawLine(p, (25 + px) * SIbairitu, (py + 0) * SIbairitu, (25 + px) * SIbairitu, (py + 16) * SIbairitu)
            .DrawString("処　方　日", drawFont, B, CenterX(e, "処　方　日", drawFont, (px + 0) * SIbairitu, (px + 25) * SIbairitu), (py + 1.8F) * SIbairitu)
            .DrawString("調　剤　日", drawFont, B, CenterX(e, "調　剤　日", drawFont, (px + 0) * SIbairitu, (px + 25) * SIbairitu), (py + 9.8F) * SIbairitu)

            px = SIx
            py = SIy + 67
            p.Width = 0.2
            drawFont = New System.Drawing.Font(Spr_font(3), 11 * SIbairitu)
            ' Four 8 mm rows, 32 mm in all, for ID, name, birth date and sex; the values go in at
            ' x offset 32.
            .DrawRectangle(p, px * SIbairitu, py * SIbairitu, 120 * SIbairitu, 32 * SIbairitu)
            .DrawLine(p, px * SIbairitu, (py + 8) * SIbairitu, (120 + px) * SIbairitu, (py + 8) * SIbairitu)
            .DrawLine(p, px * SIbairitu, (py + 16) * SIbairitu, (120 + px) * SIbairitu, (py + 16) * SIbairitu)
            .DrawLine(p, px * SIbairitu, (py + 24) * SIbairitu, (120 + px) * SIbairitu, (py + 24) * SIbairitu)
            .DrawLine(p, (25 + px) * SIbairitu, (py + 0) * SIbairitu, (25 + px) * SIbairitu, (py + 32) * SIbairitu)
            .DrawString("ID 番 号", drawFont, B, CenterX(e, "ID 番 号", drawFont, (px + 0) * SIbairitu, (px + 25) * SIbairitu), (py + 1.8F) * SIbairitu)
            .DrawString("患 者 氏 名", drawFont, B, CenterX(e, "患 者 氏 名", drawFont, (px + 0) * SIbairitu, (px + 25) * SIbairitu), (py + 9.8F) * SIbairitu)
            .DrawString("様", drawFont, B, (112 + px) * SIbairitu, (py + 9.8F) * SIbairitu)
            .DrawString("生 年 月 日", drawFont, B, CenterX(e, "生 年 月 日", drawFont, (px + 0) * SIbairitu, (px + 25) * SIbairitu), (py + 17.8F) * SIbairitu)
            .DrawString("性　　別", drawFont, B, CenterX(e, "性　　別", drawFont, (px + 0) * SIbairitu, (px + 25) * SIbairitu), (py + 25.8F) * SIbairitu)


            px = SIx
            py = SIy + 102
            p.Width = 0.2
            drawFont = New System.Drawing.Font(Spr_font(3), 11 * SIbairitu)
            ' A 150 by 100 mm box with an 8 mm header row, split at 75 mm into before and after
            ' columns, which KouhatuHenkouDrugPrint fills at 8.4 mm per row.
            .DrawRectangle(p, px * SIbairitu, py * SIbairitu, 150 * SIbairitu, 100 * SIbairitu)
            .DrawLine(p, px * SIbairitu, (py + 8) * SIbairitu, (150 + px) * SIbairitu, (py + 8) * SIbairitu)
            .DrawLine(p, (75 + px) * SIbairitu, (py + 0) * SIbairitu, (75 + px) * SIbairitu, (py + 100) * SIbairitu)
            .DrawString("変更前の医薬品又は一般名 (製薬会社)", drawFont, B, CenterX(e, "変更前の医薬品又は一般名 (製薬会社)", drawFont, (px + 0) * SIbairitu, (px + 75) * SIbairitu), (py + 1.8F) * SIbairitu)
            .DrawString("変更後の医薬品 (製薬会社)", drawFont, B, CenterX(e, "変更後の医薬品 (製薬会社)", drawFont, (px + 75) * SIbairitu, (px + 150) * SIbairitu), (py + 1.8F) * SIbairitu)

            px = SIx
            py = SIy + 205
            p.Width = 0.2
            drawFont = New System.Drawing.Font(Spr_font(3), 10 * SIbairitu)
            .DrawRectangle(p, px * SIbairitu, py * SIbairitu, 80 * SIbairitu, 30 * SIbairitu)
            .DrawString("備考", drawFont, B, (1.5F + px) * SIbairitu, (1.5F + py) * SIbairitu)

            '20110220
            px = SIx + 85
            ' The pharmacy block starts 85 mm right, just past the 80 mm remarks box, at the same
            ' height.
            py = SIy + 205
            ' Each PrintFontLen here takes the text, font name, base size and a scaled width
            ' limit, and ChSiseFont supplies the font used to draw that text.
            PrtFontL = New PrintFontLen(C_addres, Spr_font(3), 11 * SIbairitu, 75 * SIbairitu)
            drawFont = PrtFontL.ChSiseFont(e)
            .DrawString(C_addres, drawFont, B, px * SIbairitu, py * SIbairitu)

            PrtFontL = New PrintFontLen(C_tenmei, Spr_font(3), 15 * SIbairitu, 65 * SIbairitu)
            drawFont = PrtFontL.ChSiseFont(e)
            .DrawString(C_tenmei, drawFont, B, (10 + px) * SIbairitu, (7 + py) * SIbairitu)

            drawFont = New System.Drawing.Font(Spr_font(3), 11 * SIbairitu)
            .DrawString(C_tel, drawFont, B, (10 + px) * SIbairitu, (15 + py) * SIbairitu)

            PrtFontL = New PrintFontLen(C_position & "  " & S_yakuzai, Spr_font(3), 11 * SIbairitu, 65 * SIbairitu)
            drawFont = PrtFontL.ChSiseFont(e)
            .DrawString(C_position & "  " & S_yakuzai, drawFont, B, (10 + px) * SIbairitu, (22 + py) * SIbairitu)
            ' When NoPrivate is set, a large sample mark is drawn over the form at a fixed
            ' position.
            If NoPrivate Then
                drawFont = New System.Drawing.Font(Spr_font(3), 25 * SIbairitu)
                .DrawString("見本です", drawFont, B, 70 * SIbairitu, 100 * SIbairitu)
            End If
        End With

        ' The report is always a single page.
        e.HasMorePages = False
        Return True

ErrHand:
        Dim stErrormsg As String
        Dim intresult As Short
        ' Error 450 is skipped silently. For any other error the user chooses: Retry runs the
        ' failing statement again, Ignore continues after it and can still return True, and Abort
        ' exits with False.
        If Err.Number = 450 Then
            Resume Next
        End If
        stErrormsg = Err.Number & " - " & ErrorToString(Err.Number)
        intresult = MsgBox(stErrormsg, MsgBoxStyle.AbortRetryIgnore)
        Select Case intresult
            Case MsgBoxResult.Abort
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Function
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Function


    '2:処方箋記載部分
    Public Function KouhatuHenkouPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByVal SIbairitu As Single) As Boolean


        Dim B As New SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Dim drawFont As Font
        Dim p As New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        Dim px As Single, py As Single, SIlen As Single
        Dim PrtFontL As New PrintFontLen
        Dim Istr As String
        Dim i As Short


        On Error GoTo ErrHand

        If Ireceipt = 3 Then
            SIbairitu = 1.15F * SIbairitu
        End If

        With e.Graphics
            px = SIx
            py = SIy + 18
            ' IpresNo selects the current prescription in the parallel arrays used below.
            Istr = Shosp_pres_name(IpresNo)
            PrtFontL = New PrintFontLen(Istr, Spr_font(3), 12 * SIbairitu, 85 * SIbairitu)
            drawFont = PrtFontL.ChSiseFont(e)
            .DrawString(Istr, drawFont, B, (25 + px) * SIbairitu, (1.2F + py) * SIbairitu)

            Istr = Sdepa_pres_depart(IpresNo)
            ' The department gets 30 mm starting at offset 25, on the same row as the doctor's
            ' name.
            PrtFontL = New PrintFontLen(Istr, Spr_font(3), 12 * SIbairitu, 30 * SIbairitu)
            drawFont = PrtFontL.ChSiseFont(e)
            .DrawString(Istr, drawFont, B, (25 + px) * SIbairitu, (10.2F + py) * SIbairitu)

            Istr = AcquNameInsu(Sdoct_pres_name(IpresNo))
            PrtFontL = New PrintFontLen(Istr, Spr_font(3), 12 * SIbairitu, 45 * SIbairitu)
            drawFont = PrtFontL.ChSiseFont(e)
            ' The doctor's name is right-aligned to x offset 97, just before the fixed title at
            ' 100, and limited to 45 mm.
            .DrawString(Istr, drawFont, B, RightX(e, Istr, drawFont, (97 + px) * SIbairitu), (10.2F + py) * SIbairitu)


            px = SIx
            py = SIy + 48
            drawFont = New System.Drawing.Font(Spr_font(3), 12 * SIbairitu)
            ' The first row takes the date from cons_pr_dateT and the second from the stored
            ' prescription data; both go through CDate, so bad dates reach ErrHand.
            .DrawString(DateJapan(CDate(cons_pr_dateT.Text), 1), drawFont, B, (32 + px) * SIbairitu, (1.8F + py) * SIbairitu)
            .DrawString(DateJapan(CDate(Scons_pres_date(IpresNo)), 1), drawFont, B, (32 + px) * SIbairitu, (9.8F + py) * SIbairitu)

            px = SIx
            py = SIy + 67
            .DrawString("", drawFont, B, (32 + px) * SIbairitu, (1.8F + py) * SIbairitu)
            ' The name row is left of the fixed honorific drawn at offset 112 by the frame.
            .DrawString(Scust_pres_name(IpresNo), drawFont, B, (32 + px) * SIbairitu, (9.8F + py) * SIbairitu)
            .DrawString(DateJapan(CDate(Scust_pres_birth(IpresNo)), 1), drawFont, B, (32 + px) * SIbairitu, (17.8F + py) * SIbairitu)
            .DrawString(ConvSeibetuMG(False, Scust_pres_disti(IpresNo)), drawFont, B, (32 + px) * SIbairitu, (25.8F + py) * SIbairitu)
        End With

        e.HasMorePages = False
        Return True

ErrHand:
        Dim stErrormsg As String
        Dim intresult As Short
        If Err.Number = 450 Then
            Resume Next
        End If
        stErrormsg = Err.Number & " - " & ErrorToString(Err.Number)
        intresult = MsgBox(stErrormsg, MsgBoxStyle.AbortRetryIgnore)
        Select Case intresult
            Case MsgBoxResult.Abort
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Function
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Function


    '3:変更前後の医薬品
    Public Function KouhatuHenkouDrugPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByVal SIbairitu As Single) As Boolean

        Dim B As New SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Dim drawFont As Font
        Dim p As New Pen(Color.FromArgb(255, 0, 0, 0), 1)
        Dim px As Single, py As Single
        Dim PrtFontL As New PrintFontLen
        Dim Istr As String
        Dim i As Integer
        Dim stErrormsg As String
        Dim intresult As Short

        Dim cnn As OleDbConnection
        Dim SIlastX As Single, SIlastY As Single
        Dim IDrugCount As Integer = 0 '薬品数

        On Error GoTo ErrHand

        If Ireceipt = 3 Then
            SIbairitu = 1.15F * SIbairitu
        End If

        With e.Graphics
            px = SIx
            py = SIy + 102

            ' One connection serves every drug lookup in the loop; it is closed after the loop, or
            ' in ErrHand on Abort.
            cnn = OpenNewDrugCON()    '処方箋の記載薬リスト.mdb

            ' Row pitch in mm. Row n's first line is at py + 2 + 8.4n, so row 1 is at py + 10.4,
            ' just under the header line at py + 8, and row 10 is at py + 86 with its second line
            ' at py + 90.2.
            SIlastY = 8.4
            ' The upper bound is inclusive. Only entries whose index-12 code is non-empty are
            ' numbered and drawn, and index 12 holds the before-drug code while index 1 holds the
            ' after-drug code.
            For i = 0 To Idrug_array_suu(IpresNo)
                If Len(Spres_drug(IpresNo, 12, i)) > 0 Then
                    IDrugCount = IDrugCount + 1
                    If IDrugCount > 10 Then
                        ' Entries after the tenth are only counted here. The summary is written
                        ' after the loop.
                        Continue For
                    End If

                    '変更前
                    If Len(Spres_drug(IpresNo, 12, i)) = 9 Then
                        Istr = Format(IDrugCount, "") & " " & ConvDrugInsu(cnn, Spres_drug(IpresNo, 12, i), 1, False)
                        PrtFontL = New PrintFontLen(Istr, Spr_font(3), 11 * SIbairitu, 73 * SIbairitu)
                        drawFont = PrtFontL.ChSiseFont(e)
                        .DrawString(Istr, drawFont, B, (1 + px) * SIbairitu, (SIlastY * IDrugCount + (py + 2)) * SIbairitu) '行間

                        Istr = "(" & ConvDrugInsu(cnn, Spres_drug(IpresNo, 12, i), 5, False) & ")"
                        PrtFontL = New PrintFontLen(Istr, Spr_font(3), 10 * SIbairitu, 60 * SIbairitu)
                        drawFont = PrtFontL.ChSiseFont(e)
                        .DrawString(Istr, drawFont, B, RightX(e, Istr, drawFont, (72 + px) * SIbairitu), (SIlastY * IDrugCount + (py + 6.2F)) * SIbairitu) '行間

                    ElseIf Strings.Right(Spres_drug(IpresNo, 12, i), 3) = "ZZZ" Then

                        Istr = Format(IDrugCount, "") & " " & ConvGeneralInsu(cnn, Spres_drug(IpresNo, 12, i), 2, False)
                        PrtFontL = New PrintFontLen(Istr, Spr_font(3), 11 * SIbairitu, 73 * SIbairitu)
                        drawFont = PrtFontL.ChSiseFont(e)
                        .DrawString(Istr, drawFont, B, (1 + px) * SIbairitu, (SIlastY * IDrugCount + (py + 2)) * SIbairitu) '行間

                    End If

                    '変更後
                    Istr = Format(IDrugCount, "") & " " & ConvDrugInsu(cnn, Spres_drug(IpresNo, 1, i), 1, False)
                    PrtFontL = New PrintFontLen(Istr, Spr_font(3), 11 * SIbairitu, 73 * SIbairitu)
                    drawFont = PrtFontL.ChSiseFont(e)
                    .DrawString(Istr, drawFont, B, (76 + px) * SIbairitu, (SIlastY * IDrugCount + (py + 2)) * SIbairitu) '行間

                    Istr = "(" & ConvDrugInsu(cnn, Spres_drug(IpresNo, 1, i), 5, False) & ")"
                    PrtFontL = New PrintFontLen(Istr, Spr_font(3), 10 * SIbairitu, 60 * SIbairitu)
                    drawFont = PrtFontL.ChSiseFont(e)
                    .DrawString(Istr, drawFont, B, RightX(e, Istr, drawFont, (147 + px) * SIbairitu), (SIlastY * IDrugCount + (py + 6.2F)) * SIbairitu) '行間

                End If
            Next i

            ' The summary goes in the eleventh row slot, and it counts the entries after the tenth.
            If IDrugCount > 10 Then
                ' With 13 entries, rows 1 to 10 are drawn and this line reports 13 - 10 = 3 more;
                ' it sits at py + 94.4, still inside the 100 mm box.
                Istr = "その他、" & "医薬品 " & (IDrugCount - 10) & " 種類、変更"

                drawFont = New Font(Spr_font(3), 10 * SIbairitu)
                .DrawString(Istr, drawFont, B, (3 + px) * SIbairitu, (SIlastY * 11 + (py + 2)) * SIbairitu) '行間
            End If

            ' The connection is closed only after the whole loop.
            CloseNewDrugCON(cnn)    '処方箋の記載薬リスト.mdb

            ' With no entries, the message is shown but the function still returns True, leaving
            ' the drug box empty.
            If IDrugCount < 1 Then
                MsgBox("変更前の処方箋記載薬として、登録されている医薬品はありません。")
            End If

        End With

        e.HasMorePages = False
        Return True

ErrHand:
        If Err.Number = 450 Then
            Resume Next
        End If
        stErrormsg = Err.Number & " - " & ErrorToString(Err.Number)
        intresult = MsgBox(stErrormsg, MsgBoxStyle.AbortRetryIgnore)
        Select Case intresult
            Case MsgBoxResult.Abort
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                ' Only Abort closes the connection here, because Retry and Ignore continue using
                ' it.
                CloseNewDrugCON(cnn)
                Exit Function
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Function


    ''' <summary>
    ''' Runs each time the memo box loses focus. Yes overwrites the whole file with the current text
    ''' in Shift_JIS, and No leaves the file unchanged.
    ''' </summary>
    Private Sub memoT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles memoT.LostFocus
        Dim stErrormsg As String = ""
        Dim intResult As Integer

        intResult = MsgBox("メモ内容を保存しますか?", MsgBoxStyle.YesNo)
        If intResult = MsgBoxResult.Yes Then
            My.Computer.FileSystem.WriteAllText(SinfoDir + "\TaData\State\JyouMemo.dat", memoT.Text, False, System.Text.Encoding.GetEncoding("shift_jis"))
        End If
    End Sub

End Class
