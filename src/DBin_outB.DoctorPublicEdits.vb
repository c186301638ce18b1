' Edits doctor rows and finds or creates rows in the publics and lo_publics tables through OleDb.
' The SQL is built by string concatenation, with single quotes doubled and numeric fields passed
' through Val. UpdateDoctInOut runs on a connection it is given, while the public-expense
' functions reuse an OleDbCommand owned by the caller and replace its CommandText for each
' statement. UpdateCustPubInOut orders up to four public-expense entries by InsuB.SKouhiData, then
' calls EditPublicInOut once per slot to turn each entry into a PU_ID.
Imports System.Data.OleDb

Partial Module DBin_outB

    '-------- ドクター追加・編集 --------------------------
    Public Function UpdateDoctInOut(ByRef yr_udioCON As OleDbConnection, ByVal Sdoct_id As String,
                                    ByVal Sdoct_name As String, ByVal Sdoct_furigana As String, ByVal Sdc_ID As String) As Boolean
        Dim Ival As Integer
        Dim rtn As Boolean = False

        ' Half-width spaces become full-width ones before both the check and the UPDATE, so the
        ' InsuB.BoolField2BytInsu check and the stored name see the same text.
        Sdoct_name = Sdoct_name.Replace(" ", "　")

        ' When InsuB.BoolField2BytInsu returns True for this name against doctors.DO_name, nothing
        ' is written, the cursor is reset and the function returns False.
        If InsuB.BoolField2BytInsu(yr_udioCON, "doctors", "DO_name", Sdoct_name) Then
            Windows.Forms.Cursor.Current = Cursors.Default
        Else
            Dim yr_udioCMD As New OleDbCommand

            yr_udioCMD.Connection = yr_udioCON
            ' The row is found by its current ID (Sdc_ID) while DO_doctID is set to Sdoct_id, so
            ' this can also change the ID. Doubling each quote turns a value such as it's into
            ' it''s inside the literal.
            yr_udioCMD.CommandText = "UPDATE doctors SET " &
                                    "DO_doctID='" & Replace(Sdoct_id, "'", "''") & "'," &
                                    "DO_name='" & Replace(Sdoct_name, "'", "''") & "'," &
                                    "DO_furigana='" & Replace(Sdoct_furigana, "'", "''") & "' " &
                              "WHERE DO_doctID='" & Replace(Sdc_ID, "'", "''") & "'"
            Ival = yr_udioCMD.ExecuteNonQuery()
            If yr_udioCMD IsNot Nothing Then yr_udioCMD.Dispose()
            ' True is returned once the statement runs, even if no row had DO_doctID equal to
            ' Sdc_ID; Ival holds the affected count but is not checked.
            rtn = True

        End If

        Return rtn
    End Function

    '------- 公費の照会・追加 ---------------
    Public Function EditPublicInOut(ByRef yr_epioCMD As OleDbCommand, ByVal Spub_No As String, ByVal Spub_zyukyu As String,
                                    ByVal Spub_futan As String, ByVal Spub_nini As String, ByVal Spub_zyou As String) As Integer
        Dim rtn As Integer = 0
        Dim reccnt As Integer
        Dim dbRd As OleDbDataReader
        Dim Ival As Integer

        ' Any exception is passed on to the caller.
        Try
            ' An empty public number skips all database work and returns 0. Unused slots passed
            ' from UpdateCustPubInOut rely on this.
            If Spub_No <> "" Then
                reccnt = 0
                ' A match needs all five fields equal. The rate and limit go through Val, so
                ' "12abc" is compared as 12 and non-numeric text as 0.
                yr_epioCMD.CommandText = "SELECT * FROM publics WHERE PU_No='" & Replace(Spub_No, "'", "''") & "' AND PU_bangou='" & Replace(Spub_zyukyu, "'", "''") &
                                            "' AND PU_rate=" & Val(Spub_futan) & " AND PU_nini='" & Replace(Spub_nini, "'", "''") &
                                            "' AND PU_itibu=" & Val(Spub_zyou)
                dbRd = yr_epioCMD.ExecuteReader()
                ' If several rows match, the loop leaves the ID of the last row read.
                While dbRd.Read
                    reccnt = Convert.ToInt32(ValCheck(dbRd.Item("PU_ID")))
                End While
                ' The reader is closed before the same command runs the INSERT or the MAX query.
                If dbRd.IsClosed = False Then dbRd.Close()

                If reccnt > 0 Then
                    rtn = reccnt
                Else
                    ' New rows always get an empty string in PU_recerve.
                    yr_epioCMD.CommandText = "INSERT INTO publics (PU_No,PU_bangou,PU_rate,PU_nini,PU_itibu,PU_recerve) " &
                                                    "VALUES ('" & Replace(Spub_No, "'", "''") & "','" & Replace(Spub_zyukyu, "'", "''") & "'," & Val(Spub_futan) &
                                                   ",'" & Replace(Spub_nini, "'", "''") & "'," & Val(Spub_zyou) & ",'')"
                    Ival = yr_epioCMD.ExecuteNonQuery()
                    ' Lets the UI process pending messages between the insert and the read-back.
                    Application.DoEvents()

                    ' The new row's ID is taken as the largest PU_ID in the table. This holds only
                    ' if no row with a higher ID was added in between.
                    yr_epioCMD.CommandText = "SELECT MAX(PU_ID) AS max_ID FROM publics"
                    dbRd = yr_epioCMD.ExecuteReader()
                    While dbRd.Read
                        ' The Object value is assigned directly, relying on implicit conversion to
                        ' Integer.
                        rtn = dbRd.Item("max_ID")
                    End While
                    If dbRd.IsClosed = False Then dbRd.Close()
                End If
            End If
        Catch ex As Exception
            Throw
        Finally

        End Try

        Return rtn
    End Function

    '------- 自治体公費の照会・追加 ---------------
    Public Function EditLocalPublicInOut(ByRef yr_elpioCMD As OleDbCommand, ByVal Slo_kigou As String, ByVal Slo_No As String,
                                         ByVal Slo_zyukyu As String, ByVal Slo_futan As String, ByVal Slo_zyougen As String,
                                         ByVal Slo_mozi As String) As Integer
        Dim rtn As Integer = 0
        Dim reccnt As Integer
        Dim dbRd As OleDbDataReader
        Dim Ival As Integer

        Try
            ' Same find-or-insert as EditPublicInOut, keyed on Slo_kigou being nonempty; otherwise
            ' it returns 0 without querying.
            If Slo_kigou <> "" Then
                reccnt = 0
                ' All six fields must match. LO_wari and LO_gendo are compared as numbers via Val,
                ' and the others as quoted text.
                yr_elpioCMD.CommandText = "SELECT * FROM lo_publics WHERE LO_kigou='" & Replace(Slo_kigou, "'", "''") & "' AND LO_No='" & Replace(Slo_No, "'", "''") &
                                            "' AND LO_bangou='" & Replace(Slo_zyukyu, "'", "''") & "' AND LO_wari=" & Val(Slo_futan) &
                                            " AND LO_gendo=" & Val(Slo_zyougen) & " AND LO_mozi='" & Replace(Slo_mozi, "'", "''") & "'"
                dbRd = yr_elpioCMD.ExecuteReader()
                While dbRd.Read
                    reccnt = Convert.ToInt32(ValCheck(dbRd.Item("LO_ID")))
                End While
                If dbRd.IsClosed = False Then dbRd.Close()

                If reccnt > 0 Then
                    rtn = reccnt
                Else
                    yr_elpioCMD.CommandText = "INSERT INTO lo_publics (LO_kigou,LO_No,LO_bangou,LO_wari,LO_gendo,LO_mozi,LO_recerve) " &
                                              "VALUES ('" & Replace(Slo_kigou, "'", "''") & "','" & Replace(Slo_No, "'", "''") & "','" & Replace(Slo_zyukyu, "'", "''") & "'," & Val(Slo_futan) &
                                              "," & Val(Slo_zyougen) & ",'" & Replace(Slo_mozi, "'", "''") & "','')"
                    Ival = yr_elpioCMD.ExecuteNonQuery()
                    Application.DoEvents()

                    ' As in EditPublicInOut, the new LO_ID is read back as the table maximum,
                    ' after the earlier reader has been closed.
                    yr_elpioCMD.CommandText = "SELECT MAX(LO_ID) AS max_ID FROM lo_publics"
                    dbRd = yr_elpioCMD.ExecuteReader()
                    While dbRd.Read
                        rtn = dbRd.Item("max_ID")
                    End While
                    If dbRd.IsClosed = False Then dbRd.Close()
                End If
            End If
        Catch ex As Exception
            Throw
        Finally

        End Try

        Return rtn
    End Function

    ''' <summary>
    ''' Fills the four PU_ID outputs from up to four public-expense entries, ordered by their first
    ''' match in InsuB.SKouhiData rather than by argument position. Each SKouhiData column is tested
    ''' against the entries in argument order 1 to 4, and only the first match for that column takes
    ''' the next StorePub row. Example: if Spub3_No matches column 0 and Spub1_No matches column 2,
    ''' row 0 holds entry 3 and row 1 holds entry 1, so Lid1 gets entry 3's ID and Lid2 gets entry
    ''' 1's.
    ''' </summary>
    Public Function UpdateCustPubInOut(ByRef yr_ucpioCMD As OleDbCommand, ByVal Shoken As String, ByVal Ssityou As String, ByVal Spub1_No As String, ByVal Spub1_zyukyu As String,
                                       ByVal Spub1_futan As String, ByVal Spub1_nini As String, ByVal Spub1_zyou As String, ByVal Spub2_No As String, ByVal Spub2_zyukyu As String,
                                       ByVal Spub2_futan As String, ByVal Spub2_nini As String, ByVal Spub2_zyou As String, ByVal Spub3_No As String, ByVal Spub3_zyukyu As String,
                                       ByVal Spub3_futan As String, ByVal Spub3_nini As String, ByVal Spub3_zyou As String, ByVal Spub4_No As String, ByVal Spub4_zyukyu As String,
                                       ByVal Spub4_futan As String, ByVal Spub4_nini As String, ByVal Spub4_zyou As String, ByRef Lid1 As Integer, ByRef Lid2 As Integer,
                                       ByRef Lid3 As Integer, ByRef Lid4 As Integer, ByRef LidL As Integer) As Boolean
        Dim blFlag As Boolean
        Dim cnt, pos As Integer
        ' Four rows (slots) by five columns, holding the No, zyukyu, futan, nini and zyou values
        ' of one entry.
        Dim StorePub(3, 4) As String
        Dim rtn As Boolean = False

        ' The outputs are zeroed first, so the caller sees 0 for any slot left unfilled, including
        ' when nothing matches.
        Lid1 = 0
        Lid2 = 0
        Lid3 = 0
        Lid4 = 0
        LidL = 0
        pos = 0

        For cnt = 0 To UBound(InsuB.SKouhiData, 2)
            blFlag = False

            If Len(Spub1_No) > 0 Then
                If InsuB.BoolKouhiDataInsu(Spub1_No, InsuB.SKouhiData(1, cnt), InsuB.SKouhiData(16, cnt)) Then
                    StorePub(pos, 0) = Spub1_No
                    StorePub(pos, 1) = Spub1_zyukyu
                    StorePub(pos, 2) = Spub1_futan
                    StorePub(pos, 3) = Spub1_nini
                    StorePub(pos, 4) = Spub1_zyou
                    blFlag = True
                End If
            End If

            If Len(Spub2_No) > 0 Then
                ' And does not short-circuit, so BoolKouhiDataInsu is still called after an
                ' earlier match; Not blFlag only blocks the store. The same entry can fill several
                ' rows if it matches several columns.
                If InsuB.BoolKouhiDataInsu(Spub2_No, InsuB.SKouhiData(1, cnt), InsuB.SKouhiData(16, cnt)) And Not blFlag Then
                    StorePub(pos, 0) = Spub2_No
                    StorePub(pos, 1) = Spub2_zyukyu
                    StorePub(pos, 2) = Spub2_futan
                    StorePub(pos, 3) = Spub2_nini
                    StorePub(pos, 4) = Spub2_zyou
                    blFlag = True
                End If
            End If

            If Len(Spub3_No) > 0 Then
                If InsuB.BoolKouhiDataInsu(Spub3_No, InsuB.SKouhiData(1, cnt), InsuB.SKouhiData(16, cnt)) And Not blFlag Then
                    StorePub(pos, 0) = Spub3_No
                    StorePub(pos, 1) = Spub3_zyukyu
                    StorePub(pos, 2) = Spub3_futan
                    StorePub(pos, 3) = Spub3_nini
                    StorePub(pos, 4) = Spub3_zyou
                    blFlag = True
                End If
            End If

            If Len(Spub4_No) > 0 Then
                If InsuB.BoolKouhiDataInsu(Spub4_No, InsuB.SKouhiData(1, cnt), InsuB.SKouhiData(16, cnt)) And Not blFlag Then
                    StorePub(pos, 0) = Spub4_No
                    StorePub(pos, 1) = Spub4_zyukyu
                    StorePub(pos, 2) = Spub4_futan
                    StorePub(pos, 3) = Spub4_nini
                    StorePub(pos, 4) = Spub4_zyou
                    blFlag = True
                End If
            End If

            If blFlag Then
                pos += 1
                ' At most four rows are filled; the loop ends once the fourth is stored.
                If pos > 3 Then Exit For
            End If
        Next cnt

        ' Both conditions hold only when no column matched. In that case the message is shown and
        ' the outputs stay 0.
        If pos = 0 And Len(StorePub(0, 0)) = 0 Then
            MsgBox("公費データが登録されませんでした。")
        Else
            ' Rows never filled hold Nothing, which VB compares equal to "", so EditPublicInOut
            ' returns 0 for them. Exceptions from EditPublicInOut propagate out of this function.
            Lid1 = EditPublicInOut(yr_ucpioCMD, StorePub(0, 0), StorePub(0, 1), StorePub(0, 2), StorePub(0, 3), StorePub(0, 4))
            Lid2 = EditPublicInOut(yr_ucpioCMD, StorePub(1, 0), StorePub(1, 1), StorePub(1, 2), StorePub(1, 3), StorePub(1, 4))
            Lid3 = EditPublicInOut(yr_ucpioCMD, StorePub(2, 0), StorePub(2, 1), StorePub(2, 2), StorePub(2, 3), StorePub(2, 4))
            Lid4 = EditPublicInOut(yr_ucpioCMD, StorePub(3, 0), StorePub(3, 1), StorePub(3, 2), StorePub(3, 3), StorePub(3, 4))
        End If

        ' True is returned on every path that completes, including the path where nothing matched.
        rtn = True

        Return rtn
    End Function
End Module
