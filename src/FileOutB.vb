' Turns the current prescription held in the shared InsuDataB arrays (slot IpresNo) into text
' output, and keeps a log of stock deductions that are waiting to be booked. FUKUYAKU_OUT builds a
' tab-separated text with a header line, one line per drug with a dose column for each time of
' day, and a closing message line, then writes it to FukuTemp\Tyouzai.dat. Stock_No_Entry appends
' CSV lines to StNoEntry.dat. Stock_Reflect_No_Entry reads those lines back in the same field
' order, books each line whose drug code matches exactly one drugs row, and rewrites the log with
' the lines still waiting. JAHISTC_OUT returns the same prescription as JAHIS CSV records and
' quotes fields through JahisField.
Option Strict Off
Option Explicit On
Module FileOutB
    
    ''' <summary>
    ''' The whole text is built in SSend before the file is touched. yr_fuoCON serves the doctor and
    ''' department lookups and dr_fuoCON the DrugDatas picture lookup. All prescription data comes
    ''' from slot IpresNo.
    ''' </summary>
    Public Sub FUKUYAKU_OUT(ByRef yr_fuoCON As OleDb.OleDbConnection, ByRef dr_fuoCON As OleDb.OleDbConnection)
        Dim myOledbdR As OleDb.OleDbDataReader
        Dim SSend As String
        Dim Sx As Integer
        Dim Snen As String

        Dim fle1 As Integer
        Dim Tuyaku As Single
        Dim Sdocno As String

        On Error GoTo ErrSYORI


        ' If MkDir raises error 58 or 75, the handler resumes at the next statement, so an
        ' existing folder does not stop the export.
        If My.Computer.FileSystem.DirectoryExists(SinfoDir & "\FukuTemp") = False Then
            MkDir(SinfoDir & "\FukuTemp")
        End If

        ' CDate throws on a birth value that is not a date. The handler then shows the error and
        ' the sub ends without writing the file.
        Snen = Format(CDate(InsuDataB.Scust_pres_birth(IpresNo)), "yyyyMMdd")
        ' Sex code: "1" gives M, and any other value gives F.
        If InsuDataB.Scust_pres_disti(IpresNo) = "1" Then
            Sdocno = "M"
        Else
            Sdocno = "F"
        End If
        Dim SBunkatu As String = vbTab

        ' Header fields in order: IniB.Sfukuyaku, dispensing date from the main form, an empty
        ' field, departments, an empty field, name, birth date, sex code, and a final 0 followed
        ' by CRLF.
        SSend = IniB.Sfukuyaku & SBunkatu
        SSend = SSend & Format(CDate(mainF.cons_co_dateT.Text), "yyyyMMdd") & SBunkatu
        SSend = SSend & SBunkatu

        Dim SDop As String
        Dim yr_oleCMD As New OleDb.OleDbCommand
        With yr_oleCMD
            .Connection = yr_fuoCON

            Dim SDOC As String
            SDOC = ""
            SDop = ""
            ' Drug indices run from 0 to Idrug_array_suu inclusive. Each drug's group index
            ' (Spres_drug column 0) selects its Spres_zai row, and ConvDHDInsu in mode 0 turns
            ' that row's column 2 into the name used as DO_name. The query runs only when that
            ' name differs from the previous drug's, so a run of drugs from one doctor costs one
            ' lookup.
            For Sx = 0 To InsuDataB.Idrug_array_suu(IpresNo)
                If SDOC <> InsuB.ConvDHDInsu(yr_fuoCON, InsuDataB.Spres_zai(IpresNo, 2, InsuDataB.Spres_drug(IpresNo, 0, Sx)), 0, False) Then
                    SDOC = InsuB.ConvDHDInsu(yr_fuoCON, InsuDataB.Spres_zai(IpresNo, 2, InsuDataB.Spres_drug(IpresNo, 0, Sx)), 0, False)
                    .CommandText = "SELECT DE_name FROM doctors,departments,DHDs WHERE DE_ID=DE_kID AND DO_doctID=DO_kID AND DO_name=?"
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@DO_name", If(SDOC, ""))
                    myOledbdR = .ExecuteReader
                    If myOledbdR.HasRows = True Then
                        Do While myOledbdR.Read()
                            If SDop = "" Then
                                SDop = CStr(myOledbdR.Item("DE_name"))
                            Else
                                ' Departments are joined with "・". A name that InStr already finds
                                ' inside SDop is skipped, so 内科, 外科, 内科 gives 内科・外科.
                                If InStr(SDop, CStr(myOledbdR.Item("DE_name"))) = 0 Then
                                    SDop = SDop & "・" & CStr(myOledbdR.Item("DE_name"))
                                End If
                            End If
                        Loop
                    End If
                    If myOledbdR.IsClosed = False Then
                        myOledbdR.Close()
                    End If
                End If
            Next
        End With
        yr_oleCMD.Dispose()

        ' The department list fills the fourth header field, and the next tab leaves the fifth
        ' field empty.
        SSend = SSend & SDop & SBunkatu
        SSend = SSend & SBunkatu
        SSend = SSend & InsuB.AcquNameInsu(InsuDataB.Scust_pres_name(IpresNo)) & SBunkatu
        SSend = SSend & Snen & SBunkatu
        SSend = SSend & Sdocno & SBunkatu
        SSend = SSend & "0" & vbCrLf

        Dim dr_oleCMD As New OleDb.OleDbCommand
        With dr_oleCMD
            .Connection = dr_fuoCON
            ' Each drug line holds: DR, picture, amount with unit, five dose columns (waking,
            ' morning, noon, evening, bedtime), the usage text from RightStrS, and column 5 of the
            ' drug's group, ending in CRLF.
            For Sx = 0 To InsuDataB.Idrug_array_suu(IpresNo)
                .CommandText = "SELECT D_picture FROM DrugDatas WHERE D_ID=?"
                .Parameters.Clear()
                .Parameters.AddWithValue("@D_ID", If(InsuDataB.Spres_drug(IpresNo, 1, Sx), ""))
                myOledbdR = .ExecuteReader
                ' With no DrugDatas row the picture field is empty. With several rows, each row
                ' appends its own DR and picture pair to the same line.
                If myOledbdR.HasRows = True Then
                    Do While myOledbdR.Read
                        SSend = SSend & "DR" & SBunkatu & CStr(myOledbdR.Item("D_picture")) & SBunkatu
                    Loop
                Else
                    SSend = SSend & "DR" & SBunkatu & "" & SBunkatu
                End If
                If myOledbdR.IsClosed = False Then
                    myOledbdR.Close()
                End If

                ' Val and Format with an empty pattern write the amount as a plain number, and
                ' Sdrug_pres_Data column 3 is appended straight after it with no separator.
                SSend = SSend & Format(Val(InsuDataB.Spres_drug(IpresNo, 2, Sx)), "") & InsuDataB.Sdrug_pres_Data(IpresNo, 3, Sx) & SBunkatu
                ' A dose column is filled only when the group's usage text (column 7) contains its
                ' keyword. For 内服, 内服_1 and 一包 the dose is the amount divided by column 8; any
                ' other form gets 1. For example, an amount of 3 over 2 gives 1.5, written as
                ' "1.5".
                If InStr(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "起床") > 0 Then
                    If InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "内服" Or InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "内服_1" Or InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "一包" Then
                        Tuyaku = Val(InsuDataB.Spres_drug(IpresNo, 2, Sx)) / Val(InsuDataB.Spres_zai(IpresNo, 8, InsuDataB.Spres_drug(IpresNo, 0, Sx)))
                    Else
                        Tuyaku = 1
                    End If
                    ' A positive count that AcquZyouSuuInsu finds for the keyword overrides the
                    ' computed dose.
                    If InsuB.AcquZyouSuuInsu(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "起床") > 0 Then
                        Tuyaku = InsuB.AcquZyouSuuInsu(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "起床")
                    End If
                    ' Doses above 100 or below 0.1 fall back to 1. A zero divisor with a nonzero
                    ' amount gives an infinite quotient, so it also falls back to 1.
                    If Tuyaku > 100 Or Tuyaku < 0.1 Then
                        Tuyaku = 1
                    End If
                    SSend = SSend & Format(Tuyaku, "##.#") & SBunkatu
                Else
                    SSend = SSend & SBunkatu
                End If
                ' 回食 fills the morning, noon and evening columns as well as the column for its own
                ' keyword. The count override applies only when 朝 itself is present.
                If InStr(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "回食") > 0 Or InStr(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "朝") > 0 Then
                    If InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "内服" Or InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "内服_1" Or InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "一包" Then
                        Tuyaku = Val(InsuDataB.Spres_drug(IpresNo, 2, Sx)) / Val(InsuDataB.Spres_zai(IpresNo, 8, InsuDataB.Spres_drug(IpresNo, 0, Sx)))
                    Else
                        Tuyaku = 1
                    End If
                    If InStr(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "朝") > 0 Then
                        If InsuB.AcquZyouSuuInsu(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "朝") > 0 Then
                            Tuyaku = InsuB.AcquZyouSuuInsu(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "朝")
                        End If
                    End If
                    If Tuyaku > 100 Or Tuyaku < 0.1 Then
                        Tuyaku = 1
                    End If
                    SSend = SSend & Format(Tuyaku, "##.#") & SBunkatu
                Else
                    SSend = SSend & SBunkatu
                End If
                ' Same rule as the morning column, with the keyword 昼.
                If InStr(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "回食") > 0 Or InStr(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "昼") > 0 Then
                    If InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "内服" Or InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "内服_1" Or InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "一包" Then
                        Tuyaku = Val(InsuDataB.Spres_drug(IpresNo, 2, Sx)) / Val(InsuDataB.Spres_zai(IpresNo, 8, InsuDataB.Spres_drug(IpresNo, 0, Sx)))
                    Else
                        Tuyaku = 1
                    End If
                    If InStr(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "昼") > 0 Then
                        If InsuB.AcquZyouSuuInsu(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "昼") > 0 Then
                            Tuyaku = InsuB.AcquZyouSuuInsu(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "昼")
                        End If
                    End If
                    If Tuyaku > 100 Or Tuyaku < 0.1 Then
                        Tuyaku = 1
                    End If
                    SSend = SSend & Format(Tuyaku, "##.#") & SBunkatu
                Else
                    SSend = SSend & SBunkatu
                End If
                ' Same rule again, with the keyword 夕.
                If InStr(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "回食") > 0 Or InStr(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "夕") > 0 Then
                    If InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "内服" Or InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "内服_1" Or InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "一包" Then
                        Tuyaku = Val(InsuDataB.Spres_drug(IpresNo, 2, Sx)) / Val(InsuDataB.Spres_zai(IpresNo, 8, InsuDataB.Spres_drug(IpresNo, 0, Sx)))
                    Else
                        Tuyaku = 1
                    End If
                    If InStr(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "夕") > 0 Then
                        If InsuB.AcquZyouSuuInsu(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "夕") > 0 Then
                            Tuyaku = InsuB.AcquZyouSuuInsu(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "夕")
                        End If
                    End If
                    If Tuyaku > 100 Or Tuyaku < 0.1 Then
                        Tuyaku = 1
                    End If

                    SSend = SSend & Format(Tuyaku, "##.#") & SBunkatu
                Else
                    SSend = SSend & SBunkatu
                End If
                ' The bedtime column responds only to 寝. 回食 does not fill it.
                If InStr(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "寝") > 0 Then
                    If InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "内服" Or InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "内服_1" Or InsuDataB.Spres_zai(IpresNo, 6, InsuDataB.Spres_drug(IpresNo, 0, Sx)) = "一包" Then
                        Tuyaku = Val(InsuDataB.Spres_drug(IpresNo, 2, Sx)) / Val(InsuDataB.Spres_zai(IpresNo, 8, InsuDataB.Spres_drug(IpresNo, 0, Sx)))
                    Else
                        Tuyaku = 1
                    End If
                    If InsuB.AcquZyouSuuInsu(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "寝") > 0 Then
                        Tuyaku = InsuB.AcquZyouSuuInsu(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), "寝")
                    End If
                    If Tuyaku > 100 Or Tuyaku < 0.1 Then
                        Tuyaku = 1
                    End If
                    SSend = SSend & Format(Tuyaku, "##.#") & SBunkatu
                Else
                    SSend = SSend & SBunkatu
                End If
                SSend = SSend & RightStrS(InsuDataB.Spres_zai(IpresNo, 7, InsuDataB.Spres_drug(IpresNo, 0, Sx)), ",") & SBunkatu
                SSend = SSend & InsuDataB.Spres_zai(IpresNo, 5, InsuDataB.Spres_drug(IpresNo, 0, Sx)) & vbCrLf
            Next
        End With
        dr_oleCMD.Dispose()

        ' The closing line has no CRLF of its own; PrintLine ends it.
        SSend = SSend & "ME" & SBunkatu & "何かありましたら、遠慮なくご連絡ください。お大事に。"


        ' Any old file is deleted first, so each call replaces the previous export instead of
        ' adding to it.
        If My.Computer.FileSystem.FileExists(SinfoDir & "\FukuTemp\Tyouzai.dat") = True Then
            Kill(SinfoDir & "\FukuTemp\Tyouzai.dat")
        End If
        If My.Computer.FileSystem.FileExists(SinfoDir & "\FukuTemp\Tyouzai.dat") = False Then
            fle1 = FreeFile()
            FileOpen(fle1, SinfoDir & "\FukuTemp\Tyouzai.dat", OpenMode.Output)
            PrintLine(fle1, SSend)
            FileClose(fle1)
        End If

        Exit Sub

ErrSYORI:

        ' Errors 58 and 75 continue at the next statement. Any other error shows its number and
        ' text, and the sub ends.
        If Err.Number = 58 Or Err.Number = 75 Then
            '既に存在している場合は無視
            Resume Next
        End If
        MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        FileClose(fle1)
    End Sub





    ''' <summary>
    ''' Appends one line: drug code, name, quantity, Lid, current time and Scons_id. These are the
    ''' fields 0 to 5 that Stock_Reflect_No_Entry reads back. Returns True after the write, and
    ''' False after the handler has shown an error.
    ''' </summary>
    Public Function Stock_No_Entry(ByVal Sdr_id As String, ByVal Sdr_name As String, ByVal DOsuu As Double, ByVal Lid As Long, ByVal Scons_id As String) As Boolean
        Dim Sdata As String = ""

        On Error GoTo ErrSYORI
        Stock_No_Entry = False
        Sdata = Sdr_id & "," & Sdr_name & "," & Format(DOsuu, "") & "," & Format(Lid, "") & "," & Format(Now, "") & "," & Scons_id & vbCrLf
        ' WriteAllText creates the file in either branch. The flag only chooses between appending
        ' and overwriting, and both use shift_jis.
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\State\StNoEntry.dat") = True Then
            My.Computer.FileSystem.WriteAllText(SinfoDir & "\TaData\State\StNoEntry.dat", Sdata, True, System.Text.Encoding.GetEncoding("shift_jis"))
        Else
            My.Computer.FileSystem.WriteAllText(SinfoDir & "\TaData\State\StNoEntry.dat", Sdata, False, System.Text.Encoding.GetEncoding("shift_jis"))
        End If
        Return True

