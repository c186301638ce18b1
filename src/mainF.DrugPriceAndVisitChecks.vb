' Works out the drug and dispensing charges for the current prescription (InsuDataB.IpresNo) row
' by row, and also provides three related routines: a check of stored dispensing points, a warning
' when the customer already has a reception on the entered date, and a reordering of oral rows by
' day count. All per-row data is held in the shared InsuDataB.Spres_zai array, indexed by
' prescription, column and row, and these methods read and rewrite it in place. Column 6 holds the
' dosage kind, and columns 11 and 12 carry link markers between rows. CDS_YAKKA_KEISAN first ranks
' rows by points, then links rows that share a column 1 value, then decides which rows earn a
' dispensing fee, and finally calls YAKUZAIRYOU, TYOUZAIRYOU or TYOUZAI_0_SET for each row.
Imports System.Data.OleDb

Partial Friend Class mainF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in stages: per-row points, a ranking, linking, fee flags, then charging. Each stage
    ''' reads the arrays the earlier stages filled, so the stages cannot be reordered. dr_cykCON is
    ''' the connection handed to every TYOUZAIRYOU call.
    ''' </summary>
    Public Function CDS_YAKKA_KEISAN(ByRef yr_cykCON As OleDbConnection, ByRef dr_cykCON As OleDbConnection) As Boolean

        Dim ctk(9) As Integer
        Dim dmax As Integer

        Dim Irow As Integer
        Dim j As Integer, d As Integer

        Dim Shantei As String
        Dim Ichk(), Ireiyaku(), Iponid(), i, Ikaisuu() As Integer

        Dim Irowmax As Integer
        Dim INoutoku() As Boolean
        Dim Icount As Integer

        Shantei = ""

        CDS_YAKKA_KEISAN = False

        ' Each array is sized by the highest row index, so it has one slot for each row
        ' 0..Izai_array_suu. Ichk starts at zero, which means "unranked".
        ReDim Ikaisuu(InsuDataB.Izai_array_suu(InsuDataB.IpresNo))
        ReDim Ireiyaku(InsuDataB.Izai_array_suu(InsuDataB.IpresNo))
        ReDim Iponid(InsuDataB.Izai_array_suu(InsuDataB.IpresNo))
        ReDim INoutoku(InsuDataB.Izai_array_suu(InsuDataB.IpresNo))
        ReDim Ichk(InsuDataB.Izai_array_suu(InsuDataB.IpresNo))

        For Irow = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            Ikaisuu(Irow) = InsuB.AcquTyouzaiSuuInsu(Irow, 1)
            Ireiyaku(Irow) = InsuB.AcquTyouzaiSuuInsu(Irow, 2)
            ' Split-dispensing case. When the prescription has more than one split, column 18
            ' contains the split marker, and Ipres_bunkatu is not 1, the row gets only the
            ' increase in points: point(kind, base + count) minus point(kind, base), where base
            ' comes from AcquBunkatuInsu. Example: if 10 gives 40 points and 15 gives 55, a count
            ' of 5 on a base of 10 scores 15.
            If Ibunkatu(InsuDataB.IpresNo) > 1 And _
                InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, Irow), Sbunkatu(InsuDataB.IpresNo)) > 0 And InsuDataB.Ipres_bunkatu(InsuDataB.IpresNo) <> 1 Then
                Iponid(Irow) = InsuB.AcquTyouzaiPointInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), _
                        InsuB.AcquBunkatuInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, Irow), 2) + Ireiyaku(Irow)) - _
                        InsuB.AcquTyouzaiPointInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), _
                        InsuB.AcquBunkatuInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 18, Irow), 2))
            Else
                Iponid(Irow) = InsuB.AcquTyouzaiPointInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), Ireiyaku(Irow))
                Shantei = InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, Irow)
            End If
        Next

        Irowmax = 0

        ' Ranking. Each pass picks the unranked 内服, 浸煎, 湯 or 一包 row with the largest positive
        ' point and gives it the next rank; ties go to the earlier row. Rows at 0 points or below
        ' never rank. Example: points 30, 0, 50 for rows 0 to 2 give Ichk = 2, 0, 1 and Irowmax =
        ' 2.
        For Irow = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            dmax = 0
            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)

                If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "内服" Or _
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "浸煎" Or _
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "湯" Or _
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "一包" Then
                    If dmax < Iponid(i) And Ichk(i) = 0 Then
                        dmax = Iponid(i)
                        d = i
                    End If
                End If
            Next
            If dmax > 0 Then
                Irowmax += 1
                Ichk(d) = Irowmax
            End If
        Next

        ' Linking, from the highest rank down. Every other 内服 or 一包 row that has the same column 1
        ' value and an empty column 11 is marked "4", gets the ranked row's index as text in
        ' column 12, and loses any rank it had. A row that is already marked is not changed again.
        For Irow = 1 To Irowmax
            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                If Ichk(i) = Irow Then
                    For j = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                        If j <> i And (InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) = "内服" Or InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) = "一包") And _
                           (InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) = "内服" Or InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, j) = "一包") And _
                           InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, j) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 1, i) And _
                           Len(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j)) = 0 Then
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, j) = "4"
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, j) = Format(i, "")
                            If Ichk(j) > 0 Then Ichk(j) = 0
                        End If
                    Next
                End If
            Next
        Next

        ' Closes the gaps that linking leaves in the ranks. For each Irow, the smallest rank above
        ' Irow becomes Irow + 1, and 10000 acts as the "none found" value. Example: remaining
        ' ranks 1, 3, 5 become 1, 2, 3.
        For Irow = 1 To Irowmax
            dmax = 10000
            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                If Ichk(i) > 0 Then
                    If dmax > Ichk(i) And Ichk(i) > Irow Then
                        dmax = Ichk(i)
                        d = i
                    End If
                End If
            Next
            If dmax < 10000 Then Ichk(d) = Irow + 1
        Next

        ' Fee flags go to ranked rows with an empty column 12, in rank order, up to the limit read
        ' from field 49 of the master record for the 内服 code. The limit is re-read on every test.
        ' Example: with a limit of 3 and ranks 1 to 5 unlinked, ranks 1, 2 and 3 are flagged.
        Icount = 1
        For Irow = 1 To Irowmax
            For i = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
                If Ichk(i) = Irow _
                    And Len(InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, i)) = 0 _
                    And Val(ReseB.AcquTyouMastRese(InsuB.AcquTyouzaiCoodInsu("内服", 14), 49)) >= Icount _
                    Then
                    INoutoku(i) = True
                    Icount += 1
                End If
            Next
        Next

        ' 内滴 rows are flagged whatever their rank and whatever the limit.
        For Irow = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow) = "内滴" Then
                INoutoku(Irow) = True
            End If
        Next
        ' SanteiFlug is given the rank, point and flag arrays once each for 屯服, 注射 and 外用, before
        ' the charging loop reads INoutoku.
        SanteiFlug("屯服", Ichk, Iponid, INoutoku)
        SanteiFlug("注射", Ichk, Iponid, INoutoku)
        SanteiFlug("外用", Ichk, Iponid, INoutoku)
        Shantei = ""

        ' Charging loop. Each row gets its drug charge, then either a dispensing charge or a
        ' zero-fee record. For kinds other than 内服 and 一包, TYOUZAIRYOU is called even for an
        ' unflagged row, but its last argument is INoutoku And Bpres_tyouzai, so that row passes
        ' False.
        For Irow = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            If InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow) = "内服" Or InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow) = "一包" Then
                YAKUZAIRYOU_NAI(Irow, Ikaisuu(Irow), True, (InsuDataB.Bpres_yakuzai(InsuDataB.IpresNo)))
                ' A flagged row is charged with its own count. An unflagged row is still charged
                ' if column 19 is positive. Otherwise a zero record is written: kind "2" pointing
                ' at itself through column 0 when column 11 is empty, or kind "3" or "4" pointing
                ' at the row number in column 12. For "4", that row number is the one written by
                ' the linking step.
                If INoutoku(Irow) Then
                    TYOUZAIRYOU(dr_cykCON, Irow, Ireiyaku(Irow), _
                        InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), _
                        InsuDataB.Spres_zai(InsuDataB.IpresNo, 19, Irow), (InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo)))
                    ctk(1) += 1
                Else
                    If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 19, Irow)) > 0 Then
                        TYOUZAIRYOU(dr_cykCON, Irow, Ireiyaku(Irow), _
                        InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), _
                        InsuDataB.Spres_zai(InsuDataB.IpresNo, 19, Irow), (InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo)))
                    Else
                        If Len(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Irow)) = 0 Then
                            TYOUZAI_0_SET(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, Irow)), "2", Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, Irow)))
                        Else
                            If InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Irow), "3") > 0 Then
                                TYOUZAI_0_SET(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, Irow)), "3", Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, Irow)))
                            ElseIf InStr(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Irow), "4") > 0 Then
                                TYOUZAI_0_SET(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, Irow)), "4", Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, Irow)))
                            End If
                        End If
                    End If

                End If

            ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow) = "内滴" Then
                ctk(2) += 1
                YAKUZAIRYOU(Irow, 1, True, (InsuDataB.Bpres_yakuzai(InsuDataB.IpresNo)))
                TYOUZAIRYOU(dr_cykCON, Irow, 1, _
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), _
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 19, Irow), _
                            (INoutoku(Irow) And InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo)))
            ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow) = "屯服" Then
                ctk(3) += 1
                ' 屯服 and 浸煎 pass column 5 to YAKUZAIRYOU instead of 1, while their dispensing
                ' count stays at 1.
                YAKUZAIRYOU(Irow, InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Irow), True, (InsuDataB.Bpres_yakuzai(InsuDataB.IpresNo)))
                TYOUZAIRYOU(dr_cykCON, Irow, 1, _
                        InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), _
                        InsuDataB.Spres_zai(InsuDataB.IpresNo, 19, Irow), _
                        (INoutoku(Irow) And InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo)))
            ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow) = "注射" Then
                ctk(4) += 1
                YAKUZAIRYOU(Irow, 1, True, (InsuDataB.Bpres_yakuzai(InsuDataB.IpresNo)))
                TYOUZAIRYOU(dr_cykCON, Irow, 1, _
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), _
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 19, Irow), _
                            (INoutoku(Irow) And InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo)))
            ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow) = "外用" Then
                ctk(5) += 1
                YAKUZAIRYOU(Irow, 1, True, (InsuDataB.Bpres_yakuzai(InsuDataB.IpresNo)))
                TYOUZAIRYOU(dr_cykCON, Irow, 1, _
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), _
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 19, Irow), _
                            (INoutoku(Irow) And InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo)))
            ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow) = "浸煎" Then
                ctk(1) += 1  '内服カウンターのカウントもあげる
                ctk(6) += 1
                YAKUZAIRYOU(Irow, InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Irow), True, (InsuDataB.Bpres_yakuzai(InsuDataB.IpresNo)))
                TYOUZAIRYOU(dr_cykCON, Irow, 1, _
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), _
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 19, Irow), _
                            ((InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo)) And INoutoku(Irow)))
            ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow) = "湯" Then
                ctk(1) += 1  '内服カウンターのカウントもあげる
                ctk(7) += 1
                YAKUZAIRYOU_NAI(Irow, Ikaisuu(Irow), True, (InsuDataB.Bpres_yakuzai(InsuDataB.IpresNo)))
                ' 湯 passes the numeric value of column 5 as the dispensing count, where the other
                ' non-internal kinds pass 1.
                TYOUZAIRYOU(dr_cykCON, Irow, Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, Irow)), _
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), _
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, 19, Irow), _
                            (((InsuDataB.Bpres_tyouzai(InsuDataB.IpresNo)) And INoutoku(Irow))))
            ElseIf InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow) = "材料" Then
                ' 材料 rows get a drug charge with False as the third argument and, in every case, a
                ' zero dispensing record of kind "2" that references their own column 0.
                YAKUZAIRYOU(Irow, 1, False, (InsuDataB.Bpres_yakuzai(InsuDataB.IpresNo)))
                TYOUZAI_0_SET(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, Irow)), "2", Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 0, Irow)))
            End If
            ' A four-character column 20 is split after the row has been charged, and it
            ' overwrites columns 10 to 12, which replaces any link marker set above. Example:
            ' "1203" becomes "1", "2" and "03".
            If Len(InsuDataB.Spres_zai(InsuDataB.IpresNo, 20, Irow)) = 4 Then
                InsuDataB.Spres_zai(InsuDataB.IpresNo, 10, Irow) = Strings.Left(InsuDataB.Spres_zai(InsuDataB.IpresNo, 20, Irow), 1)
                InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Irow) = Mid(InsuDataB.Spres_zai(InsuDataB.IpresNo, 20, Irow), 2, 1)
                InsuDataB.Spres_zai(InsuDataB.IpresNo, 12, Irow) = Strings.Right(InsuDataB.Spres_zai(InsuDataB.IpresNo, 20, Irow), 2)
            End If
        Next Irow

        Return True

    End Function
    ''' <summary>
    ''' Compares the dispensing points stored in slot 0 of Lpres_tyouzairyou with the one-unit point
    ''' for each 屯服, 外用 and 注射 row. It returns an empty string when nothing differs; otherwise it
    ''' returns one line per row followed by a warning telling the user to check the values and then
    ''' roll back or re-enter.
    ''' </summary>
    Public Function CDS_CHECK_TYOUZAIRYOU() As String


        Dim Sresult As String
        Dim Irow As Integer
        Dim Itensuu_1 As Integer

        Sresult = ""
        For Irow = 0 To InsuDataB.Izai_array_suu(InsuDataB.IpresNo)
            Select Case InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow)
                Case "屯服", "外用", "注射"
                Case Else
                    GoTo NextLoop1
            End Select

            ' A stored value of zero is not reported; only a nonzero value that differs from this
            ' one-unit point is. Example: if the one-unit point is 10 and row index 2 stores 20,
            ' the report gets a line like "No3   外用   " followed by column 7.
            Itensuu_1 = InsuB.AcquTyouzaiPointInsu(InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow), 1)
            If InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 0, Irow) <> Itensuu_1 And _
            InsuDataB.Lpres_tyouzairyou(InsuDataB.IpresNo, 0, Irow) <> 0 Then
                Sresult = Sresult & "No" & Format(Irow + 1, "") & "   " & InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow) & "   " & InsuDataB.Spres_zai(InsuDataB.IpresNo, 7, Irow) & vbNewLine
            End If
NextLoop1:
        Next
        If Len(Sresult) > 0 Then
            Sresult = Sresult & "の調剤料に異常がある可能性があります。" & vbNewLine & _
            "確認して、必要があればロールバックか再入力して再計算してください。"
        End If
        Return Sresult

    End Function

    ''' <summary>
    ''' Looks up receptions for this customer's phone value (Scust_pres_tel) on the date in
    ''' cons_co_dateT. It returns True when none are found or when the user answers No for every one
    ''' found, and False as soon as the user answers Yes.
    ''' </summary>
    Public Function CDS_ONE_DAY_CONS(ByRef yr_codcCON As OleDbConnection) As Boolean

        Dim Thispres_dr As OleDbDataReader
        Dim CommandTarget2 As OleDbCommand

        CommandTarget2 = New OleDbCommand

        CDS_ONE_DAY_CONS = False

        CommandTarget2.Connection = yr_codcCON

        CommandTarget2.CommandText = SqlB.DayConsSQL(yr_codcCON, InsuDataB.Scust_pres_tel(InsuDataB.IpresNo), "", Trim(Me.cons_co_dateT.Text))

        Thispres_dr = CommandTarget2.ExecuteReader()

        ' The question is asked once for each record found. No moves on to the next record. Yes
        ' explains how to cancel and instead amend the earlier prescription with Start (F4) and
        ' Correct (F2), releases the reader and the command, and leaves with False through
        ' ERROR_EXIT.
        While Thispres_dr.Read()
            GuideB7.GuideIndicateGu("PrIn9_5", 1)
            If MsgBox("本日、すでに受付をしています、本日の受付は、１回としますか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                MsgBox("受付を１回とする場合には、この処方を取り消して、「開始(F4)｣ボタンをクリック" & _
                      "本日すでに入力している処方を呼び出し、 「訂正(F2)｣ボタンをクリックして、追加する処方を入力してください。")
                If Not Thispres_dr.IsClosed Then
                    Thispres_dr.Close()
                End If
                If CommandTarget2 IsNot Nothing Then
                    CommandTarget2.Dispose()
                End If
                GoTo ERROR_EXIT
            End If
        End While

        If Not Thispres_dr.IsClosed Then
            Thispres_dr.Close()
        End If
        If CommandTarget2 IsNot Nothing Then
            CommandTarget2.Dispose()
        End If

        CDS_ONE_DAY_CONS = True

