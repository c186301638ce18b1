' Backs part of a form that loads a returned-receipt text file into a grouped list, lets paper
' preview boxes be dragged, sets the payment-period and sort options, prints, and builds OCR digit
' strings from insurance and public-expense data. The list loader fills Shen_rece_data and gives
' each list entry the index of its stored record. The OCR functions read form text boxes together
' with DBin_outB and ReseB, and append check digits from InsuB.AcquCheckDigitInsu. The receipt
' buttons take the selected det_mediLI entry, whose Value indexes SRE_ID_r, and then read or
' update that row in the recepts table.
Option Strict Off
Option Explicit On

Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads Sfile_name line by line and splits it into records, each beginning at an "RE" line. It
    ''' stores each record's raw text in Shen_rece_data and adds one list entry per "RE" or "HR"
    ''' line, tagged with that record's index.
    ''' </summary>
    Private Sub HenreiOpenList()
        Dim Shen_rece As String = ""
        Dim Ifile As Integer
        Dim Sline_dataH As String
        Dim Sline_data As String
        Dim Statu As System.Collections.DictionaryEntry
        ' Records whether BeginUpdate is in effect, so the error handler calls EndUpdate only when
        ' it is needed.
        Dim Bupdate As Boolean = False
        ' Clears the previous load so that a new file never mixes with old records.
        Shen_rece_data = Nothing
        Ihen_list_id = 0
        On Error GoTo ErrorHandler
        Ihenrei_suu = 0
        Ifile = FreeFile()
        FileOpen(Ifile, Sfile_name, OpenMode.Input)
        ' The first line is a header kept in Shen_yakkyoku; it is not part of any record.
        Shen_yakkyoku = LineInput(Ifile)
        henreiPA.BringToFront()
        henraiLI.DisplayMember = "Key"
        henraiLI.ValueMember = "Value"
        henraiLI.Items.Clear()
        henraiLI.BeginUpdate()
        Bupdate = True
        Do Until EOF(Ifile)
            Sline_data = LineInput(Ifile)
            If Microsoft.VisualBasic.Left(Sline_data, 2) = "RE" Then
                ' A new "RE" line closes the record gathered so far. On the first "RE" the buffer
                ' is still empty, so nothing is stored and that record gets index 0. The second
                ' "RE" stores record 0 and moves Ihenrei_suu to 1.
                If Shen_rece <> "" Then
                    ReDim Preserve Shen_rece_data(Ihenrei_suu)
                    Shen_rece_data(Ihenrei_suu) = Shen_rece
                    Shen_rece = ""
                    Ihenrei_suu = Ihenrei_suu + 1
                End If
                ' The entry's Value is Ihenrei_suu, which is the index this record will get once
                ' it is stored. Its text is made from the SeekStrRight lookups 4 and 12 of the
                ' comma-separated line.
                Statu = New DictionaryEntry(SeekStrRight(Sline_data, ",", 4) & "--" & SeekStrRight(Sline_data, ",", 12), Ihenrei_suu)
                henraiLI.Items.Add(Statu)
            End If
            If Microsoft.VisualBasic.Left(Sline_data, 2) = "HR" Then
                ' "HR" lines are shown indented under their "RE" entry and point to the same
                ' record index.
                Statu = New DictionaryEntry("      ( " & SeekStrRight(Sline_data, ",", 4) & " )", Ihenrei_suu)
                henraiLI.Items.Add(Statu)
            End If
            ' Every line, including the "RE" and "HR" lines, goes into the current record's text.
            ' Lines between the header and the first "RE" fall into record 0.
            Shen_rece = Shen_rece & Sline_data & vbNewLine
        Loop
        henraiLI.EndUpdate()
        Bupdate = False
        ' Stores the last record after the loop. Ihenrei_suu ends as the last index, not the
        ' count: two "RE" records leave it at 1. A file with only a header still gives one empty
        ' record at index 0.
        ReDim Preserve Shen_rece_data(Ihenrei_suu)
        Shen_rece_data(Ihenrei_suu) = Shen_rece
        Shen_rece = ""
        FileClose(Ifile)
        ' For kind 3 the amount and public-expense boxes are tinted pale yellow (opaque RGB 255,
        ' 255, 150).
        If Ihen_kind = 3 Then
            '　公費分
            detailsT6.BackColor = Color.FromArgb(255, 255, 255, 150)
            insuranceT2.BackColor = Color.FromArgb(255, 255, 255, 150)
            ihoT2.BackColor = Color.FromArgb(255, 255, 255, 150)
            kouhiT2.BackColor = Color.FromArgb(255, 255, 255, 150)
            kouhi2T2.BackColor = Color.FromArgb(255, 255, 255, 150)
            kouhi3T2.BackColor = Color.FromArgb(255, 255, 255, 150)
            kouhi4T2.BackColor = Color.FromArgb(255, 255, 255, 150)
            kouhiT6.BackColor = Color.FromArgb(255, 255, 255, 150)
            kouhi2T6.BackColor = Color.FromArgb(255, 255, 255, 150)
        End If

        wariL.Text = "給付割合"

        Exit Sub
' On a read error the error is shown, the file is closed and the list is emptied.
ErrorHandler:
        MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        FileClose(Ifile)
        henraiLI.Items.Clear()
        ' The list has already been cleared; EndUpdate is still needed to end the BeginUpdate
        ' started above.
        If Bupdate Then henraiLI.EndUpdate()
    End Sub

    Private Sub paperP_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Integer division by &H100000 turns MouseButtons.Left into 1, Right into 2 and Middle
        ' into 4. Dividing ModifierKeys by &H10000 likewise maps Shift, Control and Alt to 1, 2
        ' and 4.
        Dim MouseButtons As Integer = e.Button \ &H100000
        Dim ModifierKeys As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = e.X
        Dim Y As Single = e.Y

        ' Keeps the grab point in the box's own coordinates, which the move handler measures
        ' against.
        Idown_x = X
        Idown_y = Y
        DirectCast(sender, PictureBox).BringToFront()

    End Sub

    ''' <summary>
    ''' I_move_x and I_move_y hold the box's position. They must equal its Left and Top before a
    ''' drag starts, or the first move makes the box jump.
    ''' </summary>
    Private Sub paperP_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim MouseButtons As Integer = e.Button \ &H100000
        Dim ModifierKeys As Integer = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = e.X
        Dim Y As Single = e.Y
        ' Only a drag with the left button alone gives 1; with two buttons held the value differs
        ' and the box does not move.
        If MouseButtons = 1 Then
            ' e.X is relative to the box, which moves with the pointer. Grab at (10,10) and move
            ' to (15,12): the box shifts by (5,2), so the grab point is back under the pointer.
            I_move_x = I_move_x + (X - Idown_x)
            I_move_y = I_move_y + (Y - Idown_y)
            DirectCast(sender, PictureBox).Left = I_move_x
            DirectCast(sender, PictureBox).Top = I_move_y
        End If

    End Sub

    Private Sub payRB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles payRB0.CheckedChanged, payRB1.CheckedChanged, payRB2.CheckedChanged, payRB3.CheckedChanged, payRB4.CheckedChanged
        Dim Slist_name As String
        Dim Ichoice As Short
        ' The handler also fires for the button being unchecked; only the newly checked one is
        ' acted on.
        If DirectCast(sender, RadioButton).Checked Then
            Dim Rb As RadioButton = DirectCast(sender, RadioButton)
            Slist_name = Rb.Name
            ' Takes the text from the sixth character of the name, so "payRB3" gives "3". Option
            ' Strict Off lets that text convert to Short.
            Ichoice = Mid(Slist_name, 6)
            ' Choices 0 and 3 force the first sort order and disable the second. Choices 3 and 4
            ' disable printing all. Choice 4 enables and checks sortRB0.
            If Ichoice = 0 Then
                Ipay_kikan = 0
                sortRB1.Enabled = False
                sortRB0.Checked = True
                all_printB.Enabled = True
            ElseIf Ichoice = 1 Then
                Ipay_kikan = 1
                sortRB1.Enabled = True
                all_printB.Enabled = True
            ElseIf Ichoice = 2 Then
                Ipay_kikan = 2
                sortRB1.Enabled = True
                all_printB.Enabled = True
            ElseIf Ichoice = 3 Then
                Ipay_kikan = 3
                sortRB1.Enabled = False
                sortRB0.Checked = True
                all_printB.Enabled = False
            ElseIf Ichoice = 4 Then
                Ipay_kikan = 4
                sortRB1.Enabled = False
                sortRB0.Enabled = True
                sortRB0.Checked = True
                all_printB.Enabled = False
            End If
        End If
    End Sub

    Private Sub printB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles printB.Click

        Dim Ierr As Short
        Dim Ido As Integer
        On Error GoTo ErrorHandling
        '仮に、レーザープリンタ指定
        Cursor.Current = Cursors.WaitCursor
        ' Grades above 1 select the printer named in IniB.Spr_nameM, and grade 4 also sets paper
        ' source 0.
        If mainB.Igrade > 1 Then
            調剤支援v12.PrintB.SetPrinterPrint(IniB.Spr_nameM)
        End If
        If mainB.Igrade = 4 Then
            調剤支援v12.PrintB.SetPaperSourcePrint(0)
        End If

        ' Nothing is printed unless Istate_i is 3 or B_all_print is set.
        If Istate_i = 3 Or B_all_print Then
            MeisaiHandlerPrintPri(mainB.PrinDocu, False)
        End If
        Cursor.Current = Cursors.Default
        Exit Sub

ErrorHandling:
        ' Abort restores the cursor and leaves. Retry runs the failing statement again. Ignore
        ' goes on with the statement after it.
        Ido = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case Ido
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select

    End Sub

    ''' <summary>
    ''' Builds the insured-person OCR string from fields 1 to 15, each filled through FullStrLeft
    ''' with "0" and a width, with check digits placed after groups of fields. When Bflug is false
    ''' the insurer number is sent as seven zeros.
    ''' </summary>
    Private Function FU_OCR_1(ByVal Bflug As Boolean) As String
        Dim Ike_code(15) As String
        Dim Iget_data As String
        Dim Scheck_dig As String
        Dim Scode_dig As String
        Dim Iget_month As String
        Dim Imonth As Integer
        Dim i As Integer

        '被保険者証　記号
        If Ir_hoken(0) = 2 And Ir_hoken(1) = 3 Then '公費３優先の時
            Ike_code(1) = FullStrLeft(ChrCndA(Trim(DBin_outB.SpubS3_No)), "0", 8)
        Else
            Ike_code(1) = FullStrLeft(ChrCndA(Trim(DBin_outB.SinsuS_no)), "0", 8)
        End If
        Ike_code(2) = FullStrLeft(NumChoice(PrivateB7.C_code), "0", 7)
        '保険者番号
        If Bflug Then
            If Ir_hoken(0) = 2 And Ir_hoken(1) = 3 Then '公費３優先の時
                Ike_code(3) = FullStrLeft(kouhi3T1.Text, "0", 7)
            ElseIf Ir_hoken(0) <> 2 And Ir_hoken(1) > 1 And IrCo_hoken(1) > 1 Then
                Ike_code(3) = FullStrLeft(ihoT1.Text, "0", 7)
            Else
                Ike_code(3) = FullStrLeft(insuranceT1.Text, "0", 7)
            End If
        Else
            Ike_code(3) = "0000000"
        End If
        '生年月日
        Dim Bwareki_f As Boolean = True
        ' Keeps the last four characters of the converted birth date before filling it to five.
        Iget_month = Microsoft.VisualBasic.Right(ConvNengetuMG(Bwareki_f, DBin_outB.ScustS_birth, 2), 4)
        Ike_code(4) = FullStrLeft(Iget_month, "0", 5)
        '一部負担金判定基準額
        If Bkokugen Or Brougen Or Ir_hoken(0) = 0 Then
            If Ir_hoken(0) = 2 And Ir_hoken(1) = 3 Then '公費３優先の時
                Ike_code(5) = FullStrLeft(kouhi3T2.Text, "0", 5)
            ElseIf Ir_hoken(0) <> 2 And Ir_hoken(1) > 1 And IrCo_hoken(1) > 1 Then
                Ike_code(5) = FullStrLeft(ihoT2.Text, "0", 5)
            Else
                Ike_code(5) = FullStrLeft(insuranceT2.Text, "0", 5)
            End If
        ElseIf Bzikogen Then
            If Ir_hoken(0) <> 2 And Ir_hoken(1) > 1 And IrCo_hoken(1) > 1 Then
                Ike_code(5) = FullStrLeft(ihoT2.Text, "0", 5)
            Else
                Ike_code(5) = FullStrLeft(insuranceT2.Text, "0", 5)
            End If
        Else
            Ike_code(5) = FullStrLeft("0", "0", 5)
        End If
        '給付割合
        If Not (Ir_hoken(0) = 2 And Ir_hoken(1) < 3) Then
            If Ir_hoken(0) = 2 And Ir_hoken(1) = 3 Then '公費３優先の時
                Ike_code(6) = FullStrLeft(kouhi3T0.Text, "0", 2)
            ElseIf Ir_hoken(0) <> 2 And Ir_hoken(1) > 1 And IrCo_hoken(1) > 1 Then
                Ike_code(6) = FullStrLeft(ihoT0.Text, "0", 2)
            Else
                Ike_code(6) = FullStrLeft(insuranceT0.Text, "0", 2)
            End If
        Else
            Ike_code(6) = FullStrLeft("", "0", 2)
        End If

        ' Joins parts 3 and 4 of the DateJapan result for the chosen month.
        Ike_code(7) = FullStrLeft(DateJapan(ReseB.Schoice_month, 3) & DateJapan(ReseB.Schoice_month, 4), "0", 4)
        Ike_code(8) = FullStrLeft("", "0", 8)
        Ike_code(9) = FullStrLeft("", "0", 7)
        '都道府県番号
        Ike_code(10) = FullStrLeft(PrivateB7.C_ken, "0", 2)
        '機関種別　１：医科レセプト　２：歯科（入院外）　３：調剤レセプト　４：その他
        Ike_code(11) = FullStrLeft("4", "0", 1)
        '点数表
        Iget_data = Trim(ReseB.Skind_r)
        ' All three table digits are "0" for "999", for an empty value, for a value whose number
        ' part is 0 (Val stops at the comma, so "0,1,2" counts), or for one with no comma.
        If Iget_data = "999" Or Iget_data = "" Or Val(Iget_data) = 0 Or InStr(Iget_data, ",") = 0 Then
            Ike_code(12) = "0"
            Ike_code(13) = "0"
            Ike_code(14) = "0"
        Else
            ' Takes the first character of each of the first three comma-separated items:
            ' "12,30,4" gives "1", "3" and "4".
            For i = 1 To 3
                If InStr(Iget_data, ",") > 0 Then
                    Scheck_dig = Microsoft.VisualBasic.Left(Iget_data, InStr(Iget_data, ",") - 1)
                    Iget_data = Mid(Iget_data, InStr(Iget_data, ",") + 1)
                Else
                    Scheck_dig = Iget_data
                End If
                Select Case i
                    Case 1
                        Ike_code(12) = FullStrLeft(Microsoft.VisualBasic.Left(Scheck_dig, 1), "0", 1)
                    Case 2
                        Ike_code(13) = FullStrLeft(Microsoft.VisualBasic.Left(Scheck_dig, 1), "0", 1)
                    Case 3
                        Ike_code(14) = FullStrLeft(Microsoft.VisualBasic.Left(Scheck_dig, 1), "0", 1)
                End Select
            Next
        End If

        'レセプト種別
        Ike_code(15) = FullStrLeft("1", "0", 1)

        ' Check digits follow fields 3, 4 and 5 on their own, and then one more follows the whole
        ' first block. Fields 6 and 7, fields 8 and 9, and fields 10 to 15 each get a single check
        ' digit for the group.
        Scheck_dig = Ike_code(1) & Ike_code(2) & Ike_code(3) & InsuB.AcquCheckDigitInsu(Ike_code(3)) & Ike_code(4) & InsuB.AcquCheckDigitInsu(Ike_code(4)) & Ike_code(5) & InsuB.AcquCheckDigitInsu(Ike_code(5))
        Iget_data = Scheck_dig & InsuB.AcquCheckDigitInsu(Scheck_dig) & Ike_code(6) & Ike_code(7) & InsuB.AcquCheckDigitInsu(Ike_code(6) & Ike_code(7)) & Ike_code(8) & Ike_code(9) & InsuB.AcquCheckDigitInsu(Ike_code(8) & Ike_code(9)) & Ike_code(10) & Ike_code(11) & Ike_code(12) & Ike_code(13) & Ike_code(14) & Ike_code(15) & InsuB.AcquCheckDigitInsu(Ike_code(10) & Ike_code(11) & Ike_code(12) & Ike_code(13) & Ike_code(14) & Ike_code(15))
        Return Iget_data
    End Function

    ''' <summary>
    ''' Returns the public-expense 2 block, or an empty string when that expense does not apply. It
    ''' uses row 1 of Bpub_print, while the public-expense 1 block in FU_OCR_2 uses row 0.
    ''' </summary>
    Private Function FU_OCR_3() As String
        Dim sreturn As String
        Dim Ike_code(11) As String
        Dim Iget_data As String
        Dim Scheck_dig As String
        sreturn = ""
        If ReseB.Bcu_kouhi(2) Then
            '　公費２
            Ike_code(6) = FullStrLeft(ChrCndA(DBin_outB.SpubS2_No), "0", 8)
            Ike_code(7) = FullStrLeft(ChrCndA(DBin_outB.SpubS2_zyukyu), "0", 7)
            ' Each of the three Bpub_print flags decides whether its amount is printed or replaced
            ' by zeros of the same width.
            If Bpub_print(1, 0) Then
                Ike_code(8) = FullStrLeft(Format(ReseB.Iacceptance_r(2)), "0", 2)
            Else
                Ike_code(8) = FullStrLeft("", "0", 2)
            End If
            If Bpub_print(1, 1) Then
                Ike_code(9) = FullStrLeft(Format(ReseB.Ipoint_r(2)), "0", 7)
            Else
                Ike_code(9) = FullStrLeft("", "0", 7)
            End If
            Ike_code(10) = FullStrLeft("", "0", 5)
            If Bpub_print(1, 2) Then
                Ike_code(11) = FullStrLeft(Format(Ifutan_r(2)), "0", 5)
            Else
                Ike_code(11) = FullStrLeft("", "0", 5)
            End If

            'チェックデジット算出
            sreturn = Ike_code(6) & Ike_code(7) & InsuB.AcquCheckDigitInsu(Ike_code(6) & Ike_code(7))
            ' Check digits follow fields 9, 10 and 11 on their own, and then one more covers the
            ' whole amount block including field 8.
            Scheck_dig = Ike_code(8) & Ike_code(9) & InsuB.AcquCheckDigitInsu(Ike_code(9)) & Ike_code(10) & InsuB.AcquCheckDigitInsu(Ike_code(10)) & Ike_code(11) & InsuB.AcquCheckDigitInsu(Ike_code(11))
            sreturn = sreturn & Scheck_dig & InsuB.AcquCheckDigitInsu(Scheck_dig)
        End If
        Return sreturn
    End Function

    ''' <summary>
    ''' Always returns the person block (distinction, birth era and year, symbol and number),
    ''' followed by the public-expense 1 block when ReseB.Bcu_kouhi(1) is set.
    ''' </summary>
    Private Function FU_OCR_2() As String
        Dim sreturn As String
        Dim Ike_code(11) As String
        Dim Iget_data As String
        Dim Scheck_dig As String
        Dim Scust_birth As String
        '被保険者番号へ
        '被保険者証　記号
        Scheck_dig = DBin_outB.ScustS_disti
        Ike_code(1) = FullStrLeft(Scheck_dig, "0", 1)
        Dim Bwareki_f As Boolean = True
        Scust_birth = ConvNengetuMG(Bwareki_f, DBin_outB.ScustS_birth, 1)
        ' The first character of the converted birth date goes into field 2 and the next two
        ' characters into field 3.
        Ike_code(2) = Microsoft.VisualBasic.Left(Scust_birth, 1)
        Ike_code(3) = Mid(Scust_birth, 2, 2)
        Scheck_dig = DBin_outB.SinsuS_kigou
        ' IsNumeric accepts "1.5", "1,000" and "12E3". Any dot, comma or exponent letter,
        ' full-width ones included, blanks the value, so only digit strings pass and a blanked
        ' value is sent as zeros.
        If Not IsNumeric(Scheck_dig) Or InStr(Scheck_dig, ".") > 0 Or InStr(Scheck_dig, ",") > 0 _
            Or InStr(Scheck_dig, "E") > 0 Or InStr(Scheck_dig, "e") > 0 _
            Or InStr(Scheck_dig, "Ｅ") > 0 Or InStr(Scheck_dig, "ｅ") > 0 Then
            Scheck_dig = ""
        End If
        Ike_code(4) = FullStrLeft(ChrCndA(Scheck_dig), "0", 10)
        Scheck_dig = DBin_outB.SinsuS_bangou
        If Not IsNumeric(Scheck_dig) Or InStr(Scheck_dig, ".") > 0 Or InStr(Scheck_dig, ",") > 0 _
            Or InStr(Scheck_dig, "E") > 0 Or InStr(Scheck_dig, "e") > 0 _
            Or InStr(Scheck_dig, "Ｅ") > 0 Or InStr(Scheck_dig, "ｅ") > 0 Then
            Scheck_dig = ""
        End If
        Ike_code(5) = FullStrLeft(ChrCndA(Scheck_dig), "0", 10)
        Scheck_dig = Ike_code(1) & Ike_code(2) & Ike_code(3)
        ' Check digits follow the distinction-and-birth group and the symbol-and-number group.
        sreturn = Scheck_dig & InsuB.AcquCheckDigitInsu(Ike_code(1) & Ike_code(2) & Ike_code(3)) & Ike_code(4) & Ike_code(5) & InsuB.AcquCheckDigitInsu(Ike_code(4) & Ike_code(5))

        If ReseB.Bcu_kouhi(1) Then
            '　公費１
            Ike_code(6) = FullStrLeft(ChrCndA(DBin_outB.SpubS1_No), "0", 8)
            Ike_code(7) = FullStrLeft(ChrCndA(DBin_outB.SpubS1_zyukyu), "0", 7)
            If Bpub_print(0, 0) Then
                Ike_code(8) = FullStrLeft(Format(ReseB.Iacceptance_r(1)), "0", 2)
            Else
                Ike_code(8) = FullStrLeft("", "0", 2)
            End If
            If Bpub_print(0, 1) Then
                Ike_code(9) = FullStrLeft(Format(ReseB.Ipoint_r(1)), "0", 7)
            Else
                Ike_code(9) = FullStrLeft("", "0", 7)
            End If
            Ike_code(10) = FullStrLeft("", "0", 5)
            If Bpub_print(0, 2) Then
                Ike_code(11) = FullStrLeft(Format(Ifutan_r(1)), "0", 5)
            Else
                Ike_code(11) = FullStrLeft("", "0", 5)
            End If

            'チェックデジット算出
            sreturn = sreturn & Ike_code(6) & Ike_code(7) & InsuB.AcquCheckDigitInsu(Ike_code(6) & Ike_code(7))
            Scheck_dig = Ike_code(8) & Ike_code(9) & InsuB.AcquCheckDigitInsu(Ike_code(9)) & Ike_code(10) & InsuB.AcquCheckDigitInsu(Ike_code(10)) & Ike_code(11) & InsuB.AcquCheckDigitInsu(Ike_code(11))
            sreturn = sreturn & Scheck_dig & InsuB.AcquCheckDigitInsu(Scheck_dig)
        End If
        Return sreturn
    End Function

    ''' <summary>
    ''' Toggles RE_recerve for the selected receipt. A value of '1' keeps it out of full-data
    ''' output, and both prompts ask before changing it.
    ''' </summary>
    Private Sub syuturyokuB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles syuturyokuB.Click
        Dim Ierr As Short
        Dim Status As System.Collections.DictionaryEntry
        Dim SqlStr As String
        Dim Ireturn As Integer
        Dim OleDbAdapter1 As System.Data.OleDb.OleDbDataAdapter
        Dim OleDbDataReader1 As System.Data.OleDb.OleDbDataReader
        Dim Ado_hen As System.Data.DataTable

        Dim Ado_con As System.Data.OleDb.OleDbConnection
        Dim Ado_cmd As System.Data.OleDb.OleDbCommand
        Dim Ado_reader1 As System.Data.OleDb.OleDbDataReader
        Dim BdaF As Boolean = False
        On Error GoTo ErrorHandler
        If det_mediLI.SelectedIndex < 0 Then
            Exit Sub
        End If
        Status = det_mediLI.Items(det_mediLI.SelectedIndex)
        Ado_con = mainB.OpenNewTyouzaiCON
        Ado_cmd = New System.Data.OleDb.OleDbCommand
        Ado_cmd.Connection = Ado_con
        ' Finds the receipt only if it is already flagged '1'. The @RE_ID parameter stays on the
        ' command and is reused by both UPDATE statements.
        Ado_cmd.CommandText = "SELECT RE_ID FROM recepts WHERE RE_recerve='1' AND RE_ID=?"
        Ado_cmd.Parameters.AddWithValue("@RE_ID", SRE_ID_r(Status.Value))
        Ado_reader1 = Ado_cmd.ExecuteReader
        Do While Ado_reader1.Read()
            ' Answering No clears the flag; answering Yes keeps it. Either way BdaF marks that the
            ' row was found.
            If MsgBox("全データを出力する場合、このレセプトを出力しません。出力しないままで良い場合は「はい」、出力するようにする場合は「いいえ」、をクリックしてください。", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                ' The reader is closed before ExecuteNonQuery, because the command cannot run
                ' another statement while its reader is open on the same connection.
                Ado_reader1.Close()
                Ado_cmd.CommandText = "UPDATE recepts SET RE_recerve='' WHERE RE_ID=?"
                Ierr = Ado_cmd.ExecuteNonQuery()
                BdaF = True
                Exit Do
            End If
            BdaF = True
        Loop
        If Not Ado_reader1.IsClosed Then Ado_reader1.Close()
        ' The receipt is not flagged yet, so answering Yes here sets the flag to '1'.
        If Not BdaF Then
            If MsgBox("全データを出力する場合、このレセプトを出力しないようにする場合は「はい」、出力する場合は「いいえ」、をクリックしてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Ado_cmd.CommandText = "UPDATE recepts SET RE_recerve='1' WHERE RE_ID=?"
                Ierr = Ado_cmd.ExecuteNonQuery()
            End If
        End If
        If Not Ado_cmd Is Nothing Then Ado_cmd.Dispose()
        mainB.CloseNewTyouzaiCON(Ado_con)
        Exit Sub
ErrorHandler:
        Ierr = MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
        Select Case Ierr
            Case MsgBoxResult.Abort
                Cursor.Current = Cursors.Default
                ' The error may come before the reader or command exists, so each object is
                ' checked before it is closed.
                If Not Ado_reader1 Is Nothing AndAlso Not Ado_reader1.IsClosed Then Ado_reader1.Close()
                If Not Ado_cmd Is Nothing Then Ado_cmd.Dispose()
                If Not Ado_con Is Nothing Then mainB.CloseNewTyouzaiCON(Ado_con)
                Exit Sub
            Case MsgBoxResult.Retry
                Resume
            Case MsgBoxResult.Ignore
                Resume Next
        End Select
    End Sub

    Private Sub tekiyouB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tekiyouB.Click
        Dim Ierr As Short
        Dim Sonpu As String
        Dim Status As System.Collections.DictionaryEntry
        Dim Ado_con As System.Data.OleDb.OleDbConnection

        If det_mediLI.SelectedIndex < 0 Then
            Exit Sub
        End If
        Status = det_mediLI.Items(det_mediLI.SelectedIndex)

        Ado_con = mainB.OpenNewTyouzaiCON
        ' Whatever TekiyouWriteInsu returns for the selected receipt ID is kept in
        ' ReseB.Stekiyou_r. The connection is opened only for this call.
        ReseB.Stekiyou_r = InsuB.TekiyouWriteInsu(Ado_con, SRE_ID_r(Status.Value))

        mainB.CloseNewTyouzaiCON(Ado_con)
    End Sub

    ''' <summary>
    ''' Edits the selected receipt's special notes (RE_tokki). The user may first blank the current
    ''' text; the KubunF dialog result is then appended to it and saved.
    ''' </summary>
    Private Sub tokkiB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tokkiB.Click
        Dim Ado_con As System.Data.OleDb.OleDbConnection
        Dim Ado_cmd As System.Data.OleDb.OleDbCommand
        Dim Ado_reader1 As System.Data.OleDb.OleDbDataReader
        Dim Ierr As Short
        Dim BdaF As Boolean = False
        Dim Status As System.Collections.DictionaryEntry
        Dim Sdata_string As String = ""
        If det_mediLI.SelectedIndex < 0 Then
            Exit Sub
        End If
        Status = det_mediLI.Items(det_mediLI.SelectedIndex)

        Ado_con = mainB.OpenNewTyouzaiCON
        Ado_cmd = New System.Data.OleDb.OleDbCommand
        Ado_cmd.Connection = Ado_con
        Ado_cmd.CommandText = "SELECT RE_tokki FROM recepts WHERE RE_ID=?"
        Ado_cmd.Parameters.AddWithValue("@RE_ID", SRE_ID_r(Status.Value))
        Ado_reader1 = Ado_cmd.ExecuteReader
        Do While Ado_reader1.Read()
            Sdata_string = StrCheck(Ado_reader1("RE_tokki"))
            ' The in-memory notes are reset once the row is found and are rebuilt from the dialog
            ' result below.
            ReseB.Stokki_r = ""
            BdaF = True
        Loop
        If Not Ado_reader1.IsClosed Then Ado_reader1.Close()
        If BdaF Then
            If Not Sdata_string = "" Then
                ' Answering Yes blanks the notes in the table and locally, so the dialog starts
                ' empty; answering No keeps them to add to.
                If MsgBox("現在、特記事項「" & ReseB.AcquTokkiRese(Sdata_string) & "」が入力されています。入力されている内容を空白にする場合は「はい」、入力されている内容に追加する場合は「いいえ」、をクリックしてください。", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    '空白にする時
                    Ado_cmd.CommandText = "UPDATE recepts SET RE_tokki='' WHERE RE_ID=?"
                    Ierr = Ado_cmd.ExecuteNonQuery()
                    Sdata_string = ""
                End If
            End If
        End If

        ' KubunF exchanges data through mainB: Ikubun_form picks mode 1, Skubun_mozi sets the
        ' caption, and Skubun_form(2) carries the text in both directions.
        mainB.Ikubun_form = 1
        mainB.Skubun_mozi = " 特記事項編集"
        mainB.Skubun_form(2) = Sdata_string
        KubunF.ShowDialog()
        If Not mainB.Bkubun_cancel Then
            If mainB.Skubun_form(2) <> "" Then
                ' A result whose number part is below 1 stores just the existing notes. Otherwise
                ' the result is appended: existing "01" and result "05" store "0105".
                If Val(mainB.Skubun_form(2)) < 1 Then
                    ReseB.Stokki_r = Sdata_string
                Else
                    ReseB.Stokki_r = Sdata_string & mainB.Skubun_form(2)
                End If
                Ado_cmd.CommandText = "UPDATE recepts SET RE_tokki=? WHERE RE_ID=?"
                ' OleDb binds "?" markers by position, so the old parameter is removed and the two
                ' are added in SET and then WHERE order.
                Ado_cmd.Parameters.Clear()
                Ado_cmd.Parameters.AddWithValue("@RE_tokki", ReseB.Stokki_r)
                Ado_cmd.Parameters.AddWithValue("@RE_ID", SRE_ID_r(Status.Value))
                Ierr = Ado_cmd.ExecuteNonQuery()
            End If
        Else
            ' The cancel flag is reset so the next use of the dialog does not read as cancelled.
            mainB.Bkubun_cancel = False
        End If

        If Not Ado_cmd Is Nothing Then Ado_cmd.Dispose()
        mainB.CloseNewTyouzaiCON(Ado_con)

    End Sub

End Class