ErrSYORI:
        MsgBox(ErrorToString(Err.Number))
        Exit Function
    End Function

    ''' <summary>
    ''' Uses three commands on st_dcCON: ST_p_onplm_oleCMD for the outs and drugs lookups,
    ''' STV_p_onplm_oleCMD for stocks, and SToulis_oleCMD for the inserts. Returns True when there
    ''' is no log or after the log is rewritten, and False after an error.
    ''' </summary>
    Public Function Stock_Reflect_No_Entry(ByRef st_dcCON As OleDb.OleDbConnection) As Boolean
        Dim ST_p_onplm_oleCMD As New OleDb.OleDbCommand
        ST_p_onplm_oleCMD.Connection = st_dcCON

        Dim STV_p_onplm_oleCMD As New OleDb.OleDbCommand
        STV_p_onplm_oleCMD.Connection = st_dcCON

        Dim SToulis_oleCMD As New OleDb.OleDbCommand
        SToulis_oleCMD.Connection = st_dcCON

        Dim Sdata3, SRdata, SBdata As String
        Dim SData8(), SData8o As String
        Dim Sdr_id As Integer
        Dim Sx, STfle As Integer
        Dim Sreading As Boolean
        Dim Dtay6 As Double

        SBdata = ""
        Sdata3 = ""
        ' Holds fields 0 to 5 of the current log line.
        SData8 = New String(5) {} 'Nothingで初期化されます
        SData8o = ""
        SRdata = ""

        On Error GoTo ErrSYORI

        Dim nkeyst_myOledbdR As OleDb.OleDbDataReader
        Dim nkeyst_myOledbds As OleDb.OleDbDataReader
        Dim vkeyst_myOledbds As OleDb.OleDbDataReader

        Stock_Reflect_No_Entry = False
        ' With no log file there is nothing to book, and the function succeeds without changes.
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\State\StNoEntry.dat") = False Then
            Stock_Reflect_No_Entry = True
            Exit Function
        End If


        STfle = FreeFile()
        FileOpen(STfle, SinfoDir & "\TaData\State\StNoEntry.dat", OpenMode.Input)
        ' Sreading tells the handler that STfle is open for reading, so it can copy the unread
        ' lines back into the log.
        Sreading = True
        Do Until EOF(STfle)
            SData3 = LineInput(STfle)
            ' A line without a comma is neither booked nor kept, so it disappears when the log is
            ' rewritten.
            If InStr(SData3, ",") > 0 Then
                ' Field 0 is the text left of the first comma, and the others come from
                ' SeekStrRight by index. In Stock_No_Entry's layout, field 2 is the quantity,
                ' field 4 the logged time and field 5 the outs key.
                For Sx = 0 To 5
                    If Sx = 0 Then
                        SData8(Sx) = SeekStrLeft(SData3, ",", 1)
                    Else
                        SData8(Sx) = SeekStrRight(SData3, ",", Sx)
                    End If
                Next Sx
                ' The slip lookup runs only when the key changes from the previous line, so
                ' consecutive lines of one key share Sdr_id. If several outs rows match, the last
                ' one read wins; if none matches, Sdr_id is 0.
                If SData8o <> SData8(5) Then
                    SData8o = SData8(5)
                    Sdr_id = 0
                    ST_p_onplm_oleCMD.CommandText = "SELECT OU_ID FROM outs WHERE OU_recerve=?"
                    ST_p_onplm_oleCMD.Parameters.Clear()
                    ST_p_onplm_oleCMD.Parameters.AddWithValue("@OU_recerve", If(SData8o, ""))
                    nkeyst_myOledbdR = ST_p_onplm_oleCMD.ExecuteReader()
                    If nkeyst_myOledbdR.HasRows = True Then
                        Do While nkeyst_myOledbdR.Read
                            Sdr_id = CInt(nkeyst_myOledbdR.Item("OU_ID"))
                        Loop
                    End If
                    If nkeyst_myOledbdR.IsClosed = False Then
                        nkeyst_myOledbdR.Close()
                    End If
                End If

                ' Counts the drugs rows with this code. Only a count of exactly 1 is booked.
                Dim Skensuu As Integer
                Skensuu = 0
                ST_p_onplm_oleCMD.CommandText = "SELECT * FROM drugs WHERE DR_resecode=?"
                ST_p_onplm_oleCMD.Parameters.Clear()
                ST_p_onplm_oleCMD.Parameters.AddWithValue("@DR_resecode", If(SData8(0), ""))
                nkeyst_myOledbdR = ST_p_onplm_oleCMD.ExecuteReader
                If nkeyst_myOledbdR.HasRows = True Then
                    Do While nkeyst_myOledbdR.Read
                        Skensuu = Skensuu + 1
                    Loop
                End If
                If nkeyst_myOledbdR.IsClosed = False Then
                    nkeyst_myOledbdR.Close()
                End If

                If Skensuu = 1 Then  'drugマスタに存在している場合
                    ' The command still holds the drugs query and its parameter, so running it
                    ' again reads the single matching row.
                    nkeyst_myOledbdR = ST_p_onplm_oleCMD.ExecuteReader()
                    If nkeyst_myOledbdR.HasRows = True Then
                        Do While nkeyst_myOledbdR.Read
                            If Sdr_id = 0 Then  '納品書がないものに関しては検収前なので6ヶ月以上は経過していないとする
                                ' The new outs row's id is read back as MAX(OU_ID) into Sdr_id.
                                ' Later lines with the same key then reuse it instead of inserting
                                ' another slip.
                                SToulis_oleCMD.CommandText = "INSERT INTO outs (OU_co_ID,OU_date,OU_division,OU_recerve) VALUES (1,'" & CStr(Now) & "',1,?)"
                                SToulis_oleCMD.Parameters.Clear()
                                SToulis_oleCMD.Parameters.AddWithValue("@OU_recerve", If(SData8(5), ""))
                                Sx = SToulis_oleCMD.ExecuteNonQuery()
                                SToulis_oleCMD.Parameters.Clear()
                                SToulis_oleCMD.CommandText = "SELECT MAX(OU_ID) AS maxS_ID FROM outs"
                                vkeyst_myOledbds = SToulis_oleCMD.ExecuteReader
                                If vkeyst_myOledbds.HasRows = True Then
                                    Do While vkeyst_myOledbds.Read
                                        Sdr_id = CInt(vkeyst_myOledbds.Item("maxS_ID"))
                                    Loop
                                End If
                                If vkeyst_myOledbds.IsClosed = False Then
                                    vkeyst_myOledbds.Close()
                                End If
                            End If
                            ' The outDrs row gets state 2, pa 0, an empty period and lot, price
                            ' DR_yakka, number equal to the quantity, and amount equal to price
                            ' times quantity; for example 12.5 × 3 gives 37.5. A quantity that
                            ' CSng cannot convert raises an error, and the handler keeps this line
                            ' and the rest.
                            SToulis_oleCMD.CommandText = "INSERT INTO outDrs (OUD_ou_ID,OUD_dr_ID,OUD_state,OUD_pa_ID,OUD_period,OUD_lot,OUD_price,OUD_number,OUD_amount) VALUES (" & CStr(Sdr_id) & "," & CStr(CInt(nkeyst_myOledbdR.Item("DR_ID"))) & ",2,0,'','',"
                            SToulis_oleCMD.CommandText = SToulis_oleCMD.CommandText & CStr(CSng(nkeyst_myOledbdR.Item("DR_yakka"))) & "," & CStr(CSng(SData8(2))) & "," & CStr(CSng(nkeyst_myOledbdR.Item("DR_yakka")) * CSng(SData8(2))) & ")"
                            Sx = SToulis_oleCMD.ExecuteNonQuery()

                            ' StockEnterAddDeductInOut is called once per stocks row of the drug,
                            ' with mode 3, that row's ST_regulations and the quantity. A drug with
                            ' no stocks row still gets its outDrs row.
                            STV_p_onplm_oleCMD.CommandText = "SELECT * FROM stocks WHERE ST_dr_ID=" & CStr(CInt(nkeyst_myOledbdR.Item("DR_ID")))
                            nkeyst_myOledbds = STV_p_onplm_oleCMD.ExecuteReader
                            If nkeyst_myOledbds.HasRows = True Then
                                Do While nkeyst_myOledbds.Read
                                    Dtay6 = StockEnterAddDeductInOut(st_dcCON, CInt(nkeyst_myOledbdR.Item("DR_ID")), Now, 3, CSng(nkeyst_myOledbds.Item("ST_regulations")), CSng(SData8(2)), 0, 0, 0)
                                Loop
                            End If
                            If nkeyst_myOledbds.IsClosed = False Then
                                nkeyst_myOledbds.Close()
                            End If

                            ' Report line for the closing message: name, five spaces, quantity.
                            SRdata = SRdata & SData8(1) & "     " & SData8(2) & vbCrLf

                        Loop
                    End If

                    If nkeyst_myOledbdR.IsClosed = False Then
                        nkeyst_myOledbdR.Close()
                    End If


                Else '1でない場合
                    ' Lines with zero or several drugs matches stay in the log while the logged
                    ' time plus 20 days is still in the future. A line logged 19 days ago is kept,
                    ' one logged 21 days ago is dropped, and one whose time is not a date is
                    ' dropped.
                    If IsDate(SData8(4)) = True Then   '=> True:有効な日付または時刻
                        If DateAdd(DateInterval.Day, 20, CDate(SData8(4))) > Now Then  '納品データがないがまだ20日以内なのでそのままとする
                            SBdata = SBdata & SData3 & vbCrLf
                        End If
                    End If
                End If
            End If
        Loop
        FileClose(STfle)
        ' From here on the log is closed, so the handler must not read from it.
        Sreading = False

        If Not ST_p_onplm_oleCMD Is Nothing Then
            ST_p_onplm_oleCMD.Dispose()
        End If
        ST_p_onplm_oleCMD = Nothing
        If Not STV_p_onplm_oleCMD Is Nothing Then
            STV_p_onplm_oleCMD.Dispose()
        End If
        STV_p_onplm_oleCMD = Nothing

        If Not SToulis_oleCMD Is Nothing Then
            SToulis_oleCMD.Dispose()
        End If
        SToulis_oleCMD = Nothing

        ' The log is replaced by the kept lines. PrintLine adds a line end, so an empty SBdata
        ' leaves a single empty line, and the next run drops it as a line without a comma.
        If My.Computer.FileSystem.FileExists(SinfoDir & "\TaData\State\StNoEntry.dat") = True Then
            My.Computer.FileSystem.DeleteFile(SinfoDir & "\TaData\State\StNoEntry.dat")
        End If
        STfle = FreeFile()
        FileOpen(STfle, SinfoDir & "\TaData\State\StNoEntry.dat", OpenMode.Output)
        PrintLine(STfle, SBdata)
        FileClose(STfle)

        ' The message appears only when at least one line was booked.
        If Len(SRdata) > 0 Then
            MsgBox("下記の医薬品の出庫処理を行いました。" & vbCrLf & SRdata)
        End If
        Return True

ErrSYORI:
        ' Errors 58 and 75 continue at the next statement, as in FUKUYAKU_OUT.
        If Err.Number = 58 Or Err.Number = 75 Then
            '既に存在している場合は無視
            Resume Next
        End If
        Dim Sresult1 As Integer = MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
        ' Closes any reader left open by the failed step before the log is rewritten.
        If Not nkeyst_myOledbdR Is Nothing AndAlso nkeyst_myOledbdR.IsClosed = False Then nkeyst_myOledbdR.Close()
        If Not nkeyst_myOledbds Is Nothing AndAlso nkeyst_myOledbds.IsClosed = False Then nkeyst_myOledbds.Close()
        If Not vkeyst_myOledbds Is Nothing AndAlso vkeyst_myOledbds.IsClosed = False Then vkeyst_myOledbds.Close()
        If Sreading = True Then
            ' The failed line and the unread lines stay in the log; booked lines leave it.
            SBdata = SBdata & SData3 & vbCrLf
            Do Until EOF(STfle)
                SBdata = SBdata & LineInput(STfle) & vbCrLf
            Loop
            FileClose(STfle)
            My.Computer.FileSystem.WriteAllText(SinfoDir & "\TaData\State\StNoEntry.dat", SBdata, False, System.Text.Encoding.GetEncoding("shift_jis"))
        Else
            FileClose(STfle)
        End If
        Select Case Sresult1
            Case 3 '中止 
                Exit Function
            Case 4 'やりなおし
                Resume
            Case 5 '無視
                Resume Next
        End Select
    End Function

    ''' <summary>
    ''' Returns the current prescription (slot IpresNo) as JAHIS お薬手帳 data, the text that
    ''' PrintB.QRcood_pri prints as the お薬手帳データ QR code. Each record is a CSV line ending
    ''' in CRLF: the version, 1 patient, 5 dispensing date, 11 pharmacy, 15 pharmacist, then 51
    ''' hospital and 55 doctor whenever the prescriber changes, and for each 剤 group (RP) its 201
    ''' drug lines and one 301 usage line. Imode is the drug code kind of the 201 lines (2: the
    ''' receipt code D_ID, any other value: no code). Iflug is the output kind and the record
    ''' author (1: medical institution or pharmacy). An error gives "".
    ''' </summary>
    Public Function JAHISTC_OUT(ByRef yr_jaCON As OleDb.OleDbConnection, ByRef dr_jaCON As OleDb.OleDbConnection, ByVal Imode As Integer, ByVal Iflug As Integer) As String
        Dim myOledbdR As OleDb.OleDbDataReader
        Dim SSend As String
        Dim Srp As String
        Dim Sdhd As String = ""
        Dim Sname, Stani, Szai, Sbirth As String
        Dim Iz, Id As Integer
        Dim Irp As Integer = 0
        ' Every record except the version line and record 1 ends with Ssakusei, which is a
        ' trailing field holding Iflug, then CRLF.
        Dim Ssakusei As String = "," & Format(Iflug, "") & vbCrLf

        On Error GoTo ErrSYORI
        ' The result is assigned only after all records are built, so any error returns "".
        JAHISTC_OUT = ""

        SSend = "JAHISTC02," & Format(Iflug, "") & vbCrLf
        ' 1: name, sex (1 male, 2 female), birth date, six empty fields (postcode, address, phone,
        ' emergency contact, blood type, weight), kana name.
        Sbirth = ""
        ' A birth value that is not a date leaves the birth field empty. In the sex field, "1"
        ' gives 1 and any other value gives 2.
        If IsDate(InsuDataB.Scust_pres_birth(IpresNo)) Then Sbirth = Format(CDate(InsuDataB.Scust_pres_birth(IpresNo)), "yyyyMMdd")
        SSend = SSend & "1," & JahisField(InsuB.AcquNameInsu(InsuDataB.Scust_pres_name(IpresNo))) & "," & If(InsuDataB.Scust_pres_disti(IpresNo) = "1", "1", "2") & "," & Sbirth & ",,,,,,," & JahisField(InsuDataB.Scust_pres_furigana(IpresNo)) & vbCrLf
        ' A date text box holding a non-date makes CDate throw, and the function returns "".
        SSend = SSend & "5," & Format(CDate(mainF.cons_co_dateT.Text), "yyyyMMdd") & Ssakusei
        ' 11: name, prefecture number, score table 4 (調剤), pharmacy code, postcode, address, phone.
        SSend = SSend & "11," & JahisField(PrivateB7.C_tenmei) & "," & PrivateB7.C_ken & ",4," & PrivateB7.C_code & ",," & JahisField(PrivateB7.C_addres) & "," & JahisField(PrivateB7.C_tel) & Ssakusei
        ' 15: pharmacist name, contact.
        If Len(IniB.S_yakuzai) > 0 Then SSend = SSend & "15," & JahisField(IniB.S_yakuzai) & "," & Ssakusei

        Dim yr_oleCMD As New OleDb.OleDbCommand
        yr_oleCMD.Connection = yr_jaCON
        Dim dr_oleCMD As New OleDb.OleDbCommand
        dr_oleCMD.Connection = dr_jaCON
        ' Groups run from 0 to Izai_array_suu inclusive. Each group's drug lines are collected in
        ' Srp first, so that records 51 and 55 can be written before them.
        For Iz = 0 To InsuDataB.Izai_array_suu(IpresNo)
            ' 201: RP number, drug name, amount, unit, code kind, code.
            Srp = ""
            For Id = 0 To InsuDataB.Idrug_array_suu(IpresNo)
                ' A drug belongs to the group when its column 0 equals the group's column 0. Drugs
                ' with an empty code are skipped.
                If Len(InsuDataB.Spres_drug(IpresNo, 1, Id)) > 0 And InsuDataB.Spres_drug(IpresNo, 0, Id) = InsuDataB.Spres_zai(IpresNo, 0, Iz) Then
                    Sname = ""
                    Stani = ""
                    dr_oleCMD.CommandText = "SELECT D_name,D_tani FROM DrugDatas WHERE D_ID=?"
                    dr_oleCMD.Parameters.Clear()
                    dr_oleCMD.Parameters.AddWithValue("@D_ID", InsuDataB.Spres_drug(IpresNo, 1, Id))
                    myOledbdR = dr_oleCMD.ExecuteReader
                    ' With no DrugDatas row, the name and unit stay empty.
                    Do While myOledbdR.Read
                        Sname = StrCheck(myOledbdR.Item("D_name"))
                        Stani = ReseB.ConvTaniRese(StrCheck(myOledbdR.Item("D_tani")))
                    Loop
                    myOledbdR.Close()
                    ' Irp + 1 is the RP number the group will get if it has any drug lines. When
                    ' Imode is 2, the line ends in "2," followed by the D_ID; otherwise it ends in
                    ' "1," with an empty code.
                    Srp = Srp & "201," & Format(Irp + 1, "") & "," & JahisField(Sname) & "," & Format(Val(InsuDataB.Spres_drug(IpresNo, 2, Id)), "") & "," & JahisField(Stani) & "," & If(Imode = 2, "2," & InsuDataB.Spres_drug(IpresNo, 1, Id), "1,") & Ssakusei
                End If
            Next
            ' A group with no drug lines gets no RP number and no 301 record. If only groups 0 and
            ' 2 have drugs, they become RP 1 and RP 2.
            If Len(Srp) > 0 Then
                Irp = Irp + 1
                ' Sdhd carries across groups. With prescriber ids 7, 7 and 9, records 51 and 55
                ' come before RP 1 and again before RP 3.
                If Irp = 1 Or Sdhd <> InsuDataB.Spres_zai(IpresNo, 2, Iz) Then
                    Sdhd = InsuDataB.Spres_zai(IpresNo, 2, Iz)
                    ' 51: hospital name, prefecture number, score table, hospital code.
                    yr_oleCMD.CommandText = "SELECT HO_medical,HO_ken,HO_tensuu,HO_code FROM hospitals,DHDs WHERE HO_kID=HO_telID AND DHD_ID=?"
                    yr_oleCMD.Parameters.Clear()
                    ' Val turns a non-numeric id into 0. If no hospital row matches, no 51 record
                    ' is written, but the 55 record still is.
                    yr_oleCMD.Parameters.AddWithValue("@DHD_ID", CInt(Val(Sdhd)))
                    myOledbdR = yr_oleCMD.ExecuteReader
                    Do While myOledbdR.Read
                        SSend = SSend & "51," & JahisField(StrCheck(myOledbdR.Item("HO_medical"))) & "," & StrCheck(myOledbdR.Item("HO_ken")) & "," & StrCheck(myOledbdR.Item("HO_tensuu")) & "," & StrCheck(myOledbdR.Item("HO_code")) & Ssakusei
                    Loop
                    myOledbdR.Close()
                    ' 55: doctor name, department.
                    SSend = SSend & "55," & JahisField(InsuB.ConvDHDInsu(yr_jaCON, Sdhd, 0, False)) & "," & JahisField(InsuB.ConvDHDInsu(yr_jaCON, Sdhd, 2, False)) & Ssakusei
                End If
                ' 301: RP number, usage, quantity, its unit, form code, usage code kind 1 (none),
                ' usage code. Days count for the forms that mainF.NotebookPriPrint prints as 日分.
                Szai = InsuDataB.Spres_zai(IpresNo, 6, Iz)
                ' The quantity field comes from the group's column 5.
                SSend = SSend & Srp & "301," & Format(Irp, "") & "," & JahisField(RightStrS(InsuDataB.Spres_zai(IpresNo, 7, Iz), ",")) & "," & InsuDataB.Spres_zai(IpresNo, 5, Iz) & ","
                Select Case Szai
                    Case "内服", "内服_1", "一包", "湯", "内滴", "浸煎"
                        SSend = SSend & "日分,"
                    Case "屯服"
                        SSend = SSend & "回分,"
                    Case Else
                        SSend = SSend & ","
                End Select
                ' Form codes: 内服, 内服_1 and 一包 give 1, and any form not listed gives 10.
                Select Case Szai
                    Case "内服", "内服_1", "一包"
                        SSend = SSend & "1"
                    Case "内滴"
                        SSend = SSend & "2"
                    Case "屯服"
                        SSend = SSend & "3"
                    Case "注射"
                        SSend = SSend & "4"
                    Case "外用"
                        SSend = SSend & "5"
                    Case "浸煎"
                        SSend = SSend & "6"
                    Case "湯"
                        SSend = SSend & "7"
                    Case "材料"
                        SSend = SSend & "9"
                    Case Else
                        SSend = SSend & "10"
                End Select
                ' ",1," writes usage code kind 1. The leading comma of Ssakusei then leaves the
                ' usage code empty before the Iflug field.
                SSend = SSend & ",1," & Ssakusei
            End If
        Next
        yr_oleCMD.Dispose()
        dr_oleCMD.Dispose()

        JAHISTC_OUT = SSend
        Exit Function

ErrSYORI:
        MsgBox(Err.Number & " - " & ErrorToString(Err.Number))
    End Function

    ' A JAHIS field holding a comma or a double quote is put in double quotes, its quotes doubled.
    Private Function JahisField(ByVal Sdata As String) As String
        ' For example, a,"b" becomes "a,""b""", while text with no comma or quote is returned
        ' unchanged.
        If InStr(Sdata, ",") > 0 Or InStr(Sdata, """") > 0 Then Return """" & Replace(Sdata, """", """""") & """"
        Return Sdata
    End Function

End Module
