' Draws one page of a dispensing record for the current prescription IpresNo onto the print page's
' Graphics. Patient, insurer, fee and pharmacy data come from the form's controls and from
' module-level arrays indexed by IpresNo. The function is meant to be called once per PrintPage
' event. Whenever the vertical cursor passes 210, it stores a resume label number in Ijump and the
' next row index in Ii, sets HasMorePages and returns; the next call then jumps straight to that
' label. Positions are kept in unscaled layout units offset by SIx and SIy, and are multiplied by
' SIbairitu only when drawn. Two database connections are opened on entry and closed on every exit
' path, including page breaks and the Abort choice of the error handler.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports DotNetBarcode
Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    ' 処方録印刷関数（アカウント）
    Public Function AccountKirokuPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef Ii As Integer, ByRef Ijump As Integer, _
                                       ByVal SIx As Single, ByVal SIy As Single, ByVal SIbairitu As Single) As Boolean
        ' Ii and Ijump are ByRef and carry the resume point between pages, so the caller must keep
        ' them alive across PrintPage calls. Ijump must hold a value other than 1 to 11 for the
        ' first page, otherwise the header is skipped. The function never resets Ijump itself
        ' after the last page.
        Dim Ie As Integer
        ' 調剤
        Dim C_drugMei As String
        Dim drugKeiryou As Single
        Dim tousuu_Kousuu As Single
        Dim kouSuu As String
        Dim C_drugTani As String
        Dim iBrush(7) As System.Drawing.Color
        Dim MyCon As System.Data.OleDb.OleDbConnection
        Dim i As Integer
        Dim kigou2Asu As Short
        ' Solid black brush shared by every DrawString call in the page.
        Dim myBrush As New System.Drawing.SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Dim myFont As System.Drawing.Font
        Dim myPenL As New System.Drawing.Pen(Color.FromArgb(255, 0, 0, 0), 1)
        Dim addY As Single
        Dim addX As Single
        Dim addL As Single
        Dim addX2 As Single
        Dim myFontLen As New PrintFontLen
        Dim StartX As Single
        Dim StartY As Single
        Dim stamp As String
        Dim Sname As String
        Dim C_drugMeiAa As String
        Dim C_drugMeiNx As String
        Dim tyouCon As OleDb.OleDbConnection
        Dim drugCon As OleDb.OleDbConnection

        ' 20160324
        tyouCon = OpenNewTyouzaiCON()
        ' Both connections are opened before On Error is armed, so a failure here is not caught by
        ' P_ErrerJump. Later, each Exit Function closes tyouCon and drugCon first.
        drugCon = OpenNewDrugCON()
        ' From here any runtime error goes to P_ErrerJump, which either resumes silently or asks
        ' the user to Abort, Retry or Ignore.
        On Error GoTo P_ErrerJump

        '=== 20190715
        Dim g As Graphics = e.Graphics

        ' addX is the left margin in unscaled units. Every X position below is an offset from it,
        ' and the sum is multiplied by SIbairitu; for example, with SIx 10 and scale 2, the offset
        ' 19 lands at (19 + 10) × 2 = 58.
        addX = SIx
        '=== 20190715


        addY = SIy + 15

        ' Continuation pages skip the header and jump to the section where the previous page
        ' stopped. On these pages addY has just been reset to SIy + 15, so the resumed section
        ' starts near the top. Any other Ijump value falls through and prints the page from the
        ' beginning.
        Select Case Ijump
            Case 1
                GoTo Jump1
            Case 2
                GoTo Jump2
            Case 3
                GoTo Jump3
            Case 4
                GoTo Jump4
            Case 5
                GoTo Jump5
            Case 6
                GoTo Jump6
            Case 7
                GoTo Jump7
            Case 8
                GoTo Jump8
            Case 9
                GoTo Jump9
            Case 10
                GoTo Jump10
            Case 11
                GoTo Jump11
        End Select


        '=== 20190715

        myFont = New Font(Spr_font(2), (15 * SIbairitu))
        ' The title and date use fixed positions that ignore addX and addY, so they do not move
        ' with the SIx/SIy margins.
        StartX = 65 * SIbairitu
        StartY = 5 * SIbairitu
        g.DrawString("調剤録", myFont, myBrush, StartX, StartY)

        ' 日付を印刷
        myFont = New Font(Spr_font(2), (10 * SIbairitu))
        StartX = 130 * SIbairitu
        StartY = 7 * SIbairitu
        g.DrawString(dateT.Text, myFont, myBrush, StartX, StartY)

        StartX = addX * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("調剤コード", myFont, myBrush, StartX, StartY)

        StartX = (19 + addX) * SIbairitu
        StartY = addY * SIbairitu
        ' The prescription ID printed next to the label is the same string later sliced for the
        ' reception time and the addition time text.
        g.DrawString(Scons_pres_ID(IpresNo), myFont, myBrush, StartX, StartY)

        StartX = (57 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("氏名", myFont, myBrush, StartX, StartY)

        Sname = Trim(custT0.Text)
        ' AcquNameInsu transforms the trimmed patient name before the honorific " 様" is appended.
        Sname = AcquNameInsu(Sname) & " 様"

        ' The name's font comes from PrintFontLen, given the text, a base size of 10 and a column
        ' width of 43 scaled units. This keeps it apart from the date-of-birth column at 110.
        myFontLen = New PrintFontLen(Sname, Spr_font(2), 10 * SIbairitu, 43 * SIbairitu)
        myFont = myFontLen.ChSiseFont(e)


        StartX = (66 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString(Sname, myFont, myBrush, StartX, StartY)

        myFont = New Font(Spr_font(2), (10 * SIbairitu))

        StartX = (110 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("生年月日", myFont, myBrush, StartX, StartY)

        Sname = custT2.Text

        StartX = (128 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString(Sname, myFont, myBrush, StartX, StartY)

        StartX = (0 + addX) * SIbairitu
        StartY = (10 + addY) * SIbairitu
        g.DrawString("年齢", myFont, myBrush, StartX, StartY)

        StartX = (10 + addX) * SIbairitu
        StartY = (10 + addY) * SIbairitu
        g.DrawString(custT3.Text & " 歳", myFont, myBrush, StartX, StartY)

        ' 患者情報を印刷
        If Ipres_kubun(IpresNo) = 0 Then '被保険者の場合のみ表示
            ' The insurer block is drawn only for prescriptions whose Ipres_kubun is 0. Its first
            ' row sits 10 units below the name row.
            StartX = (25 + addX) * SIbairitu
            StartY = (10 + addY) * SIbairitu
            g.DrawString(ConvHonninKazokuInsu(Scust_pres_kubun(IpresNo)), myFont, myBrush, StartX, StartY)

            StartX = (50 + addX) * SIbairitu
            StartY = (10 + addY) * SIbairitu
            g.DrawString("保険者番号", myFont, myBrush, StartX, StartY)

            StartX = (75 + addX) * SIbairitu
            StartY = (10 + addY) * SIbairitu
            g.DrawString(custT5.Text, myFont, myBrush, StartX, StartY)

            StartX = (100 + addX) * SIbairitu
            StartY = (10 + addY) * SIbairitu
            g.DrawString("記号番号", myFont, myBrush, StartX, StartY)

            ' The insurance symbol and number are joined with "・" into a single field.
            Sname = custT6k.Text & "・" & custT6b.Text

            StartX = (116 + addX) * SIbairitu
            StartY = (10 + addY) * SIbairitu
            g.DrawString(Sname, myFont, myBrush, StartX, StartY)

            ' The burden-ratio row is 16 units below the name row. For example, with SIy 10 the
            ' cursor goes from 25 to 41 here.
            addY = addY + 16

            StartX = (100 + addX) * SIbairitu
            StartY = (addY) * SIbairitu
            g.DrawString("負担割合", myFont, myBrush, StartX, StartY)

            StartX = (116 + addX) * SIbairitu
            StartY = (addY) * SIbairitu
            g.DrawString(custT7.Text & " ％", myFont, myBrush, StartX, StartY)

            ' Each public-expense row is printed only when its number box is non-empty. Each
            ' printed row moves the cursor down 6, so blank entries leave no gap.
            If Len(custT8.Text) > 0 Then
                addY = addY + 6
                StartX = (addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("公費①　番号", myFont, myBrush, StartX, StartY)

                StartX = (25 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT8.Text, myFont, myBrush, StartX, StartY)

                StartX = (50 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("受給番号", myFont, myBrush, StartX, StartY)

                StartX = (75 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT9.Text, myFont, myBrush, StartX, StartY)

                StartX = (100 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("負担割合", myFont, myBrush, StartX, StartY)

                StartX = (116 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT10.Text & " ％", myFont, myBrush, StartX, StartY)
            End If

            If Len(custT11.Text) > 0 Then
                addY = addY + 6
                StartX = (addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("公費②　番号", myFont, myBrush, StartX, StartY)

                StartX = (25 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT11.Text, myFont, myBrush, StartX, StartY)

                StartX = (50 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("受給番号", myFont, myBrush, StartX, StartY)

                StartX = (75 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT12.Text, myFont, myBrush, StartX, StartY)

                StartX = (100 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("負担割合", myFont, myBrush, StartX, StartY)

                StartX = (116 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT13.Text & " ％", myFont, myBrush, StartX, StartY)
            End If

            If Len(custT14.Text) > 0 Then
                addY = addY + 6
                StartX = (addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("公費③　番号", myFont, myBrush, StartX, StartY)

                StartX = (25 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT14.Text, myFont, myBrush, StartX, StartY)

                StartX = (50 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("受給番号", myFont, myBrush, StartX, StartY)

                StartX = (75 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT15.Text, myFont, myBrush, StartX, StartY)

                StartX = (100 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("負担割合", myFont, myBrush, StartX, StartY)

                StartX = (116 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT16.Text & " ％", myFont, myBrush, StartX, StartY)
            End If

            If Len(custT17.Text) > 0 Then
                addY = addY + 6
                StartX = (addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("公費④　番号", myFont, myBrush, StartX, StartY)

                StartX = (25 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT17.Text, myFont, myBrush, StartX, StartY)

                StartX = (50 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("受給番号", myFont, myBrush, StartX, StartY)

                StartX = (75 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT18.Text, myFont, myBrush, StartX, StartY)

                StartX = (100 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("負担割合", myFont, myBrush, StartX, StartY)

                StartX = (116 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT19.Text & " ％", myFont, myBrush, StartX, StartY)
            End If

            ' The local public-expense row reuses the same column grid but labels its two fields
            ' as symbol and number.
            If Len(custT20.Text) > 0 Then
                addY = addY + 6
                StartX = (addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("地方公費記号", myFont, myBrush, StartX, StartY)

                StartX = (25 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT20.Text, myFont, myBrush, StartX, StartY)

                StartX = (50 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("地方公費番号", myFont, myBrush, StartX, StartY)

                StartX = (75 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT21.Text, myFont, myBrush, StartX, StartY)

                StartX = (100 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString("負担割合", myFont, myBrush, StartX, StartY)

                StartX = (116 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(custT22.Text & " ％", myFont, myBrush, StartX, StartY)
            End If
        Else ' 労災、自賠の場合
            ' The non-insured branch moves the cursor by 12 instead of 16. With SIy 10, the
            ' institution row then lands at 43 rather than 47 (insured with no public-expense
            ' rows).
            addY = addY + 12
        End If

        ' 医療機関名を印刷
        addY = addY + 6

        StartX = (addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("医療機関", myFont, myBrush, StartX, StartY)

        ' From here the font is 9 point. It stays that way through the prescription date and the
        ' drug-table headings, until Jump1 sets 10 point again.
        myFont = New Font(Spr_font(2), (9 * SIbairitu))

        StartX = (20 + addX) * SIbairitu
        StartY = addY * SIbairitu
        ' The institution line prints cons_hospT2 followed by the hospital name after
        ' SharpRemoveInsu has processed it.
        g.DrawString(cons_hospT2.Text & "  " & SharpRemoveInsu(cons_hospT0.Text), myFont, myBrush, StartX, StartY)

        ' 調剤日を印刷
        addY = addY + 6

        StartX = (0 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("調剤日", myFont, myBrush, StartX, StartY)

        StartX = (21 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString(cons_co_dateT.Text, myFont, myBrush, StartX, StartY)

        ' 受付時間
        If InStr(Spres_bas_add(IpresNo), "450000470") > 0 Or InStr(Spres_bas_add(IpresNo), "450000570") > 0 _
        Or InStr(Spres_bas_add(IpresNo), "450000670") > 0 Or InStr(Spres_bas_add(IpresNo), "450000770") > 0 _
        Or InStr(Spres_bas_add(IpresNo), "450000870") > 0 _
        Then
            ' The prompt appears during page rendering, and only when the prescription's addition
            ' list contains one of the five listed codes. The time is read from characters 12–13
            ' and 15–16 of the ID; for example, "09" and "30" there print "09:30".
            If MsgBox("受付時間を印刷しますか?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Sname = "受付時間　　　" & Mid(Scons_pres_ID(IpresNo), 12, 2) & ":" & Mid(Scons_pres_ID(IpresNo), 15, 2)
                StartX = (51 + addX) * SIbairitu
                StartY = addY * SIbairitu
                g.DrawString(Sname, myFont, myBrush, StartX, StartY)
            End If
        End If

        ' 表題を印字
        addY = addY + 8
        ' These column headings are printed only on the first page. A page resumed at Jump1
        ' continues the rows without repeating them.
        StartX = (addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("Ｎｏ", myFont, myBrush, StartX, StartY)

        StartX = (10 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("剤 型", myFont, myBrush, StartX, StartY)

        StartX = (40 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("処 方 薬", myFont, myBrush, StartX, StartY)

        StartX = (75 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("用　　法", myFont, myBrush, StartX, StartY)

        StartX = (120 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("量", myFont, myBrush, StartX, StartY)

        StartX = (140 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("数", myFont, myBrush, StartX, StartY)


        addY = addY + 5
        ' Ii = 0 makes a fresh page start the drug rows at the first element; a resumed page keeps
        ' the Ii saved by the previous call.
        Ii = 0

Jump1:

        ' The row step is 4 × SIbairitu added to the unscaled cursor, so at scale 1 each drug row
        ' takes 4 units.
        addL = 4 * SIbairitu

        myFont = New Font(Spr_font(2), (10 * SIbairitu))

        ' The upper bound is inclusive, so Idrug_array_suu holds the last index, not a count.
        For Ie = Ii To Idrug_array_suu(IpresNo)

            ' 数量を印刷
            StartX = addX * SIbairitu
            StartY = addY * SIbairitu

            ' Field 0 holds a zero-based group number; Val("0") + 1 prints "1".
            g.DrawString(Format(Val(Spres_drug(IpresNo, 0, Ie)) + 1, ""), myFont, myBrush, StartX, StartY)

            ' stamp holds the dosage-form text for this row. It is printed in the form column and
            ' then compared below to choose the quantity format.
            stamp = PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, Ie), 6)

            StartX = (10 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(stamp, myFont, myBrush, StartX, StartY)

            Sname = ConvDrugInsu(drugCon, Spres_drug(IpresNo, 1, Ie), 1, False)
            ' The drug name is fitted to the gap between the name column at 22 and the usage
            ' column at 75, which is 53 scaled units.
            myFontLen = New PrintFontLen(Sname, Spr_font(2), 9 * SIbairitu, ((75 + addX) * SIbairitu) - ((22 + addX) * SIbairitu))
            myFont = myFontLen.ChSiseFont(e)

            StartX = (22 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(Sname, myFont, myBrush, StartX, StartY)

            ' 用法
            If PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, Ie), 6) = "外用" AndAlso Val(PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, Ie), 5)) > 1 Then
                ' For the "外用" form with more than one day in field 5, the day count is appended
                ' to the usage. For example, field 5 "7" adds "(7日分)".
                Sname = RightStrS(PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, Ie), 7), ",") & "(" & PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, Ie), 5) & "日分)"
            Else
                Sname = RightStrS(PD_PZdataInDa(IpresNo, Spres_drug(IpresNo, 0, Ie), 7), ",")
            End If

            myFontLen = New PrintFontLen(Sname, Spr_font(2), 9 * SIbairitu, ((115 + addX) * SIbairitu) - ((75 + addX) * SIbairitu))

            myFont = myFontLen.ChSiseFont(e)

            StartX = (75 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(Sname, myFont, myBrush, StartX, StartY)

            ' 数量
            myFont = New Font(Spr_font(2), (9 * SIbairitu))

            ' For these six forms the quantity shows amount, a unit taken from the first two
            ' characters of Sdrug_pres_Data field 3, and the dispensing count. For example, amount
            ' "3", unit "錠" and count 14 give "3錠×14". Any other form prints field 2 as it is.
            If stamp = "内服" Or stamp = "内服_1" Or stamp = "一包" Or stamp = "屯服" Or stamp = "浸煎" Or stamp = "湯" Then
                ' 20100311
                C_drugTani = Format(Val(Spres_drug(IpresNo, 2, Ie)), "") & Strings.Left(Sdrug_pres_Data(IpresNo, 3, Ie), 2) & "×" & Format(Val(AcquTyouzaiSuuInsu(Spres_drug(IpresNo, 0, Ie), 1)), "")
                Sname = C_drugTani
            Else
                Sname = Spres_drug(IpresNo, 2, Ie)
            End If

            ' The total column multiplies the per-dose amount by the dispensing count, e.g. 3 × 14
            ' = 42.
            C_drugMeiAa = Format(Val(Spres_drug(IpresNo, 2, Ie)) * AcquTyouzaiSuuInsu(Spres_drug(IpresNo, 0, Ie), 1), "")

            StartX = (115 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(StrL(Sname, 13), myFont, myBrush, StartX, StartY)
            ' The unit suffix is taken from ChrCndK's result. It is up to two characters starting
            ' just after the digits of Format(Val(field 2)). For "3" the digit length is 1, so
            ' characters 2–3 are appended.
            C_drugMeiAa = C_drugMeiAa & Mid(ChrCndK(Spres_drug(IpresNo, 2, Ie)), Len(Format(Val(Spres_drug(IpresNo, 2, Ie)), "")) + 1, 2)

            StartX = (140 + addX) * SIbairitu
            StartY = addY * SIbairitu

            g.DrawString(StrL(C_drugMeiAa, 6), myFont, myBrush, StartX, StartY)

            ' 次の行の改ページ検索
            addY = addL + addY
            ' The check runs after the row is drawn, so a row may end just past 210. Ii is then
            ' set to the next row, so no row prints twice.
            If addY > 210 Then
                Ijump = 1
                Ii = Ie + 1
                e.HasMorePages = True
                AccountKirokuPrint = True
                CloseNewTyouzaiCON(tyouCon)
                CloseNewDrugCON(drugCon)
                Exit Function
            End If

        Next

        ' 加算描画
        addY = 5 + addY

        ' 表題を印字
        StartX = (addX) * SIbairitu
        ' No new font is created for this heading row, so it uses whatever myFont the last drug
        ' row left, normally 9 point.
        StartY = addY * SIbairitu
        g.DrawString("Ｎｏ", myFont, myBrush, StartX, StartY)

        StartX = (12 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("処方日", myFont, myBrush, StartX, StartY)

        StartX = (35 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("医師名", myFont, myBrush, StartX, StartY)

        StartX = (70 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("調剤料", myFont, myBrush, StartX, StartY)

        StartX = (85 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("薬剤料", myFont, myBrush, StartX, StartY)

        StartX = (100 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("加算", myFont, myBrush, StartX, StartY)

        addY = addY + 5
        addX2 = 30
        Ii = 0

Jump2:
        ' Fee rows resume here with the same 4 × SIbairitu row step. As with the drug table, the
        ' headings are not repeated on a continuation page.
        addL = 4 * SIbairitu

        myFont = New Font(Spr_font(2), (10 * SIbairitu))

        ' Izai_array_suu is also an inclusive last index; each element is one fee row for this
        ' prescription.
        For Ie = Ii To Izai_array_suu(IpresNo)
            StartX = addX * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(Format(Val(Spres_zai(IpresNo, 0, Ie)) + 1, ""), myFont, myBrush, StartX, StartY)

            StartX = (10 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(Spres_zai(IpresNo, 3, Ie), myFont, myBrush, StartX, StartY)

            StartX = (35 + addX) * SIbairitu
            StartY = addY * SIbairitu
            ' The doctor column converts Spres_zai field 2 through ConvDHDInsu using the
            ' dispensing connection.
            g.DrawString(ConvDHDInsu(tyouCon, Spres_zai(IpresNo, 2, Ie), 0, False), myFont, myBrush, StartX, StartY)

            StartX = (62 + addX) * SIbairitu
            StartY = addY * SIbairitu
            ' An item whose field 18 contains "B" is tested before "T" and gets that prefix. The
            ' text is right-aligned in 8 characters by padding and taking the right end; for
            ' example, 1234 becomes " B 1,234".
            If InStr(Spres_zai(IpresNo, 18, Ie), "B") > 0 Then
                g.DrawString(Strings.Right(Space(10) & "B " & Format(Lpres_tyouzairyou(IpresNo, 0, Ie), "###,###"), 8), myFont, myBrush, StartX, StartY)
            ElseIf InStr(Spres_zai(IpresNo, 18, Ie), "T") > 0 Then
                g.DrawString(Strings.Right(Space(10) & "T " & Format(Lpres_tyouzairyou(IpresNo, 0, Ie), "###,###"), 8), myFont, myBrush, StartX, StartY)
            Else
                g.DrawString(NumLenZ(Lpres_tyouzairyou(IpresNo, 0, Ie), 8), myFont, myBrush, StartX, StartY)
            End If

            StartX = (80 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(Lpres_yakuzairyou(IpresNo, 0, Ie), 8), myFont, myBrush, StartX, StartY)


            ' Field 9 is a comma-separated list of addition items. Each item adds its symbol to
            ' C_drugMeiNx and its points to i.
            C_drugMeiAa = Spres_zai(IpresNo, 9, Ie)

            Sname = ""
            C_drugMeiNx = ""

            i = 0

            ' The loop ends only when RightStr leaves an empty remainder, so each pass must
            ' consume one item.
            Do Until C_drugMeiAa = ""
                stamp = LeftStrS(C_drugMeiAa, ",")
                C_drugMeiAa = RightStr(C_drugMeiAa, ",")

                ' Items without a lowercase "x" are looked up directly. Items containing it are
                ' split, taking the points from part 3 and the code from part 2.
                If InStr(stamp, "x") = 0 Then '20120823
                    C_drugMeiNx = C_drugMeiNx & " " & AcquKigouRese(stamp)

                    ' When master column 10 is "5", the points are computed against this row's
                    ' dispensing fee and the time text is filled. Other items are computed against
                    ' field 5, which CShort must be able to convert.
                    If AcquTyouMastRese(stamp, 10) = "5" Then
                        i = i + AcquKasanPointInsu(stamp, Lpres_tyouzairyou(IpresNo, 0, Ie))
                        ' The time text uses characters 12–13 and the last two characters of the
                        ' prescription ID. For example, "10" and "45" give "10時45分".
                        Sname = Mid(Scons_pres_ID(IpresNo), 12, 2) & "時" & Strings.Right(Scons_pres_ID(IpresNo), 2) & "分"
                    Else
                        ' 20100220
                        i = i + AcquKasanPointInsu(stamp, CShort(Spres_zai(IpresNo, 5, Ie)))
                    End If
                Else '.vid"2370.720001F01,59213100LLLLLT18.90ｘ2" etc..
                    ' CShort raises an error if part 3 is non-numeric or outside the Short range;
                    ' that error goes to P_ErrerJump.
                    i = i + CShort(AcquKasanSplitInsu(stamp, 3))

                    C_drugMeiNx = C_drugMeiNx & " " & AcquKigouRese(AcquKasanSplitInsu(stamp, 2))
                    If AcquTyouMastRese(AcquKasanSplitInsu(stamp, 2), 10) = "5" Then
                        Sname = Mid(Scons_pres_ID(IpresNo), 12, 2) & "時" & Strings.Right(Scons_pres_ID(IpresNo), 2) & "分"
                    End If
                End If
            Loop

            ' The addition column is the symbols, the summed points and the time text. Format(i,
            ' "###") prints nothing when the sum is 0.
            Sname = C_drugMeiNx & " " & Format(i, "###") & "  " & Sname

            StartX = (100 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(Sname, myFont, myBrush, StartX, StartY)

            ' 次の行の改ページ検索
            addY = addL + addY
            ' As in the drug table, Ii points at the next fee row, so the following page continues
            ' without repeats.
            If addY > 210 Then
                Ijump = 2
                Ii = Ie + 1
                e.HasMorePages = True
                AccountKirokuPrint = True
                CloseNewTyouzaiCON(tyouCon)
                CloseNewDrugCON(drugCon)
                Exit Function
            End If

        Next

        ' 調剤計
        addY = addY + 5
        ' The totals row is read from the form's consideration boxes rather than summed from the
        ' printed rows.
        StartX = (addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("調剤料計", myFont, myBrush, StartX, StartY)
        StartX = (20 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString(NumLenZ(considerationT4.Text, 7), myFont, myBrush, StartX, StartY)

        ' 薬剤料計 
        StartX = (50 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("薬剤料計", myFont, myBrush, StartX, StartY)
        StartX = (70 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString(NumLenZ(Val(considerationT3.Text), 7), myFont, myBrush, StartX, StartY)

        ' 基本料
        StartX = (100 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("基本料", myFont, myBrush, StartX, StartY)
        StartX = (120 + addX) * SIbairitu
        StartY = addY * SIbairitu
        ' The basic fee is worked out again from Spres_kihon with a base of 0 instead of being
        ' read from a text box.
        g.DrawString(NumLenZ(AcquKasanPointInsu(Spres_kihon(IpresNo), 0), 7), myFont, myBrush, StartX, StartY)

        ' 次の行の改ページ検索
        If addY > 210 Then
            ' Sections from here on restart their loops at index 0, so only the two row tables
            ' resume from Ii.
            Ijump = 3
            Ii = Ie
            e.HasMorePages = True
            AccountKirokuPrint = True
            CloseNewTyouzaiCON(tyouCon)
            CloseNewDrugCON(drugCon)
            Exit Function
        End If


    Jump3:


        ' Three blocks of label/value control pairs follow. Each block is printed only when its
        ' label array exists.
        myFont = New Font(Spr_font(2), (10 * SIbairitu))

        If Not (acc_bas_addL Is Nothing) Then

            ' 次の行の改ページ検索
            addY = addY + addL + 6

            ' Before this reset, addL still holds the previous block's height (or 4 × SIbairitu
            ' after the fee table), so the gap above moves past it. After the reset, addL counts
            ' 5-unit wrapped rows within this block.
            addX2 = 0
            addL = 0

            For Ie = 0 To UBound(acc_bas_addL, 1)
                ' A slot whose value control is Nothing is skipped without taking a column
                ' position.
                If Not (acc_bas_addT(Ie) Is Nothing) Then
                    StartX = (addX + addX2) * SIbairitu
                    StartY = (addY + addL) * SIbairitu
                    g.DrawString(Strings.Left(acc_bas_addL(Ie).Text, 10), myFont, myBrush, StartX, StartY)

                    StartX = (addX + addX2 + 37) * SIbairitu
                    StartY = (addY + addL) * SIbairitu
                    g.DrawString(NumLenZ(acc_bas_addT(Ie).Text, 5), myFont, myBrush, StartX, StartY)


                    ' Columns are 50 units apart. While Ie is below Ibas_copy_suu, a row wraps
                    ' once addX2 exceeds 50, i.e. after positions 0, 50 and 100, giving three per
                    ' row. From that index on there is no wrap and addX2 keeps growing.
                    If Ie < Ibas_copy_suu And addX2 > 50 Then
                        addX2 = 0
                        addL = addL + 5
                    Else
                        addX2 = addX2 + 50
                    End If
                End If
            Next

        End If

        ' addY still marks the block's first row here; the wrapped rows are only added at the
        ' start of the next block.
        If addY > 210 Then
            Ijump = 4
            Ii = Ie
            e.HasMorePages = True
            AccountKirokuPrint = True
            CloseNewTyouzaiCON(tyouCon)
            CloseNewDrugCON(drugCon)
            Exit Function
        End If

    Jump4:
        myFont = New Font(Spr_font(2), (10 * SIbairitu))
        ' Same layout and wrap rule as the previous block, using the acc_co arrays and
        ' Ico_copy_suu.
        If Not (acc_co_addL Is Nothing) Then

            ' 次の行の改ページ検索
            addY = addY + addL + 6

            ' The addY step just before this line uses the addL left by the previous block, so
            ' each block starts below all of the previous block's wrapped rows.
            addX2 = 0
            addL = 0

            For Ie = 0 To UBound(acc_co_addL, 1)
                If Not (acc_co_addT(Ie) Is Nothing) Then
                    StartX = (addX + addX2) * SIbairitu
                    StartY = (addY + addL) * SIbairitu
                    g.DrawString(Strings.Left(acc_co_addL(Ie).Text, 10), myFont, myBrush, StartX, StartY)

                    StartX = (addX + addX2 + 37) * SIbairitu
                    StartY = (addY + addL) * SIbairitu
                    g.DrawString(NumLenZ(acc_co_addT(Ie).Text, 5), myFont, myBrush, StartX, StartY)


                    If Ie < Ico_copy_suu And addX2 > 50 Then
                        addX2 = 0
                        addL = addL + 5
                    Else
                        addX2 = addX2 + 50
                    End If
                End If
            Next
        End If

        If addY > 210 Then
            Ijump = 5
            Ii = Ie
            e.HasMorePages = True
            AccountKirokuPrint = True
            CloseNewTyouzaiCON(tyouCon)
            CloseNewDrugCON(drugCon)
            Exit Function
        End If
Jump5:
        myFont = New Font(Spr_font(2), (10 * SIbairitu))
        ' Same layout again for the acc_dr arrays, wrapping by Idr_copy_suu.
        If Not (acc_dr_addL Is Nothing) Then

            ' 次の行の改ページ検索
            addY = addY + addL + 6

            addX2 = 0
            addL = 0

            For Ie = 0 To UBound(acc_dr_addL, 1)
                If Not (acc_dr_addT(Ie) Is Nothing) Then
                    StartX = (addX + addX2) * SIbairitu
                    StartY = (addY + addL) * SIbairitu
                    g.DrawString(Strings.Left(acc_dr_addL(Ie).Text, 10), myFont, myBrush, StartX, StartY)

                    StartX = (addX + addX2 + 37) * SIbairitu
                    StartY = (addY + addL) * SIbairitu
                    g.DrawString(NumLenZ(acc_dr_addT(Ie).Text, 5), myFont, myBrush, StartX, StartY)


                    If Ie < Idr_copy_suu And addX2 > 50 Then
                        addX2 = 0
                        addL = addL + 5
                    Else
                        addX2 = addX2 + 50
                    End If
                End If
            Next
        End If

        If addY > 210 Then
            Ijump = 6
            Ii = Ie
            e.HasMorePages = True
            AccountKirokuPrint = True
            CloseNewTyouzaiCON(tyouCon)
            CloseNewDrugCON(drugCon)
            Exit Function
        End If

Jump6:
        myFont = New Font(Spr_font(2), (10 * SIbairitu))

        ' 点数
        addY = 7 + addY

        ' The points total and patient charge share one row, 7 units below the last addition
        ' block's first row.
        myFont = New Font(Spr_font(2), (10 * SIbairitu))
        StartX = (addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("点数合計", myFont, myBrush, StartX, StartY)
        StartX = (25 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString(NumLenZ(considerationT5.Text, 10), myFont, myBrush, StartX, StartY)

        ' 患者負担金
        StartX = (70 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("患者負担金", myFont, myBrush, StartX, StartY)
        StartX = (100 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString(NumLenZ(considerationT6.Text, 10), myFont, myBrush, StartX, StartY)

        ' The second summary row holds non-insurance sales and the payment figures.
        addY = 7 + addY

        StartX = (addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString("保険外販売", myFont, myBrush, StartX, StartY)
        StartX = (25 + addX) * SIbairitu
        StartY = addY * SIbairitu
        g.DrawString(NumLenZ(considerationT7.Text, 10), myFont, myBrush, StartX, StartY)

        ' Val of an empty box is 0, so an empty excess/shortage field shows only the payment
        ' amount at the same columns as the patient charge.
        If CInt(Val(enoughT.Text)) = 0 Then
            StartX = (70 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("支払金額", myFont, myBrush, StartX, StartY)

            StartX = (100 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(considerationT8.Text, 10), myFont, myBrush, StartX, StartY)
        Else
            ' A non-zero excess/shortage shifts the payment amount right to 115/130, making room
            ' for the difference at 55/80.
            StartX = (55 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("過不足金額", myFont, myBrush, StartX, StartY)
            StartX = (80 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(enoughT.Text, 10), myFont, myBrush, StartX, StartY)

            StartX = (115 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("支払金額", myFont, myBrush, StartX, StartY)


            StartX = (130 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(considerationT8.Text, 10), myFont, myBrush, StartX, StartY)
        End If

        ' 次の行の改ページ検索
        If addY > 210 Then
            Ijump = 7
            Ii = Ie
            e.HasMorePages = True
            AccountKirokuPrint = True
            CloseNewTyouzaiCON(tyouCon)
            CloseNewDrugCON(drugCon)
            Exit Function
        End If

Jump7:
        myFont = New Font(Spr_font(2), (10 * SIbairitu))

        ' 公費 1
        If Bpres_futan(IpresNo, 1) = True Then
            ' Each public-expense summary is printed only when Bpres_futan is True for that slot.
            ' It takes 12 + 7 + 7 = 26 units of height.
            addY = 12 + addY
            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("公費1 分", myFont, myBrush, StartX, StartY)

            addY = 7 + addY
            ' 基本料
            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("基本料", myFont, myBrush, StartX, StartY)
            StartX = (25 + addX) * SIbairitu
            StartY = addY * SIbairitu
            ' The kouhi boxes map as T0 basic fee, T4 dispensing total, T3 drug total, T1
            ' management fee, T2 technical addition and T5 total points; the same mapping is used
            ' in blocks 2 to 4.
            g.DrawString(NumLenZ(kouhi1T0.Text, 7), myFont, myBrush, StartX, StartY)

            ' 調剤料計
            StartX = (50 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("調剤料計", myFont, myBrush, StartX, StartY)
            StartX = (75 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi1T4.Text, 7), myFont, myBrush, StartX, StartY)

            ' 薬剤料計 
            StartX = (100 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("薬剤料計", myFont, myBrush, StartX, StartY)
            StartX = (125 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi1T3.Text, 7), myFont, myBrush, StartX, StartY)

            addY = 7 + addY
            ' 薬学管理料
            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("薬学管理料", myFont, myBrush, StartX, StartY)
            StartX = (25 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi1T1.Text, 7), myFont, myBrush, StartX, StartY)

            ' 技術料加算
            StartX = (50 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("技術料加算", myFont, myBrush, StartX, StartY)
            StartX = (75 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi1T2.Text, 7), myFont, myBrush, StartX, StartY)

            ' 総点数
            StartX = (100 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("総点数", myFont, myBrush, StartX, StartY)
            StartX = (125 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi1T5.Text, 7), myFont, myBrush, StartX, StartY)
        End If

        ' 次の行の改ページ検索
        If addY > 210 Then
            Ijump = 8
            Ii = Ie
            e.HasMorePages = True
            AccountKirokuPrint = True
            CloseNewTyouzaiCON(tyouCon)
            CloseNewDrugCON(drugCon)
            Exit Function
        End If

Jump8:
        myFont = New Font(Spr_font(2), (10 * SIbairitu))

        ' 公費 2
        If Bpres_futan(IpresNo, 2) = True Then
            ' Public-expense slot 2 uses the same three-row layout with the kouhi2 boxes.
            addY = 12 + addY
            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("公費2 分", myFont, myBrush, StartX, StartY)

            addY = 7 + addY
            ' 基本料
            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("基本料", myFont, myBrush, StartX, StartY)
            StartX = (25 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi2T0.Text, 7), myFont, myBrush, StartX, StartY)

            ' 調剤料計
            StartX = (50 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("調剤料計", myFont, myBrush, StartX, StartY)
            StartX = (75 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi2T4.Text, 7), myFont, myBrush, StartX, StartY)

            ' 薬剤料計 
            StartX = (100 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("薬剤料計", myFont, myBrush, StartX, StartY)
            StartX = (125 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi2T3.Text, 7), myFont, myBrush, StartX, StartY)

            addY = 7 + addY
            ' 薬学管理料
            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("薬学管理料", myFont, myBrush, StartX, StartY)
            StartX = (25 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi2T1.Text, 7), myFont, myBrush, StartX, StartY)

            ' 技術料加算
            StartX = (50 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("技術料加算", myFont, myBrush, StartX, StartY)
            StartX = (75 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi2T2.Text, 7), myFont, myBrush, StartX, StartY)

            ' 総点数
            StartX = (100 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("総点数", myFont, myBrush, StartX, StartY)
            StartX = (125 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi2T5.Text, 7), myFont, myBrush, StartX, StartY)
        End If

        ' 次の行の改ページ検索
        If addY > 210 Then
            Ijump = 9
            Ii = Ie
            e.HasMorePages = True
            AccountKirokuPrint = True
            CloseNewTyouzaiCON(tyouCon)
            CloseNewDrugCON(drugCon)
            Exit Function
        End If

Jump9:
        myFont = New Font(Spr_font(2), (10 * SIbairitu))

        ' 公費 3
        If Bpres_futan(IpresNo, 3) = True Then
            ' Slot 3 follows the same layout with the kouhi3 boxes.
            addY = 12 + addY

            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("公費3 分", myFont, myBrush, StartX, StartY)

            addY = 7 + addY
            ' 基本料
            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("基本料", myFont, myBrush, StartX, StartY)
            StartX = (25 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi3T0.Text, 7), myFont, myBrush, StartX, StartY)

            ' 調剤料計
            StartX = (50 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("調剤料計", myFont, myBrush, StartX, StartY)
            StartX = (75 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi3T4.Text, 7), myFont, myBrush, StartX, StartY)

            ' 薬剤料計 
            StartX = (100 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("薬剤料計", myFont, myBrush, StartX, StartY)
            StartX = (125 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi3T3.Text, 7), myFont, myBrush, StartX, StartY)

            addY = 7 + addY
            ' 薬学管理料
            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("薬学管理料", myFont, myBrush, StartX, StartY)
            StartX = (25 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi3T1.Text, 7), myFont, myBrush, StartX, StartY)

            ' 技術料加算
            StartX = (50 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("技術料加算", myFont, myBrush, StartX, StartY)
            StartX = (75 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi3T2.Text, 7), myFont, myBrush, StartX, StartY)

            ' 総点数
            StartX = (100 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("総点数", myFont, myBrush, StartX, StartY)
            StartX = (125 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi3T5.Text, 7), myFont, myBrush, StartX, StartY)
        End If

        If addY > 210 Then
            Ijump = 10
            Ii = Ie
            e.HasMorePages = True
            AccountKirokuPrint = True
            CloseNewTyouzaiCON(tyouCon)
            CloseNewDrugCON(drugCon)
            Exit Function
        End If

Jump10:
        myFont = New Font(Spr_font(2), (10 * SIbairitu))
        ' Slot 4 follows the same layout with the kouhi4 boxes.
        If Bpres_futan(IpresNo, 4) = True Then ' 公費
            ' 公費 4
            addY = 12 + addY

            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("公費4 分", myFont, myBrush, StartX, StartY)

            addY = 7 + addY
            ' 基本料
            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("基本料", myFont, myBrush, StartX, StartY)
            StartX = (25 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi4T0.Text, 7), myFont, myBrush, StartX, StartY)

            ' 調剤料計
            StartX = (50 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("調剤料計", myFont, myBrush, StartX, StartY)
            StartX = (75 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi4T4.Text, 7), myFont, myBrush, StartX, StartY)

            ' 薬剤料計 
            StartX = (100 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("薬剤料計", myFont, myBrush, StartX, StartY)
            StartX = (125 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi4T3.Text, 7), myFont, myBrush, StartX, StartY)

            addY = 7 + addY
            ' 薬学管理料
            StartX = (addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("薬学管理料", myFont, myBrush, StartX, StartY)
            StartX = (25 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi4T1.Text, 7), myFont, myBrush, StartX, StartY)

            ' 技術料加算
            StartX = (50 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("技術料加算", myFont, myBrush, StartX, StartY)
            StartX = (75 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi4T2.Text, 7), myFont, myBrush, StartX, StartY)

            ' 総点数
            StartX = (100 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString("総点数", myFont, myBrush, StartX, StartY)
            StartX = (125 + addX) * SIbairitu
            StartY = addY * SIbairitu
            g.DrawString(NumLenZ(kouhi4T5.Text, 7), myFont, myBrush, StartX, StartY)
        End If

        If addY > 210 Then
            Ijump = 11
            Ii = Ie
            e.HasMorePages = True
            AccountKirokuPrint = True
            CloseNewTyouzaiCON(tyouCon)
            CloseNewDrugCON(drugCon)
            Exit Function
        End If

Jump11:
        ' 薬局情報印字
        addX = 70
        ' The pharmacy footer is drawn at a fixed position just below the 210 break line, and only
        ' on the final page, because every page break exits before reaching here.
        addY = 215

        myFont = New Font(Spr_font(2), (11 * SIbairitu))
        StartX = (addX) * SIbairitu
        StartY = (addY) * SIbairitu
        g.DrawString(C_addres, myFont, myBrush, StartX, StartY)

        ' 名称
        Sname = C_tenmei
        ' The store name's font comes from PrintFontLen with a base size of 15 and a width of 80
        ' scaled units.
        myFontLen = New PrintFontLen(Sname, Spr_font(2), 15 * SIbairitu, 80 * SIbairitu)
        myFont = myFontLen.ChSiseFont(e)
        StartX = (10 + addX) * SIbairitu
        StartY = (5.3 + addY) * SIbairitu
        g.DrawString(Sname, myFont, myBrush, StartX, StartY)

        Sname = C_tel
        myFont = New Font(Spr_font(2), (11 * SIbairitu))
        StartX = (10 + addX) * SIbairitu
        StartY = (11.6 + addY) * SIbairitu
        g.DrawString(Sname, myFont, myBrush, StartX, StartY)

        ' 20091210
        myFont = New Font(Spr_font(2), (11 * SIbairitu), FontStyle.Bold)
        StartX = (10 + addX) * SIbairitu
        StartY = (16.8 + addY) * SIbairitu
        ' The position and pharmacist name are printed in bold on one line, separated by a
        ' full-width space.
        g.DrawString(C_position & "　" & S_yakuzai, myFont, myBrush, StartX, StartY)

        ' When NoPrivate is True, a large "見本です" is drawn at a fixed mid-page point over the
        ' content.
        If NoPrivate = True Then
            myFont = New Font(Spr_font(2), (25 * SIbairitu), FontStyle.Bold)
            StartX = 70 * SIbairitu
            StartY = 100 * SIbairitu
            g.DrawString("見本です", myFont, myBrush, StartX, StartY)

        End If
        ' Only the local reference is dropped; the Graphics object belongs to the PrintPage event.
        g = Nothing

        ' Clearing HasMorePages ends the print job after this page.
        e.HasMorePages = False
        AccountKirokuPrint = True

        CloseNewTyouzaiCON(tyouCon)
        CloseNewDrugCON(drugCon)


        Exit Function


P_ErrerJump:
        ' Error number 450 is passed over silently by resuming at the statement after the failing
        ' one.
        If Err.Number = 450 Then
            Resume Next
        End If
        Dim answer As Short
        ' Any other error shows its number and text and lets the user choose how to continue.
        answer = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)

        Select Case answer
            ' Abort closes both connections, restores the cursor and returns the function's
            ' default False, since the result is set only before the normal exits.
            Case MsgBoxResult.Abort ' 中止が押された場合の処理
                CloseNewTyouzaiCON(tyouCon)
                CloseNewDrugCON(drugCon)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                Exit Function
            Case MsgBoxResult.Retry
                ' Retry runs the failing statement again, which repeats the same error unless the
                ' cause has changed.
                Resume
            Case MsgBoxResult.Ignore
                ' Ignore continues after the failing statement; for a failed DrawString that
                ' leaves the item missing from the page.
                Resume Next
        End Select
    End Function

End Class
