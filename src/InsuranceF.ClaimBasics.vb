' Reads flag letters from the current record's memo, then totals points and patient burden for one
' record ID across up to four public-subsidy tables and the insurance table. Point totals go into
' ReseB.Ipoint_r slots 1–5 and burden totals into Ifutan_r slots 1–5, added onto whatever those
' slots already hold. A matching screen section is made visible the first time a row is found for
' a slot. Once all tables are read, the subsidy flags in ReseB.Bcu_kouhi decide Iheiyou. The
' caller supplies an open connection and a reader already on a row that has CO_memo and CO_ID.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Friend Class InsuranceF
    Inherits System.Windows.Forms.Form

#Region "宣言"
#Region "parentチェック"
#End Region
#End Region
#Region "parent取得"
    ''' <summary>
    ''' yr_rkCON must already be open, because every command here runs ExecuteReader on it;
    ''' yr_rk_REA must be on a current row; Iarray is only passed on to the two ReseKihon helpers.
    ''' The five commands and readers are local, one per subsidy slot plus one for insurance, and
    ''' are released in Finally.
    ''' </summary>
    Private Sub RECE_KIHON(ByRef yr_rkCON As OleDbConnection, ByRef yr_rk_REA As OleDbDataReader, ByVal Iarray As Integer)
        Dim con01 As OleDbCommand
        con01 = New OleDbCommand
        Dim readerk1 As OleDbDataReader
        Dim con02 As OleDbCommand
        con02 = New OleDbCommand
        Dim readerk2 As OleDbDataReader
        Dim con03 As OleDbCommand
        con03 = New OleDbCommand
        Dim readerk3 As OleDbDataReader
        Dim con04 As OleDbCommand
        con04 = New OleDbCommand
        Dim readerk4 As OleDbDataReader
        Dim con05 As OleDbCommand
        con05 = New OleDbCommand
        Dim readerk5 As OleDbDataReader

        ' All five commands share the caller's connection. Each reader is read to the end and
        ' closed before the next command runs, so only one of them is open at a time.
        Try
            con01.Connection = yr_rkCON
            con02.Connection = yr_rkCON
            con03.Connection = yr_rkCON
            con04.Connection = yr_rkCON
            con05.Connection = yr_rkCON

            ' The memo is searched by substring, so each letter flag is independent: a memo of
            ' "gs" sets Bkokugen and Bsyokumu and clears Brougen.
            If InStr(StrCheck(yr_rk_REA("CO_memo")), "g") > 0 Then
                Bkokugen = True
            Else
                Bkokugen = False
            End If
            If InStr(StrCheck(yr_rk_REA("CO_memo")), "r") > 0 Then
                Brougen = True
            Else
                Brougen = False
            End If
            If InStr(StrCheck(yr_rk_REA("CO_memo")), "s") > 0 Then
                Bsyokumu = True
            Else
                Bsyokumu = False
            End If
            ' The first match wins, so a memo holding both "t3" and "t1" gives 1. If no "t" code
            ' is present, Irese_tairyou keeps its previous value instead of being reset.
            If InStr(StrCheck(yr_rk_REA("CO_memo")), "t1") > 0 Then
                Irese_tairyou = 1
            ElseIf InStr(StrCheck(yr_rk_REA("CO_memo")), "t2") > 0 Then
                Irese_tairyou = 2
            ElseIf InStr(StrCheck(yr_rk_REA("CO_memo")), "t3") > 0 Then
                Irese_tairyou = 3
            End If
            ' These two helpers run on the same record row before any subsidy table is queried, so
            ' anything they set is already in place when the totals below are built.
            ReseKihonKasan(yr_rk_REA, Iarray, True)
            ReseKihonYakugaku(yr_rkCON, yr_rk_REA, Iarray)

            Dim i1 As Integer
            ' Skounini_r indexes 0–3 stand for subsidy slots 1–4 and are set below only when a
            ' row's memo holds "1". They are cleared here so a flag cannot carry over from an
            ' earlier record.
            For i1 = 0 To 3
                ReseB.Skounini_r(i1) = ""
            Next

            ' With Barrange on, IkouhiNo(n) chooses which table fills slot n. For example,
            ' IkouhiNo(1) = 3 queries kouhi3s, and the K3_ columns are later added into slot 1. A
            ' slot whose number is 0 or less gets no CommandText and is skipped further down.
            If Barrange = True Then
                If IkouhiNo(1) > 0 Then
                    con01.CommandText = "SELECT * FROM kouhi" & Format(IkouhiNo(1), "") & "s WHERE CO_ID=?"
                    con01.Parameters.AddWithValue("CO_ID", StrCheck(yr_rk_REA("CO_ID")))
                End If
                If IkouhiNo(2) > 0 Then
                    con02.CommandText = "SELECT * FROM kouhi" & Format(IkouhiNo(2), "") & "s WHERE CO_ID=?"
                    con02.Parameters.AddWithValue("CO_ID", StrCheck(yr_rk_REA("CO_ID")))
                End If
                If IkouhiNo(3) > 0 Then
                    con03.CommandText = "SELECT * FROM kouhi" & Format(IkouhiNo(3), "") & "s WHERE CO_ID=?"
                    con03.Parameters.AddWithValue("CO_ID", StrCheck(yr_rk_REA("CO_ID")))
                End If
                If IkouhiNo(4) > 0 Then
                    con04.CommandText = "SELECT * FROM kouhi" & Format(IkouhiNo(4), "") & "s WHERE CO_ID=?"
                    con04.Parameters.AddWithValue("CO_ID", StrCheck(yr_rk_REA("CO_ID")))
                End If
            Else
                ' With Barrange off, slots 1–4 map straight to tables kouhi1s–kouhi4s, and all
                ' four are always queried.
                con01.CommandText = "SELECT * FROM kouhi1s WHERE CO_ID=?"
                con01.Parameters.AddWithValue("CO_ID", StrCheck(yr_rk_REA("CO_ID")))
                con02.CommandText = "SELECT * FROM kouhi2s WHERE CO_ID=?"
                con02.Parameters.AddWithValue("CO_ID", StrCheck(yr_rk_REA("CO_ID")))
                con03.CommandText = "SELECT * FROM kouhi3s WHERE CO_ID=?"
                con03.Parameters.AddWithValue("CO_ID", StrCheck(yr_rk_REA("CO_ID")))
                con04.CommandText = "SELECT * FROM kouhi4s WHERE CO_ID=?"
                con04.Parameters.AddWithValue("CO_ID", StrCheck(yr_rk_REA("CO_ID")))
            End If
            ' The insurance table is queried for every record, whatever Barrange is set to.
            con05.CommandText = "SELECT * FROM hokens WHERE CO_ID=?"
            con05.Parameters.AddWithValue("CO_ID", StrCheck(yr_rk_REA("CO_ID")))
            ' An unused slot's CommandText is empty, so InStr returns 0 and that slot's query is
            ' skipped.
            If InStr(con01.CommandText, "SELECT") > 0 Then
                readerk1 = con01.ExecuteReader()
                ' Every matching row is added in, so a record ID with several rows adds up. The
                ' Visible check means the section is shown only once, on the first row.
                Do Until readerk1.Read = False
                    If kouhi_2L3.Visible = False Then
                        VisibleKouhi1(True)
                    End If
                    If Barrange = True Then
                        ReseB.Ipoint_r(1) = ReseB.Ipoint_r(1) + ValCheck(readerk1("K" & Format(IkouhiNo(1), "") & "_point"))
                        ' When the slot's code lookup returns "2", the stored burden is compared
                        ' with a rounded recalculation. Take point 1234 and futan 10: Int(123.4 +
                        ' 0.5) * 10 = 1230. If LpubS1_zyou > 0 and the stored value differs (say
                        ' 1300), the stored 1300 is used. If it matches, or zyou is 0, a positive
                        ' stored value is replaced by Int(1234 * 10 / 100 * 10) = 1234, and a
                        ' stored 0 adds nothing.
                        If AcquKouhiDataInsu(DBin_outB.SpubS1_No, 10) = "2" Then
                            ' VB's And evaluates both sides, so the recalculation runs even when
                            ' LpubS1_zyou is 0.
                            If DBin_outB.LpubS1_zyou > 0 And Int(CDbl(ValCheck(readerk1("K" & Format(IkouhiNo(1), "") & "_point")) * DBin_outB.IpubS1_futan / 100) + 0.5) * 10 <> CDbl(ValCheck(readerk1("K" & Format(IkouhiNo(1), "") & "_hutan_wari"))) Then
                                Ifutan_r(1) = Ifutan_r(1) + ValCheck(readerk1("K" & Format(IkouhiNo(1), "") & "_hutan_wari"))
                            Else
                                If ValCheck(readerk1("K" & Format(IkouhiNo(1), "") & "_hutan_wari")) > 0 Then
                                    Ifutan_r(1) = Ifutan_r(1) + Int(ValCheck(readerk1("K" & Format(IkouhiNo(1), "") & "_point")) * DBin_outB.IpubS1_futan / 100 * 10)
                                End If
                            End If
                        Else
                            ' For any other code, the stored burden column is added unchanged.
                            Ifutan_r(1) = Ifutan_r(1) + ValCheck(readerk1("K" & Format(IkouhiNo(1), "") & "_hutan_wari"))
                        End If
                        ' Any "1" anywhere in the memo sets the flag, so memos such as "10" or
                        ' "21" also set it.
                        If InStr(StrCheck(readerk1("K" & Format(IkouhiNo(1), "") & "_memo")), "1") > 0 Then
                            ReseB.Skounini_r(0) = "1"
                        End If
                    Else
                        ' Same logic as the arranged branch above, with the column prefix fixed to
                        ' K1 because table 1 always fills slot 1 here.
                        ReseB.Ipoint_r(1) = ReseB.Ipoint_r(1) + ValCheck(readerk1("K1_point"))
                        If AcquKouhiDataInsu(DBin_outB.SpubS1_No, 10) = "2" Then
                            If DBin_outB.LpubS1_zyou > 0 And Int(CDbl(ValCheck(readerk1("K1_point")) * DBin_outB.IpubS1_futan / 100) + 0.5) * 10 <> CDbl(ValCheck(readerk1("K1_hutan_wari"))) Then
                                Ifutan_r(1) = Ifutan_r(1) + ValCheck(readerk1("K1_hutan_wari"))
                            Else
                                If ValCheck(readerk1("K1_hutan_wari")) > 0 Then
                                    Ifutan_r(1) = Ifutan_r(1) + Int(ValCheck(readerk1("K1_point")) * DBin_outB.IpubS1_futan / 100 * 10)
                                End If
                            End If
                        Else
                            Ifutan_r(1) = Ifutan_r(1) + ValCheck(readerk1("K1_hutan_wari"))
                        End If
                        If InStr(StrCheck(readerk1("K1_memo")), "1") > 0 Then
                            ReseB.Skounini_r(0) = "1"
                        End If
                    End If
                Loop
                ' The reader is closed here so the next command can open its own reader on the
                ' shared connection. The IsClosed check in Finally keeps it from being closed
                ' twice.
                If readerk1.IsClosed = False Then readerk1.Close()
            End If
            ' Slot 2 follows the slot 1 pattern, using its own label, the SpubS2 settings and
            ' Skounini_r(1).
            If InStr(con02.CommandText, "SELECT") > 0 Then
                readerk2 = con02.ExecuteReader()
                Do Until readerk2.Read = False
                    If kouhi_2L4.Visible = False Then
                        VisibleKouhi2(True)
                    End If
                    If Barrange = True Then
                        ReseB.Ipoint_r(2) = ReseB.Ipoint_r(2) + ValCheck(readerk2("K" & Format(IkouhiNo(2), "") & "_point"))
                        If AcquKouhiDataInsu(DBin_outB.SpubS2_No, 10) = "2" Then
                            If DBin_outB.LpubS2_zyou > 0 And Int(CDbl(ValCheck(readerk2("K" & Format(IkouhiNo(2), "") & "_point")) * DBin_outB.IpubS2_futan / 100) + 0.5) * 10 <> CDbl(ValCheck(readerk2("K" & Format(IkouhiNo(2), "") & "_hutan_wari"))) Then
                                Ifutan_r(2) = Ifutan_r(2) + ValCheck(readerk2("K" & Format(IkouhiNo(2), "") & "_hutan_wari"))
                            Else
                                If ValCheck(readerk2("K" & Format(IkouhiNo(2), "") & "_hutan_wari")) > 0 Then
                                    Ifutan_r(2) = Ifutan_r(2) + Int(ValCheck(readerk2("K" & Format(IkouhiNo(2), "") & "_point")) * DBin_outB.IpubS2_futan / 100 * 10)
                                End If
                            End If
                        Else
                            Ifutan_r(2) = Ifutan_r(2) + ValCheck(readerk2("K" & Format(IkouhiNo(2), "") & "_hutan_wari"))
                        End If
                        If InStr(StrCheck(readerk2("K" & Format(IkouhiNo(2), "") & "_memo")), "1") > 0 Then
                            ReseB.Skounini_r(1) = "1"
                        End If
                    Else
                        ReseB.Ipoint_r(2) = ReseB.Ipoint_r(2) + ValCheck(readerk2("K2_point"))
                        If AcquKouhiDataInsu(DBin_outB.SpubS2_No, 10) = "2" Then
                            If DBin_outB.LpubS2_zyou > 0 And Int(CDbl(ValCheck(readerk2("K2_point")) * DBin_outB.IpubS2_futan / 100) + 0.5) * 10 <> CDbl(ValCheck(readerk2("K2_hutan_wari"))) Then
                                Ifutan_r(2) = Ifutan_r(2) + ValCheck(readerk2("K2_hutan_wari"))
                            Else
                                If ValCheck(readerk2("K2_hutan_wari")) > 0 Then
                                    Ifutan_r(2) = Ifutan_r(2) + Int(ValCheck(readerk2("K2_point")) * DBin_outB.IpubS2_futan / 100 * 10)
                                End If
                            End If
                        Else
                            Ifutan_r(2) = Ifutan_r(2) + ValCheck(readerk2("K2_hutan_wari"))
                        End If
                        If InStr(StrCheck(readerk2("K2_memo")), "1") > 0 Then
                            ReseB.Skounini_r(1) = "1"
                        End If
                    End If
                Loop
                If readerk2.IsClosed = False Then readerk2.Close()
            End If
            ' Slot 3 follows the same pattern with the SpubS3 settings and Skounini_r(2).
            If InStr(con03.CommandText, "SELECT") > 0 Then
                readerk3 = con03.ExecuteReader()
                Do Until readerk3.Read = False
                    If kouhi_2L5.Visible = False Then
                        VisibleKouhi3(True)
                    End If
                    If Barrange = True Then
                        ReseB.Ipoint_r(3) = ReseB.Ipoint_r(3) + ValCheck(readerk3("K" & Format(IkouhiNo(3), "") & "_point"))
                        If AcquKouhiDataInsu(DBin_outB.SpubS3_No, 10) = "2" Then
                            If DBin_outB.LpubS3_zyou > 0 And Int(CDbl(ValCheck(readerk3("K" & Format(IkouhiNo(3), "") & "_point")) * DBin_outB.IpubS3_futan / 100) + 0.5) * 10 <> CDbl(ValCheck(readerk3("K" & Format(IkouhiNo(3), "") & "_hutan_wari"))) Then
                                Ifutan_r(3) = Ifutan_r(3) + ValCheck(readerk3("K" & Format(IkouhiNo(3), "") & "_hutan_wari"))
                            Else
                                If ValCheck(readerk3("K" & Format(IkouhiNo(3), "") & "_hutan_wari")) > 0 Then
                                    Ifutan_r(3) = Ifutan_r(3) + Int(ValCheck(readerk3("K" & Format(IkouhiNo(3), "") & "_point")) * DBin_outB.IpubS3_futan / 100 * 10)
                                End If
                            End If
                        Else
                            Ifutan_r(3) = Ifutan_r(3) + ValCheck(readerk3("K" & Format(IkouhiNo(3), "") & "_hutan_wari"))
                        End If
                        If InStr(StrCheck(readerk3("K" & Format(IkouhiNo(3), "") & "_memo")), "1") > 0 Then
                            ReseB.Skounini_r(2) = "1"
                        End If
                    Else
                        ReseB.Ipoint_r(3) = ReseB.Ipoint_r(3) + ValCheck(readerk3("K3_point"))
                        If AcquKouhiDataInsu(DBin_outB.SpubS3_No, 10) = "2" Then
                            If DBin_outB.LpubS3_zyou > 0 And Int(CDbl(ValCheck(readerk3("K3_point")) * DBin_outB.IpubS3_futan / 100) + 0.5) * 10 <> CDbl(ValCheck(readerk3("K3_hutan_wari"))) Then
                                Ifutan_r(3) = Ifutan_r(3) + ValCheck(readerk3("K3_hutan_wari"))
                            Else
                                If ValCheck(readerk3("K3_hutan_wari")) > 0 Then
                                    Ifutan_r(3) = Ifutan_r(3) + Int(ValCheck(readerk3("K3_point")) * DBin_outB.IpubS3_futan / 100 * 10)
                                End If
                            End If
                        Else
                            Ifutan_r(3) = Ifutan_r(3) + ValCheck(readerk3("K3_hutan_wari"))
                        End If
                        If InStr(StrCheck(readerk3("K3_memo")), "1") > 0 Then
                            ReseB.Skounini_r(2) = "1"
                        End If
                    End If
                Loop
                If readerk3.IsClosed = False Then readerk3.Close()
            End If
            If InStr(con04.CommandText, "SELECT") > 0 Then
                ' Slot 4 builds the column prefix once, so the loop needs no separate arranged and
                ' fixed branches. For example, IkouhiNo(4) = 2 with Barrange on reads the K2_
                ' columns.
                Dim Sk4 As String = If(Barrange = True, "K" & Format(IkouhiNo(4), ""), "K4")
                readerk4 = con04.ExecuteReader()
                Do Until readerk4.Read = False
                    If kouhi_2L6.Visible = False Then
                        VisibleKouhi4(True)
                    End If
                    ReseB.Ipoint_r(4) = ReseB.Ipoint_r(4) + ValCheck(readerk4(Sk4 & "_point"))
                    ' Same burden rule as slots 1–3, using the SpubS4 code, the LpubS4_zyou check
                    ' and the IpubS4_futan rate.
                    If AcquKouhiDataInsu(DBin_outB.SpubS4_No, 10) = "2" Then
                        If DBin_outB.LpubS4_zyou > 0 And Int(CDbl(ValCheck(readerk4(Sk4 & "_point")) * DBin_outB.IpubS4_futan / 100) + 0.5) * 10 <> CDbl(ValCheck(readerk4(Sk4 & "_hutan_wari"))) Then
                            Ifutan_r(4) = Ifutan_r(4) + ValCheck(readerk4(Sk4 & "_hutan_wari"))
                        Else
                            If ValCheck(readerk4(Sk4 & "_hutan_wari")) > 0 Then
                                Ifutan_r(4) = Ifutan_r(4) + Int(ValCheck(readerk4(Sk4 & "_point")) * DBin_outB.IpubS4_futan / 100 * 10)
                            End If
                        End If
                    Else
                        Ifutan_r(4) = Ifutan_r(4) + ValCheck(readerk4(Sk4 & "_hutan_wari"))
                    End If
                    If InStr(StrCheck(readerk4(Sk4 & "_memo")), "1") > 0 Then
                        ReseB.Skounini_r(3) = "1"
                    End If
                Loop
                If readerk4.IsClosed = False Then readerk4.Close()
            End If
            ' Insurance rows go into slot 5. There is no memo flag for this slot, and the Bool and
            ' rounding comparison are not used.
            If InStr(con05.CommandText, "SELECT") > 0 Then
                readerk5 = con05.ExecuteReader()
                Do Until readerk5.Read = False
                    If kouhi_2L7.Visible = False Then
                        VisibleIho(True)
                    End If
                    ReseB.Ipoint_r(5) = ReseB.Ipoint_r(5) + ValCheck(readerk5("HK_point"))
                    ' This branch tests the code of public slot 1 (SpubS1_No), not an insurance
                    ' code. When it returns "2", the stored HK_hutan_wari is ignored and the
                    ' burden is recalculated. For example, HK_point 500 with IinsuS_futan 30 gives
                    ' Int(500 * 30 / 100 * 10) = 1500.
                    If AcquKouhiDataInsu(DBin_outB.SpubS1_No, 10) = "2" Then
                        Ifutan_r(5) = Ifutan_r(5) + Int(ValCheck(readerk5("HK_point")) * DBin_outB.IinsuS_futan / 100 * 10)
                    Else
                        Ifutan_r(5) = Ifutan_r(5) + ValCheck(readerk5("HK_hutan_wari"))
                    End If
                Loop
                If readerk5.IsClosed = False Then readerk5.Close()
            End If


            ' Only subsidy 1 gives 1, and only subsidy 2 gives 2. With both, an 8-character
            ' insurer number starting with "12" (such as "12345678") gives 3, and anything else
            ' (such as "1234567") gives 4. With neither, Iheiyou keeps its previous value.
            If ReseB.Bcu_kouhi(1) = True And ReseB.Bcu_kouhi(2) = False Then
                Iheiyou = 1
            ElseIf ReseB.Bcu_kouhi(1) = False And ReseB.Bcu_kouhi(2) = True Then
                Iheiyou = 2
            ElseIf ReseB.Bcu_kouhi(1) = True And ReseB.Bcu_kouhi(2) = True Then
                If Len(DBin_outB.SinsuS_no) = 8 And Strings.Left(DBin_outB.SinsuS_no, 2) = "12" Then
                    Iheiyou = 3
                Else
                    Iheiyou = 4
                End If
            End If
        Catch ex As Exception
            ' Any failure, whether in a query, a missing column or a conversion, is shown as full
            ' exception text and then swallowed. Totals already added before the failure stay in
            ' ReseB.Ipoint_r and Ifutan_r, and the caller is not told.
            MessageBox.Show(ex.ToString)
        Finally
            ' This cleanup runs on both success and failure. Readers never opened are still
            ' Nothing and are skipped, and readers closed earlier are not closed again. The
            ' commands are disposed, but the connection is left open because it belongs to the
            ' caller.
            If readerk1 IsNot Nothing AndAlso readerk1.IsClosed = False Then readerk1.Close()
            If readerk2 IsNot Nothing AndAlso readerk2.IsClosed = False Then readerk2.Close()
            If readerk3 IsNot Nothing AndAlso readerk3.IsClosed = False Then readerk3.Close()
            If readerk4 IsNot Nothing AndAlso readerk4.IsClosed = False Then readerk4.Close()
            If readerk5 IsNot Nothing AndAlso readerk5.IsClosed = False Then readerk5.Close()
            If con01 IsNot Nothing Then con01.Dispose()
            If con02 IsNot Nothing Then con02.Dispose()
            If con03 IsNot Nothing Then con03.Dispose()
            If con04 IsNot Nothing Then con04.Dispose()
            If con05 IsNot Nothing Then con05.Dispose()
        End Try
    End Sub

#End Region

End Class
