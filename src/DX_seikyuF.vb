' Builds and prints a monthly pharmacy dispensing claim (請求書) for the year and month chosen in
' yearCO and monthCO. makeB_Click first rebuilds the seikyuDGV grid with FG_syaho2_GRIDSHOW. It
' then reads the syaho.dat code list to fill the health-insurance half (columns 0–5, rows 0–50)
' and calls KOUHI_SE_SEIKYU three times against kouhi_s.dat to fill the public-expense half
' (columns 7–13, rows 0–19) and the two grand-total cells. Each figure comes from OleDb queries
' whose rows are summed by SumHokenReseSeik or SumKouhi1–4ReseSeik and gathered into five-slot
' Integer arrays through RuisekiKeisanSeik. printB_Click prints two pages that read those grid
' cells at fixed positions, so makeB must run before printing.
Imports System.Data.OleDb

''' <summary>
''' The seikyuDGV grid is the only state that carries results from the calculation step to the print
''' step. PRINT_SYA_L and PRINT_SYA_R read its cells at the exact rows and columns that
''' FG_syaho2_GRIDSHOW lays out and makeB_Click fills.
''' </summary>
Public Class DX_seikyuF
    '==============================================================================================
    '　　請求書 b2008/09/22
    '==============================================================================================
    Dim Schoice_month As String
    Dim Lsya_data(3, 72) As Integer
    ''' <summary>
    ''' makeB_Click declares its own local Stext, so that method never reads or writes this field.
    ''' </summary>
    Dim Stext As String
    Dim Iclick_col As Integer
    Dim Iclick_row As Integer
    ''' <summary>
    ''' Form_Initialize stores the form's width here and its height in Iy_original_form.
    ''' </summary>
    Dim Ix_original_form As Integer
    Dim Iy_original_form As Integer       '*** フォームのコントロール座

    '******************************************************************************
    '***　ボタンを押した時
    '******************************************************************************
    Private Sub closeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeB.Click

        Close()

    End Sub

    ''' <summary>
    ''' Fills the whole grid for the chosen month. The insurance half is built group by group from
    ''' syaho.dat: each group's reception rows are summed into Ldata, written to the group's row,
    ''' then carried into the running subtotal (Lsai_data) and the section total (Lkigo_Total).
    ''' Marker lines "sk" and "gk" write those totals and restart them. The public-expense part
    ''' follows, then the two grand totals. A progress bar advances as lines are read, and UI events
    ''' are pumped between steps.
    ''' </summary>
    Private Sub makeB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles makeB.Click
        ' Any runtime error jumps to ErrHand. There the user can abort and clean up, retry the
        ' failing statement, or skip it and continue.
        On Error GoTo ErrHand

        Dim Icol, Irow As Integer
        ' Every five-slot array uses the layout RuisekiKeisanSeik takes. Slot 0 is written as the
        ' count (件数), slot 1 as the reception count (受付回数) and slot 3 as points (点数). The
        ' public-expense rows also show slot 4 as the partial payment (一部負担金). Slot 2 is never
        ' shown.
        Dim Ldata(4), Lsai_data(4), Lkoho_data_y(4) As Integer
        ' Lkigo_Total gathers the groups since the last "gk" line, and Lkogaku_Total gathers every
        ' gk total that gets written. Icount_syahoC(0) and (1) count the "sk" and "gk" lines seen
        ' so far. Icount_kago counts every line read, for the progress bar.
        Dim Lkigo_Total(4), Lkogaku_Total(4), Icount_syahoC(1), Icount_kago As Integer
        Dim SyuhoDr(1) As String
        Dim Ssya_data, Ssyubetu_name, Stext As String
        ' Starts empty so the first code read from syaho.dat always counts as new.
        Dim Scon As String = ""
        Dim Stext2 As String
        Dim Ccon As OleDb.OleDbConnection    '*** ｺﾈｸｼｮﾝ

        Cursor.Current = Cursors.WaitCursor
        ' One connection serves both commands and every helper call below. It is closed at the
        ' end, or in the Abort branch of ErrHand.
        Ccon = mainB.OpenNewTyouzaiCON()


        Dim SQLCmd1 As New OleDb.OleDbCommand
        SQLCmd1.Connection = Ccon
        Dim SQLCmd2 As New OleDb.OleDbCommand
        SQLCmd2.Connection = Ccon


        Dim Irecord_max As Integer

        ' Divisor for the progress bar. The last public-expense step sets the numerator to 130,
        ' which places the bar fully in view.
        Irecord_max = 130


        ' The grid is rebuilt before any calculation, so a second run starts from blank cells and
        ' the fixed 51-row by 14-column positions used below exist.
        FG_syaho2_GRIDSHOW(seikyuDGV)

        '*** 社保の計算

        If Dir(mainB.sApplication & "\Code\syaho.dat") <> "" Then

            ' The progress form is shown only when syaho.dat exists. Without that file, the
            ' insurance half stays empty and only the public-expense part runs.
            progressF.Show()
            ' Starts the indicator fully left of its base panel. With a base width of 200 the
            ' indicator's Left is −200, which shows nothing.
            progressF.indicateP.Left = 0 - progressF.baseP.Width
            ' FreeFile supplies an unused file number for the legacy FileOpen/LineInput calls.
            Dim Ifile As Integer = FreeFile()
            FileOpen(Ifile, mainB.sApplication & "\Code\syaho.dat", OpenMode.Input)

            ' One line per pass. A line is processed only when its code differs from the previous
            ' line's code.
            Do While EOF(Ifile) <> True
                Ssya_data = LineInput(Ifile)
                ' Usefle.SeekStrRight is asked for positions 1 and 7 of the comma-separated line.
                ' Position 1 is the group code (1–46, or a marker such as "sk" or "gk"). Position
                ' 7 is text that is checked for 公費併用.
                SyuhoDr(0) = Usefle.SeekStrRight(Ssya_data, ",", 1)
                SyuhoDr(1) = Usefle.SeekStrRight(Ssya_data, ",", 7)

                ' Val of a marker such as "sk" is 0, so only a numeric code above 46 stops the
                ' read. Every line after it is ignored.
                If Val(SyuhoDr(0)) > 46 Then Exit Do
                ' Consecutive lines with the same code are handled once. Scon remembers the last
                ' code that was processed.
                If SyuhoDr(0) <> Scon Then
                    Scon = SyuhoDr(0)

                    '***調剤データ
                    SQLCmd1.CommandText = "SELECT DISTINCT IC_customer,CO_insu,CO_kind,HO_medical,recepts.RE_ID,IC_furigana FROM considerations,insu_custs,hospitals,recepts" & _
                                    " WHERE considerations.RE_ID=recepts.RE_ID" & _
                                    " AND considerations.HO_telID=hospitals.HO_telID" & _
                                    " AND considerations.IC_custTelID=insu_custs.IC_custTelID" & _
                                    " AND RE_recerve<>'1'" & _
                                    " AND recepts.RE_No=" & Val(SyuhoDr(0)) & _
                                    " AND instr(recepts.RE_ID,'S')>0" & _
                                    " AND left(recepts.RE_ID,6)=?" & _
                                    " ORDER BY IC_furigana ASC"
                    ' The command object is reused for every code, so old parameters are cleared
                    ' first. OleDb binds "?" by position, and this query has exactly one.
                    SQLCmd1.Parameters.Clear()
                    ' Year and month text join into the six-character prefix compared with
                    ' left(RE_ID,6). For example, "2008" and "09" give "200809". This relies on
                    ' monthCO holding a two-digit month.
                    SQLCmd1.Parameters.AddWithValue("?", yearCO.Text & monthCO.Text)

                    ' Selects the month's receptions for this code: RE_No equals the code, RE_ID
                    ' contains 'S', and RE_recerve is not '1'. Rows come sorted by furigana.
                    Dim SyuhoCR As OleDb.OleDbDataReader = SQLCmd1.ExecuteReader
                    Dim SyuhoCR2 As OleDb.OleDbDataReader

                    ' When no rows match, nothing is written and Ldata stays as it was for the
                    ' totals below.
                    If SyuhoCR.HasRows = True Then
                        Do While SyuhoCR.Read = True

                            '*** 保険明

                            'insurances 請求書保険者名取り出し
                            SQLCmd2.CommandText = "SELECT * FROM insurances WHERE IN_ID=" & Usefle.ValCheck(SyuhoCR("CO_insu"))
                            ' Looks up the insurer record for this row's CO_insu, using the same
                            ' connection as the outer reader.
                            SyuhoCR2 = SQLCmd2.ExecuteReader
                            If SyuhoCR2.HasRows = True Then
                                Do While SyuhoCR2.Read = True
                                    Ssyubetu_name = Usefle.StrCheck(SyuhoCR2("IN_insurance"))   '*** 請求書明細行｛保険者種別など｝
                                    ' If several insurer rows match, the values from the last one
                                    ' read remain.
                                    Stext = Format(Usefle.ValCheck(SyuhoCR2("IN_rate")), "")
                                Loop
                            Else
                                Ssyubetu_name = ""
                                Stext = ""
                            End If
                            ' The inner reader is closed before the next outer row so SQLCmd2 can
                            ' run again.
                            If SyuhoCR2.IsClosed = False Then SyuhoCR2.Close()

                            'recepts 全ての集合と個別明細行の集計
                            Call SumHokenReseSeik(Ccon, SyuhoCR, Lkoho_data_y(0), Lkoho_data_y(1), Lkoho_data_y(2), Lkoho_data_y(3), Lkoho_data_y(4))

                            '*** 社保の件数計算
                            Call RuisekiKeisanSeik(Ldata(0), Ldata(1), Ldata(2), Ldata(3), Ldata(4), Lkoho_data_y(0), Lkoho_data_y(1), Lkoho_data_y(2), Lkoho_data_y(3), Lkoho_data_y(4), 1)

                        Loop

                        '*** 社保の行位置
                        Dim Lflag As Boolean = False
                        ' Maps the code to a grid cell. Each block of codes shifts down by one
                        ' more row. For example, code 8 falls in "7, 8, 9" and gives Irow = 8 − 1
                        ' + 1 = 8, and code 27 gives 27 − 1 + 6 = 32. Rows 6, 15 and 26 receive no
                        ' code. Rows 10, 19, 31, 40 and 49 are kept for the sk subtotals, and row
                        ' 50 for the gk total.
                        Select Case Val(SyuhoDr(0))

                            Case 1, 2, 3, 4, 5, 6
                                Icol = 0 : Irow = CInt(SyuhoDr(0)) - 1 : Lflag = True
                            Case 7, 8, 9
                                Icol = 0 : Irow = CInt(SyuhoDr(0)) - 1 + 1 : Lflag = True
                            Case 10, 11, 12, 13
                                Icol = 0 : Irow = CInt(SyuhoDr(0)) - 1 + 2 : Lflag = True
                            Case 14, 15, 16
                                Icol = 0 : Irow = CInt(SyuhoDr(0)) - 1 + 3 : Lflag = True
                            Case 17, 18, 19, 20, 21, 22
                                Icol = 0 : Irow = CInt(SyuhoDr(0)) - 1 + 4 : Lflag = True
                            Case 23, 24, 25, 26
                                Icol = 0 : Irow = CInt(SyuhoDr(0)) - 1 + 5 : Lflag = True
                            Case 27, 28, 29, 30, 31, 32, 33, 34
                                Icol = 0 : Irow = CInt(SyuhoDr(0)) - 1 + 6 : Lflag = True
                            Case 35, 36, 37, 38, 39, 40, 41, 42
                                Icol = 0 : Irow = CInt(SyuhoDr(0)) - 1 + 7 : Lflag = True

                            ' Codes 43–46 go to the right half. With Icol = 7 their values land in
                            ' columns 10–12 of rows 0, 1, 3 and 4, and rows 2 and 5 are left for
                            ' sk subtotals.
                            Case 43
                                Icol = 7 : Irow = 0 : Lflag = True
                            Case 44
                                Icol = 7 : Irow = 1 : Lflag = True
                            Case 45
                                Icol = 7 : Irow = 3 : Lflag = True
                            Case 46
                                Icol = 7 : Irow = 4 : Lflag = True

                        End Select

                        ' Lflag stays False when no case matched, for instance a code whose Val is
                        ' 0, so such a group writes nothing.
                        If Lflag = True Then

                            ' Writes count, reception count and points into columns Icol+3 to
                            ' Icol+5. Format with "#,###,###" shows 12345 as "12,345" and turns 0
                            ' into an empty cell.
                            seikyuDGV.Item(Icol + 3, Irow).Value = CStr(Ldata(0))
                            seikyuDGV.Item(Icol + 4, Irow).Value = CStr(Ldata(1))
                            seikyuDGV.Item(Icol + 5, Irow).Value = Format(Ldata(3), "#,###,###")
                        End If

                        ' The group is added to both the subtotal and the section total. Ldata is
                        ' then zeroed so the next group starts from nothing.
                        Call RuisekiKeisanSeik(Lsai_data(0), Lsai_data(1), Lsai_data(2), Lsai_data(3), Lsai_data(4), Ldata(0), Ldata(1), Ldata(2), Ldata(3), Ldata(4), 1)
                        Call RuisekiKeisanSeik(Lkigo_Total(0), Lkigo_Total(1), Lkigo_Total(2), Lkigo_Total(3), Lkigo_Total(4), Ldata(0), Ldata(1), Ldata(2), Ldata(3), Ldata(4), 1)
                        Call RuisekiKeisanSeik(Ldata(0), Ldata(1), Ldata(2), Ldata(3), Ldata(4), 0, 0, 0, 0, 0, 0)
                        ' Combined-use (公費併用) groups are zeroed out of Lsai_data straight after
                        ' being added. They stay out of the sk subtotal but remain in Lkigo_Total.
                        If InStr(SyuhoDr(1), "公費併用") > 0 Then
                            Call RuisekiKeisanSeik(Lsai_data(0), Lsai_data(1), Lsai_data(2), Lsai_data(3), Lsai_data(4), 0, 0, 0, 0, 0, 0)

                        End If

                    End If
                    ' Closed here, on both the empty and non-empty paths, before the next code's
                    ' query reuses SQLCmd1.
                    If SyuhoCR.IsClosed = False Then SyuhoCR.Close()

                    '*** 社保の集計1
                    If Scon = "sk" Then
                        ' An "sk" line writes the subtotal gathered since the previous sk line,
                        ' then restarts it.
                        Dim Lflag As Boolean = False
                        ' The subtotal is written only when its reception count is above zero.
                        If Lsai_data(1) > 0 Then
                            ' Subtotal slots by order of appearance: the first five go to column 3
                            ' of rows 10, 19, 31, 40 and 49, and the sixth and seventh go to
                            ' column 10 of rows 2 and 5.
                            Select Case Icount_syahoC(0)
                                Case 0
                                    Icol = 0 : Irow = 10
                                Case 1
                                    Icol = 0 : Irow = 19
                                Case 2
                                    Icol = 0 : Irow = 31
                                Case 3
                                    Icol = 0 : Irow = 40
                                Case 4
                                    Icol = 0 : Irow = 49
                                Case 5
                                    Icol = 7 : Irow = 2
                                Case 6
                                    Icol = 7 : Irow = 5
                            End Select
                            Lflag = True
                        End If
                        If Lflag = True Then
                            seikyuDGV.Item(Icol + 3, Irow).Value = CStr(Lsai_data(0))
                            ' The sixth and seventh subtotals sit in the right half and show only
                            ' their count.
                            If Icount_syahoC(0) < 5 Then
                                seikyuDGV.Item(Icol + 4, Irow).Value = CStr(Lsai_data(1))
                                seikyuDGV.Item(Icol + 5, Irow).Value = Format(Lsai_data(3), "#,###,###")
                            End If
                        End If
                        ' Zeroes the subtotal for the next stretch of codes.
                        Call RuisekiKeisanSeik(Lsai_data(0), Lsai_data(1), Lsai_data(2), Lsai_data(3), Lsai_data(4), (0), (0), (0), (0), (0), (0))
                        ' The counter advances even when nothing was written, so the n-th sk line
                        ' always maps to the n-th slot.
                        Icount_syahoC(0) += 1
                    End If
                    ' A "gk" line writes the section total (count only) and restarts it. The first
                    ' goes to row 50 (① 合計), the second to column 10 of row 6.
                    If Scon = "gk" Then
                        Dim Lflag As Boolean = False
                        If Lkigo_Total(1) > 0 Then
                            Select Case Icount_syahoC(1)
                                Case 0
                                    Icol = 0 : Irow = 50
                                Case 1
                                    Icol = 7 : Irow = 6
                            End Select
                            Lflag = True
                            ' Each written section total is also added to Lkogaku_Total, which
                            ' later feeds the 総件数 cell.
                            Call RuisekiKeisanSeik(Lkogaku_Total(0), Lkogaku_Total(1), Lkogaku_Total(2), Lkogaku_Total(3), Lkogaku_Total(4), Lkigo_Total(0), Lkigo_Total(1), Lkigo_Total(2), Lkigo_Total(3), Lkigo_Total(4), 1)
                        End If
                        If Lflag = True Then
                            ' Only the count column is filled for a section total.
                            seikyuDGV.Item(Icol + 3, Irow).Value = CStr(Lkigo_Total(0))
                        End If
                        ' Zeroes the section total so the next section starts from nothing.
                        Call RuisekiKeisanSeik(Lkigo_Total(0), Lkigo_Total(1), Lkigo_Total(2), Lkigo_Total(3), Lkigo_Total(4), (0), (0), (0), (0), (0), (0))
                        ' Counts gk lines whether or not a total was written, keeping the slot
                        ' order fixed.
                        Icount_syahoC(1) += 1
                    End If
                End If
                ' Counts every line read, including repeated and marker lines, since the bar
                ' tracks file progress.
                Icount_kago += 1
                ' Moves the indicator right in proportion to lines read. With a base width of 200
                ' after 65 lines, Left = −200 + 200 × 65 / 130 = −100, so half the bar is visible.
                progressF.indicateP.Left = 0 - progressF.baseP.Width + (progressF.baseP.Width * Icount_kago) / Irecord_max
                ' Lets the form process pending messages so the bar repaints during the long loop.
                System.Windows.Forms.Application.DoEvents()
            Loop
            ' Closes the code file on the normal path. ErrHand's Abort branch closes it with
            ' FileClose().
            FileClose(Ifile)

        End If

        ' Zeroes Lkigo_Total before the public-expense section, so the ② total below counts only
        ' public-expense receptions.
        Call RuisekiKeisanSeik(Lkigo_Total(0), Lkigo_Total(1), Lkigo_Total(2), Lkigo_Total(3), Lkigo_Total(4), (0), (0), (0), (0), (0), (0))

        '*** 生保
        Stext2 = "AND instr(recepts.RE_ID,'S')>0 "
        ' First public-expense pass. RE_hoken must start with "1" or "0" and have "2", "3", "4",
        ' "5" or "0" as its second character, and RE_ID must contain 'S'. Rows go to the top block
        ' of the right half. The five outputs come back in Lsai_data.
        Call KOUHI_SE_SEIKYU(Ccon, "kouhi_s.dat", True, 0, Stext2, 1, 0, (0), 2, 3, 4, 5, (0), Lsai_data(0), Lsai_data(1), Lsai_data(2), Lsai_data(3), Lsai_data(4))
        ' Adds this pass into the public-expense total used for row 18.
        Call RuisekiKeisanSeik(Lkigo_Total(0), Lkigo_Total(1), Lkigo_Total(2), Lkigo_Total(3), Lkigo_Total(4), Lsai_data(0), Lsai_data(1), Lsai_data(2), Lsai_data(3), Lsai_data(4), 1)
        Icount_kago += 1
        ' Jumps the bar to the fixed position 115 of 130 after the first pass.
        progressF.indicateP.Left = 0 - progressF.baseP.Width + (progressF.baseP.Width * 115) / Irecord_max
        System.Windows.Forms.Application.DoEvents()

        Stext2 = "AND instr(recepts.RE_ID,'S')>0 "
        ' Second pass. The first character of RE_hoken must be "2", the second "2", "3", "4", "5"
        ' or "0". Rows go to the block starting at row 6.
        Call KOUHI_SE_SEIKYU(Ccon, "kouhi_s.dat", True, 0, Stext2, 2, 2, 2, 2, 3, 4, 5, (0), Lsai_data(0), Lsai_data(1), Lsai_data(2), Lsai_data(3), Lsai_data(4))
        ' Adds the second pass into the public-expense total.
        Call RuisekiKeisanSeik(Lkigo_Total(0), Lkigo_Total(1), Lkigo_Total(2), Lkigo_Total(3), Lkigo_Total(4), Lsai_data(0), Lsai_data(1), Lsai_data(2), Lsai_data(3), Lsai_data(4), 1)
        Icount_kago += 1
        progressF.indicateP.Left = 0 - progressF.baseP.Width + (progressF.baseP.Width * 125) / Irecord_max
        System.Windows.Forms.Application.DoEvents()

        Stext2 = "AND instr(recepts.RE_ID,'S')>0 "
        ' Third pass. The first character must be "2" or "0", the second "1" or "0". Code 12 goes
        ' to row 12 and the others start at row 13.
        Call KOUHI_SE_SEIKYU(Ccon, "kouhi_s.dat", True, 0, Stext2, 2, 0, 0, 1, 0, (0), (0), (0), Lsai_data(0), Lsai_data(1), Lsai_data(2), Lsai_data(3), Lsai_data(4))
        ' Adds the third pass into the public-expense total.
        Call RuisekiKeisanSeik(Lkigo_Total(0), Lkigo_Total(1), Lkigo_Total(2), Lkigo_Total(3), Lkigo_Total(4), Lsai_data(0), Lsai_data(1), Lsai_data(2), Lsai_data(3), Lsai_data(4), 1)

        Icount_kago += 1
        ' The numerator now equals Irecord_max, so the indicator's Left becomes 0 and the bar
        ' shows in full.
        progressF.indicateP.Left = 0 - progressF.baseP.Width + (progressF.baseP.Width * 130) / Irecord_max
        System.Windows.Forms.Application.DoEvents()

        ' Row 18 (② 合計) gets the public-expense count only when that total has points. The same
        ' count is then added to the grand-total count.
        If Lkigo_Total(3) > 0 Then
            seikyuDGV.Item(10, 18).Value = CStr(Lkigo_Total(0))
            Lkogaku_Total(0) = Lkogaku_Total(0) + Lkigo_Total(0)
        End If
        ' Row 19 (総件数①＋②) is written only when the gk totals gathered in Lkogaku_Total have
        ' points.
        If Lkogaku_Total(3) > 0 Then
            seikyuDGV.Item(10, 19).Value = CStr(Lkogaku_Total(0))
        End If

        ' Releases the insurance-part command once all queries are done.
        If SQLCmd1 IsNot Nothing Then SQLCmd1.Dispose()

        ' Closes the shared connection on the normal path.
        mainB.CloseNewTyouzaiCON(Ccon)

        ' Closes the progress form on the normal path; ErrHand closes it before showing its
        ' message.
        progressF.Close()

        Cursor.Current = Cursors.Default
        Exit Sub
' Shows the error number and text, then acts on the user's choice.
ErrHand:
        progressF.Close()
        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
            Case MsgBoxResult.Abort
                ' FileClose with no arguments closes every file opened through FileOpen, including
                ' the code file still open mid-read.
                FileClose()
                If SQLCmd1 IsNot Nothing Then SQLCmd1.Dispose()
                If Ccon IsNot Nothing Then mainB.CloseNewTyouzaiCON(Ccon)
                Cursor.Current = Cursors.Default
                Exit Sub

            Case MsgBoxResult.Retry
                ' Runs the failing statement again.
                Resume

            Case MsgBoxResult.Ignore

                ' Skips the failing statement and continues with the next one.
                Resume Next
        End Select
    End Sub
    ''' <summary>
    ''' Prints the claim as two pages through the shared mainB.PrinDocu. SeikyuSparePrint is
    ''' attached only for this call and detached in Finally, whether printing succeeds or throws.
    ''' </summary>
    Private Sub printB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles printB.Click
        Dim MyDialog As New PrintPreviewDialog

        Try

            PapersSizePrint(1, False)
            ' A printer is set only when mainB.Igrade is above 1. Otherwise PrinDocu keeps its
            ' current printer.
            If mainB.Igrade > 1 Then
                SetPrinterPrint(Spr_nameM)
            End If

            ' Print runs the PrintPage handlers synchronously, so the handler must be attached
            ' before the call.
            AddHandler mainB.PrinDocu.PrintPage, New Printing.PrintPageEventHandler(AddressOf SeikyuSparePrint)
            mainB.PrinDocu.Print()

        Catch ex As Exception
            ' Any exception from setup or page rendering is shown as a message instead of stopping
            ' the form.
            MessageBox.Show(ex.Message)
        Finally
            ' A new delegate to the same method and target compares equal, so this removes the
            ' handler added above. Without it, the next print would render each page twice.
            RemoveHandler mainB.PrinDocu.PrintPage, New Printing.PrintPageEventHandler(AddressOf SeikyuSparePrint)
        End Try

    End Sub

    '******************************************************************************
    '*** 請求書印刷
    '******************************************************************************
    Private Sub SeikyuSparePrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        ' Static, so its value persists between PrintPage calls. 0 means the left page is next and
        ' 1 the right page.
        Static Lr As Integer = 0

        ' All coordinates passed by the print routines are millimetres.
        e.Graphics.PageUnit = GraphicsUnit.Millimeter
        '*** 請求書下
        If Lr = 0 Then

            ' The scale is bairituCO's percentage. For example, "97.5" gives 0.975 and "100.0"
            ' gives 1.
            PRINT_SYA_L(e, 10, 6, Val(bairituCO.Text) / 100)
            Lr = 1
            ' Asks for one more page, so the next PrintPage call draws the right page.
            e.HasMorePages = True
        ElseIf Lr = 1 Then
            PRINT_SYA_R(e, 10, 6, Val(bairituCO.Text) / 100)

            e.HasMorePages = False
            ' Resets so the next print job starts again with the left page.
            Lr = (0)
        End If

    End Sub

    '******************************************************************************
    '*** フォーム表示時の処理
    '******************************************************************************
    Private Sub DX_seikyuF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Called each time the form is activated.
        GuideB7.GuideIndicateGu("ReDiDe1", (1))

    End Sub
    '******************************************************************************
    '*** フォーム表示時の処理
    '******************************************************************************
    Private Sub Form_Initialize()


        ' Keeps the form's size at this point in the two fields.
        Ix_original_form = Me.Width
        Iy_original_form = Me.Height

    End Sub

    ''' <summary>
    ''' Draws the left page: the form template first, then the pharmacy details and the grid's
    ''' columns 3–5 for rows 0–50. All positions are offsets from (Ix_iti, Iy_iti) in millimetres,
    ''' multiplied by the scale.
    ''' </summary>
    Private Sub PRINT_SYA_L(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Ix_iti As Integer, ByVal Iy_iti As Integer, ByVal SIbairitu As Single)

        Dim Iy_rate, defo_shing As Single
        Dim Irow_height As Single
        Dim Ssya_mei As String
        Dim Lfont_len As New PrintFontLen
        Dim ix, iy As Integer

        Dim shing_Brush As New SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Dim shingu_Pen As New Pen(Color.FromArgb(255, 0, 0, 0), 1)

        Dim shing_Font As System.Drawing.Font

        ' The template is drawn first so the values land on top of it.
        Call PrintSeikyuSya2LeftInsatu(e, Ix_iti, Iy_iti, SIbairitu)  ' 調剤報酬明細書
        ix = Ix_iti : iy = Iy_iti

        shing_Font = New System.Drawing.Font("標準ゴシック", 11 * SIbairitu)
        ' The pharmacy code goes beside the 薬局コード caption that the template draws at x+101.
        defo_shing = (ix + 130) * SIbairitu : Iy_rate = (iy + 2.5) * SIbairitu
        e.Graphics.DrawString(C_code, shing_Font, shing_Brush, defo_shing, Iy_rate)

        ' PrintFontLen receives the text and the width it must fit in, here 60 mm at scale 1.
        ' ChSiseFont then supplies the font used to draw the address.
        Lfont_len = New PrintFontLen(C_addres, "標準ゴシック", 9 * SIbairitu, (ix + 182) * SIbairitu - (ix + 122) * SIbairitu)
        shing_Font = Lfont_len.ChSiseFont(e)
        defo_shing = (ix + 122) * SIbairitu : Iy_rate = (iy + 8) * SIbairitu
        e.Graphics.DrawString(C_addres, shing_Font, shing_Brush, defo_shing, Iy_rate)

        Lfont_len = New PrintFontLen(C_tenmei, "標準ゴシック", 9 * SIbairitu, (ix + 182) * SIbairitu - (ix + 128) * SIbairitu)
        shing_Font = Lfont_len.ChSiseFont(e)
        defo_shing = (ix + 128) * SIbairitu : Iy_rate = (iy + 13) * SIbairitu
        e.Graphics.DrawString(C_tenmei, shing_Font, shing_Brush, defo_shing, Iy_rate)

        Lfont_len = New PrintFontLen(C_kaisetu, "標準ゴシック", 9 * SIbairitu, (ix + 182) * SIbairitu - (ix + 126) * SIbairitu)
        shing_Font = Lfont_len.ChSiseFont(e)
        defo_shing = (ix + 126) * SIbairitu : Iy_rate = (iy + 18) * SIbairitu
        e.Graphics.DrawString(C_kaisetu, shing_Font, shing_Brush, defo_shing, Iy_rate)


        ' iy is an Integer, so Iy_iti + 22.5 is rounded. With Iy_iti = 6, 28.5 rounds to 28.
        ' PrintSeikyuSya2LeftInsatu rounds the same way, which keeps values and ruled lines
        ' aligned.
        ix = Ix_iti : iy = Iy_iti + 22.5
        ' Must equal the row height in PrintSeikyuSya2LeftInsatu. At scale 1, 7.5 + 4.754902 × 51
        ' ≈ 250, the height of the template's box.
        Irow_height = 4.754902

        shing_Font = New System.Drawing.Font("標準ゴシック", 10 * SIbairitu)
        Dim i_row, i_col As Integer

        ' Rows 0–50 and grid columns 3–5 (count, reception count, points).
        For i_row = 0 To 50
            For i_col = 0 To 2
                Ssya_mei = seikyuDGV.Item(i_col + 3, i_row).Value
                '***　社保明細
                Select Case i_col

                    Case 0
                        ' Each column is right-aligned to a point 2 mm inside its ruled right
                        ' line: 95 before 97, 138 before 140, 180 before 182. Each value is placed
                        ' 0.9 mm below its row line (8.4 against 7.5). Row 10 at scale 1 with iy =
                        ' 28 sits at 8.4 + 47.549 + 28 ≈ 83.95 mm.
                        defo_shing = RightX(e, Ssya_mei, shing_Font, (ix + 95) * SIbairitu) : Iy_rate = (8.4 + Irow_height * i_row + iy) * SIbairitu

                    Case 1
                        defo_shing = RightX(e, Ssya_mei, shing_Font, (ix + 138) * SIbairitu) : Iy_rate = (8.4 + Irow_height * i_row + iy) * SIbairitu

                    Case 2
                        defo_shing = RightX(e, Ssya_mei, shing_Font, (ix + 180) * SIbairitu) : Iy_rate = (8.4 + Irow_height * i_row + iy) * SIbairitu

                End Select
                e.Graphics.DrawString(Ssya_mei, shing_Font, shing_Brush, defo_shing, Iy_rate)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Draws the right page: the template, the pharmacy code, then the grid's public-expense half
    ''' (columns 9–13, rows 0–19).
    ''' </summary>
    Private Sub PRINT_SYA_R(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Ix_iti As Integer, ByVal Iy_iti As Integer, ByVal SIbairitu As Single)

        Dim Iy_rate, defo_shing As Single
        Dim Irow_height As Single
        Dim Ssya_mei As String
        Dim Lfont_len As New PrintFontLen
        Dim ix, iy As Integer

        Dim shing_Brush As New SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Dim shingu_Pen As New Pen(Color.FromArgb(255, 0, 0, 0), 1)

        Dim shing_Font As System.Drawing.Font

        '*****************************************************************************************

        Call PrintSeikyuSya2RightInsatu(e, Ix_iti, Iy_iti, SIbairitu)

        ix = Ix_iti : iy = Iy_iti

        shing_Font = New System.Drawing.Font("標準ゴシック", 11 * SIbairitu)
        defo_shing = (ix + 130) * SIbairitu : Iy_rate = (iy + 0) * SIbairitu
        e.Graphics.DrawString(C_code, shing_Font, shing_Brush, defo_shing, Iy_rate)

        ' Matches the table origin in PrintSeikyuSya2RightInsatu, ten millimetres below the page
        ' origin.
        ix = Ix_iti : iy = Iy_iti + 10
        ' Must equal that template's row height. At scale 1, 7.5 + 4.775 × 20 = 103 fills its 103
        ' mm box.
        Irow_height = 4.775

        shing_Font = New System.Drawing.Font("標準ゴシック", 10 * SIbairitu)
        Dim i_row, i_col As Integer

        For i_row = 0 To 19
            For i_col = 0 To 3
                ' And binds tighter than Or, so labels from column 9 print for rows 1–11 and
                ' 13–17. The template itself prints the labels for rows 0, 12, 18 and 19.
                If i_row > 0 And i_row < 12 _
                    Or i_row > 12 And i_row < 18 Then

                    Ssya_mei = seikyuDGV.Item(9, i_row).Value
                    defo_shing = (ix + 16) * SIbairitu : Iy_rate = (8.4 + Irow_height * i_row + iy) * SIbairitu
                    e.Graphics.DrawString(Ssya_mei, shing_Font, shing_Brush, defo_shing, Iy_rate)
                End If
                ' Columns 10–13 hold count, reception count, points and partial payment.
                Ssya_mei = seikyuDGV.Item(i_col + 10, i_row).Value
                '***　社保明細
                Select Case i_col

                    Case 0
                        ' Row 19's count is right-aligned at 110 so it ends before the "件" the
                        ' template draws at x+115.
                        If i_row = 19 Then
                            defo_shing = RightX(e, Ssya_mei, shing_Font, (ix + 110) * SIbairitu) : Iy_rate = (8.4 + Irow_height * i_row + iy) * SIbairitu
                        Else
                            ' Each right edge sits 2 mm inside the template's column lines at
                            ' 87.3, 119.5, 151.7 and 182.
                            defo_shing = RightX(e, Ssya_mei, shing_Font, (ix + 85.3) * SIbairitu) : Iy_rate = (8.4 + Irow_height * i_row + iy) * SIbairitu

                        End If

                    Case 1
                        defo_shing = RightX(e, Ssya_mei, shing_Font, (ix + 117.5) * SIbairitu) : Iy_rate = (8.4 + Irow_height * i_row + iy) * SIbairitu

                    Case 2
                        defo_shing = RightX(e, Ssya_mei, shing_Font, (ix + 149.7) * SIbairitu) : Iy_rate = (8.4 + Irow_height * i_row + iy) * SIbairitu

                    Case 3
                        defo_shing = RightX(e, Ssya_mei, shing_Font, (ix + 180) * SIbairitu) : Iy_rate = (8.4 + Irow_height * i_row + iy) * SIbairitu

                End Select
                e.Graphics.DrawString(Ssya_mei, shing_Font, shing_Brush, defo_shing, Iy_rate)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Resets the grid to a blank 51-row by 14-column sheet with the fixed labels and colours.
    ''' Columns 0–5 form the insurance half and 7–13 the public-expense half, with column 6 as a
    ''' spacer. Every caller, on screen or on paper, addresses cells by these positions.
    ''' </summary>
    Private Sub FG_syaho2_GRIDSHOW(ByRef ObjG As DataGridView)
        Dim i_col, I_row As Integer

        With ObjG

            .Refresh()
            .ClearSelection()

            ' Dropping to zero columns removes the previous run's columns and values before the
            ' grid is rebuilt.
            .ColumnCount = 0 : .RowCount = 1
            .EnableHeadersVisualStyles = False
            .ColumnHeadersVisible = True : .RowHeadersVisible = False
            .AutoGenerateColumns = False
            .AllowUserToResizeColumns = False : .AllowUserToResizeRows = False
            ' Row 50 (① 合計) must be a row of its own, not the new-row line, whose cells Mono does
            ' not fill.
            .AllowUserToAddRows = False
            ' Hidden while being rebuilt, then shown again at the end.
            .Visible = False

            '**** 列数のＳＥＴ

            .ColumnCount = 14
            ' Fixes the row count that the Item(col, row) writes in this file depend on. Rows 0–50
            ' are used on the left, rows 0–19 on the right.
            .RowCount = 51

            ' Sorting would move rows away from the positions that makeB_Click and the print
            ' routines expect.
            For i_col = 0 To .ColumnCount - 1
                .Columns(i_col).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            '*** フィールド幅の設定


            .Columns(0).Width = .Width * (3) / 120
            .Columns(1).Width = .Width * (3) / 120
            .Columns(2).Width = .Width * (17) / 120
            .Columns(3).Width = .Width * (10) / 120
            .Columns(4).Width = .Width * (10) / 120
            .Columns(5).Width = .Width * (10) / 120
            ' Column 6 is only a narrow gap between the two halves.
            .Columns(6).Width = .Width * (1) / 120
            .Columns(7).Width = .Width * (3) / 120
            .Columns(8).Width = .Width * (3) / 120
            .Columns(9).Width = .Width * (17) / 120
            .Columns(10).Width = .Width * (10) / 120
            .Columns(11).Width = .Width * (10) / 120
            .Columns(12).Width = .Width * (10) / 120
            .Columns(13).Width = .Width * (10) / 120


            For i_col = 0 To .ColumnCount - 1
                Select Case i_col

                    ' The value columns get the larger font; all columns are right-aligned.
                    Case 3, 4, 5, 10, 11, 12, 13
                        .Columns(i_col).DefaultCellStyle.Font = DataHyouziB.Font14
                        .Columns(i_col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case Else

                        .Columns(i_col).DefaultCellStyle.Font = DataHyouziB.Font12
                        .Columns(i_col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End Select

            Next


            .Columns(2).HeaderText = "区　　分"
            .Columns(3).HeaderText = "件数"
            .Columns(4).HeaderText = "受付回数"
            .Columns(5).HeaderText = "点数"

            .Columns(9).HeaderText = "区　　分"
            .Columns(10).HeaderText = "件数"
            .Columns(11).HeaderText = "受付回数"
            .Columns(12).HeaderText = "点数"
            .Columns(13).HeaderText = "一部負担金"


            For i_col = 0 To .ColumnCount - 1
                ' The spacer column keeps the default header look.
                If i_col <> 6 Then
                    .Columns(i_col).HeaderCell.Style.BackColor = Color.FromArgb(255, 255, 230, 240)
                    .Columns(i_col).HeaderCell.Style.ForeColor = Color.FromArgb(255, 0, 0, 200)
                    .Columns(i_col).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                End If
            Next


            ' Spells 医療保険 down column 0, one character per row. For row 23, Mid(…, 23 − 19, 1)
            ' takes the fourth character, 療. Past the string's end, Mid returns an empty string.
            For I_row = 0 To 50
                Select Case I_row

                    Case 20 To 30
                        ObjG.Item(0, I_row).Value = Mid("医　　療　　保　　険", I_row - 19, 1)
                        ObjG.Item(0, I_row).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                End Select
                ObjG.Item(0, I_row).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
            Next
            For I_row = 0 To 50
                Select Case I_row

                    Case 1 To 10
                        ' Row 1 takes character 1, so rows 1–10 spell the 10-character label.
                        ObjG.Item(1, I_row).Value = Mid("医保単独七〇以上一般", I_row, 1)
                        ObjG.Item(1, I_row).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ObjG.Item(1, I_row).Style.BackColor = Color.FromArgb(255, 220, 255, 220)
                    Case 12 To 19
                        ObjG.Item(1, I_row).Value = Mid("医保単独七〇以上七割", I_row - 11, 1)
                        ObjG.Item(1, I_row).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ObjG.Item(1, I_row).Style.BackColor = Color.FromArgb(255, 240, 255, 220)

                    Case 21 To 31
                        ObjG.Item(1, I_row).Value = Mid("医保単独　本人", I_row - 20, 1)
                        ObjG.Item(1, I_row).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ObjG.Item(1, I_row).Style.BackColor = Color.FromArgb(255, 220, 255, 220)

                    Case 33 To 40
                        ObjG.Item(1, I_row).Value = Mid("医保単独　家族", I_row - 32, 1)
                        ObjG.Item(1, I_row).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ObjG.Item(1, I_row).Style.BackColor = Color.FromArgb(255, 240, 255, 220)

                    Case 42 To 49
                        ObjG.Item(1, I_row).Value = Mid("医保単独　六歳", I_row - 41, 1)
                        ObjG.Item(1, I_row).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ObjG.Item(1, I_row).Style.BackColor = Color.FromArgb(255, 220, 255, 220)

                End Select
            Next
            ' Rows 0, 11, 20, 32 and 41 are the combined-use (公費の併用) rows and get a cyan
            ' background in columns 1–5.
            ObjG.Item(1, 0).Value = "保"
            ObjG.Item(2, 0).Value = "(70以上一般)と公費の併用"
            For i_col = 1 To 5
                ObjG.Item(i_col, 0).Style.BackColor = Color.FromArgb(255, 200, 255, 255)
            Next
            '***
            ObjG.Item(1, 11).Value = "保"
            ObjG.Item(2, 11).Value = "(70以上7割)と公費の併用"
            For i_col = 1 To 5
                ObjG.Item(i_col, 11).Style.BackColor = Color.FromArgb(255, 200, 255, 255)
            Next
            ObjG.Item(1, 20).Value = "保"
            ObjG.Item(2, 20).Value = "本人と公費の併用"
            For i_col = 1 To 5
                ObjG.Item(i_col, 20).Style.BackColor = Color.FromArgb(255, 200, 255, 255)
            Next
            ObjG.Item(1, 32).Value = "保"
            ObjG.Item(2, 32).Value = "家族と公費の併用"
            For i_col = 1 To 5
                ObjG.Item(i_col, 32).Style.BackColor = Color.FromArgb(255, 200, 255, 255)
            Next
            ObjG.Item(1, 41).Value = "保"
            ObjG.Item(2, 41).Value = "(6歳)と公費の併用"
            For i_col = 1 To 5
                ObjG.Item(i_col, 41).Style.BackColor = Color.FromArgb(255, 200, 255, 255)
            Next
            ' Row 50 is the ① 合計 row that the first gk total fills.
            ObjG.Item(1, 50).Value = "①"
            ObjG.Item(2, 50).Value = "合計"
            For i_col = 1 To 5
                ObjG.Item(i_col, 50).Style.BackColor = Color.FromArgb(255, 255, 255, 180)
            Next


            ' Category labels line up with the rows makeB_Click maps codes to. Rows 10, 19, 31, 40
            ' and 49 become 小計, the sk subtotal slots.
            For I_row = 0 To 50

                Select Case I_row

                    Case 1, 12, 21, 33, 42
                        ObjG.Item(2, I_row).Value = "01　　　　　(協会)"
                    Case 34, 43
                        ObjG.Item(2, I_row).Value = "02　　　　　　(船)"
                    Case 2, 13, 22
                        ObjG.Item(2, I_row).Value = "02(船)　　　職務上"
                    Case 3, 14, 23
                        ObjG.Item(2, I_row).Value = "02(船)　　　職務外"
                    Case 4, 24, 35, 44
                        ObjG.Item(2, I_row).Value = "03　　　　　　(日)"
                    Case 5, 25, 36, 45
                        ObjG.Item(2, I_row).Value = "04　　　　　　(日特)"
                    Case 6, 15, 26
                        ObjG.Item(2, I_row).Value = "31～34(共)　下船3月"
                    Case 7, 16, 27
                        ObjG.Item(2, I_row).Value = "31～34(共)　　一般"
                    Case 37, 46
                        ObjG.Item(2, I_row).Value = "31～34　　　　(共)"
                    Case 8, 17, 28, 38, 47
                        ObjG.Item(2, I_row).Value = "06　　　　　　(組)"
                    Case 29
                        ObjG.Item(2, I_row).Value = "07　　　　　　(自)"
                    Case 9, 18, 30, 39, 48
                        ObjG.Item(2, I_row).Value = "63･72～75　　 (退)"
                    Case 10, 19, 31, 40, 49
                        ObjG.Item(2, I_row).Value = "小　計"
                        For i_col = 2 To 5
                            ObjG.Item(i_col, I_row).Style.BackColor = Color.FromArgb(255, 255, 255, 230)
                        Next

                End Select
            Next


            '***
            For I_row = 0 To 19
                Select Case I_row

                    ' Spells 公費負担 down column 7 in rows 5–14.
                    Case 5 To 14
                        ObjG.Item(7, I_row).Value = Mid("公　　費　　負　　担", I_row - 4, 1)
                        ObjG.Item(7, I_row).Style.Alignment = DataGridViewContentAlignment.MiddleCenter

                End Select
                ObjG.Item(7, I_row).Style.BackColor = Color.FromArgb(255, 200, 255, 200)
            Next
            For I_row = 0 To 19
                Select Case I_row

                    Case 0 To 5
                        ' Row 0 takes the first character, so rows 0–5 spell the 6-character
                        ' label.
                        ObjG.Item(8, I_row).Value = Mid("公と保老の併", I_row + 1, 1)
                        ObjG.Item(8, I_row).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ObjG.Item(8, I_row).Style.BackColor = Color.FromArgb(255, 220, 255, 220)
                    Case 6 To 11
                        ObjG.Item(8, I_row).Value = Mid("公と公の併用", I_row - 5, 1)
                        ObjG.Item(8, I_row).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ObjG.Item(8, I_row).Style.BackColor = Color.FromArgb(255, 240, 255, 220)

                    Case 12 To 17
                        ObjG.Item(8, I_row).Value = Mid("公費単独", I_row - 11, 1)
                        ObjG.Item(8, I_row).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        ObjG.Item(8, I_row).Style.BackColor = Color.FromArgb(255, 220, 255, 220)

                End Select
            Next

            '***
            ObjG.Item(8, 18).Value = "②"
            ' Row 18 is the ② total that makeB_Click fills at column 10.
            ObjG.Item(9, 18).Value = "合計"
            For i_col = 8 To 13
                ObjG.Item(i_col, 18).Style.BackColor = Color.FromArgb(255, 255, 255, 180)
            Next

            ' Rows 0 and 12 are the fixed rows for public code 12, matching KOUHI_SE_SEIKYU's
            ' placement.
            For I_row = 0 To 19
                Select Case I_row


                    Case 0, 12

                        ObjG.Item(9, I_row).Value = "12 (生保)"

                End Select
            Next

            '***
            ObjG.Item(7, 19).Value = "総"
            ' Row 19 is the ①＋② grand total; only its column 10 is filled by makeB_Click.
            ObjG.Item(8, 19).Value = "件"
            ObjG.Item(9, 19).Value = "　数①＋②"
            For i_col = 7 To 13
                ObjG.Item(i_col, 19).Style.BackColor = Color.FromArgb(255, 255, 255, 100)
            Next

            '***
            .Visible = True

        End With

    End Sub
    
    ''' <summary>
    ''' Fills one block of the public-expense half from a code file. For each file line it queries
    ''' four tables (kouhi1s to kouhi4s) for receptions under that public code prefix and this
    ''' month, limited by the RE_hoken filter built from the Shoken arguments. The sums from all
    ''' four passes are totalled per line, written to a grid row when they have points, and added
    ''' into the outputs Ldata0–Ldata4.
    ''' </summary>
    Private Sub KOUHI_SE_SEIKYU(ByRef yr_kssCON As OleDbConnection, ByVal Sfile As String, ByVal Bkoku_sya As Boolean, ByVal Iflug As Integer, ByVal Ssql As String, _
                              ByVal Shoken1_1 As String, ByVal Shoken1_2 As String, ByVal Shoken1_3 As String, ByVal Shoken2_1 As String, ByVal Shoken2_2 As String, ByVal Shoken2_3 As String, _
                              ByVal Shoken2_4 As String, ByVal Shoken2_5 As String, _
                              ByRef Ldata0 As Integer, ByRef Ldata1 As Integer, ByRef Ldata2 As Integer, ByRef Ldata3 As Integer, _
                              ByRef Ldata4 As Integer) '*** 生保

        ' Ifsoufu counts rows already written for codes other than 12 in this call, starting at 0
        ' each call; Irowx is the target row.
        Dim Ifsoufu, Irowx As Integer
        ' res_total holds one file line's sum across all four tables; Ltotal_1 holds the sum of
        ' every line, returned through the ByRef outputs.
        Dim Ltotal_1(4), res_total(4) As Integer
        ' Receives one reception's five values from each SumKouhiNReseSeik call before they are
        ' added to res_total.
        Dim kosa_data(4) As Integer
        Dim SQLCmd3 As New OleDb.OleDbCommand
        Dim kohoDr1(1), kohoDr2(2), Sstring1 As String
        Dim ifile As Integer
        Dim kohoCR1 As OleDb.OleDbDataReader
        Dim Bflag As Boolean

        With seikyuDGV

            '*** 公費ファイル
            If Dir(mainB.sApplication & "\Code\" & Sfile, FileAttribute.Normal) <> "" Then
                '*** まずは公費数のカウント
                ifile = FreeFile()
                ' The file is read only when it exists. Otherwise the grid block and the ByRef
                ' outputs are left untouched.
                FileOpen(ifile, mainB.sApplication & "\Code\" & Sfile, OpenMode.Input)

                ' Every query below runs on the caller's open connection.
                SQLCmd3.Connection = yr_kssCON

                Do While EOF(ifile) <> True

                    Sstring1 = LineInput(ifile)

                    ' Position 5 is compared with left(PU_No,2), so it must be two characters,
                    ' such as "12". Position 7 is appended to it to form the row label.
                    kohoDr1(0) = Usefle.SeekStrRight(Sstring1, ",", 5)
                    kohoDr1(1) = Usefle.SeekStrRight(Sstring1, ",", 7)

                    ' Builds the RE_hoken condition. The first character must equal one of
                    ' Shoken1_1–1_3, the second one of Shoken2_1–2_5. Integer arguments such as
                    ' (0) arrive as "0". Ssql is appended right after the closing ") ". Its text
                    ' must end in a space, since the next literal starts with "AND" without one.
                    kohoDr2(2) = "(left(RE_hoken,1)='" & Shoken1_1 & "'" & _
                                 " OR left(RE_hoken,1)='" & Shoken1_2 & "'" & _
                                 " OR left(RE_hoken,1)='" & Shoken1_3 & "')" & _
                                 " AND (mid(RE_hoken,2,1)='" & Shoken2_1 & "'" & _
                                 " OR mid(RE_hoken,2,1)='" & Shoken2_2 & "'" & _
                                 " OR mid(RE_hoken,2,1)='" & Shoken2_3 & "'" & _
                                 " OR mid(RE_hoken,2,1)='" & Shoken2_4 & "'" & _
                                 " OR mid(RE_hoken,2,1)='" & Shoken2_5 & "') "

                    ' OleDb binds "?" by position. The public code must be added before the
                    ' year-month, because that is their order in all eight query texts.
                    SQLCmd3.Parameters.Clear()
                    SQLCmd3.Parameters.AddWithValue("?", kohoDr1(0) & "")
                    SQLCmd3.Parameters.AddWithValue("?", yearCO.Text & monthCO.Text)

                    ' With Bkoku_sya True the queries leave out the insurances join; otherwise
                    ' considerations.CO_insu must match an insurances row.
                    If Bkoku_sya = True Then
                        '***調剤データ
                        SQLCmd3.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID" & _
                                              " FROM considerations,publics,insu_custs,hospitals,recepts,kouhi1s" & _
                                              " WHERE considerations.RE_ID=recepts.RE_ID" & _
                                              " AND considerations.HO_telID=hospitals.HO_telID" & _
                                              " AND kouhi1s.PU_ID=publics.PU_ID" & _
                                              " AND RE_recerve<>'1'" & _
                                              " AND considerations.IC_custTelID=insu_custs.IC_custTelID" & _
                                              " AND considerations.CO_ID=kouhi1s.CO_ID" & _
                                              " AND left(PU_No,2)=?" & _
                                              " AND " & kohoDr2(2) & Ssql & _
                                              "AND left(recepts.RE_ID,6)=?" & _
                                              " ORDER BY PU_rate ASC"
                    Else
                        SQLCmd3.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID" & _
                                              " FROM considerations,insurances,publics,insu_custs,hospitals,recepts,kouhi1s" & _
                                              " WHERE considerations.RE_ID=recepts.RE_ID" & _
                                              " AND considerations.HO_telID=hospitals.HO_telID" & _
                                              " AND considerations.CO_insu=insurances.IN_ID" & _
                                              " AND kouhi1s.PU_ID=publics.PU_ID" & _
                                              " AND RE_recerve<>'1'" & _
                                              " AND considerations.IC_custTelID=insu_custs.IC_custTelID" & _
                                              " AND considerations.CO_ID=kouhi1s.CO_ID" & _
                                              " AND left(PU_No,2)=?" & _
                                              " AND " & kohoDr2(2) & Ssql & _
                                              "AND left(recepts.RE_ID,6)=?" & _
                                              " ORDER BY PU_rate ASC"
                    End If

                    ' First pass, kouhi1s. Each distinct reception found is summed into res_total.
                    kohoCR1 = SQLCmd3.ExecuteReader

                    If kohoCR1.HasRows = True Then

                        Do While kohoCR1.Read = True

                            ' SumKouhi1ReseSeik fills kosa_data for one RE_ID, which is then added
                            ' to res_total.
                            Call SumKouhi1ReseSeik(yr_kssCON, Usefle.StrCheck(kohoCR1("RE_ID")), kosa_data(0), kosa_data(1), kosa_data(2), kosa_data(3), kosa_data(4))

                            Call RuisekiKeisanSeik(res_total(0), res_total(1), res_total(2), res_total(3), res_total(4), kosa_data(0), kosa_data(1), kosa_data(2), kosa_data(3), kosa_data(4), 1)

                        Loop

                    End If
                    ' Each reader is closed before SQLCmd3 is reused for the next table.
                    If kohoCR1.IsClosed = False Then kohoCR1.Close()

                    '****************************************************************************
                    If Bkoku_sya = True Then
                        '***調剤データ
                        SQLCmd3.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID" & _
                                              " FROM considerations,publics,insu_custs,hospitals,recepts,kouhi2s" & _
                                              " WHERE considerations.RE_ID=recepts.RE_ID" & _
                                              " AND considerations.HO_telID=hospitals.HO_telID" & _
                                              " AND kouhi2s.PU_ID=publics.PU_ID" & _
                                              " AND RE_recerve<>'1'" & _
                                              " AND considerations.IC_custTelID=insu_custs.IC_custTelID" & _
                                              " AND considerations.CO_ID=kouhi2s.CO_ID" & _
                                              " AND left(PU_No,2)=?" & _
                                              " AND " & kohoDr2(2) & Ssql & _
                                              "AND left(recepts.RE_ID,6)=?" & _
                                              " ORDER BY PU_rate ASC"
                    Else
                        SQLCmd3.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID" & _
                                              " FROM considerations,insurances,publics,insu_custs,hospitals,recepts,kouhi2s" & _
                                              " WHERE considerations.RE_ID=recepts.RE_ID" & _
                                              " AND considerations.HO_telID=hospitals.HO_telID" & _
                                              " AND considerations.CO_insu=insurances.IN_ID" & _
                                              " AND kouhi2s.PU_ID=publics.PU_ID" & _
                                              " AND RE_recerve<>'1'" & _
                                              " AND considerations.IC_custTelID=insu_custs.IC_custTelID" & _
                                              " AND considerations.CO_ID=kouhi2s.CO_ID" & _
                                              " AND left(PU_No,2)=?" & _
                                              " AND " & kohoDr2(2) & Ssql & _
                                              "AND left(recepts.RE_ID,6)=?" & _
                                              " ORDER BY PU_rate ASC"
                    End If

                    ' Second pass, kouhi2s. The parameters are unchanged, so only CommandText is
                    ' replaced. A reception found in several tables adds from each pass.
                    kohoCR1 = SQLCmd3.ExecuteReader

                    If kohoCR1.HasRows = True Then

                        Do While kohoCR1.Read = True

                            Call SumKouhi2ReseSeik(yr_kssCON, Usefle.StrCheck(kohoCR1("RE_ID")), kosa_data(0), kosa_data(1), kosa_data(2), kosa_data(3), kosa_data(4))

                            Call RuisekiKeisanSeik(res_total(0), res_total(1), res_total(2), res_total(3), res_total(4), kosa_data(0), kosa_data(1), kosa_data(2), kosa_data(3), kosa_data(4), 1)

                        Loop

                    End If
                    If kohoCR1.IsClosed = False Then kohoCR1.Close()

                    '****************************************************************************
                    If Bkoku_sya = True Then
                        '***調剤データ
                        SQLCmd3.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID" & _
                                              " FROM considerations,publics,insu_custs,hospitals,recepts,kouhi3s" & _
                                              " WHERE considerations.RE_ID=recepts.RE_ID" & _
                                              " AND considerations.HO_telID=hospitals.HO_telID" & _
                                              " AND kouhi3s.PU_ID=publics.PU_ID" & _
                                              " AND RE_recerve<>'1'" & _
                                              " AND considerations.IC_custTelID=insu_custs.IC_custTelID" & _
                                              " AND considerations.CO_ID=kouhi3s.CO_ID" & _
                                              " AND left(PU_No,2)=?" & _
                                              " AND " & kohoDr2(2) & Ssql & _
                                              "AND left(recepts.RE_ID,6)=?" & _
                                              " ORDER BY PU_rate ASC"
                    Else
                        SQLCmd3.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID" & _
                                              " FROM considerations,insurances,publics,insu_custs,hospitals,recepts,kouhi3s" & _
                                              " WHERE considerations.RE_ID=recepts.RE_ID" & _
                                              " AND considerations.HO_telID=hospitals.HO_telID" & _
                                              " AND considerations.CO_insu=insurances.IN_ID" & _
                                              " AND kouhi3s.PU_ID=publics.PU_ID" & _
                                              " AND RE_recerve<>'1'" & _
                                              " AND considerations.IC_custTelID=insu_custs.IC_custTelID" & _
                                              " AND considerations.CO_ID=kouhi3s.CO_ID" & _
                                              " AND left(PU_No,2)=?" & _
                                              " AND " & kohoDr2(2) & Ssql & _
                                              "AND left(recepts.RE_ID,6)=?" & _
                                              " ORDER BY PU_rate ASC"
                    End If

                    ' Third pass, kouhi3s, summed with SumKouhi3ReseSeik.
                    kohoCR1 = SQLCmd3.ExecuteReader

                    If kohoCR1.HasRows = True Then

                        Do While kohoCR1.Read = True

                            Call SumKouhi3ReseSeik(yr_kssCON, Usefle.StrCheck(kohoCR1("RE_ID")), kosa_data(0), kosa_data(1), kosa_data(2), kosa_data(3), kosa_data(4))

                            Call RuisekiKeisanSeik(res_total(0), res_total(1), res_total(2), res_total(3), res_total(4), kosa_data(0), kosa_data(1), kosa_data(2), kosa_data(3), kosa_data(4), 1)

                        Loop

                    End If
                    If kohoCR1.IsClosed = False Then kohoCR1.Close()

                    '****************************************************************************
                    If Bkoku_sya = True Then
                        '***調剤データ
                        SQLCmd3.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID" & _
                                              " FROM considerations,publics,insu_custs,hospitals,recepts,kouhi4s" & _
                                              " WHERE considerations.RE_ID=recepts.RE_ID" & _
                                              " AND considerations.HO_telID=hospitals.HO_telID" & _
                                              " AND kouhi4s.PU_ID=publics.PU_ID" & _
                                              " AND RE_recerve<>'1'" & _
                                              " AND considerations.IC_custTelID=insu_custs.IC_custTelID" & _
                                              " AND considerations.CO_ID=kouhi4s.CO_ID" & _
                                              " AND left(PU_No,2)=?" & _
                                              " AND " & kohoDr2(2) & Ssql & _
                                              "AND left(recepts.RE_ID,6)=?" & _
                                              " ORDER BY PU_rate ASC"
                    Else
                        SQLCmd3.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID" & _
                                              " FROM considerations,insurances,publics,insu_custs,hospitals,recepts,kouhi4s" & _
                                              " WHERE considerations.RE_ID=recepts.RE_ID" & _
                                              " AND considerations.HO_telID=hospitals.HO_telID" & _
                                              " AND considerations.CO_insu=insurances.IN_ID" & _
                                              " AND kouhi4s.PU_ID=publics.PU_ID" & _
                                              " AND RE_recerve<>'1'" & _
                                              " AND considerations.IC_custTelID=insu_custs.IC_custTelID" & _
                                              " AND considerations.CO_ID=kouhi4s.CO_ID" & _
                                              " AND left(PU_No,2)=?" & _
                                              " AND " & kohoDr2(2) & Ssql & _
                                              "AND left(recepts.RE_ID,6)=?" & _
                                              " ORDER BY PU_rate ASC"
                    End If

                    ' Fourth pass, kouhi4s, summed with SumKouhi4ReseSeik.
                    kohoCR1 = SQLCmd3.ExecuteReader

                    If kohoCR1.HasRows = True Then

                        Do While kohoCR1.Read = True

                            Call SumKouhi4ReseSeik(yr_kssCON, Usefle.StrCheck(kohoCR1("RE_ID")), kosa_data(0), kosa_data(1), kosa_data(2), kosa_data(3), kosa_data(4))

                            Call RuisekiKeisanSeik(res_total(0), res_total(1), res_total(2), res_total(3), res_total(4), kosa_data(0), kosa_data(1), kosa_data(2), kosa_data(3), kosa_data(4), 1)

                        Loop

                    End If
                    If kohoCR1.IsClosed = False Then kohoCR1.Close()

                    '****************************************************************************

                    Bflag = False
                    ' A line gets a row only when its combined points are above zero.
                    If res_total(3) > 0 Then
                        ' The first character of Shoken1_1 and Shoken2_1 tells which call this is.
                        ' In the first call (1, 2), code 12 goes to row 0 and the other codes fill
                        ' rows 1, 2, … in file order. For example, lines for codes 10, 12 and 15
                        ' with points go to rows 1, 0 and 2.
                        If Val(Shoken1_1) = 1 And Val(Shoken2_1) = 2 Then
                            ' 12　生保単独　一般
                            If Val(kohoDr1(0)) = 12 Then
                                Irowx = (0)
                            Else
                                Irowx = Ifsoufu + 1
                                Ifsoufu += 1

                            End If

                        ElseIf Val(Shoken1_1) = 2 And Val(Shoken2_1) = 2 Then
                            ' Second call (2, 2): rows start at 6 and code 12 gets no special row.
                            Irowx = Ifsoufu + 6
                            Ifsoufu += 1
                        ElseIf Val(Shoken1_1) = 2 And Val(Shoken2_1) = 1 Then
                            ' Third call (2, 1): code 12 goes to row 12, the others to rows 13,
                            ' 14, …
                            If Val(kohoDr1(0)) = 12 Then
                                Irowx = 12
                            Else
                                Irowx = Ifsoufu + 13
                                Ifsoufu += 1
                            End If

                        End If

                        Bflag = True
                    End If

                    If Bflag = True Then
                        ' Column 9 gets the code and its label; columns 10–13 get count, reception
                        ' count, points and partial payment. Zero amounts show blank under
                        ' "#,###,###".
                        .Item(9, Irowx).Value = kohoDr1(0) & kohoDr1(1)
                        .Item(10, Irowx).Value = CStr(res_total(0))
                        .Item(11, Irowx).Value = CStr(res_total(1))
                        .Item(12, Irowx).Value = Format(res_total(3), "#,###,###")
                        .Item(13, Irowx).Value = Format(res_total(4), "#,###,###")
                    End If
                    ' Every line adds into the call's total, whether or not it had points.
                    Call RuisekiKeisanSeik(Ltotal_1(0), Ltotal_1(1), Ltotal_1(2), Ltotal_1(3), Ltotal_1(4), res_total(0), res_total(1), res_total(2), res_total(3), res_total(4), 1)

                    ' Zeroes the per-line sum before the next file line.
                    Call RuisekiKeisanSeik(res_total(0), res_total(1), res_total(2), res_total(3), res_total(4), (0), (0), (0), (0), (0), (0))

                    ' Keeps the form responsive while a long code file is processed.
                    System.Windows.Forms.Application.DoEvents()
                Loop
                ' Closes the code file once every line has been handled.
                FileClose(ifile)

                ' Frees the command used for all eight query texts.
                If SQLCmd3 IsNot Nothing Then SQLCmd3.Dispose()

                ' Hands the call's total back through the five ByRef outputs.
                Ldata0 = Ltotal_1(0)
                Ldata1 = Ltotal_1(1)
                Ldata2 = Ltotal_1(2)
                Ldata3 = Ltotal_1(3)
                Ldata4 = Ltotal_1(4)

            End If
        End With

    End Sub

    Private Sub KOUHI_SE_SEIKYU2008(ByVal Sfile As String, ByVal Bkoku_sya As Boolean, ByVal Iflug As Integer, ByVal Ssql As String, _
                             ByVal Shoken1_1 As String, ByVal Shoken1_2 As String, ByVal Shoken1_3 As String, _
                             ByVal Shoken2_1 As String, ByVal Shoken2_2 As String, ByVal Shoken2_3 As String, _
                             ByRef Ldata0 As Integer, ByRef Ldata1 As Integer, ByRef Ldata2 As Integer, _
                             ByRef Ldata3 As Integer, ByRef Ldata4 As Integer)
        '********************************************************************
        '*** 生保 20080201
        '********************************************************************

    End Sub
    

    ''' <summary>
    ''' Prepares the form. It checks that no other holder of the product-named mutex exists, centres
    ''' the form, fills the year, month and scale lists with their defaults, and sets fonts and
    ''' TabStop on every control.
    ''' </summary>
    Private Sub DX_seikyuF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo er

        Dim i As Integer
        ' A named mutex is visible to other processes, so a second running copy of the program
        ' fails WaitOne below.
        Dim defo_mutexF As New System.Threading.Mutex(False, System.Windows.Forms.Application.ProductName)

        ' WaitOne(0) returns at once. It is False when another holder already owns the mutex.
        If defo_mutexF.WaitOne(0, False) = False Then
            '二重起動をチェックしています
            MsgBox("二重起動はできません。")
            GuideB7.FormZolder()
            System.Windows.Forms.Application.Exit()
        End If
        '閉じる前にミューテックスを解放します
        defo_mutexF.Close()



        Usefle.Frm_Center(Me)

        Cursor.Current = Cursors.WaitCursor

        With yearCO

            .Items.Clear()
            .BeginUpdate()
            '***　load 年の設定
            For i = 1997 To 2100
                .Items.Add(CStr(i))
            Next
            .EndUpdate()
            .Text = Format(Now, "yyyy")
        End With

        With monthCO

            .Items.Clear()
            .BeginUpdate()
            '***　load 月の設定
            For i = 1 To 12
                ' Right("00" & i, 2) zero-pads the month. For example, 7 becomes "007", then "07",
                ' so year and month always join into six characters.
                .Items.Add(Strings.Right("00" & Format(i, ""), 2))
            Next
            .EndUpdate()
            ' The "MM" format is also two digits, so the default matches a list entry.
            .Text = Format(Now, "MM")

        End With

        With bairituCO

            .Items.Clear()
            .BeginUpdate()

            For i = 0 To 100
                ' 101 entries from 95.0 to 105.0 in 0.1 steps. For example, i = 25 gives 97.5,
                ' shown as "97.5".
                .Items.Add(Format(95 + i * 0.1, "###.0"))
            Next
            .EndUpdate()
            ' The default 100.0 prints at scale 1.
            .Text = "100.0"
        End With


        Dim childCol() As Control = mainB.GetAllControls(Me)

        Dim child As Control
        For Each child In childCol
            ' Every control found, including nested ones returned by GetAllControls, is removed
            ' from tab order.
            child.TabStop = False

            If TypeOf child Is System.Windows.Forms.ListBox Then
                child.Font = indicateFont(0)
            ElseIf TypeOf child Is System.Windows.Forms.ComboBox Then
                child.Font = indicateFont(1)
            ElseIf TypeOf child Is System.Windows.Forms.DataGridView Then
                child.Font = indicateFont(2)

            End If
        Next


        Cursor.Current = Cursors.Default

        Exit Sub

er:
        ' These two error numbers are skipped silently; every other error is offered to the user.
        If (Err.Number = 438) Or (Err.Number = 393) Then
            Resume Next
        End If

        ' Abort leaves Load with the default cursor; Retry repeats the failing statement; Ignore
        ' skips it.
        Select Case MsgBox(Err.Number & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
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
    ''' Notifies GuideB7 with empty strings on closing. Cancel is read and written back unchanged,
    ''' so closing is never blocked here.
    ''' </summary>
    Private Sub DX_seikyuF_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim CloseReason As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        GuideB7.GuideRelationBackGu("", "", "")

        eventArgs.Cancel = Cancel

    End Sub
    Private Sub seikyuDGV_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles seikyuDGV.DoubleClick

    End Sub

    Private Sub seikyuDGV_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles seikyuDGV.Enter

    End Sub

    Private Sub monthCO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles monthCO.TextChanged
        ' Keeps Schoice_month equal to year text followed by month text, for example "200809". The
        ' other three handlers do the same whenever either box changes.
        Schoice_month = yearCO.Text & monthCO.Text
    End Sub

    Private Sub monthCO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles monthCO.SelectedIndexChanged
        Schoice_month = yearCO.Text & monthCO.Text
    End Sub

    Private Sub yearCO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yearCO.TextChanged
        Schoice_month = yearCO.Text & monthCO.Text
    End Sub

    Private Sub yearCO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles yearCO.SelectedIndexChanged
        Schoice_month = yearCO.Text & monthCO.Text
    End Sub

    ''' <summary>
    ''' Draws the fixed right-page form: pharmacy code caption, a 182 × 103 mm table of 20 rows with
    ''' category captions, and a 182 × 143 mm remarks box below. All positions are offsets from
    ''' (Ix_iti, Iy_iti) times the scale.
    ''' </summary>
    Public Sub PrintSeikyuSya2RightInsatu(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Ix_iti As Integer, ByVal Iy_iti As Integer, ByVal SIbairitu As Single)

        Dim shing_Brush As New SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Dim shingu_Pen As New Pen(Color.FromArgb(255, 0, 0, 0), 1)

        Dim ret As Boolean
        Dim i_row As Integer

        Dim shing_Font As System.Drawing.Font
        Dim Iy_rate, defo_shing As Single
        Dim Lfont_len As New PrintFontLen
        Dim ix, iy As Integer

        '***
        With e.Graphics
            '*********************************
            '*** 調剤報酬明細書
            '*********************************
            ix = Ix_iti : iy = Iy_iti
            shing_Font = New System.Drawing.Font("標準ゴシック", 11 * SIbairitu)
            ' Caption at x+101; PRINT_SYA_R places the code itself at x+130 on the same line.
            defo_shing = (ix + 101) * SIbairitu : Iy_rate = (iy + 0) * SIbairitu
            .DrawString("薬局コード", shing_Font, shing_Brush, defo_shing, Iy_rate)

            shingu_Pen.Width = 0.1
            ' Line under the pharmacy code at y+4.
            .DrawLine(shingu_Pen, (ix + 100) * SIbairitu, (iy + 4) * SIbairitu, (ix + 182) * SIbairitu, (iy + 4) * SIbairitu)

            ix = Ix_iti : iy = Iy_iti + 10
            ' Iy_rate is used here as the row height, and PRINT_SYA_R must use the same 4.775.
            Iy_rate = 4.775

            shingu_Pen.Width = 0.1
            ' Table box, 182 mm wide and 103 mm tall.
            .DrawRectangle(shingu_Pen, (ix * SIbairitu), (iy * SIbairitu), (ix + 182) * SIbairitu - (ix * SIbairitu), (iy + 103) * SIbairitu - (iy * SIbairitu))

            shingu_Pen.Width = 0.1
            ' The line at x+7 runs the full 19 rows; the one at x+15 stops at row 18, above the
            ' grand-total row.
            .DrawLine(shingu_Pen, (ix + 7) * SIbairitu, (iy + 7.5F) * SIbairitu, (ix + 7) * SIbairitu, (iy + 7.5F + Iy_rate * 19) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 15) * SIbairitu, (iy + 7.5F + Iy_rate * 0) * SIbairitu, (ix + 15) * SIbairitu, (iy + 7.5F + Iy_rate * 18) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 55) * SIbairitu, (iy + 0) * SIbairitu, (ix + 55) * SIbairitu, (iy + 103) * SIbairitu)

            ' The line at 87.3 stops above the bottom strip. The lines at 119.5 and 151.7 run the
            ' full height.
            .DrawLine(shingu_Pen, (ix + 87.3F) * SIbairitu, (iy + 0) * SIbairitu, (ix + 87.3F) * SIbairitu, (iy + 7.5F + Iy_rate * 19) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 119.5F) * SIbairitu, (iy + 0) * SIbairitu, (ix + 119.5F) * SIbairitu, (iy + 103) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 151.7F) * SIbairitu, (iy + 0) * SIbairitu, (ix + 151.7F) * SIbairitu, (iy + 103) * SIbairitu)

            shingu_Pen.Width = 0.1
            '***　点線
            For i_row = 0 To 19
                ' Line style by row. Rows 0 and 19 are full width, rows 6 and 12 start at x+7, row
                ' 18 is thicker, and rows 7, 9 and 11 are dashed from x+15.
                Select Case i_row

                    Case 0, 19
                        shingu_Pen.Width = 0.1
                        ' The pen is shared, so every case sets both width and dash style.
                        ' Otherwise a dashed setting would carry over to the following rows.
                        shingu_Pen.DashStyle = Drawing2D.DashStyle.Solid
                        .DrawLine(shingu_Pen, (ix) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu, (ix + 182) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu)
                    Case 6, 12
                        shingu_Pen.Width = 0.1
                        shingu_Pen.DashStyle = Drawing2D.DashStyle.Solid
                        .DrawLine(shingu_Pen, (ix + 7) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu, (ix + 182) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu)

                    Case 18
                        shingu_Pen.Width = 0.2
                        shingu_Pen.DashStyle = Drawing2D.DashStyle.Solid
                        .DrawLine(shingu_Pen, (ix + 7) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu, (ix + 182) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu)

                    Case 7, 9, 11
                        shingu_Pen.Width = 0.1
                        shingu_Pen.DashStyle = Drawing2D.DashStyle.Dash
                        .DrawLine(shingu_Pen, (ix + 15) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu, (ix + 182) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu)
                    
                    Case Else
                        shingu_Pen.Width = 0.1
                        shingu_Pen.DashStyle = Drawing2D.DashStyle.Solid
                        .DrawLine(shingu_Pen, (ix + 15) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu, (ix + 182) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu)

                End Select


                '***
                Select Case i_row

                    ' Draws a rising diagonal across each of the three cells right of x+87.3 in
                    ' row 18. makeB_Click writes only the count column of that row.
                    Case 18
                        shingu_Pen.Width = 0.1
                        shingu_Pen.DashStyle = Drawing2D.DashStyle.Solid
                        .DrawLine(shingu_Pen, (ix + 87.3F) * SIbairitu, (iy + 7.5F + Iy_rate * i_row + Iy_rate) * SIbairitu, _
                                              (ix + 119.5F) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu)

                        .DrawLine(shingu_Pen, (ix + 119.5F) * SIbairitu, (iy + 7.5F + Iy_rate * i_row + Iy_rate) * SIbairitu, _
                                              (ix + 151.7F) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu)

                        .DrawLine(shingu_Pen, (ix + 151.7F) * SIbairitu, (iy + 7.5F + Iy_rate * i_row + Iy_rate) * SIbairitu, _
                                              (ix + 182) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu)


                End Select

            Next
            '***

            shing_Font = New System.Drawing.Font("標準ゴシック", 9 * SIbairitu)
            ' Tate_print draws the text vertically at the given x between the two y positions.
            ret = Tate_print(e, "公費負担", shing_Font, shing_Brush, ((ix + 2.2) * SIbairitu), ((38 + iy) * SIbairitu), ((65 + iy) * SIbairitu))

            ret = Tate_print(e, "公費と医保", shing_Font, shing_Brush, ((ix + 7.4) * SIbairitu), ((9 + iy) * SIbairitu), ((27 + iy) * SIbairitu))
            ret = Tate_print(e, "　　　の併用", shing_Font, shing_Brush, ((ix + 11) * SIbairitu), ((12 + iy) * SIbairitu), ((36 + iy) * SIbairitu))


            ret = Tate_print(e, "公費と公費の併用", shing_Font, shing_Brush, ((ix + 9) * SIbairitu), ((38 + iy) * SIbairitu), ((65 + iy) * SIbairitu))
            ret = Tate_print(e, "公費単独", shing_Font, shing_Brush, ((ix + 9) * SIbairitu), ((72 + iy) * SIbairitu), ((87 + iy) * SIbairitu))

            shing_Font = New System.Drawing.Font("標準ゴシック", 9 * SIbairitu)
            .DrawString("区　  　分", shing_Font, shing_Brush, (ix + 20) * SIbairitu, (iy + 2) * SIbairitu)
            .DrawString("件 数", shing_Font, shing_Brush, (ix + 65) * SIbairitu, (iy + 2) * SIbairitu)
            .DrawString("処方せん受付回数", shing_Font, shing_Brush, (ix + 89) * SIbairitu, (iy + 2) * SIbairitu)
            .DrawString("点 数", shing_Font, shing_Brush, (ix + 130) * SIbairitu, (iy + 2) * SIbairitu)
            .DrawString("一部負担金", shing_Font, shing_Brush, (ix + 155) * SIbairitu, (iy + 2) * SIbairitu)

            ' Fixed labels for rows 0 and 12, which PRINT_SYA_R therefore does not print from the
            ' grid.
            .DrawString("12 (生保)", shing_Font, shing_Brush, (ix + 16) * SIbairitu, (8.4 + Iy_rate * 0 + iy) * SIbairitu)
            .DrawString("12 (生保)", shing_Font, shing_Brush, (ix + 16) * SIbairitu, (8.4 + Iy_rate * 12 + iy) * SIbairitu)

            ' Labels for rows 18 and 19. PRINT_SYA_R right-aligns row 19's count before the "件"
            ' drawn here at x+115.
            .DrawString("②　合計", shing_Font, shing_Brush, (ix + 8) * SIbairitu, (8.4 + Iy_rate * 18 + iy) * SIbairitu)
            .DrawString("総件数①＋②", shing_Font, shing_Brush, (ix + 12) * SIbairitu, (8.4 + Iy_rate * 19 + iy) * SIbairitu)
            .DrawString("件", shing_Font, shing_Brush, (ix + 115) * SIbairitu, (8.4 + Iy_rate * 19 + iy) * SIbairitu)

            ' Caption for the claim amount in row 19.
            .DrawString("請求金額", shing_Font, shing_Brush, (ix + 129) * SIbairitu, (8.4 + Iy_rate * 19 + iy) * SIbairitu)
            .DrawString("円", shing_Font, shing_Brush, (ix + 178) * SIbairitu, (8.4 + Iy_rate * 19 + iy) * SIbairitu)

            '******************************************************************************************

            ix = Ix_iti : iy = Iy_iti + 120

            shingu_Pen.Width = 0.1
            ' Remarks box placed 120 mm below the page origin.
            .DrawRectangle(shingu_Pen, (ix * SIbairitu), (iy * SIbairitu), (ix + 182) * SIbairitu - (ix * SIbairitu), (iy + 143) * SIbairitu - (iy * SIbairitu))

            shing_Font = New System.Drawing.Font("標準ゴシック", 10 * SIbairitu)
            .DrawString("備　考", shing_Font, shing_Brush, (ix + 5) * SIbairitu, (iy + 2) * SIbairitu)

        End With

    End Sub
    

    ''' <summary>
    ''' Draws the fixed left-page form: title, addressee, the billing date asked from the user,
    ''' pharmacy captions, and a 182 × 250 mm table of 51 rows with category labels that match the
    ''' grid's left half.
    ''' </summary>
    Public Sub PrintSeikyuSya2LeftInsatu(ByRef e As System.Drawing.Printing.PrintPageEventArgs, ByVal Ix_iti As Integer, ByVal Iy_iti As Integer, ByVal SIbairitu As Single)

        Dim ret As Boolean
        Dim shing_Brush As New SolidBrush(Color.FromArgb(255, 0, 0, 0))
        Dim shingu_Pen As New Pen(Color.FromArgb(255, 0, 0, 0), 1)

        Dim Lfont_len As New PrintFontLen

        Dim i_row As Integer
        Dim Iy_rate As Single
        Dim defo_shing, defo_y As Single
        Dim shing_Font As System.Drawing.Font
        Dim ix, iy As Integer
        Dim Sdate As String

        ' Asks for the billing date each time the left page is drawn, defaulting to today. CDate
        ' throws if the reply cannot be read as a date.
        Sdate = DateJapan(CDate(InputBox("請求年月日を入力してください。", "請求年月日", Format(Now, "yyyy年 M月 d日"))), 1)


        '***
        With e.Graphics

            '*********************************
            '*** 調剤報酬明細書
            '*********************************
            ix = Ix_iti : iy = Iy_iti
            shing_Font = New System.Drawing.Font("標準ゴシック", 12 * SIbairitu, FontStyle.Bold)
            ' The title's month comes from yearCO and monthCO as the first day of that month.
            .DrawString(DateJapan(CDate(yearCO.Text & "/" & monthCO.Text & "/1"), 6), shing_Font, shing_Brush, (ix + 0) * SIbairitu, (iy + 0) * SIbairitu)
            .DrawString("調剤報酬請求書", shing_Font, shing_Brush, (ix + 40) * SIbairitu, (iy + 0) * SIbairitu)
            shing_Font = New System.Drawing.Font("標準ゴシック", 9 * SIbairitu)
            .DrawString("別　　記　　殿", shing_Font, shing_Brush, (ix + 25) * SIbairitu, (iy + 5) * SIbairitu)

            .DrawString("薬局コード", shing_Font, shing_Brush, (ix + 101) * SIbairitu, (iy + 3) * SIbairitu)
            shingu_Pen.Width = 0.1
            .DrawLine(shingu_Pen, (ix + 100) * SIbairitu, (iy + 7) * SIbairitu, (ix + 182) * SIbairitu, (iy + 7) * SIbairitu)

            .DrawString("下記のとおり請求します。 　" & Sdate, shing_Font, shing_Brush, (ix + 10) * SIbairitu, (iy + 18) * SIbairitu)
            .DrawString("保険薬局の", shing_Font, shing_Brush, (ix + 101) * SIbairitu, (iy + 8) * SIbairitu)
            .DrawString("所在地及び名称", shing_Font, shing_Brush, (ix + 101) * SIbairitu, (iy + 13) * SIbairitu)
            .DrawString("開設者氏名", shing_Font, shing_Brush, (ix + 101) * SIbairitu, (iy + 18) * SIbairitu)
            .DrawString("印", shing_Font, shing_Brush, (ix + 178) * SIbairitu, (iy + 18) * SIbairitu)

            ' Rounds exactly as PRINT_SYA_L does (28.5 becomes 28 for Iy_iti = 6), keeping the
            ' ruled rows under the printed values.
            ix = Ix_iti : iy = Iy_iti + 22.5
            Iy_rate = 4.754902

            shingu_Pen.Width = 0.1
            ' Box height 250 mm. The 7.5 mm header plus 51 rows of 4.754902 mm fills it.
            .DrawRectangle(shingu_Pen, (ix * SIbairitu), (iy * SIbairitu), (ix + 182) * SIbairitu - (ix * SIbairitu), (iy + 250) * SIbairitu - (iy * SIbairitu))
            shingu_Pen.Width = 0.1
            .DrawLine(shingu_Pen, (ix + 7) * SIbairitu, (iy + 7.5F) * SIbairitu, (ix + 7) * SIbairitu, (iy + 250) * SIbairitu)
            ' Inner line at x+14, drawn in segments that break at rows 11, 20, 32 and 41, the
            ' full-width combined-use rows.
            .DrawLine(shingu_Pen, (ix + 14) * SIbairitu, (iy + 7.5F + Iy_rate * 1) * SIbairitu, (ix + 14) * SIbairitu, (iy + 7.5F + Iy_rate * 11) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 14) * SIbairitu, (iy + 7.5F + Iy_rate * 12) * SIbairitu, (ix + 14) * SIbairitu, (iy + 7.5F + Iy_rate * 20) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 14) * SIbairitu, (iy + 7.5F + Iy_rate * 21) * SIbairitu, (ix + 14) * SIbairitu, (iy + 7.5F + Iy_rate * 32) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 14) * SIbairitu, (iy + 7.5F + Iy_rate * 33) * SIbairitu, (ix + 14) * SIbairitu, (iy + 7.5F + Iy_rate * 41) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 14) * SIbairitu, (iy + 7.5F + Iy_rate * 42) * SIbairitu, (ix + 14) * SIbairitu, (iy + 7.5F + Iy_rate * 50) * SIbairitu)

            ' Short lines at x+34.5 mark the second label column for the 02(船) and 31～34(共)
            ' sub-rows.
            .DrawLine(shingu_Pen, (ix + 34.5F) * SIbairitu, (iy + 7.5F + Iy_rate * 2) * SIbairitu, (ix + 34.5F) * SIbairitu, (iy + 7.5F + Iy_rate * 4) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 34.5F) * SIbairitu, (iy + 7.5F + Iy_rate * 6) * SIbairitu, (ix + 34.5F) * SIbairitu, (iy + 7.5F + Iy_rate * 8) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 34.5F) * SIbairitu, (iy + 7.5F + Iy_rate * 13) * SIbairitu, (ix + 34.5F) * SIbairitu, (iy + 7.5F + Iy_rate * 17) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 34.5F) * SIbairitu, (iy + 7.5F + Iy_rate * 22) * SIbairitu, (ix + 34.5F) * SIbairitu, (iy + 7.5F + Iy_rate * 24) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 34.5F) * SIbairitu, (iy + 7.5F + Iy_rate * 26) * SIbairitu, (ix + 34.5F) * SIbairitu, (iy + 7.5F + Iy_rate * 28) * SIbairitu)

            ' Column lines for count (to 97), reception count (to 140) and points (to 182).
            .DrawLine(shingu_Pen, (ix + 55) * SIbairitu, (iy + 0) * SIbairitu, (ix + 55) * SIbairitu, (iy + 250) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 97) * SIbairitu, (iy + 0) * SIbairitu, (ix + 97) * SIbairitu, (iy + 250) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 140) * SIbairitu, (iy + 0) * SIbairitu, (ix + 140) * SIbairitu, (iy + 250) * SIbairitu)

            shingu_Pen.Width = 0.1
            .DrawLine(shingu_Pen, (ix + 0) * SIbairitu, (iy + 7.5F) * SIbairitu, (ix + 7) * SIbairitu, (iy + 7.5F) * SIbairitu)
            '***　点線
            For i_row = 0 To 50
                Select Case i_row

                    Case 0, 11, 20, 32, 41, 50
                        shingu_Pen.Width = 0.3
                        .DrawRectangle(shingu_Pen, ((ix + 7) * SIbairitu), ((iy + 7.5F + Iy_rate * i_row) * SIbairitu), ((ix + 182) * SIbairitu - ((ix + 7) * SIbairitu)), ((iy + 7.5F + Iy_rate + Iy_rate * i_row) * SIbairitu - ((iy + 7.5F + Iy_rate * i_row) * SIbairitu)))

                    Case 3, 7, 14, 16, 23, 27
                        shingu_Pen.Width = 0.1
                        .DrawLine(shingu_Pen, (ix + 34.5F) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu, (ix + 182) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu)

                    Case Else
                        shingu_Pen.Width = 0.1
                        .DrawLine(shingu_Pen, (ix + 14) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu, (ix + 182) * SIbairitu, (iy + 7.5F + Iy_rate * i_row) * SIbairitu)

                End Select
            Next

            shingu_Pen.Width = 0.1
            ' Diagonals across the reception and points cells of row 50, where makeB_Click writes
            ' only a count.
            .DrawLine(shingu_Pen, (ix + 97) * SIbairitu, (iy + 7.5F + Iy_rate * 51) * SIbairitu, (ix + 140) * SIbairitu, (iy + 7.5F + Iy_rate * 50) * SIbairitu)
            .DrawLine(shingu_Pen, (ix + 140) * SIbairitu, (iy + 7.5F + Iy_rate * 51) * SIbairitu, (ix + 182) * SIbairitu, (iy + 7.5F + Iy_rate * 50) * SIbairitu)

            shing_Font = New System.Drawing.Font("標準ゴシック", 10 * SIbairitu)
            ' Vertical section captions down the left edges, placed by y ranges that match the row
            ' blocks.
            ret = Tate_print(e, "医療保険", shing_Font, shing_Brush, ((ix + 2) * SIbairitu), ((120 + iy) * SIbairitu), ((140 + iy) * SIbairitu))

            ret = Tate_print(e, "医保単独", shing_Font, shing_Brush, ((ix + 9) * SIbairitu), ((13 + iy) * SIbairitu), ((28 + iy) * SIbairitu))
            shing_Font = New System.Drawing.Font("標準ゴシック", 9 * SIbairitu)
            ret = Tate_print(e, "七〇以上一般・低所得", shing_Font, shing_Brush, (9.2 + ix) * SIbairitu, ((29 + iy) * SIbairitu), ((59 + iy) * SIbairitu))

            '***
            shing_Font = New System.Drawing.Font("標準ゴシック", 10 * SIbairitu)
            ret = Tate_print(e, "医保単独", shing_Font, shing_Brush, ((ix + 9) * SIbairitu), ((65 + iy) * SIbairitu), ((79 + iy) * SIbairitu))

            shing_Font = New System.Drawing.Font("標準ゴシック", 9 * SIbairitu)
            ret = Tate_print(e, "七〇以上七割", shing_Font, shing_Brush, (9.2 + ix) * SIbairitu, ((83 + iy) * SIbairitu), ((101 + iy) * SIbairitu))
            '***
            shing_Font = New System.Drawing.Font("標準ゴシック", 10 * SIbairitu)
            ret = Tate_print(e, "医保単独", shing_Font, shing_Brush, ((ix + 9) * SIbairitu), ((117 + iy) * SIbairitu), ((132 + iy) * SIbairitu))

            shing_Font = New System.Drawing.Font("標準ゴシック", 9 * SIbairitu)
            ret = Tate_print(e, "本人", shing_Font, shing_Brush, (9.2 + ix) * SIbairitu, ((137 + iy) * SIbairitu), ((149 + iy) * SIbairitu))
            '***　　"家族"
            shing_Font = New System.Drawing.Font("標準ゴシック", 10 * SIbairitu)
            ret = Tate_print(e, "医保単独", shing_Font, shing_Brush, ((ix + 9) * SIbairitu), ((169 + iy) * SIbairitu), ((184 + iy) * SIbairitu))

            shing_Font = New System.Drawing.Font("標準ゴシック", 9 * SIbairitu)
            ret = Tate_print(e, "家族", shing_Font, shing_Brush, (9.2 + ix) * SIbairitu, ((189 + iy) * SIbairitu), ((201 + iy) * SIbairitu))

            '***　六歳
            shing_Font = New System.Drawing.Font("標準ゴシック", 10 * SIbairitu)
            ret = Tate_print(e, "医保単独", shing_Font, shing_Brush, ((ix + 9) * SIbairitu), ((211.5 + iy) * SIbairitu), ((226.5 + iy) * SIbairitu))

            shing_Font = New System.Drawing.Font("標準ゴシック", 9 * SIbairitu)
            ret = Tate_print(e, "六歳", shing_Font, shing_Brush, (9.2 + ix) * SIbairitu, ((231.5 + iy) * SIbairitu), ((243.5 + iy) * SIbairitu))

            shing_Font = New System.Drawing.Font("標準ゴシック", 10 * SIbairitu)
            .DrawString("区　  　分", shing_Font, shing_Brush, (ix + 20) * SIbairitu, (iy + 2) * SIbairitu)
            .DrawString("件 数", shing_Font, shing_Brush, (ix + 70) * SIbairitu, (iy + 2) * SIbairitu)
            .DrawString("処方せん受付回数", shing_Font, shing_Brush, (ix + 105) * SIbairitu, (iy + 2) * SIbairitu)
            .DrawString("点 数", shing_Font, shing_Brush, (ix + 153) * SIbairitu, (iy + 2) * SIbairitu)

            shing_Font = New System.Drawing.Font("標準ゴシック", 9 * SIbairitu)
            ' Chooses the label x and y for each row: boxed rows start at x+8, sub-rows at x+35.5,
            ' and the rest at x+15.
            For i_row = 0 To 50
                Select Case i_row

                    Case 0, 11, 20, 32, 41, 50
                        defo_shing = (ix + 8) * SIbairitu : defo_y = (8.4 + Iy_rate * i_row + iy) * SIbairitu
                    Case 2, 3, 6, 7, 13, 14, 15, 16, 22, 23, 26, 27
                        defo_shing = (35.5 + ix) * SIbairitu : defo_y = (8.4 + Iy_rate * i_row + iy) * SIbairitu
                    Case Else
                        defo_shing = (15 + ix) * SIbairitu : defo_y = (8.4 + Iy_rate * i_row + iy) * SIbairitu

                End Select


                Select Case i_row
                    ' The shared 02(船) and 31～34(共) labels are drawn 2.3 mm lower, in the first
                    ' label column, across their two sub-rows.
                    Case 2, 13, 22
                        defo_shing = (15 + ix) * SIbairitu : defo_y = (10.7 + Iy_rate * i_row + iy) * SIbairitu
                        .DrawString("02(船)", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 6, 15, 26
                        defo_shing = (15 + ix) * SIbairitu : defo_y = (10.7 + Iy_rate * i_row + iy) * SIbairitu
                        .DrawString("31～34(共)", shing_Font, shing_Brush, defo_shing, defo_y)

                End Select


                Select Case i_row
                    Case 0
                        ' Row 0's long caption needs 7 pt. The 9 pt font is restored at once for
                        ' the remaining rows.
                        shing_Font = New System.Drawing.Font("標準ゴシック", 7 * SIbairitu)
                        .DrawString("医保(70以上一般･低所得)と公費の併用", shing_Font, shing_Brush, defo_shing, defo_y)
                        shing_Font = New System.Drawing.Font("標準ゴシック", 9 * SIbairitu)
                    Case 11
                        .DrawString("医保(70以上7割)と公費の併用", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 20
                        .DrawString("医保本人と公費の併用", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 32
                        .DrawString("医保家族と公費の併用", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 41
                        .DrawString("医保(6歳)と公費の併用", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 50
                        .DrawString("①　合計", shing_Font, shing_Brush, defo_shing, defo_y)

                    Case 1, 12, 21, 33, 42
                        .DrawString("01　　　　　　(政)", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 34, 43
                        .DrawString("02　　　　　　(船)", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 2, 13, 22

                        ' Sub-row captions move up slightly to 8.1 mm and sit in the second label
                        ' column.
                        defo_shing = (35.5 + ix) * SIbairitu : defo_y = (8.1 + Iy_rate * i_row + iy) * SIbairitu
                        .DrawString("職務上", shing_Font, shing_Brush, defo_shing, defo_y)

                    Case 3, 14, 23

                        .DrawString("職務外", shing_Font, shing_Brush, defo_shing, defo_y)

                    Case 4, 24, 35, 44
                        .DrawString("03　　　　　　(日)", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 5, 25, 36, 45
                        .DrawString("04　　　　　　(日特)", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 6, 15, 26

                        defo_shing = (35.5 + ix) * SIbairitu : defo_y = (8.1 + Iy_rate * i_row + iy) * SIbairitu
                        .DrawString("下船3月", shing_Font, shing_Brush, defo_shing, defo_y)


                    Case 7, 16, 27
                        .DrawString("一般", shing_Font, shing_Brush, defo_shing, defo_y)


                    Case 37, 46
                        .DrawString("31～34　　　　(共)", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 8, 17, 28, 38, 47
                        .DrawString("06　　　　　　(組)", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 29
                        .DrawString("07　　　　　　(自)", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 9, 18, 30, 39, 48
                        .DrawString("63･72～75　　 (退)", shing_Font, shing_Brush, defo_shing, defo_y)
                    Case 10, 19, 31, 40, 49
                        .DrawString("小　計", shing_Font, shing_Brush, defo_shing, defo_y)

                End Select

            Next

        End With

    End Sub
End Class
