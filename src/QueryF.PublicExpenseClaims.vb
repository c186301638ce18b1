' Builds a public-expense claim report. For each line of a code file it runs four near-identical
' queries, one for each of the kouhi1s to kouhi4s link tables, and totals five figures per
' receipt. The matching SumKouhiNReseSeik helper prices each returned receipt. The receipt may
' then be listed in the form's queryDGV grid, and it is always added to a subtotal for the current
' file line. When that subtotal's fourth figure is positive, a shaded subtotal row is written; the
' subtotal is then folded into a running total that is returned through the five ByRef Ldata
' outputs.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Partial Public Class QueryF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bkoku_sya picks the query without the insurances table (True) or with it joined on CO_insu
    ''' (False). Iflug = 1 adds one grid row per receipt; any other value leaves only the subtotal
    ''' rows. Shoken1_1 to 1_3 are compared with the first character of RE_hoken, and Shoken2_1 to
    ''' 2_5 with its second. Ssql is pasted into the SQL text as it is, straight after that clause.
    ''' </summary>
    Private Sub KOUHI_SEIKYU(ByRef yr_ksCON As OleDb.OleDbConnection, ByVal Sfile As String, ByVal Bkoku_sya As Boolean, _
                            ByVal Iflug As Integer, ByVal Ssql As String, _
                            ByVal Shoken1_1 As String, ByVal Shoken1_2 As String, ByVal Shoken1_3 As String, _
                            ByVal Shoken2_1 As String, ByVal Shoken2_2 As String, ByVal Shoken2_3 As String, ByVal Shoken2_4 As String, ByVal Shoken2_5 As String, _
                            ByRef Ldata0 As Integer, ByRef Ldata1 As Integer, ByRef Ldata2 As Integer, ByRef Ldata3 As Integer, ByRef Ldata4 As Integer)

        Dim InF1Data As String
        ' Set by FreeFile only once the code file has been found, and 0 until then; the error
        ' handler relies on this to tell whether there is a file to close.
        Dim kfl As Integer
        '集計用
        Dim ksyori(), koheikei(), Kpoint() As Integer
        ' Kdata(0) and Kdata(1) hold two fields cut from each file line. Only Kdata(0) reaches the
        ' SQL, as the two-character match on PU_No; both make up the subtotal label. KouID(2)
        ' holds the RE_hoken clause text.
        Dim Kdata(), KouID() As String

        Dim cmd_ks1 As New System.Data.OleDb.OleDbCommand
        Dim myReader_ks As System.Data.OleDb.OleDbDataReader
        Dim QnaDGV As System.Windows.Forms.DataGridView

        ReDim ksyori(4), koheikei(4), Kpoint(4)
        ReDim Kdata(1), KouID(2)

        ' From here a runtime error jumps to KOUHI_SEIKYU_Err, which releases the open reader,
        ' file and command and passes the error on to the caller.
        On Error GoTo KOUHI_SEIKYU_Err

        cmd_ks1.Connection = yr_ksCON
        ' QnaDGV is a second reference to queryDGV. Rows are added through it, while the subtotal
        ' styling further down addresses queryDGV directly.
        QnaDGV = queryDGV
        ' SQL_Date is form-level state read by every query below. Its leading "AND " is joined
        ' straight onto the text before it, so that text (KouID(2) or a non-empty Ssql) has to end
        ' in a space.
        If SdateSQL = "" Then SQL_Date = "" Else SQL_Date = "AND " & SdateSQL

        ' The Ldata outputs, and the file close and the command disposal on success, all happen
        ' inside this branch only.
        If Dir(sApplication & "\Code\" & Sfile) <> "" Then
            kfl = FreeFile()
            FileOpen(kfl, sApplication & "\Code\" & Sfile, OpenMode.Input)
            ' One pass per line of the code file; each line yields four queries and at most one
            ' subtotal row.
            While EOF(kfl) <> True
                InF1Data = LineInput(kfl)
                Kdata(0) = SeekStrRight(InF1Data, ",", 5)
                Kdata(1) = SeekStrRight(InF1Data, ",", 7)
                ' Eight placeholders: three for the first character of RE_hoken, then five for the
                ' second. This order has to match the order of the Shoken values in the parameter
                ' list below.
                KouID(2) = "(left(RE_hoken,1)=? OR left(RE_hoken,1)=? OR left(RE_hoken,1)=?) AND (mid(RE_hoken,2,1)=? OR mid(RE_hoken,2,1)=? OR mid(RE_hoken,2,1)=? OR mid(RE_hoken,2,1)=? OR mid(RE_hoken,2,1)=?) "

                ' OleDb binds "?" by position rather than by name, so the nine values go in the
                ' order the placeholders appear in each of the four queries: left(PU_No,2) first,
                ' then the three Shoken1 values, then the five Shoken2 values. All four queries on
                ' this file line reuse the same list, so it is rebuilt only once per line.
                cmd_ks1.Parameters.Clear()
                For Each Kparam As String In New String() {Kdata(0), Shoken1_1, Shoken1_2, Shoken1_3, Shoken2_1, Shoken2_2, Shoken2_3, Shoken2_4, Shoken2_5}
                    ' A Nothing argument is bound as an empty string instead of being left out, so
                    ' the positions of the later placeholders never shift.
                    cmd_ks1.Parameters.AddWithValue("?", If(Kparam, ""))
                Next

                'publicsテーブルのPU_a_kindが1=公費１、2=公費２、3=公費３、4=公費４
                '公費１のSQL

                If Bkoku_sya Then
                    '国民健康保険
                    cmd_ks1.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID " & _
                                       "FROM considerations,publics,insu_custs,hospitals,recepts,kouhi1s " & _
                                       "WHERE considerations.RE_ID=recepts.RE_ID " & _
                                       "AND considerations.HO_telID=hospitals.HO_telID " & _
                                       "AND kouhi1s.PU_ID=publics.PU_ID " & _
                                       "AND RE_recerve<>'1' " & _
                                       "AND considerations.IC_custTelID=insu_custs.IC_custTelID " & _
                                       "AND considerations.CO_ID=kouhi1s.CO_ID " & _
                                       "AND left(PU_No,2)=? " & _
                                       "AND " & KouID(2) & Ssql & SQL_Date & _
                                       " ORDER BY PU_rate ASC"

                Else
                    'その他保険
                    cmd_ks1.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID " & _
                                       "FROM considerations,insurances,publics,insu_custs,hospitals,recepts,kouhi1s " & _
                                       "WHERE considerations.RE_ID=recepts.RE_ID " & _
                                       "AND considerations.HO_telID=hospitals.HO_telID " & _
                                       "AND considerations.CO_insu=insurances.IN_ID " & _
                                       "AND kouhi1s.PU_ID=publics.PU_ID " & _
                                       "AND RE_recerve<>'1' " & _
                                       "AND considerations.IC_custTelID=insu_custs.IC_custTelID " & _
                                       "AND considerations.CO_ID=kouhi1s.CO_ID " & _
                                       "AND left(PU_No,2)=? " & _
                                       "AND " & KouID(2) & Ssql & SQL_Date & _
                                       " ORDER BY PU_rate ASC"
                End If

                ' DISTINCT over customer, number, rate, hospital and receipt id stops a receipt
                ' from being listed or summed twice when the joins return repeated rows. ORDER BY
                ' PU_rate sets the order of the grid rows.
                myReader_ks = cmd_ks1.ExecuteReader()

                If myReader_ks.HasRows Then
                    While myReader_ks.Read
                        ' The helper writes all five Kpoint values for this receipt through ByRef.
                        ' Both the grid row and the accumulation below read those values, so this
                        ' call has to come first.
                        Call SumKouhi1ReseSeik(yr_ksCON, StrCheck(myReader_ks.Item("RE_ID")), Kpoint(0), Kpoint(1), Kpoint(2), Kpoint(3), Kpoint(4))
                        If Iflug = 1 Then
                            ' Columns 7 to 9 use the format "#,###,###", which shows 1234567 as
                            ' "1,234,567" and a zero as an empty cell.
                            QnaDGV.Rows.Add(myReader_ks.Item("IC_customer"), StrCheck(myReader_ks.Item("PU_No")), _
                            myReader_ks.Item("PU_rate"), myReader_ks.Item("HO_medical"), _
                            Kpoint(0), Kpoint(1), Format(Kpoint(2), "#,###,###"), _
                            Format(Kpoint(3), "#,###,###"), Format(Kpoint(4), "#,###,###"))
                        End If
                        ' Passes this receipt's Kpoint figures to RuisekiKeisanSeik with koheikei
                        ' as the target, in mode 1. It runs whatever Iflug is, so the subtotals do
                        ' not depend on whether receipt rows are shown.
                        Call RuisekiKeisanSeik(koheikei(0), koheikei(1), koheikei(2), koheikei(3), koheikei(4), Kpoint(0), Kpoint(1), Kpoint(2), Kpoint(3), Kpoint(4), 1)
                    End While
                End If
                ' The reader is closed before the variable is pointed at the next query's reader,
                ' so no earlier reader is left open.
                If Not myReader_ks.IsClosed Then myReader_ks.Close()

                '公費２のSQL

                If Bkoku_sya Then
                    '国民健康保険
                    cmd_ks1.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID " & _
                                       "FROM considerations,publics,insu_custs,hospitals,recepts,kouhi2s " & _
                                       "WHERE considerations.RE_ID=recepts.RE_ID " & _
                                       "AND considerations.HO_telID=hospitals.HO_telID " & _
                                       "AND kouhi2s.PU_ID=publics.PU_ID " & _
                                       "AND RE_recerve<>'1' " & _
                                       "AND considerations.IC_custTelID=insu_custs.IC_custTelID " & _
                                       "AND considerations.CO_ID=kouhi2s.CO_ID " & _
                                       "AND left(PU_No,2)=? " & _
                                       "AND " & KouID(2) & Ssql & SQL_Date & " ORDER BY PU_rate ASC"
                Else
                    'その他保険
                    cmd_ks1.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID " & _
                                       "FROM considerations,insurances,publics,insu_custs,hospitals,recepts,kouhi2s " & _
                                       "WHERE considerations.RE_ID=recepts.RE_ID " & _
                                       "AND considerations.HO_telID=hospitals.HO_telID " & _
                                       "AND considerations.CO_insu=insurances.IN_ID " & _
                                       "AND kouhi2s.PU_ID=publics.PU_ID " & _
                                       "AND RE_recerve<>'1' " & _
                                       "AND considerations.IC_custTelID=insu_custs.IC_custTelID " & _
                                       "AND considerations.CO_ID=kouhi2s.CO_ID " & _
                                       "AND left(PU_No,2)=? " & _
                                       "AND " & KouID(2) & Ssql & SQL_Date & " ORDER BY PU_rate ASC"

                End If

                ' Same steps as the first query, but using the kouhi2s link and SumKouhi2ReseSeik.
                ' A receipt linked in more than one kouhi table is therefore counted once for each
                ' table.
                myReader_ks = cmd_ks1.ExecuteReader()

                If myReader_ks.HasRows Then
                    While myReader_ks.Read
                        Call SumKouhi2ReseSeik(yr_ksCON, StrCheck(myReader_ks.Item("RE_ID")), Kpoint(0), Kpoint(1), Kpoint(2), Kpoint(3), Kpoint(4))

                        If Iflug = 1 Then
                            QnaDGV.Rows.Add(myReader_ks.Item("IC_customer"), StrCheck(myReader_ks.Item("PU_No")), _
                            myReader_ks.Item("PU_rate"), myReader_ks.Item("HO_medical"), _
                            Kpoint(0), Kpoint(1), Format(Kpoint(2), "#,###,###"), _
                            Format(Kpoint(3), "#,###,###"), Format(Kpoint(4), "#,###,###"))
                        End If
                        Call RuisekiKeisanSeik(koheikei(0), koheikei(1), koheikei(2), koheikei(3), koheikei(4), Kpoint(0), Kpoint(1), Kpoint(2), Kpoint(3), Kpoint(4), 1)
                    End While
                End If
                If Not myReader_ks.IsClosed Then myReader_ks.Close()

                '公費３のSQL
                If Bkoku_sya Then
                    '国民健康保険
                    cmd_ks1.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID " & _
                                       "FROM considerations,publics,insu_custs,hospitals,recepts,kouhi3s " & _
                                       "WHERE considerations.RE_ID=recepts.RE_ID " & _
                                       "AND considerations.HO_telID=hospitals.HO_telID " & _
                                       "AND kouhi3s.PU_ID=publics.PU_ID " & _
                                       "AND RE_recerve<>'1' " & _
                                       "AND considerations.IC_custTelID=insu_custs.IC_custTelID " & _
                                       "AND considerations.CO_ID=kouhi3s.CO_ID " & _
                                       "AND left(PU_No,2)=? " & _
                                       "AND " & KouID(2) & Ssql & SQL_Date & _
                                       " ORDER BY PU_rate ASC"
                Else
                    'その他保険
                    cmd_ks1.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID " & _
                "FROM considerations,insurances,publics,insu_custs,hospitals,recepts,kouhi3s " & _
                "WHERE considerations.RE_ID=recepts.RE_ID " & _
                "AND considerations.HO_telID=hospitals.HO_telID " & _
                "AND considerations.CO_insu=insurances.IN_ID " & _
                "AND kouhi3s.PU_ID=publics.PU_ID " & _
                "AND RE_recerve<>'1' " & _
                "AND considerations.IC_custTelID=insu_custs.IC_custTelID " & _
                "AND considerations.CO_ID=kouhi3s.CO_ID " & _
                "AND left(PU_No,2)=? " & _
                "AND " & KouID(2) & Ssql & SQL_Date & _
                " ORDER BY PU_rate ASC"
                End If


                ' Third query, using the kouhi3s link and SumKouhi3ReseSeik; its results feed the
                ' same koheikei subtotal.
                myReader_ks = cmd_ks1.ExecuteReader()

                If myReader_ks.HasRows Then
                    While myReader_ks.Read
                        Call SumKouhi3ReseSeik(yr_ksCON, StrCheck(myReader_ks.Item("RE_ID")), Kpoint(0), Kpoint(1), Kpoint(2), Kpoint(3), Kpoint(4))
                        If Iflug = 1 Then
                            QnaDGV.Rows.Add(myReader_ks.Item("IC_customer"), StrCheck(myReader_ks.Item("PU_No")), _
                            myReader_ks.Item("PU_rate"), myReader_ks.Item("HO_medical"), _
                            Kpoint(0), Kpoint(1), Format(Kpoint(2), "#,###,###"), _
                            Format(Kpoint(3), "#,###,###"), Format(Kpoint(4), "#,###,###"))
                        End If
                        Call RuisekiKeisanSeik(koheikei(0), koheikei(1), koheikei(2), koheikei(3), koheikei(4), Kpoint(0), Kpoint(1), Kpoint(2), Kpoint(3), Kpoint(4), 1)
                    End While
                End If
                If Not myReader_ks.IsClosed Then myReader_ks.Close()

                '公費４のSQL

                If Bkoku_sya Then
                    '国民健康保険
                    cmd_ks1.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID " & _
                                       "FROM considerations,publics,insu_custs,hospitals,recepts,kouhi4s " & _
                                       "WHERE considerations.RE_ID=recepts.RE_ID " & _
                                       "AND considerations.HO_telID=hospitals.HO_telID " & _
                                       "AND kouhi4s.PU_ID=publics.PU_ID " & _
                                       "AND RE_recerve<>'1' " & _
                                       "AND considerations.IC_custTelID=insu_custs.IC_custTelID " & _
                                       "AND considerations.CO_ID=kouhi4s.CO_ID " & _
                                       "AND left(PU_No,2)=? " & _
                                       "AND " & KouID(2) & Ssql & SQL_Date & _
                                       " ORDER BY PU_rate ASC"
                Else
                    'その他保険
                    cmd_ks1.CommandText = "SELECT DISTINCT IC_customer,PU_No,PU_rate,HO_medical,recepts.RE_ID " & _
                                       "FROM considerations,insurances,publics,insu_custs,hospitals,recepts,kouhi4s " & _
                                       "WHERE considerations.RE_ID=recepts.RE_ID " & _
                                       "AND considerations.HO_telID=hospitals.HO_telID " & _
                                       "AND considerations.CO_insu=insurances.IN_ID " & _
                                       "AND kouhi4s.PU_ID=publics.PU_ID " & _
                                       "AND RE_recerve<>'1' " & _
                                       "AND considerations.IC_custTelID=insu_custs.IC_custTelID " & _
                                       "AND considerations.CO_ID=kouhi4s.CO_ID " & _
                                       "AND left(PU_No,2)=? " & _
                                       "AND " & KouID(2) & Ssql & SQL_Date & _
                                       " ORDER BY PU_rate ASC"
                End If

                ' Fourth query, using the kouhi4s link and SumKouhi4ReseSeik; this is the last
                ' addition to koheikei before the subtotal check.
                myReader_ks = cmd_ks1.ExecuteReader()

                If myReader_ks.HasRows Then
                    While myReader_ks.Read
                        Call SumKouhi4ReseSeik(yr_ksCON, StrCheck(myReader_ks.Item("RE_ID")), Kpoint(0), Kpoint(1), Kpoint(2), Kpoint(3), Kpoint(4))
                        If Iflug = 1 Then
                            QnaDGV.Rows.Add(myReader_ks.Item("IC_customer"), StrCheck(myReader_ks.Item("PU_No")), _
                            myReader_ks.Item("PU_rate"), myReader_ks.Item("HO_medical"), _
                            Kpoint(0), Kpoint(1), Format(Kpoint(2), "#,###,###"), _
                            Format(Kpoint(3), "#,###,###"), Format(Kpoint(4), "#,###,###"))
                        End If
                        Call RuisekiKeisanSeik(koheikei(0), koheikei(1), koheikei(2), koheikei(3), koheikei(4), Kpoint(0), Kpoint(1), Kpoint(2), Kpoint(3), Kpoint(4), 1)
                    End While
                End If
                If Not myReader_ks.IsClosed Then myReader_ks.Close()

                ' Only file lines whose fourth subtotal figure is positive get a row. For example,
                ' a line whose receipts all give Kpoint(3) = 0 adds nothing to the grid, but its
                ' figures still reach ksyori below.
                If koheikei(3) > 0 Then
                    ' Nine values for the grid's nine columns. The label built from Kdata(0) and
                    ' Kdata(1) goes in the fourth column, and column 9 stays blank unless the
                    ' fifth figure is positive.
                    QnaDGV.Rows.Add("", "", "", Kdata(0) & Kdata(1) & "　　計", koheikei(0), koheikei(1), _
                    Format(koheikei(2), "#,###,###"), Format(koheikei(3), "#,###,###"), _
                    IIf(koheikei(4) > 0, Format(koheikei(4), "#,###,###"), ""))

                    ' Styles all nine cells of the row just added (index RowCount - 1) with a pale
                    ' yellow background, dark blue-grey text and right alignment, which sets
                    ' subtotals apart from receipt rows.
                    For i As Integer = 0 To 8
                        queryDGV(i, QnaDGV.RowCount - 1).Style.BackColor = Color.FromArgb(255, 255, 255, 200)
                        queryDGV(i, QnaDGV.RowCount - 1).Style.ForeColor = Color.FromArgb(255, 50, 50, 100)
                        queryDGV(i, QnaDGV.RowCount - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    Next
                End If

                ' Folds this line's subtotal into the running total ksyori first. Only then is
                ' koheikei given zeros in mode 0; with the two calls swapped, ksyori would receive
                ' koheikei as it stands after the mode 0 call.
                Call RuisekiKeisanSeik(ksyori(0), ksyori(1), ksyori(2), ksyori(3), ksyori(4), koheikei(0), koheikei(1), koheikei(2), koheikei(3), koheikei(4), 1)
                Call RuisekiKeisanSeik(koheikei(0), koheikei(1), koheikei(2), koheikei(3), koheikei(4), 0, 0, 0, 0, 0, 0)
                ' Lets the form handle pending messages, such as repainting the grid, between file
                ' lines during a long run.
                System.Windows.Forms.Application.DoEvents()
            End While

            FileClose(kfl)

            If Not (cmd_ks1 Is Nothing) Then cmd_ks1.Dispose()
            Ldata0 = ksyori(0)
            Ldata1 = ksyori(1)
            Ldata2 = ksyori(2)
            Ldata3 = ksyori(3)
            Ldata4 = ksyori(4)
        End If

        QnaDGV = Nothing
        ' Stops the success path from running on into the error handler below.
        Exit Sub

KOUHI_SEIKYU_Err:
        ' Each release is guarded because the error may come before the reader exists or after it
        ' has already been closed.
        If Not (myReader_ks Is Nothing) AndAlso Not myReader_ks.IsClosed Then myReader_ks.Close()
        ' kfl is still 0 when the error comes before FreeFile has run, and in that case no file is
        ' closed.
        If kfl <> 0 Then FileClose(kfl)
        If Not (cmd_ks1 Is Nothing) Then cmd_ks1.Dispose()
        QnaDGV = Nothing
        ' Rethrows the caught error as an exception, so the caller sees the failure; the Ldata
        ' outputs have not been written at that point.
        Throw Err.GetException()

    End Sub

End Class
