' Builds the national-health-insurance claim section of a report grid for one certificate number,
' driven by the group list in Code\kokuho.dat. Each line of that file names a partner, a
' burden-ratio code and a display name; when the partner field changes, a query selects the
' matching receipts, and each row is summed and optionally printed. LSumArr collects one group,
' LSuuArr collects up to an "sk" marker line and LSouArr up to a "gk" marker line, and each "gk"
' total feeds LTotArr and the form-level Lsum_ken. The public-expense section is then added
' through KOUHI_SEIKYU, followed by a grand total that also feeds Lsum_soukei. KenBetuSum prints
' and clears Lsum_ken, so it is meant to run after the KOKUHO_SEIKYU calls for one municipality,
' and CONS_MATOME merges one set of current counts into the shared parallel summary arrays.
Imports System.Data.OleDb
Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lsuu_c is ByRef so the progress count carries over between calls; Lsuu_s * Lsuu_s1 is the
    ''' expected number of file lines across all calls. Iflug = 1 adds one row per receipt, and any
    ''' other value adds only the total rows. Ssql is inserted as-is just before ORDER BY, so it
    ''' must be empty or end with a space.
    ''' </summary>
    Public Sub KOKUHO_SEIKYU(ByRef yr_ksCON As OleDbConnection, ByVal Shoken_No As String, ByVal Iflug As Integer, ByVal Ssql As String, _
                            ByRef Lsuu_c As Integer, ByVal Lsuu_s As Integer, ByVal Lsuu_s1 As Integer)

        Dim yr_ksCMD As New OleDbCommand
        Dim yr_ksDR As OleDbDataReader = Nothing

        ' Five-slot buckets, each filled through RuisekiKeisanSeik in the same column order as the
        ' grid's last five columns. LSumArr holds one group, LSuuArr holds the run up to an "sk"
        ' line, LSouArr the run up to a "gk" line, and LTotArr the whole certificate.
        Dim LSumArr(4), LSuuArr(4), LSouArr(4), LTotArr(4) As Integer
        Dim MeisArr(4) As Integer
        Dim TmpArr(2) As String
        Dim YY1, YY2 As String
        Dim Li As Integer
        Dim ListDGV As DataGridView = queryDGV
        Dim Sline As String


        yr_ksCMD.Connection = yr_ksCON

        YY1 = "" : YY2 = ""

        Dim FNum As Integer

        ' Without the group file the whole insurance section is skipped, but the public-expense
        ' section and the blank separator row below are still added.
        If Dir(sApplication & "\Code\kokuho.dat", FileAttribute.Normal) <> "" Then
            ' ●印字
            ListDGV.Rows.Add("", "", "", "******  " & Shoken_No & "  ******", "", "", "", "", "")
            ' Styles all nine cells of the row just added, which is always the last row; the same
            ' loop pattern follows every total row below.
            For Li = 0 To 8
                queryDGV(Li, ListDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 150, 250, 250)
                queryDGV(Li, ListDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 255, 0, 0)
                queryDGV(Li, ListDGV.RowCount - 1).Style.Font = FontBold12
                queryDGV(Li, ListDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next

            FNum = FreeFile()
            FileOpen(FNum, sApplication & "\Code\kokuho.dat", OpenMode.Input)
            Try
            While Not EOF(FNum)
                Sline = LineInput(FNum)
                TmpArr(0) = SeekStrRight(Sline, ",", 1)        '-- 先方
                TmpArr(1) = SeekStrRight(Sline, ",", 4)        '-- 負担割合
                TmpArr(2) = SeekStrRight(Sline, ",", 7)        '-- 財政名

                ' Only a change in the first field starts a new group, so consecutive lines that
                ' repeat a partner add nothing. Marker lines carry "sk" or "gk" in this field; Val
                ' gives 0 for them as a receipt number, so their query normally finds no rows and
                ' only their total logic runs.
                If TmpArr(0) <> YY1 Then                '-- 財政が変わったら
                    YY1 = TmpArr(0)
                    ' A six-character certificate is matched against the last six characters of
                    ' IN_insurance, and any other length must match IN_insurance exactly. Both
                    ' forms also accept receipts whose memo has the first six certificate
                    ' characters right after its first "*a" mark. Single quotes are doubled so the
                    ' values stay inside their SQL literals.
                    If Len(Shoken_No) = 6 Then
                        yr_ksCMD.CommandText = "SELECT DISTINCT IC_customer,IN_insurance,CO_kind,IN_rate,HO_medical,recepts.RE_ID,IC_furigana " & _
                        "FROM considerations,insurances,insu_custs,hospitals,recepts " & _
                        "WHERE considerations.RE_ID=recepts.RE_ID AND considerations.HO_telID=hospitals.HO_telID AND " & _
                        "considerations.CO_insu=insurances.IN_ID AND RE_recerve<>'1' AND considerations.IC_custTelID=insu_custs.IC_custTelID AND " & _
                        "mid(RE_hoken,3,1)='" & Replace(TmpArr(1), "'", "''") & "' AND recepts.RE_No=" & Val(TmpArr(0)) & " AND (right(IN_insurance,6)='" & Replace(Shoken_No, "'", "''") & _
                        "' OR mid(RE_memo,instr(RE_memo,'*a')+2,6)='" & Replace(Strings.Left(Shoken_No, 6), "'", "''") & "') " & Ssql & _
                        "ORDER BY IN_rate ASC,IN_insurance ASC,IC_furigana ASC"
                    Else
                        yr_ksCMD.CommandText = "SELECT DISTINCT IC_customer,IN_insurance,CO_kind,IN_rate,HO_medical,recepts.RE_ID,IC_furigana " & _
                        "FROM considerations,insurances,insu_custs,hospitals,recepts " & _
                        "WHERE considerations.RE_ID=recepts.RE_ID AND considerations.HO_telID=hospitals.HO_telID AND " & _
                        "considerations.CO_insu=insurances.IN_ID AND RE_recerve<>'1' AND considerations.IC_custTelID=insu_custs.IC_custTelID AND " & _
                        "mid(RE_hoken,3,1)='" & Replace(TmpArr(1), "'", "''") & "' AND recepts.RE_No=" & Val(TmpArr(0)) & " AND (IN_insurance='" & Replace(Shoken_No, "'", "''") & _
                        "' OR mid(RE_memo,instr(RE_memo,'*a')+2,6)='" & Replace(Strings.Left(Shoken_No, 6), "'", "''") & "') " & Ssql & _
                        "ORDER BY IN_rate ASC,IN_insurance ASC,IC_furigana ASC"
                    End If

                    yr_ksDR = yr_ksCMD.ExecuteReader

                    If yr_ksDR.HasRows = True Then
                        While yr_ksDR.Read
                            '-- 先方毎の集計
                            SumHokenReseSeik(yr_ksCON, yr_ksDR, MeisArr(0), MeisArr(1), MeisArr(2), MeisArr(3), MeisArr(4))

                            ' SumHokenReseSeik fills MeisArr for the current receipt row before
                            ' that row is printed and rolled into LSumArr.
                            If Iflug = 1 Then       '-- 印字なら
                                ListDGV.Rows.Add(yr_ksDR.Item("IC_customer"), YY2, yr_ksDR.Item("IN_rate"), yr_ksDR.Item("HO_medical"), MeisArr(0), MeisArr(1), Format(MeisArr(2), "#,###,###"), Format(MeisArr(3), "#,###,###"), Format(MeisArr(4), "#,###,###"))
                            End If

                            RuisekiKeisanSeik(LSumArr(0), LSumArr(1), LSumArr(2), LSumArr(3), LSumArr(4), _
                                              MeisArr(0), MeisArr(1), MeisArr(2), MeisArr(3), MeisArr(4), 1)
                        End While
                        ' The group total row is added whenever the query returned rows, even if
                        ' Iflug <> 1. Order matters here: LSumArr is printed and rolled into both
                        ' LSuuArr and LSouArr before the zero-argument, flag-0 call is made on it.
                        ListDGV.Rows.Add("", "", "", TmpArr(2) & "　　" & "計", LSumArr(0), LSumArr(1), Format(LSumArr(2), "#,###,###"), Format(LSumArr(3), "#,###,###"), IIf(LSumArr(4) > 0, Format(LSumArr(4), "#,###,###"), ""))
                        RuisekiKeisanSeik(LSuuArr(0), LSuuArr(1), LSuuArr(2), LSuuArr(3), LSuuArr(4), _
                                          LSumArr(0), LSumArr(1), LSumArr(2), LSumArr(3), LSumArr(4), 1)
                        RuisekiKeisanSeik(LSouArr(0), LSouArr(1), LSouArr(2), LSouArr(3), LSouArr(4), _
                                          LSumArr(0), LSumArr(1), LSumArr(2), LSumArr(3), LSumArr(4), 1)
                        RuisekiKeisanSeik(LSumArr(0), LSumArr(1), LSumArr(2), LSumArr(3), LSumArr(4), 0, 0, 0, 0, 0, 0)
                        For Li = 0 To 8
                            queryDGV(Li, ListDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 255, 255, 200)
                            queryDGV(Li, ListDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 50, 50, 100)
                            queryDGV(Li, ListDGV.RowCount - 1).Style.Font = FontBold12
                            queryDGV(Li, ListDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        Next
                    End If
                    ' Each group runs a new ExecuteReader on the same command, so the previous
                    ' reader has to be closed before the next group starts.
                    If yr_ksDR.IsClosed = False Then
                        yr_ksDR.Close()                 '2009.05.25
                    End If

                    ' The subtotal row appears only when the count slot LSuuArr(1) is positive,
                    ' but the bucket is passed zeros with flag 0 either way, so an empty run does
                    ' not carry over.
                    If YY1 = "sk" Then
                        If LSuuArr(1) > 0 Then
                            ListDGV.Rows.Add("", "", "", TmpArr(2) & "　小 計", LSuuArr(0), LSuuArr(1), Format(LSuuArr(2), "#,###,###"), Format(LSuuArr(3), "#,###,###"), IIf(LSuuArr(4) > 0, Format(LSuuArr(4), "#,###,###"), ""))
                            For Li = 0 To 8
                                queryDGV(Li, ListDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 230, 255, 180)
                                queryDGV(Li, ListDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 20, 20, 150)
                                queryDGV(Li, ListDGV.RowCount - 1).Style.Font = FontBold12
                                queryDGV(Li, ListDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Next
                        End If
                        RuisekiKeisanSeik(LSuuArr(0), LSuuArr(1), LSuuArr(2), LSuuArr(3), LSuuArr(4), 0, 0, 0, 0, 0, 0)
                    End If
                    ' A "gk" line adds the LSouArr run into LTotArr for this certificate and into
                    ' the form-level Lsum_ken, which KenBetuSum later prints.
                    If YY1 = "gk" Then
                        If LSouArr(1) > 0 Then
                            ListDGV.Rows.Add("", "", "", TmpArr(2) & "　合 計", LSouArr(0), LSouArr(1), Format(LSouArr(2), "#,###,###"), Format(LSouArr(3), "#,###,###"), IIf(LSouArr(4) > 0, Format(LSouArr(4), "#,###,###"), ""))
                            RuisekiKeisanSeik(LTotArr(0), LTotArr(1), LTotArr(2), LTotArr(3), LTotArr(4), _
                                              LSouArr(0), LSouArr(1), LSouArr(2), LSouArr(3), LSouArr(4), 1)
                            RuisekiKeisanSeik(Lsum_ken(0), Lsum_ken(1), Lsum_ken(2), Lsum_ken(3), Lsum_ken(4), _
                                              LSouArr(0), LSouArr(1), LSouArr(2), LSouArr(3), LSouArr(4), 1)
                            For Li = 0 To 8
                                queryDGV(Li, ListDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 200, 220, 100)
                                queryDGV(Li, ListDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 0, 0, 255)
                                queryDGV(Li, ListDGV.RowCount - 1).Style.Font = FontBold12
                                queryDGV(Li, ListDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            Next
                        End If
                        RuisekiKeisanSeik(LSouArr(0), LSouArr(1), LSouArr(2), LSouArr(3), LSouArr(4), 0, 0, 0, 0, 0, 0)
                    End If
                End If
                ' The counter rises once for every file line, including skipped repeats. For
                ' example, with a base width of 200, Lsuu_c = 50 and Lsuu_s * Lsuu_s1 = 100, the
                ' indicator Left is -200 + 200*50/100 = -100, so it is half visible.
                Lsuu_c += 1
                progressF.indicateP.Left = CInt(-progressF.baseP.Width + (progressF.baseP.Width * Lsuu_c) / (Lsuu_s * Lsuu_s1))
                Application.DoEvents()
            End While
            Finally
                ' Runs on success or on an exception, so the last reader and the file handle are
                ' closed even if a query fails partway through.
                If yr_ksDR IsNot Nothing AndAlso yr_ksDR.IsClosed = False Then
                    yr_ksDR.Close()
                End If
                FileClose(FNum)
            End Try
        End If

        RuisekiKeisanSeik(LSouArr(0), LSouArr(1), LSouArr(2), LSouArr(3), LSouArr(4), 0, 0, 0, 0, 0, 0)


        '-- 公費負担医療
        If Len(Shoken_No) = 6 Then
            ' Same certificate-matching rule as the main query, limited to receipts whose RE_ID
            ' contains "K". The text is stored in the form-level SQL_Hoken for KOUHI_SEIKYU.
            SQL_Hoken = "AND instr(recepts.RE_ID,'K')>0 AND (right(IN_insurance,6)='" & Replace(Shoken_No, "'", "''") & "' OR mid(RE_memo,instr(RE_memo,'*a')+2,6)='" & Replace(Strings.Left(Shoken_No, 6), "'", "''") & "') "
        Else
            SQL_Hoken = "AND instr(recepts.RE_ID,'K')>0 AND (IN_insurance='" & Replace(Shoken_No, "'", "''") & "' OR mid(RE_memo,instr(RE_memo,'*a')+2,6)='" & Replace(Strings.Left(Shoken_No, 6), "'", "''") & "') "
        End If
        ' LSuuArr is reused for the public-expense figures read just below; the earlier insurance
        ' runs have finished with it at this point.
        Call KOUHI_SEIKYU(yr_ksCON, "kouhi_k.dat", False, Iflug, SQL_Hoken, 1, 3, 4, 2, 3, 4, 5, 0, LSuuArr(0), LSuuArr(1), LSuuArr(2), LSuuArr(3), LSuuArr(4))

        ' Only the public-expense count, element 0, goes into LTotArr and Lsum_ken. This is why
        ' the grand-total labels say that every figure except the count covers medical insurance
        ' only.
        If LSuuArr(3) > 0 Then
            ListDGV.Rows.Add("", "", "", "公費負担医療　合 計", LSuuArr(0), LSuuArr(1), Format(LSuuArr(2), "#,###,###"), Format(LSuuArr(3), "#,###,###"), IIf(LSuuArr(4) > 0, Format(LSuuArr(4), "#,###,###"), ""))
            LTotArr(0) += LSuuArr(0)
            Lsum_ken(0) += LSuuArr(0)

            For Li = 0 To 8
                queryDGV(Li, ListDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 200, 220, 100)
                queryDGV(Li, ListDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 0, 0, 255)
                queryDGV(Li, ListDGV.RowCount - 1).Style.Font = FontBold12
                queryDGV(Li, ListDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End If

        ' The grand total appears only when LTotArr(3) is positive; it is also added into the
        ' form-level Lsum_soukei.
        If LTotArr(3) > 0 Then
            ListDGV.Rows.Add("", "", "", "(件数以外は医保分のみ)　総 計", LTotArr(0), LTotArr(1), Format(LTotArr(2), "#,###,###"), Format(LTotArr(3), "#,###,###"), IIf(LTotArr(4) > 0, Format(LTotArr(4), "#,###,###"), ""))

            RuisekiKeisanSeik(Lsum_soukei(0), Lsum_soukei(1), Lsum_soukei(2), Lsum_soukei(3), Lsum_soukei(4), LTotArr(0), LTotArr(1), LTotArr(2), LTotArr(3), LTotArr(4), 1)
            For Li = 0 To 8
                queryDGV(Li, ListDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 100, 255, 220)
                queryDGV(Li, ListDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 100, 0, 100)
                queryDGV(Li, ListDGV.RowCount - 1).Style.Font = FontBold12
                queryDGV(Li, ListDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End If
        ' A blank row separates this certificate's block from whatever is added next.
        ListDGV.Rows.Add("", "", "", "", "", "", "", "", "")


        If yr_ksCMD IsNot Nothing Then
            yr_ksCMD.Dispose()
        End If
        ListDGV = Nothing

    End Sub

    ''' <summary>
    ''' Sinsu_no must have at least four characters, because the header shows it minus its last
    ''' four. For example, "123456ABCD" shows as "123456", and a shorter value makes Strings.Left
    ''' fail on a negative length.
    ''' </summary>
    Private Sub KenBetuSum(ByVal Sinsu_no As String)

        Dim ListDGV As DataGridView = queryDGV
        Dim Li As Integer

        ListDGV.Rows.Add("", "", "", "******  " & Strings.Left(Sinsu_no, Len(Sinsu_no) - 4) & "  ******", "", "", "", "", "")
        For Li = 0 To 8
            queryDGV(Li, ListDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 250, 150, 250)
            queryDGV(Li, ListDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 250, 0, 0)
            queryDGV(Li, ListDGV.RowCount - 1).Style.Font = FontBold12
            queryDGV(Li, ListDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        ' The municipality total row uses the same rule as the grand total: it appears only when
        ' slot 3 is positive.
        If Lsum_ken(3) > 0 Then     '2009.08.11
            ListDGV.Rows.Add("", "", "", "(件数以外は医保分のみ) 自治体別" & " 総 計", Lsum_ken(0), Lsum_ken(1), Format(Lsum_ken(2), "#,###,###"), Format(Lsum_ken(3), "#,###,###"), IIf(Lsum_ken(4) > 0, Format(Lsum_ken(4), "#,###,###"), ""))
            For Li = 0 To 8
                queryDGV(Li, ListDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 255, 200, 255)
                queryDGV(Li, ListDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 255, 50, 0)
                queryDGV(Li, ListDGV.RowCount - 1).Style.Font = FontBold12
                queryDGV(Li, ListDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End If

        ListDGV.Rows.Add("", "", "", "", "", "", "", "", "")
        ListDGV.Rows.Add("", "", "", "", "", "", "", "", "")

        ' Clearing Lsum_ken here starts the next municipality from zero, so this method has to run
        ' once after each municipality's certificates are processed.
        For Li = 0 To 4
            Lsum_ken(Li) = 0
        Next

        ListDGV = Nothing

    End Sub

#Region "新帳票での申し送り部分"

    Private Sub CONS_MATOME()        '3.保険種類で

        ' With error trapping off, any failing statement is skipped and the next one runs,
        ' including the array resizing below.
        On Error Resume Next

        Dim wStr As String
        Dim wBln As Boolean
        Dim i As Integer


        ' Slot 0 of Smidasi is never searched, so headings live at index 1 and up. If the loop
        ' finds no match, i ends at wU + 1, which the Else branch relies on instead of i.
        Dim wU As Integer = UBound(Smidasi)
        wBln = False
        For i = 1 To wU
            If Smidasi(i) = Smidasi_c Then
                wBln = True
                Exit For
            End If
        Next

        ' Example: with Smidasi = {"", "A", "B"} and Smidasi_c = "B", the current counts are added
        ' at index 2; with "C", all five arrays grow to index 3 and the new values are stored
        ' there. The five arrays stay index-aligned only because they are always resized together.
        If wBln = True Then
            Ikensuu(i) += Ikensuu_c
            Iuketuke(i) += Iuketuke_c
            Lpoint(i) += Lpoint_c
            Lhutan(i) += Lhutan_c
        Else
            ReDim Preserve Smidasi(wU + 1)
            ReDim Preserve Ikensuu(wU + 1)
            ReDim Preserve Iuketuke(wU + 1)
            ReDim Preserve Lpoint(wU + 1)
            ReDim Preserve Lhutan(wU + 1)
            Smidasi(wU + 1) = Smidasi_c
            Ikensuu(wU + 1) = Ikensuu_c
            Iuketuke(wU + 1) = Iuketuke_c
            Lpoint(wU + 1) = Lpoint_c
            Lhutan(wU + 1) = Lhutan_c
        End If

        Bmatome = True

    End Sub

#End Region

End Class
