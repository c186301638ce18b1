' Drives the four pubN input rows of the customer form, clears rows, records a radio choice in
' Sin_mode, and prints or previews a one-page sheet built from the form's fields. The row handlers
' are shared by all four rows and read the row number from the sending control's name. They then
' refill that row's burden box from InsuB or move focus along a fixed chain of fields. Printing
' goes through the shared mainB.PrinDocu: RekiHyPrint settles the date in SprDateMozi, sets up the
' printer, and attaches RekiHyousiPrint only for one print or preview. RekiHyousiPrint sets
' millimetre units and lets InsatuB draw the base page, and REKI_PRINT may then overlay the field
' values at fixed, scaled offsets.
Imports System.Data.OleDb

Partial Public Class CustDataF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing while I_di_continue is zero or less. The row comes from the fourth character of
    ''' the combo's name, so "pub3_NoCO" gives "3" and selects pub3_futanT. That box is then
    ''' overwritten with InsuB.AcquKouhiDataInsu for the new text with argument 13.
    ''' </summary>
    Private Sub pub1_NoCO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pub1_NoCO.TextChanged, pub2_NoCO.TextChanged, pub3_NoCO.TextChanged, pub4_NoCO.TextChanged
        If I_di_continue <= 0 Then Exit Sub
        Dim I_num As Int16
        Dim pub_comb As ComboBox
        pub_comb = sender
        I_num = Mid(pub_comb.Name, 4, 1)
        Dim data_txtT As TextBox = Nothing
        Select Case I_num
            Case 1
                data_txtT = Me.pub1_futanT
            Case 2
                data_txtT = Me.pub2_futanT
            Case 3
                data_txtT = Me.pub3_futanT
            Case 4
                data_txtT = Me.pub4_futanT
        End Select
        data_txtT.Text = InsuB.AcquKouhiDataInsu(pub_comb.Text, 13)
    End Sub

    ''' <summary>
    ''' Focus chain for the zyouT boxes: rows 1 to 3 go to the next row's NoCO combo and row 4 goes
    ''' to data_custT0. The move only happens when the target is Enabled.
    ''' </summary>
    Private Sub pub1_zyouT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pub1_zyouT.KeyPress, pub2_zyouT.KeyPress, pub3_zyouT.KeyPress, pub4_zyouT.KeyPress
        Dim I_num As Int16
        Dim KeyAsc As Integer = Asc(e.KeyChar)
        Dim pub_txt As TextBox
        pub_txt = sender
        I_num = Mid(pub_txt.Name, 4, 1)
        Dim data_txtT As TextBox = Nothing
        Dim pub_comb As ComboBox = Nothing
        Select Case I_num
            Case 1
                pub_comb = Me.pub2_NoCO
            Case 2
                pub_comb = Me.pub3_NoCO
            Case 3
                pub_comb = Me.pub4_NoCO
            Case 4
                data_txtT = Me.data_custT0
        End Select
        ' Enter moves focus only while I_di_continue is positive; otherwise KeyAsc stays 13 and
        ' the box gets the key as usual. Tab moves focus in every case.
        If KeyAsc = 13 And I_di_continue > 0 Then
            KeyAsc = 0
            If I_num < 4 Then
                If pub_comb.Enabled Then pub_comb.Focus()
            Else
                If data_txtT.Enabled Then data_txtT.Focus()
            End If
        ElseIf KeyAsc = 9 Then
            KeyAsc = 0
            If I_num < 4 Then
                If pub_comb.Enabled Then pub_comb.Focus()
            Else
                If data_txtT.Enabled Then data_txtT.Focus()
            End If
        End If
        ' Turning the key into Chr(0) and marking it handled keeps the TextBox from processing the
        ' Enter or Tab itself once focus has been moved.
        e.KeyChar = Chr(KeyAsc)
        If KeyAsc = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Within one row, Enter goes to the row's zyouT box and Tab goes to the row's futanT box.
    ''' Enter again requires I_di_continue to be positive.
    ''' </summary>
    Private Sub pub_zyukyuT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pub1_zyukyuT.KeyPress, pub2_zyukyuT.KeyPress, pub3_zyukyuT.KeyPress, pub4_zyukyuT.KeyPress
        Dim I_num As Int16
        Dim KeyAsc As Integer = Asc(e.KeyChar)
        Dim pub_txt As TextBox
        pub_txt = sender
        I_num = Mid(pub_txt.Name, 4, 1)
        Dim data_txtT As TextBox = Nothing
        Dim data_txtT1 As TextBox = Nothing
        Select Case I_num
            Case 1
                data_txtT = Me.pub1_futanT
                data_txtT1 = Me.pub1_zyouT
            Case 2
                data_txtT = Me.pub2_futanT
                data_txtT1 = Me.pub2_zyouT
            Case 3
                data_txtT = Me.pub3_futanT
                data_txtT1 = Me.pub3_zyouT
            Case 4
                data_txtT = Me.pub4_futanT
                data_txtT1 = Me.pub4_zyouT
        End Select
        If KeyAsc = 13 And I_di_continue > 0 Then
            KeyAsc = 0
            If data_txtT1.Enabled Then data_txtT1.Focus()
        ElseIf KeyAsc = 9 Then
            KeyAsc = 0
            If data_txtT.Enabled Then data_txtT.Focus()
        End If
        e.KeyChar = Chr(KeyAsc)
        If KeyAsc = 0 Then e.Handled = True
    End Sub

    '=====================================================
    Private Sub pubClearB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pubClearB1.Click, pubClearB2.Click, pubClearB3.Click, pubClearB4.Click, pubClearB0.Click

        Dim I_num As Int16
        Dim pub_btn As Button
        pub_btn = sender
        ' Reads from the tenth character, so "pubClearB2" gives 2. The button digit is one less
        ' than the row it clears: pubClearB0 clears row 1, pubClearB3 clears row 4, and pubClearB4
        ' clears the lo_ fields.
        I_num = Mid(pub_btn.Name, 10)
        Select Case I_num
            Case 0
                pub1_NoCO.Text = "" : pub1_zyukyuT.Text = "" : pub1_futanT.Text = ""
                ' CheckState 0 is Unchecked. The box is also hidden, so a cleared row shows no
                ' niniCH until other code shows it again.
                pub1_niniCH.CheckState = 0 : pub1_niniCH.Visible = False
                pub1_zyouT.Text = ""
            Case 1
                pub2_NoCO.Text = "" : pub2_zyukyuT.Text = "" : pub2_futanT.Text = ""
                pub2_niniCH.CheckState = 0 : pub2_niniCH.Visible = False
                pub2_zyouT.Text = ""
            Case 2
                pub3_NoCO.Text = "" : pub3_zyukyuT.Text = "" : pub3_futanT.Text = ""
                pub3_niniCH.CheckState = 0 : pub3_niniCH.Visible = False
                pub3_zyouT.Text = ""
            Case 3
                pub4_NoCO.Text = "" : pub4_zyukyuT.Text = "" : pub4_futanT.Text = ""
                pub4_niniCH.CheckState = 0 : pub4_niniCH.Visible = False
                pub4_zyouT.Text = ""
            Case 4
                lo_kigouCO.Text = "" : lo_NoCO.Text = "" : lo_zyukyuT.Text = ""
                lo_futanT.Text = "" : lo_zyougenT.Text = "" : lo_moziT.Text = ""
        End Select
    End Sub

    Private Sub receRB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles receRB0.Click, receRB1.Click
        If receRB0.Checked Then
            ' Sin_mode is form state. It gets "0" written through NumStrChangeL with arguments 1,
            ' 1 when receRB0 is checked, and "1" otherwise.
            Sin_mode = Usefle.NumStrChangeL(Sin_mode, "0", 1, 1)
        Else
            Sin_mode = Usefle.NumStrChangeL(Sin_mode, "1", 1, 1)
        End If
    End Sub

    Private Sub reki_printB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles reki_printB.Click
        RekiHyPrint(mainB.PrinDocu, False)
    End Sub

    Private Sub reki_previewB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles reki_previewB.Click
        RekiHyPrint(mainB.PrinDocu, True)
    End Sub
    ''' <summary>
    ''' Both buttons end here, with Bpreview choosing preview or direct print. Errors from printer
    ''' setup, preview or printing are caught below.
    ''' </summary>
    Private Sub RekiHyPrint(ByRef P_obj As System.Drawing.Printing.PrintDocument, ByVal Bpreview As Boolean)
        Try
            ' The default date is today, formatted by Usefle.DateJapan style 1.
            SprDateMozi = Usefle.DateJapan(Now, 1)
            ' The prompt runs only when reki_printCH is unchecked, because only then does
            ' REKI_PRINT draw SprDateMozi. Cancelling the InputBox returns an empty string, which
            ' fails IsDate, so nothing is printed.
            If reki_printCH.CheckState = 0 Then
                If MsgBox(InsuB.AcquNameInsu(cust_nameT.Text) & " 様の、薬歴表紙を印刷します。" & vbCrLf & "作成日は" & SprDateMozi & " でよろしいですか。", vbYesNo) = vbNo Then
                    SprDateMozi = InputBox("作成日を入力してください。", "作成日", SprDateMozi)
                End If
                If Not IsDate(SprDateMozi) Then
                    MsgBox("作成日が認識できません")
                    Exit Sub
                End If
            End If
            ' Paper size is always set. The printer comes from Spr_name(4) when Igrade is above 1,
            ' and the paper source only when Igrade is 4. Slot 4 is the same index used for the
            ' font and scale while drawing.
            PrintB.PapersSizePrint(1, False) : If mainB.Igrade > 1 Then PrintB.SetPrinterPrint(IniB.Spr_name(4))
            If mainB.Igrade = 4 Then PrintB.SetPaperSourcePrint(IniB.Ipr_PaperSource(4))
            ' mainB.PrinDocu is shared, so the page handler is attached just around the one
            ' preview or print and removed right after. Left attached, any later print through the
            ' same document would also draw this page, and a second attach would draw it twice.
            If TypeOf P_obj Is System.Drawing.Printing.PrintDocument Then
                If Bpreview Then
                    Dim pp As New PrintPreviewDialog
                    AddHandler mainB.PrinDocu.PrintPage, AddressOf RekiHyousiPrint
                    ' Fixed window placement and size for the preview dialog.
                    pp.Top = 5 : pp.Left = 5 : pp.Height = 1100 : pp.Width = 800
                    pp.BackColor = Color.FromArgb(255, 200, 200, 255)
                    pp.Document = mainB.PrinDocu : pp.ShowDialog()
                    RemoveHandler mainB.PrinDocu.PrintPage, AddressOf RekiHyousiPrint
                Else
                    AddHandler mainB.PrinDocu.PrintPage, AddressOf RekiHyousiPrint
                    mainB.PrinDocu.Print()
                    RemoveHandler mainB.PrinDocu.PrintPage, AddressOf RekiHyousiPrint
                End If
            End If
        Catch ex As Exception
            ' Any failure, including printer setup, detaches the page handler and shows its message.
            RemoveHandler mainB.PrinDocu.PrintPage, AddressOf RekiHyousiPrint
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub RekiHyousiPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Because PageUnit is set to millimetres below, these origins are millimetres and every
        ' REKI_PRINT position is offset by them.
        Dim SIx As Single = 17 '原点
        Dim SIy As Single = 6 '原点
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        ' When checked, InsatuB draws with True and no field values are overlaid. When unchecked,
        ' InsatuB draws with False and REKI_PRINT adds the data.
        If reki_printCH.CheckState <> 0 Then
            ' SIpr_bairitu(4) is a percentage: 100 gives a scale of 1.0, 90 gives 0.9.
            InsatuB.PrintRekiHyousiInsatu(e, SIx, SIy, IniB.SIpr_bairitu(4) / 100, True)
        Else
            InsatuB.PrintRekiHyousiInsatu(e, SIx, SIy, IniB.SIpr_bairitu(4) / 100, False)
            REKI_PRINT(e, SIx, SIy, IniB.SIpr_bairitu(4) / 100)
        End If
    End Sub
    ''' <summary>
    ''' Each position is (offset + origin) * SIbairitu in millimetres. For example, the date sits at
    ''' (130+17)*1 = 147 across and (5+6)*1 = 11 down, or 132.3 and 9.9 at scale 0.9. Fonts built
    ''' with New go into ownFonts and are disposed with the brush at the end; fonts returned by
    ''' ChSiseFont are not added.
    ''' </summary>
    Private Sub REKI_PRINT(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal SIx As Single, ByVal SIy As Single, ByRef SIbairitu As Single)
        Dim Iindex, cI, Ilen As Integer
        Dim Stext As String = ""
        Dim Sbangou As String = ""
        Dim B_color(7) As Color
        Dim SmojiSize As Single
        Dim rtn_sngT As Single
        '縦開始位置
        Dim Ipositi__y() As Single = {70, 90, 100, 120, 137, 150, 175, 205, 225}
        Dim sb As SolidBrush
        Dim Pfont As Font
        Dim SI_xx, SI_yy As Single
        Dim printFontC As PrintFontLen = New PrintFontLen()
        Dim ownFonts As New List(Of Font)

        Dim Spt(3) As String '1,3の番号 2,4の受給者
        'ｶﾗｰﾃﾞｰﾀ
        B_color(0) = Color.FromArgb(255, 0, 0, 0)
        B_color(1) = Color.FromArgb(255, 0, 0, 150)
        B_color(2) = Color.FromArgb(255, 150, 0, 0)
        B_color(3) = Color.FromArgb(255, 80, 80, 0)
        B_color(4) = Color.FromArgb(255, 100, 0, 80)
        sb = New SolidBrush(B_color(0))
        '日付表示
        Pfont = New Font(IniB.Spr_font(4), 11 * SIbairitu) : ownFonts.Add(Pfont)
        e.Graphics.DrawString(SprDateMozi, Pfont, sb, (130 + SIx) * SIbairitu, (5 + SIy) * SIbairitu)
        '個人情報表示
        Dim x As Integer = SIx
        ' With the default origins, x is 17 and y is 18, which puts the personal block 12 mm below
        ' the date.
        Dim y As Integer = SIy + 12
        ' With Breki_pr(0) on, the name block is coloured by distiRB0: entry 1 when checked, entry
        ' 2 otherwise. With it off, everything is black.
        If IniB.Breki_pr(0) Then
            If distiRB0.Checked Then
                sb.Color = B_color(1)
            Else
                sb.Color = B_color(2)
            End If
        Else
            sb.Color = B_color(0)
        End If
        '上段：ふりがな
        Pfont = New Font(IniB.Spr_font(4), 10 * SIbairitu) : ownFonts.Add(Pfont)
        Stext = Trim(cust_furiganaT.Text)
        SI_xx = PrintB.CenterX(e, Stext, Pfont, (10 + x) * SIbairitu, (90 + x) * SIbairitu)
        SI_yy = (1 + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        '名称表示(上段)
        Pfont = New Font(IniB.Spr_font(4), 18 * SIbairitu) : ownFonts.Add(Pfont)
        Stext = Trim(InsuB.AcquNameInsu(cust_nameT.Text))
        SI_xx = PrintB.CenterX(e, Stext, Pfont, (10 + x) * SIbairitu, (90 + x) * SIbairitu)
        SI_yy = (9 + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Pfont = New Font(IniB.Spr_font(4), 14 * SIbairitu) : ownFonts.Add(Pfont)
        '性別
        If distiRB0.Checked Then
            Stext = "男"
        Else
            Stext = "女"
        End If
        SI_xx = PrintB.CenterX(e, Stext, Pfont, (90 + x) * SIbairitu, (105 + x) * SIbairitu)
        SI_yy = (10 + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        '生年月日
        If IsDate(Trim(cust_birthT.Text)) Then
            sb.Color = B_color(0)
            Stext = Usefle.DateJapan(CDate(Trim(cust_birthT.Text)), 1)
            SI_xx = PrintB.CenterX(e, Stext, Pfont, (105 + x) * SIbairitu, (175 + x) * SIbairitu)
            SI_yy = (10 + y) * SIbairitu
            e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Else
            MsgBox("生年月日が認識できません")
        End If
        '住所
        Stext = Trim(data_custT0.Text)
        SmojiSize = 14
        ' The address font comes from PrintFontLen. It starts at size 14 and is given a width of
        ' (105-13)*scale = 92 mm at scale 1.
        printFontC = New PrintFontLen(Stext, IniB.Spr_font(4), SmojiSize * SIbairitu, ((105 + x) * SIbairitu) - ((13 + x) * SIbairitu))
        Pfont = printFontC.ChSiseFont(e)
        SI_xx = (13 + x) * SIbairitu
        SI_yy = (20.5F + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        '電話
        Pfont = New Font(IniB.Spr_font(4), 14 * SIbairitu) : ownFonts.Add(Pfont)
        Stext = InsuB.ConvTelInsu(Trim(cust_telT.Text))
        SI_xx = (30 + x) * SIbairitu
        SI_yy = (27 + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)

        '被保険者番号
        If IniB.Breki_pr(0) Then
            '色の設定
            If Len(Trim(insu_noCO.Text)) = 8 And Strings.Left(Trim(insu_noCO.Text), 2) = "39" Then
                '社保
                sb.Color = B_color(3)
            Else
                ' The number is coloured only when Breki_pr(0) is on: an eight-character value
                ' starting with "39" gets entry 3, any other value entry 4.
                sb.Color = B_color(4)
            End If
        Else
            sb.Color = B_color(0)
        End If

        Pfont = New Font(IniB.Spr_font(4), 16 * SIbairitu, FontStyle.Bold) : ownFonts.Add(Pfont)
        ' Eight cells, 8.125 mm apart, filled right-aligned: cell cI gets a character once 8 - cI
        ' <= Ilen. "123456" leaves cells 0 and 1 blank and puts '6' in cell 7 at (13+56.875+17) =
        ' 86.875 mm. Values longer than eight show their first eight characters.
        Dim w As Single = 8.125
        Sbangou = Trim(insu_noCO.Text)
        Ilen = Len(Sbangou)
        Iindex = 0
        If Ilen > 0 Then
            For cI = 0 To 7
                If (8 - cI) <= Ilen Then
                    Iindex += 1
                    Stext = Mid(Sbangou, Iindex, 1)
                Else
                    Stext = ""
                End If
                SI_xx = (13 + (w * cI) + x) * SIbairitu
                SI_yy = (33.5F + y) * SIbairitu
                e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
            Next cI
        End If
        '証
        Pfont = New Font(IniB.Spr_font(4), 14 * SIbairitu) : ownFonts.Add(Pfont)
        ' Symbol and number are joined with "・" and centred between 27 and 92 mm.
        Stext = Trim(insu_kigouCO.Text) & "・" & Trim(insu_bangouT.Text)
        SI_xx = PrintB.CenterX(e, Stext, Pfont, (10 + x) * SIbairitu, (75 + x) * SIbairitu)
        SI_yy = (42 + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)

        '公費 0:法別+番号 1:受給者番号 2:法別+番号 3:受給者番号
        Spt(0) = Trim(pub1_NoCO.Text) : Spt(1) = Trim(pub1_zyukyuT.Text)
        Spt(2) = Trim(pub2_NoCO.Text) : Spt(3) = Trim(pub2_zyukyuT.Text)
        Pfont = New Font(IniB.Spr_font(4), 14 * SIbairitu) : ownFonts.Add(Pfont)
        ' These cells are 5.125 mm apart and left-aligned. Cell cI takes character cI+1 while cI
        ' <= Ilen, and Mid past the end yields "". So "123" fills cells 0 to 2 and leaves the rest
        ' blank, and longer values are cut to eight cells. The first cell is at 87.3+17 = 104.3
        ' mm.
        w = 5.125 : Ilen = Len(Spt(0))
        If Ilen > 0 Then
            Iindex = 0
            If Ilen > 0 Then
                For cI = 0 To 7
                    If cI <= Ilen Then
                        Iindex += 1
                        Stext = Mid(Spt(0), Iindex, 1)
                    Else
                        Stext = ""
                    End If
                    SI_xx = (87.3F + (w * cI) + x) * SIbairitu
                    SI_yy = (33.5F + y) * SIbairitu
                    e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
                Next cI
            End If
        End If
        Ilen = Len(Spt(1))
        If Ilen > 0 Then
            Iindex = 0
            If Ilen > 0 Then
                ' The recipient number gets seven cells starting at 139.3+17 = 156.3 mm, so at
                ' most seven characters print.
                For cI = 0 To 6
                    If cI <= Ilen Then
                        Iindex += 1
                        Stext = Mid(Spt(1), Iindex, 1)
                    Else
                        Stext = ""
                    End If
                    SI_xx = (139.3F + (w * cI) + x) * SIbairitu
                    SI_yy = (33.5F + y) * SIbairitu
                    e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
                Next cI
            End If
        End If
        Ilen = Len(Spt(2))
        If Ilen > 0 Then
            Iindex = 0
            If Ilen > 0 Then
                For cI = 0 To 7
                    If cI <= Ilen Then
                        Iindex += 1
                        Stext = Mid(Spt(2), Iindex, 1)
                    Else
                        Stext = ""
                    End If
                    SI_xx = (87.3F + (w * cI) + x) * SIbairitu
                    SI_yy = (42 + y) * SIbairitu
                    e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
                Next cI
            End If
        End If
        Ilen = Len(Spt(3))
        If Ilen > 0 Then
            Iindex = 0
            If Ilen > 0 Then
                For cI = 0 To 6
                    If cI <= Ilen Then
                        Iindex += 1
                        Stext = Mid(Spt(3), Iindex, 1)
                    Else
                        Stext = ""
                    End If
                    SI_xx = (139.3F + (w * cI) + x) * SIbairitu
                    SI_yy = (42 + y) * SIbairitu
                    e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
                Next cI
            End If
        End If
        Pfont = New Font(IniB.Spr_font(4), 14 * SIbairitu) : ownFonts.Add(Pfont)
        ' An AcquHokenInsu result of 1, 3 or 5 prints "国保" and any other result "社保". kubunRB0
        ' then picks the suffix.
        If InsuB.AcquHokenInsu(Trim(insu_noCO.Text)) = 1 Or InsuB.AcquHokenInsu(Trim(insu_noCO.Text)) = 3 Or InsuB.AcquHokenInsu(Trim(insu_noCO.Text)) = 5 Then
            Stext = "国保"
        Else
            Stext = "社保"
        End If
        If kubunRB0.Checked Then
            Stext &= "・被保険者"
        Else
            Stext &= "・被扶養者"
        End If
        SI_xx = PrintB.CenterX(e, Stext, Pfont, (10 + x) * SIbairitu, (75 + x) * SIbairitu)
        SI_yy = (50 + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)

        Pfont = New Font(IniB.Spr_font(4), 16 * SIbairitu) : ownFonts.Add(Pfont)
        ' The burden value with "  %" is centred between 103 and 134 mm.
        Stext = Trim(insu_futanT.Text) & "  %"
        SI_xx = PrintB.CenterX(e, Stext, Pfont, (86 + x) * SIbairitu, (117 + x) * SIbairitu)
        SI_yy = (50 + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)

        'ｶｶﾘﾂ毎と薬局名
        If Len(Trim(kakari_yaCO.Text)) > 0 Then
            If Len(Trim(yakkyokuT.Text)) < 1 Then
                Stext = PrivateB7.C_tenmei
            Else
                Stext = Trim(yakkyokuT.Text)
            End If
            SmojiSize = 9
            printFontC = New PrintFontLen(Stext, IniB.Spr_font(4), SmojiSize * SIbairitu, ((175 + x) * SIbairitu) - ((139 + x) * SIbairitu))
            Pfont = printFontC.ChSiseFont(e)
            SI_xx = PrintB.CenterX(e, Stext, Pfont, (139 + x) * SIbairitu, (175 + x) * SIbairitu)
            SI_yy = (61.5F + y) * SIbairitu
            e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
            Stext = Trim(kakari_yaCO.Text)
            SmojiSize = 12
            printFontC = New PrintFontLen(Stext, IniB.Spr_font(4), SmojiSize * SIbairitu, ((175 + x) * SIbairitu) - ((139 + x) * SIbairitu))
            Pfont = printFontC.ChSiseFont(e)
            SI_xx = PrintB.CenterX(e, Stext, Pfont, (139 + x) * SIbairitu, (175 + x) * SIbairitu)
            SI_yy = (65.4F + y) * SIbairitu
            e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        End If

        ' The lower blocks are always black, whatever Breki_pr(0) says.
        sb.Color = B_color(0)
        '項目
        Pfont = New Font(IniB.Spr_font(4), 11 * SIbairitu, FontStyle.Bold) : ownFonts.Add(Pfont)
        Stext = Trim(INdata1CO0.Text)
        SI_xx = (45 + x) * SIbairitu
        SI_yy = ((Ipositi__y(0) + 2) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        'ｶＴは印刷終わりのY座標を返す
        Pfont = New Font(IniB.Spr_font(4), 10 * SIbairitu) : ownFonts.Add(Pfont)
        ' rtn_sngT is overwritten each time. Each block starts at its fixed Ipositi__y row, so the
        ' height of one body never moves the blocks after it.
        rtn_sngT = PrintB.PrintTextYmm(e, Trim(data_custT1.Text), Pfont, sb, (2 + x) * SIbairitu, ((Ipositi__y(0) + 7) + y) * SIbairitu, (173 + x) * SIbairitu, 0.4, 0, 300)

        '項目
        Pfont = New Font(IniB.Spr_font(4), 11 * SIbairitu, FontStyle.Bold) : ownFonts.Add(Pfont)
        Stext = Trim(INdata1CO1.Text)
        SI_xx = (45 + x) * SIbairitu
        SI_yy = ((Ipositi__y(1) + 2) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Pfont = New Font(IniB.Spr_font(4), 10 * SIbairitu) : ownFonts.Add(Pfont)
        rtn_sngT = PrintB.PrintTextYmm(e, Trim(data_custT2.Text), Pfont, sb, (2 + x) * SIbairitu, ((Ipositi__y(1) + 7) + y) * SIbairitu, (173 + x) * SIbairitu, 0.4, 0, 300)

        '既往歴
        Pfont = New Font(IniB.Spr_font(4), 10 * SIbairitu) : ownFonts.Add(Pfont)
        ' data_custT3, T4, T5 and T7 go through Usefle.StrChangeAll with vbCrLf and "・" before
        ' drawing. T1, T2 and T6 are drawn as trimmed.
        Stext = Usefle.StrChangeAll(Trim(data_custT3.Text), vbCrLf, "・")
        rtn_sngT = PrintB.PrintTextYmm(e, Stext, Pfont, sb, (2 + x) * SIbairitu, ((Ipositi__y(2) + 7) + y) * SIbairitu, (173 + x) * SIbairitu, 0.4, 0, 300)
        '内服歴
        Pfont = New Font(IniB.Spr_font(4), 11 * SIbairitu, FontStyle.Bold) : ownFonts.Add(Pfont)
        Stext = Trim(INdata1CO2.Text)
        SI_xx = (45 + x) * SIbairitu
        SI_yy = ((Ipositi__y(3) + 2) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Pfont = New Font(IniB.Spr_font(4), 10 * SIbairitu) : ownFonts.Add(Pfont)
        Stext = Usefle.StrChangeAll(Trim(data_custT4.Text), vbCrLf, "・")
        ' The T4 and T5 bodies start at 10 mm with a limit of 170. The other bodies use 2 and 173.
        rtn_sngT = PrintB.PrintTextYmm(e, Stext, Pfont, sb, (10 + x) * SIbairitu, ((Ipositi__y(3) + 7) + y) * SIbairitu, (170 + x) * SIbairitu, 0.4, 0, 300)
        '外用歴
        Pfont = New Font(IniB.Spr_font(4), 11 * SIbairitu, FontStyle.Bold) : ownFonts.Add(Pfont)
        Stext = Trim(INdata1CO3.Text)
        SI_xx = (45 + x) * SIbairitu
        SI_yy = ((Ipositi__y(4) + 2) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Pfont = New Font(IniB.Spr_font(4), 10 * SIbairitu) : ownFonts.Add(Pfont)
        Stext = Usefle.StrChangeAll(Trim(data_custT5.Text), vbCrLf, "・")
        rtn_sngT = PrintB.PrintTextYmm(e, Stext, Pfont, sb, (10 + x) * SIbairitu, ((Ipositi__y(4) + 7) + y) * SIbairitu, (170 + x) * SIbairitu, 0.4, 0, 300)
        '用法食習慣
        rtn_sngT = PrintB.PrintTextYmm(e, Trim(data_custT6.Text), Pfont, sb, (2 + x) * SIbairitu, ((Ipositi__y(5) + 7) + y) * SIbairitu, (173 + x) * SIbairitu, 0.4, 0, 300)
        '身長体重BMI
        Pfont = New Font(IniB.Spr_font(4), 10 * SIbairitu) : ownFonts.Add(Pfont)
        ' Nine values on three rows at Ipositi__y(6) + 2, + 7 and + 12. At scale 1 these are 195,
        ' 200 and 205 mm, each at a fixed column.
        Stext = Trim(INdata1CO4.Text)
        SI_xx = (58 + x) * SIbairitu
        SI_yy = ((Ipositi__y(6) + 2) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Stext = Trim(INdata2CO0.Text)
        SI_xx = (116 + x) * SIbairitu
        SI_yy = ((Ipositi__y(6) + 2) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Stext = Trim(INdata2CO1.Text)
        SI_xx = (142 + x) * SIbairitu
        SI_yy = ((Ipositi__y(6) + 2) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Stext = Trim(INdata3CO0.Text)
        SI_xx = (14 + x) * SIbairitu
        SI_yy = ((Ipositi__y(6) + 7) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Stext = Trim(INdata3CO1.Text)
        SI_xx = (49 + x) * SIbairitu
        SI_yy = ((Ipositi__y(6) + 7) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Stext = Trim(INdata4CO.Text)
        SI_xx = (93 + x) * SIbairitu
        SI_yy = ((Ipositi__y(6) + 7) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Stext = Trim(INdata5CO.Text)
        SI_xx = (153 + x) * SIbairitu
        SI_yy = ((Ipositi__y(6) + 7) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Stext = Trim(INdata6CO.Text)
        SI_xx = (18 + x) * SIbairitu
        SI_yy = ((Ipositi__y(6) + 12) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Stext = Trim(INdata7CO.Text)
        SI_xx = (58 + x) * SIbairitu
        SI_yy = ((Ipositi__y(6) + 12) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Stext = Trim(INdata8CO.Text)
        SI_xx = (93 + x) * SIbairitu
        SI_yy = ((Ipositi__y(6) + 12) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        Stext = Trim(INdata9CO.Text)
        SI_xx = (146 + x) * SIbairitu
        SI_yy = ((Ipositi__y(6) + 12) + y) * SIbairitu
        e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        '備考
        Pfont = New Font(IniB.Spr_font(4), 10 * SIbairitu) : ownFonts.Add(Pfont)
        Stext = Usefle.StrChangeAll(Trim(data_custT7.Text), vbCrLf, "・")
        ' The remarks body starts at Ipositi__y(8) + 7 + 18 = 250 mm at scale 1.
        rtn_sngT = PrintB.PrintTextYmm(e, Stext, Pfont, sb, (2 + x) * SIbairitu, ((Ipositi__y(8) + 7) + y) * SIbairitu, (173 + x) * SIbairitu, 0.4, 0, 300)

        '見本表示
        If mainB.NoPrivate Then
            ' With NoPrivate set, this mark prints at a fixed 25 point at (70, 100) mm, ignoring
            ' both the origin and the scale.
            Pfont = New Font(IniB.Spr_font(4), 25) : ownFonts.Add(Pfont)
            Stext = "見本です"
            SI_xx = 70 : SI_yy = 100
            e.Graphics.DrawString(Stext, Pfont, sb, SI_xx, SI_yy)
        End If
        ' Only fonts collected in ownFonts are released here, together with the one brush shared
        ' by every draw call.
        For Each f As Font In ownFonts
            f.Dispose()
        Next f
        sb.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the four labels and rebuilds the gen_kubunCO choices, then enables the three input
    ''' boxes.
    ''' </summary>
    Private Sub GENMEN_Change()
        genmenL0.Text = "証明書番号"
        genmenL1.Text = "減免区分"
        genmenL2.Text = "減額割合"
        genmenL3.Text = "減額金額"
        ' Clearing first keeps repeated calls from stacking entries. The blank item stays at index
        ' 0, and the three ReseB.SKokuGen entries take indexes 1 to 3.
        gen_kubunCO.Items.Clear() : gen_kubunCO.Items.Add("")
        For Im As Integer = 0 To 2
            gen_kubunCO.Items.Add(ReseB.SKokuGen(Im))
        Next Im
        gen_NoT.Enabled = True : gen_wariT.Enabled = True : gen_kinT.Enabled = True
    End Sub

End Class