ERROR_EXIT:

    End Function


    ''' <summary>
    ''' Reorders rows Irow_start..Irow_end in place. 内服 and 一包 rows not marked 3 in column 11 are
    ''' sorted by day count (column 5), largest first, into the positions such rows already held;
    ''' all other rows keep their positions. Rows are staged in Sallrec and blanked in Spres_zai, so
    ''' a moved row drops out of later searches.
    ''' </summary>
    Public Sub SAME_SORT_Days(ByVal Irow_start As Integer, ByVal Irow_end As Integer)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        Dim Imax_days As Integer
        Dim Irow As Integer

        Dim Sallrec(InsuDataB.Izai_array_suu(InsuDataB.IpresNo), UBound(InsuDataB.Spres_zai, 2)) As String

        Dim Sresult(InsuDataB.Izai_array_suu(InsuDataB.IpresNo)) As String

        ' The kinds are copied first because moving a row blanks it. A position whose row was
        ' already moved still counts as a sortable slot through this copy.
        For Irow = Irow_start To Irow_end
            Sresult(Irow) = InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, Irow)
        Next

        ' j - 1 is the next output slot. Example: for rows 0 to 3 holding 内服 7 days, 外用, 内服 14
        ' days and 一包 3 days, the result is the 14-day row, 外用, the 7-day row, then the 3-day row.
        j = Irow_start
        For Irow = Irow_start To Irow_end
            If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Irow)) <> 3 And (Sresult(Irow) = "内服" Or Sresult(Irow) = "一包") Then
                ' This ends as the largest day count among the rows not yet moved.
                Imax_days = 0
                For i = Irow_start To Irow_end
                    If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i)) <> 3 And _
                       Imax_days < Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, i)) And _
                       (InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "内服" Or InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "一包") Then
                        Imax_days = Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, i))
                    End If
                Next
                ' Takes the first remaining row with that day count, so equal day counts keep
                ' their original order.
                j += 1
                For i = Irow_start To Irow_end
                    If Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, i)) <> 3 And Imax_days = CInt(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 5, i))) And (InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "内服" Or InsuDataB.Spres_zai(InsuDataB.IpresNo, 6, i) = "一包") Then
                        For k = 0 To UBound(InsuDataB.Spres_zai, 2)
                            Sallrec(j - 1, k) = InsuDataB.Spres_zai(InsuDataB.IpresNo, k, i)
                            InsuDataB.Spres_zai(InsuDataB.IpresNo, k, i) = ""
                        Next
                        Exit For
                    End If
                Next

            ElseIf (CInt(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Irow))) = 3 And Sresult(Irow) = "内服") Or _
                   (CInt(Val(InsuDataB.Spres_zai(InsuDataB.IpresNo, 11, Irow))) = 3 And Sresult(Irow) = "一包") Or _
                    (Sresult(Irow) <> "内服" And Sresult(Irow) <> "一包") Then
                ' A row that is not sorted goes to the next slot. It is still in place here, since
                ' the sort only ever moves unmarked 内服 and 一包 rows.
                j += 1
                For k = 0 To UBound(InsuDataB.Spres_zai, 2)
                    Sallrec(j - 1, k) = InsuDataB.Spres_zai(InsuDataB.IpresNo, k, Irow)
                    InsuDataB.Spres_zai(InsuDataB.IpresNo, k, Irow) = ""
                Next
            End If
        Next

        ' Sallrec uses the same row indices as the range, starting at Irow_start, so every column
        ' is copied straight back.
        For Irow = Irow_start To Irow_end
            For i = 0 To UBound(InsuDataB.Spres_zai, 2)
                InsuDataB.Spres_zai(InsuDataB.IpresNo, i, Irow) = Sallrec(Irow, i)
            Next
        Next

    End Sub
    Public Sub SAME_SORT_Kouhatu(ByVal Irow_start As Integer, ByVal Irow_end As Integer)

    End Sub
End Class
