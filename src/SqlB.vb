Option Strict On
Option Explicit On

Imports System.Data.OleDb

''' <summary>
''' Builds SELECT statements over the tables named in each function; most functions only return SQL
''' text for the caller to run, while a few run queries themselves on a connection the caller
''' supplies.
''' </summary>
Module SqlB
    ''' <summary>
    ''' Fills five parallel output arrays with one entry per hospital for one customer and month;
    ''' index i in every array refers to the same grouped row, in HO_furigana order.
    ''' </summary>
    Sub MonthHospPointArraySQL(ByRef yr_mhpaCON As OleDb.OleDbConnection, ByVal ScustID As String, ByVal Dmonth As Date, _
                                ByRef ShospID() As String, ByRef Shosp() As String, ByRef Lpoin() As Long, ByRef Lfutanwari() As Long, ByRef Lfutan() As Long)
        Dim dcmMhpa As New OleDbCommand
        Dim drdMhpa As OleDbDataReader
        Dim Ldatacount As Integer

        dcmMhpa.Connection = yr_mhpaCON
        Ldatacount = 0
        With dcmMhpa
            ' Grouping by HO_furigana, HO_telID and HO_medical gives one row per hospital.
            ' left(CO_consdate,7) keeps the "yyyy/MM" prefix of a date stored as "yyyy/MM/dd"
            ' text, so the filter selects a whole month. Futanwari_sum rounds each row's share
            ' before multiplying by ten: CO_point 123 and CO_wari 30 give Int(36.9+0.5)=37, so
            ' 370.
            .CommandText = "SELECT DISTINCT HO_furigana,hospitals.HO_telID,HO_medical,SUM(CO_point) AS Point_sum" & _
                            ",SUM(Int(CO_point * CO_wari / 100 + 0.5) * 10) AS Futanwari_sum,SUM(CO_hutan_wari) AS Futan_sum" & _
                            " FROM considerations,hospitals WHERE considerations.HO_telID=hospitals.HO_telID" & _
                            " AND left(CO_consdate,7)=?" & _
                            " AND IC_custTelID=?" & _
                            " GROUP BY HO_furigana,hospitals.HO_telID,HO_medical ORDER BY HO_furigana ASC"
            ' OleDb binds ? placeholders by position, not by name, so parameters must be added in
            ' the same order as the ? marks. The month key is the first seven characters of the
            ' date formatted as yyyy/MM/dd.
            .Parameters.AddWithValue("@month", Left(Format(Dmonth, "yyyy/MM/dd"), 7))
            ' If turns a Nothing customer ID into an empty string, so the parameter value is never
            ' null.
            .Parameters.AddWithValue("@cust", If(ScustID, ""))
        End With
        drdMhpa = dcmMhpa.ExecuteReader()
        ' The arrays are erased and rebuilt only when the query returns rows; with no rows the
        ' caller's arrays keep whatever they held before.
        If drdMhpa.HasRows Then
            Erase ShospID
            Erase Shosp
            Erase Lpoin
            Erase Lfutanwari
            Erase Lfutan
            While drdMhpa.Read() = True
                ' Each row grows every array by one with ReDim Preserve, so after n rows all five
                ' arrays run from 0 to n-1.
                ReDim Preserve ShospID(Ldatacount)
                ReDim Preserve Shosp(Ldatacount)
                ReDim Preserve Lpoin(Ldatacount)
                ReDim Preserve Lfutanwari(Ldatacount)
                ReDim Preserve Lfutan(Ldatacount)
                ShospID(Ldatacount) = StrCheck(drdMhpa("HO_telID"))
                Shosp(Ldatacount) = StrCheck(drdMhpa("HO_medical"))
                Lpoin(Ldatacount) = CLng(drdMhpa("Point_sum"))
                Lfutanwari(Ldatacount) = CLng(drdMhpa("Futanwari_sum"))
                Lfutan(Ldatacount) = CLng(drdMhpa("Futan_sum"))
                Ldatacount = Ldatacount + 1
            End While
        End If
        ' The reader is closed before the command is disposed; the connection belongs to the
        ' caller and stays open.
        If Not drdMhpa.IsClosed Then drdMhpa.Close()
        If Not dcmMhpa Is Nothing Then dcmMhpa.Dispose()
    End Sub
    ''' <summary>
    ''' Returns the same three sums as MonthHospPointArraySQL, but for one hospital, through the
    ''' ByRef Long arguments.
    ''' </summary>
    Sub MonthHospPointSQL(ByRef yr_mhpCON As OleDb.OleDbConnection, ByVal ScustID As String, ByVal Smonth As String, ByVal ShospID As String, _
                                    ByRef Lpoin As Long, ByRef Lfutanwari As Long, ByRef Lfutan As Long)
        Dim dcmMhp As New OleDbCommand
        Dim drdMhp As OleDbDataReader

        dcmMhp.Connection = yr_mhpCON
        With dcmMhp
            .CommandText = "SELECT SUM(CO_point) AS Point_sum,SUM(Int(CO_point * CO_wari / 100 + 0.5) * 10) AS Futanwari_sum" & _
                    ",SUM(CO_hutan_wari) AS Futan_sum FROM considerations WHERE HO_telID=?" & _
                    " AND left(CO_consdate,7)=? AND IC_custTelID=?"
            ' Parameters follow the ? order in the text: hospital, then month, then customer.
            ' Smonth is compared directly with left(CO_consdate,7), so it must already be the
            ' seven-character "yyyy/MM" key.
            .Parameters.AddWithValue("@hosp", If(ShospID, ""))
            .Parameters.AddWithValue("@month", If(Smonth, ""))
            .Parameters.AddWithValue("@cust", If(ScustID, ""))
        End With
        drdMhp = dcmMhp.ExecuteReader()
        ' An aggregate without GROUP BY yields a single row, so the loop body runs once. SUM over
        ' no matching records gives a database null, and each sum is passed through ValCheck
        ' before CLng.
        If drdMhp.HasRows Then
            While drdMhp.Read()
                Lpoin = CLng(ValCheck(drdMhp("Point_sum")))
                Lfutanwari = CLng(ValCheck(drdMhp("Futanwari_sum")))
                Lfutan = CLng(ValCheck(drdMhp("Futan_sum")))
            End While
        End If
        If Not drdMhp.IsClosed Then drdMhp.Close()
        If Not dcmMhp Is Nothing Then dcmMhp.Dispose()
    End Sub
    ''' <summary>
    ''' Returns SQL text for a customer's considerations in the month of Smonth, ordered by
    ''' CO_consdate. It runs a query itself only when a doctor name is given, to find that doctor's
    ''' hospitals.
    ''' </summary>
    Function MonthConsSQL(ByRef yr_mcsCON As OleDb.OleDbConnection, ByRef Scust As String, ByRef Sdoct As String, ByRef Smonth As String) As String
        Dim Scom As String
        Dim dcmMcs As OleDbCommand
        Dim drdMcs As OleDbDataReader
        Dim Shosp As String = ""

        Scom = ""
        ' A Smonth that IsDate rejects leaves Scom empty, so the caller receives an empty string.
        If IsDate(Smonth) = False Then
        Else
            If Sdoct = "" Then
                Scom = "SELECT * FROM considerations WHERE IC_custTelID='" & Scust & "'" & _
                       " AND left(CO_consdate,7)='" & Left(Format(CDate(Smonth), "yyyy/MM/dd"), 7) & "' ORDER BY CO_consdate"
            Else
                dcmMcs = New OleDbCommand
                '病院指定の時は医師も検索考慮入れる
                dcmMcs.Connection = yr_mcsCON
                ' Joins doctors to hospitals through DHDs and returns every HO_telID linked to a
                ' doctor with the given DO_name; the name goes in as a positional parameter.
                dcmMcs.CommandText = "SELECT HO_telID FROM doctors,hospitals,DHDs WHERE HO_telID=HO_kID AND DO_doctID=DO_kID AND DO_name=?"
                dcmMcs.Parameters.AddWithValue("@doct", Sdoct)
                drdMcs = dcmMcs.ExecuteReader()
                If drdMcs.HasRows Then
                    While drdMcs.Read = True
                        ' Shosp collects a leading-comma list of quoted IDs, and Mid(Shosp, 2)
                        ' drops that first comma. For IDs A and B, Shosp becomes ",'A','B'" and
                        ' the IN list becomes "'A','B'".
                        Shosp = Shosp & ",'" & CStr(drdMcs("HO_telID")) & "'"
                        ' Scom is rebuilt on every row, so the statement left after the loop
                        ' covers all hospitals found. If the doctor has no hospitals, Scom stays
                        ' empty.
                        Scom = "SELECT * FROM considerations WHERE IC_custTelID='" & Scust & "'" & _
                               " AND HO_telID IN (" & Mid(Shosp, 2) & ")" & _
                               " AND left(CO_consdate,7)='" & Left(Format(CDate(Smonth), "yyyy/MM/dd"), 7) & "' ORDER BY CO_consdate"
                    End While
                End If
                If Not drdMcs.IsClosed Then drdMcs.Close()
                If Not dcmMcs Is Nothing Then dcmMcs.Dispose()
            End If
        End If
        ' The returned text embeds Scust and the month as quoted literals rather than
        ' placeholders, so the caller executes it without adding parameters.
        MonthConsSQL = Scom
    End Function
    ''' <summary>
    ''' Lists each drug line of one consideration with its registration and doctor name. Ordering by
    ''' CR_ID then DR_ID keeps each registration's drug rows together, in DR_ID order.
    ''' </summary>
    Function DrugConsSQL(ByVal Sco_id As String) As String
        Dim Scom As String
        ' The nested INNER JOINs link drug_regis to cons_regis on CR_ID, cons_regis to DHDs on
        ' CR_dhdID, and DHDs to doctors on DO_kID.
        Scom = "SELECT cons_regis.CR_ID,CR_duringday,DO_name,CR_kata,CR_nomikata,CR_kaisuu,D_ID,DR_yakka,DR_kosuu,DR_futan,DR_data" & _
                ",CR_C_kubun,CR_C_index,CR_C_charge,CR_D_charge,CR_add,DR_yakka,CR_kouhi1,CR_kouhi2,CR_kouhi3,CR_bunkatu,CR_reserve" & _
                " FROM doctors INNER JOIN (DHDs INNER JOIN (cons_regis" & _
                " INNER JOIN drug_regis ON drug_regis.CR_ID=cons_regis.CR_ID) ON cons_regis.CR_dhdID=DHDs.DHD_ID) ON DHDs.DO_kID=doctors.DO_doctID" & _
                " WHERE CO_ID='" & Sco_id & "'" & _
                " ORDER BY cons_regis.CR_ID,drug_regis.DR_ID"
        DrugConsSQL = Scom
    End Function
    ''' <summary>
    ''' Works like MonthConsSQL, but matches CO_consdate to one exact day in yyyy/MM/dd form and
    ''' orders by CO_ID.
    ''' </summary>
    Function DayConsSQL(ByRef yr_dcsCON As OleDb.OleDbConnection, ByRef Scust As String, ByRef Sdoct As String, ByRef Smonth As String) As String
        Dim Scom As String
        Dim dcmDcs As OleDbCommand
        Dim drdDcs As OleDbDataReader
        Dim Shosp As String = ""

        Scom = ""
        ' There is no IsDate check here, so Smonth must be a value CDate accepts, or CDate raises
        ' an InvalidCastException.
        If Sdoct = "" Then
            Scom = "SELECT * FROM considerations WHERE IC_custTelID='" & Scust & "'" & _
                   " AND CO_consdate='" & Format(CDate(Smonth), "yyyy/MM/dd") & "' ORDER BY CO_ID"
        Else
            dcmDcs = New OleDbCommand
            '病院指定の時は医師も検索考慮入れる
            dcmDcs.Connection = yr_dcsCON
            dcmDcs.CommandText = "SELECT HO_telID FROM doctors,hospitals,DHDs WHERE HO_telID=HO_kID AND DO_doctID=DO_kID AND DO_name=?"
            dcmDcs.Parameters.AddWithValue("@doct", Sdoct)
            drdDcs = dcmDcs.ExecuteReader()
            If drdDcs.HasRows Then
                While drdDcs.Read = True
                    ' Builds the IN list the same way as MonthConsSQL: a leading comma per ID,
                    ' removed by Mid(Shosp, 2).
                    Shosp = Shosp & ",'" & CStr(drdDcs("HO_telID")) & "'"
                    Scom = "SELECT * FROM considerations WHERE IC_custTelID='" & Scust & "'" & _
                           " AND HO_telID IN (" & Mid(Shosp, 2) & ")" & _
                           " AND CO_consdate='" & Format(CDate(Smonth), "yyyy/MM/dd") & "' ORDER BY CO_ID"
                End While
            End If
            If Not drdDcs.IsClosed Then drdDcs.Close()
            If Not dcmDcs Is Nothing Then dcmDcs.Dispose()
        End If
        DayConsSQL = Scom
    End Function
    ''' <summary>
    ''' Sfilde becomes the select list and SHquery picks the WHERE condition. Case 1 matches the
    ''' customer ID as a quoted literal. Case 2 leaves a ? for a customer-name parameter that the
    ''' caller must add to the command. Case 3 uses Sdata as the whole condition.
    ''' </summary>
    Function SdataCustSQL(ByVal Sfilde As String, _
                        ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        ' Any SHquery other than 1 to 3 leaves SpriStr empty, so the text ends with "WHERE ".
        Select Case SHquery
            Case 1
                SpriStr = "IC_custTelID ='" & Sdata & "'"
            Case 2
                SpriStr = "IC_customer =?"
            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM insu_custs WHERE " & SpriStr
        SdataCustSQL = Scom
    End Function
    ''' <summary>
    ''' Makes the same three-way choice as SdataCustSQL against hospitals, but case 2 embeds the
    ''' medical name as a quoted literal instead of a placeholder.
    ''' </summary>
    Function HospSQL(ByVal Sfilde As String, _
                ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "HO_telID ='" & Sdata & "'"
            Case 2
                SpriStr = "HO_medical ='" & Sdata & "'"
            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM hospitals WHERE " & SpriStr
        HospSQL = Scom
    End Function
    ''' <summary>
    ''' Case 2 leaves a ? placeholder, so the caller must bind the doctor name before executing.
    ''' </summary>
    Function DoctSQL(ByVal Sfilde As String, _
                    ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "DO_doctID ='" & Sdata & "'"
            Case 2
                SpriStr = "DO_name =?"
            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM doctors WHERE " & SpriStr
        DoctSQL = Scom
    End Function
    ''' <summary>
    ''' DE_ID is inserted without quotes, so for case 1 Sdata must already be numeric SQL text;
    ''' DE_name in case 2 is quoted.
    ''' </summary>
    Function DepaSQL(ByVal Sfilde As String, _
                ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "DE_ID =" & Sdata
            Case 2
                SpriStr = "DE_name ='" & Sdata & "'"
            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM departments WHERE " & SpriStr
        DepaSQL = Scom
    End Function
    ''' <summary>
    ''' Only cases 1 and 3 set a condition here; case 2 sets nothing and behaves like any unknown
    ''' value.
    ''' </summary>
    Function ConsSQL(ByVal Sfilde As String, _
                    ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "CO_ID ='" & Sdata & "'"
            Case 2

            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM considerations WHERE " & SpriStr
        ConsSQL = Scom
    End Function
    ''' <summary>
    ''' SHquery defaults to 1, which puts ORDER BY CR_ID inside the condition so a consideration's
    ''' rows come back in CR_ID order.
    ''' </summary>
    Function ConsRegiSQL(ByVal Sfilde As String, _
            ByVal Sdata As String, Optional ByVal SHquery As Integer = 1) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "CO_ID ='" & Sdata & "' ORDER BY CR_ID"
            Case 2

            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM cons_regis WHERE " & SpriStr
        ConsRegiSQL = Scom
    End Function
    ''' <summary>
    ''' Case 1 compares CR_ID unquoted, so Sdata must be a numeric literal, and it sorts the drug
    ''' rows by DR_ID.
    ''' </summary>
    Function DrugRegiSQL(ByVal Sfilde As String, _
                    ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "CR_ID =" & Sdata & " ORDER BY DR_ID"
            Case 2

            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM drug_regis WHERE " & SpriStr
        DrugRegiSQL = Scom
    End Function
    ''' <summary>
    ''' Looks up receipts by quoted RE_ID, or by a raw condition in case 3.
    ''' </summary>
    Function ReceptSQL(ByVal Sfilde As String, _
                    ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "RE_ID ='" & Sdata & "'"
            Case 2

            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM recepts WHERE " & SpriStr
        ReceptSQL = Scom
    End Function
    ''' <summary>
    ''' SHno picks both the table and the key column. Format with an empty format string gives the
    ''' plain number, so SHno 2 yields table kouhi2s and column K2_ID.
    ''' </summary>
    Function KouhiSQL(ByVal Sfilde As String, _
                ByVal Sdata As String, ByVal SHquery As Integer, ByVal SHno As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "K" & Format(SHno, "") & "_ID =" & Sdata
            Case 2
                ' Case 2 selects every row of that numbered table for one consideration.
                SpriStr = "CO_ID ='" & Sdata & "'"
            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM kouhi" & Format(SHno, "") & "s WHERE " & SpriStr
        KouhiSQL = Scom
    End Function
    ''' <summary>
    ''' Case 1 matches HK_ID as a number; case 2 matches the consideration ID as quoted text.
    ''' </summary>
    Function HokenSQL(ByVal Sfilde As String, _
                    ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "HK_ID =" & Sdata
            Case 2
                SpriStr = "CO_ID ='" & Sdata & "'"
            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM hokens WHERE " & SpriStr
        HokenSQL = Scom
    End Function
    ''' <summary>
    ''' PU_ID is compared unquoted, so Sdata must be numeric text.
    ''' </summary>
    Function PublicSQL(ByVal Sfilde As String, _
                    ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "PU_ID =" & Sdata
            Case 2

            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM publics WHERE " & SpriStr
        PublicSQL = Scom
    End Function

    ''' <summary>
    ''' Follows the PublicSQL pattern against insurances, with IN_ID compared unquoted.
    ''' </summary>
    Function InsuranceSQL(ByVal Sfilde As String, _
                  ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "IN_ID =" & Sdata
            Case 2

            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM insurances WHERE " & SpriStr
        InsuranceSQL = Scom
    End Function
    ''' <summary>
    ''' Unlike the builders above, this runs its query on the caller's connection inside the
    ''' caller's transaction. It returns one value as a string rather than SQL text.
    ''' </summary>
    Function SdataGenmenSQL(ByRef yr_sgsCON As OleDb.OleDbConnection, ByRef yr_sgsTRN As OleDb.OleDbTransaction, ByVal Sfilde As String, _
                  ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim dcmSgs As New OleDbCommand
        Dim drdSgs As OleDbDataReader
        Dim SpriStr As String

        ' The result stays an empty string when no row matches, or when anything in the Try
        ' raises, since the Catch discards the exception.
        SdataGenmenSQL = ""

        Try
            dcmSgs.Connection = yr_sgsCON
            dcmSgs.Transaction = yr_sgsTRN

            SpriStr = ""
            Select Case SHquery
                Case 1
                    SpriStr = "GE_ID = " & Sdata
                Case 2
                    SpriStr = "IN_ID = " & Sdata
                Case 3
                    SpriStr = Sdata
            End Select
            ' Sfilde is also used below as the reader's column index, so it must be a single
            ' column name the reader can look up, not a list.
            dcmSgs.CommandText = "SELECT " & Sfilde & " FROM genmens WHERE " & SpriStr

            drdSgs = dcmSgs.ExecuteReader
            ' Each row overwrites the result, so with several matching rows the last one read is
            ' returned.
            While drdSgs.Read = True
                SdataGenmenSQL = Format(drdSgs(Sfilde), "")
            End While
            If drdSgs.IsClosed = False Then
                drdSgs.Close()
            End If

        Catch ex As Exception

        Finally
            ' Finally disposes the command whether or not the query succeeded; the transaction and
            ' connection stay with the caller.
            If dcmSgs Is Nothing = False Then
                dcmSgs.Dispose()
            End If
        End Try
    End Function
    ''' <summary>
    ''' SHno chooses the table joined to DHDs: 1 hospitals, 2 doctors, 3 departments. Sdata is an
    ''' unquoted DHD_ID, so Sfilde f, SHno 2 and Sdata 5 give "SELECT f FROM doctors,DHDs WHERE
    ''' DO_kID=DO_doctID AND DHD_ID=5".
    ''' </summary>
    Function DHDSQL(ByVal Sfilde As String, _
                    ByVal Sdata As String, ByVal SHno As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        ' Any other SHno leaves SpriStr empty, so nothing follows FROM.
        Select Case SHno
            Case 1
                SpriStr = "hospitals,DHDs WHERE HO_kID=HO_telID AND DHD_ID=" & Sdata
            Case 2
                SpriStr = "doctors,DHDs WHERE DO_kID=DO_doctID AND DHD_ID=" & Sdata
            Case 3
                SpriStr = "departments,DHDs WHERE DE_kID=DE_ID AND DHD_ID=" & Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM " & SpriStr
        DHDSQL = Scom
    End Function
    ''' <summary>
    ''' The chosen condition is appended after the join with AND, so a case 3 Sdata must be a bare
    ''' condition without a leading AND or WHERE. RE_ID is qualified in case 1 because both tables
    ''' carry it.
    ''' </summary>
    Function ConsReceSQL(ByVal Sfilde As String, _
                    ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "recepts.RE_ID='" & Sdata & "'"
            Case 2

            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM considerations,recepts WHERE considerations.RE_ID=recepts.RE_ID AND " & SpriStr
        ConsReceSQL = Scom
    End Function
    ''' <summary>
    ''' Joins considerations to the kouhi table numbered by SHno on CO_ID, then adds the condition
    ''' chosen by SHquery.
    ''' </summary>
    Function ConsKouhiSQL(ByVal Sfilde As String, _
                ByVal Sdata As String, ByVal SHquery As Integer, ByVal SHno As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "CO_ID ='" & Sdata & "'"
            Case 2
                SpriStr = "RE_ID ='" & Sdata & "'"
            Case 3
                SpriStr = Sdata
        End Select
        ' Format(SHno, "") is applied for both FROM and the join, so the table names agree; SHno 1
        ' gives kouhi1s in both places.
        Scom = "SELECT " & Sfilde & " FROM considerations,kouhi" & Format(SHno, "") & "s WHERE considerations.CO_ID=kouhi" & Format(SHno, "") & "s.CO_ID AND " & SpriStr
        ConsKouhiSQL = Scom
    End Function

    ''' <summary>
    ''' Follows the same pattern over cons_regis joined to drug_regis on CR_ID. Case 1 filters by
    ''' quoted CO_ID and case 2 by unquoted CR_ID.
    ''' </summary>
    Function ConsregiDrugregiSQL(ByVal Sfilde As String, ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        SpriStr = ""
        Scom = ""
        Select Case SHquery
            Case 1
                SpriStr = "CO_ID ='" & Sdata & "'"
            Case 2
                SpriStr = "CR_ID =" & Sdata
            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM cons_regis,drug_regis WHERE drug_regis.CR_ID=cons_regis.CR_ID AND " & SpriStr
        ConsregiDrugregiSQL = Scom
    End Function

    ''' <summary>
    ''' Both keyed cases filter one drug's enterDrs rows. Case 1 orders oldest period first and case
    ''' 2 newest first, with END_ID breaking ties in the same direction.
    ''' </summary>
    Function StockEnterSQL(ByVal Sfilde As String, ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SQLCom As String

        Scom = ""
        Select Case SHquery
            Case 1
                Scom = "END_dr_ID=" & Sdata & " ORDER BY END_period ASC,END_ID ASC"
            Case 2
                Scom = "END_dr_ID=" & Sdata & " ORDER BY END_period DESC,END_ID DESC"
            Case 3
                Scom = Sdata
        End Select
        SQLCom = "SELECT " & Sfilde & " FROM enterDrs WHERE " & Scom
        StockEnterSQL = SQLCom
    End Function
    ''' <summary>
    ''' Case 1 matches PA_ID as a number; case 2 sets no condition.
    ''' </summary>
    Function StockPackSQL(ByVal Sfilde As String, ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SQLCom As String

        Scom = ""
        Select Case SHquery
            Case 1
                Scom = "PA_ID=" & Sdata
            Case 2

            Case 3
                Scom = Sdata
        End Select
        SQLCom = "SELECT " & Sfilde & " FROM packings WHERE " & Scom

        StockPackSQL = SQLCom
    End Function
    ''' <summary>
    ''' Case 2 leaves a ? for the drug name, so the caller must bind it.
    ''' </summary>
    Function StockDrugSQL(ByVal Sfilde As String, ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SQLCom As String

        Scom = ""
        SQLCom = ""
        Select Case SHquery
            Case 1
                Scom = "DR_ID=" & Sdata
            Case 2
                Scom = "DR_name=?"
            Case 3
                Scom = Sdata
        End Select
        SQLCom = "SELECT " & Sfilde & " FROM drugs WHERE " & Scom

        StockDrugSQL = SQLCom
    End Function
    ''' <summary>
    ''' ST_dr_ID and ST_regulations are both compared unquoted, so Sdata must be numeric text in
    ''' cases 1 and 2.
    ''' </summary>
    Function StockSQL(ByVal Sfilde As String, ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SQLCom As String

        Scom = ""
        Select Case SHquery
            Case 1
                Scom = "ST_dr_ID=" & Sdata
            Case 2
                Scom = "ST_regulations=" & Sdata
            Case 3
                Scom = Sdata
        End Select
        SQLCom = "SELECT " & Sfilde & " FROM stocks WHERE " & Scom

        StockSQL = SQLCom
    End Function
    ''' <summary>
    ''' The base text already has a WHERE with the join condition and a trailing space, so every
    ''' fragment, including a case 3 Sdata, must start with AND or ORDER BY.
    ''' </summary>
    Function StockEnterEnDrSQL(ByVal Sfilde As String, ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SQLCom As String

        Scom = ""
        Select Case SHquery
            Case 1
                ' Sdata 7 gives "... WHERE EN_ID=END_en_ID AND END_dr_ID=7 ORDER BY END_period
                ' ASC,END_ID ASC".
                Scom = "AND END_dr_ID=" & Sdata & " ORDER BY END_period ASC,END_ID ASC"
            Case 2
                Scom = "AND END_dr_ID=" & Sdata & " ORDER BY END_period DESC,END_ID DESC"
            Case 3
                Scom = Sdata
        End Select
        SQLCom = "SELECT " & Sfilde & " FROM enters,enterDrs WHERE EN_ID=END_en_ID " & Scom

        StockEnterEnDrSQL = SQLCom
    End Function
    ''' <summary>
    ''' Joins drugs to stocks on DR_ID, with fragments starting with AND as in StockEnterEnDrSQL.
    ''' Case 1 uses a quoted DR_resecode and case 2 a ? name parameter the caller must bind.
    ''' </summary>
    Function StockStockDrugSQL(ByVal Sfilde As String, ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SQLCom As String

        Scom = ""
        Select Case SHquery
            Case 1
                Scom = "AND DR_resecode='" & Sdata & "'"
            Case 2
                Scom = "AND DR_name=?"
            Case 3
                Scom = Sdata
        End Select
        SQLCom = "SELECT " & Sfilde & " FROM drugs,stocks WHERE DR_ID=ST_dr_ID " & Scom
        StockStockDrugSQL = SQLCom
    End Function
    ''' <summary>
    ''' D_name in case 2 is not quoted, so Sdata must already carry its own quotes. Case 4 excludes
    ''' one D_ID; Sdata 3 gives "NOT D_ID=3".
    ''' </summary>
    Function DrugSQL(ByVal Sfilde As String, ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim SpriScom As String
        Dim SpriStr As String

        SpriScom = ""
        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "D_ID=" & Sdata
            Case 2
                SpriStr = "D_name=" & Sdata
            Case 3
                SpriStr = Sdata
            Case 4
                SpriStr = "NOT D_ID=" & Sdata
        End Select

        SpriScom = "SELECT " & Sfilde & " FROM DrugDatas WHERE " & SpriStr

        DrugSQL = SpriScom
    End Function
    ''' <summary>
    ''' Mirrors DrugSQL against DrugGenerals with G_ID and G_name, including the NOT form in case 4.
    ''' </summary>
    Function GeneralSQL(ByVal Sfilde As String, ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim SpriScom As String
        Dim SpriStr As String

        SpriScom = ""
        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "G_ID=" & Sdata
            Case 2
                SpriStr = "G_name=" & Sdata
            Case 3
                SpriStr = Sdata
            Case 4
                SpriStr = "NOT G_ID=" & Sdata
        End Select

        SpriScom = "SELECT " & Sfilde & " FROM DrugGenerals WHERE " & SpriStr

        GeneralSQL = SpriScom
    End Function

    ''' <summary>
    ''' Case 1 matches YA_ID as quoted text; case 3 takes Sdata as the full condition, and case 2
    ''' sets none.
    ''' </summary>
    Function YakurekiSQL(ByVal Sfilde As String, ByVal Sdata As String, ByVal SHquery As Integer) As String
        Dim Scom As String
        Dim SpriStr As String

        Scom = ""
        SpriStr = ""
        Select Case SHquery
            Case 1
                SpriStr = "YA_ID='" & Sdata & "'"
            Case 2

            Case 3
                SpriStr = Sdata
        End Select
        Scom = "SELECT " & Sfilde & " FROM yakurekis WHERE " & SpriStr
        YakurekiSQL = Scom

    End Function

End Module
