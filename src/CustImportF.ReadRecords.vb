' Parses one line of an import file into the class-level arrays Scust_data or Shosp_data, then
' writes a parsed customer into insu_custs and links it to insurances and publics rows.
' ReadAllData loads SimportDB into SrowData as Shift_JIS text. DATA_YOMI reads a line using the
' column map in Iiti, while DATA_YOMI_ORIGINAL and DATA_YOMI_ORIGINAL3 use fixed comma column
' positions. One of these must fill Scust_data before DATA_ADD_CAST runs, because DATA_ADD_CAST
' reads and rewrites those fields in place. Problems with a record are appended to Serr_mozi and
' do not stop the import.
Partial Public Class CustImportF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set after the first unexpected error has been shown, so later records that fail add no more
    ''' message boxes; nothing shown here resets it.
    ''' </summary>
    Dim d As Boolean

    '顧客データのインポート
    Private Sub DATA_ADD_CAST(ByRef yr_dacCON As OleDb.OleDbConnection)
        Dim Ipublickey() As Integer    'Ipublickey(0)=第1キー Ipublickey(1)=第2キー
        Dim Icount As Integer
        Dim Imax As Integer
        Dim rowsAffected As Integer
        Dim Sst As String
        Dim Skeyid As String

        Dim Sflug2 As String = ""
        Dim Sflug As String = ""
        Dim Syear As String = ""
        Dim Smode As String = ""

        ReDim Ipublickey(1)
        On Error GoTo DATA_ADD_CAST_Err
        ' A record with an empty name (field 1) is skipped before any command is built.
        If Len(Scust_data(1)) = 0 Then Exit Sub

        Dim SCMD_wr As New OleDb.OleDbCommand
        Dim SCMD As New OleDb.OleDbCommand
        Dim SCMD_MAX As New OleDb.OleDbCommand
        Dim SCMD_ID As New OleDb.OleDbCommand
        Dim SrdWC As OleDb.OleDbDataReader
        Dim SrdW As OleDb.OleDbDataReader
        Dim SrdID As OleDb.OleDbDataReader

        Dim Lngid As Long = 0
        SCMD_wr.Connection = yr_dacCON
        SCMD.Connection = yr_dacCON
        SCMD_MAX.Connection = yr_dacCON
        SCMD_ID.Connection = yr_dacCON

        If Len(Scust_data(0)) < 1 Then
            ' With no ID, one is generated from Rnd scaled by 10,000,000 and cut at the "." of its
            ' formatted text.
            Scust_data(0) = LeftStrS(Format(Rnd() * 10000000, ""), ".")
        End If
        Scust_data(0) = ChrCndA(Scust_data(0))
        Scust_data(5) = ChrCndA(Scust_data(5))
        Scust_data(10) = ChrCndA(Scust_data(10))
        Scust_data(11) = ChrCndA(Scust_data(11))
        Scust_data(12) = ChrCndA(Scust_data(12))
        Scust_data(13) = ChrCndA(Scust_data(13))

        ' IDs containing "-" are passed through StrPartCrea and get "01" appended, so their last
        ' two characters can serve as the counter that the duplicate-ID loop below increments.
        If InStr(Scust_data(0), "-") > 0 Then
            Scust_data(0) = StrPartCrea(Scust_data(0), "-") & "01"
        End If

        ' With Ball set, a record whose ID and name both already exist is rejected outright
        ' instead of being renumbered.
        If Ball = True And SameData(yr_dacCON, "insu_custs", Scust(0, 0), Scust_data(0)) = True And SameData(yr_dacCON, "insu_custs", Scust(0, 1), Scust_data(1)) = True Then
            Serr_mozi = Serr_mozi & Scust_data(1) & " 様と同じIDと名前がすでに登録されています。データベースに保存されませんでした。" & vbCrLf
            Exit Sub
        End If
        Icount = 0
        ' While the ID exists, its last two characters are treated as a number and incremented,
        ' e.g. "123401" becomes "123402". "99" wraps to "00". The record is dropped once Icount
        ' passes 98.
        Do While SameData(yr_dacCON, "insu_custs", Scust(0, 0), Scust_data(0))
            Icount += 1
            If Icount > 98 Then
                Serr_mozi = Serr_mozi & Scust_data(1) & " 様と同じIDがすでに登録されています。データベースに保存されませんでした。" & vbCrLf
                Exit Sub
            End If
            Scust_data(0) = Strings.Left(Scust_data(0), Len(Scust_data(0)) - 2) & Strings.Right("00" & Format(Val(Strings.Right(Scust_data(0), 2)) + 1, ""), 2)
        Loop

        Icount = 0
        ' While the name exists, the text before "_" gets "_" plus the last Icount characters of
        ' the ID. With ID "123402", "山田" becomes "山田_2" and then "山田_02". The record is dropped
        ' after 10 tries.
        Do While SameData(yr_dacCON, "insu_custs", Scust(0, 1), Scust_data(1))
            Icount += 1
            If Icount > 10 Then
                Serr_mozi = Serr_mozi & Scust_data(1) & " 様と同じ名前がすでに登録されています。データベースに保存されませんでした。" & vbCrLf
                Exit Sub
            End If
            Scust_data(1) = LeftStrS(Scust_data(1), "_") & "_" & Strings.Right(Scust_data(0), Icount)
        Loop

        '---------------------区分をチェックする-------------------------start
        If Len(Trim(distiniT.Text)) > 0 Then
            ' Field 3 becomes "1" only when it contains the text typed in distiniT. Otherwise, or
            ' when the box is blank, it becomes "2".
            If InStr(Scust_data(3), Trim(distiniT.Text)) > 0 Then
                Scust_data(3) = "1"
            Else
                Scust_data(3) = "2"
            End If
        Else
            Scust_data(3) = "2"
        End If
        '---------------------区分をチェックする------------------------end

        '---------------------種類をチェックする-------------------------start
        If Len(Trim(kindT.Text)) > 0 Then
            ' Smode is "0" when field 9 contains the kindT text. With kindT blank, it is "0" when
            ' field 9 contains "本" or "老". In every other case it is "1".
            If InStr(Scust_data(9), Trim(kindT.Text)) > 0 Then
                Smode = "0"
            Else
                Smode = "1"
            End If
        Else
            If (InStr(Scust_data(9), "本") > 0 Or InStr(Scust_data(9), "老") > 0) Then
                Smode = "0"
            Else
                Smode = "1"
            End If
        End If
        '---------------------種類をチェックする------------------------

        If IsDate(Scust_data(4)) = True Then
            ' Parsable birthdates are normalised to yyyy/MM/dd so the CDate and Format steps below
            ' read them consistently.
            Scust_data(4) = Format(DateValue(Scust_data(4)), "yyyy/MM/dd")
        End If
        ' A blank kind becomes a single space.
        If Scust_data(9) = "" Then Scust_data(9) = " "
        '-------------------------------------------新規保険データ

        '-----------生年月日から年齢を算出する操作-----------------------start
        If Len(Scust_data(5)) > 0 Then
            ' Sflug2 classifies the insurer number in field 5 by its first two characters: "67"
            ' gives 4, "39" gives 3, any other value gives 1, and an empty field gives 2.
            If Strings.Left(Scust_data(5), 2) = "67" Then
                Sflug2 = "4"
            ElseIf Strings.Left(Scust_data(5), 2) = "39" Then
                Sflug2 = "3"
            Else
                Sflug2 = "1"
            End If
        Else
            Sflug2 = "2"
        End If
        If IsDate(Scust_data(4)) = True Then
            ' Age is found by subtracting the birthdate from today, both as yyyyMMdd numbers.
            ' Dropping the last four digits leaves whole years, so a difference of 59914 gives 5.
            Syear = Format((CDbl(Format(Now, "yyyyMMdd")) - CDbl(Format(CDate(Scust_data(4)), "yyyyMMdd"))), "")
        End If
        ' A difference of four digits or fewer, or no parsable birthdate, leaves the age at 0.
        If Len(Syear) > 4 Then
            Imax = Val(Strings.Left(Syear, Len(Syear) - 4))
        Else
            Imax = 0
        End If
        ' Above age 5, the rate and Sflug2 choose Sflug: rate 30 with class 3 gives "0", rate 10
        ' with class 3 gives "8", a kind containing "本" gives "2", and anything else gives "6". At
        ' age 5 or under, the rate is forced to 20 and Sflug is "4".
        If Imax > 5 Then
            If CShort(Val(Scust_data(8))) = 30 And Sflug2 = "3" Then
                Sflug = "0"
            ElseIf CShort(Val(Scust_data(8))) = 10 And Sflug2 = "3" Then
                Sflug = "8"
            ElseIf InStr(Scust_data(9), "本") > 0 Then
                Sflug = "2"
            Else
                Sflug = "6"
            End If
        Else
            Scust_data(8) = "20"
            Sflug = "4"
        End If
        '----------生年月日から年齢を算出する操作------------------------end
        SCMD_ID.CommandText = "INSERT INTO insu_custs (IC_custTelID,IC_customer,IC_furigana" & _
                            ",IC_distinction,IC_birthdate,IC_kind,IC_kubun,IC_address,IC_mode,IC_flugs) VALUES (" & _
                            "'" & Replace(Scust_data(0), "'", "''") & "','" & Replace(Scust_data(1), "'", "''") & "','" & Replace(Scust_data(2), "'", "''") & _
                            "','" & Replace(Scust_data(3), "'", "''") & "','" & Replace(Scust_data(4), "'", "''") & "','" & Sflug & _
                            "','" & Smode & "','" & Replace(Scust_data(14), "'", "''") & "','0000000000',0)"
        ' The INSERT puts Sflug in IC_kind and Smode in IC_kubun. The rate in field 8 is not
        ' stored here; it is used only to match an insurances row below.
        rowsAffected = SCMD_ID.ExecuteNonQuery()
        Application.DoEvents()
        ' The new row is read back by its ID, and each UPDATE below is keyed on the IC_custTelID
        ' value taken from this reader.
        SCMD_wr.CommandText = "SELECT * FROM insu_custs WHERE IC_custTelID='" & Replace(Scust_data(0), "'", "''") & "'"
        SrdWC = SCMD_wr.ExecuteReader
        If SrdWC.HasRows Then
            '保険データの有無をチェックする
            While SrdWC.Read()

                ' Insurance linking runs only when an insurer number is present.
                If Scust_data(5) <> "" Then
                    Sst = ""
                    Skeyid = ""
                    ''------------------------------------------------記号、番号区分
                    If Len(Trim(insuT.Text)) > 0 Then
                        ' With a separator in insuT, field 6 is split around it into symbol and
                        ' number. If the separator is missing from field 6, the whole field
                        ' becomes the number and the symbol stays empty. With no separator set,
                        ' fields 6 and 7 are used as symbol and number.
                        If InStr(Scust_data(6), Trim(insuT.Text)) > 0 Then
                            Sst = LeftStr(Scust_data(6), Trim(insuT.Text))
                            Skeyid = RightStr(Scust_data(6), Trim(insuT.Text))
                        Else
                            Skeyid = Scust_data(6)
                        End If
                    Else
                        Sst = Scust_data(6)
                        Skeyid = Scust_data(7)
                    End If
                    ''------------------------------------------------記号、番号区分 
                    SCMD.CommandText = "SELECT * FROM insurances WHERE IN_insurance='" & Replace(Scust_data(5), "'", "''") & "' AND " + "IN_kigou='" & Replace(Sst, "'", "''") & "' AND " + "IN_bangou='" & Replace(Skeyid, "'", "''") & "' AND IN_rate=" & Val(Scust_data(8))
                    SrdW = SCMD.ExecuteReader
                    If SrdW.HasRows Then
                        While (SrdW.Read())
                            ' Each matching row's IN_ID is written to the customer, so with
                            ' several matches the last one read is kept.
                            SCMD_ID.CommandText = "UPDATE insu_custs SET " + "IN_ID='" + CStr(ValCheck(SrdW("IN_ID"))) + "' WHERE " + "IC_custTelID='" + Replace(StrCheck(SrdWC("IC_custTelID")), "'", "''") + "'"
                            rowsAffected = SCMD_ID.ExecuteNonQuery()
                        End While
                    Else

                        ' With no match, a new insurances row is inserted, and the highest IN_ID
                        ' in the table is taken as its ID.
                        SCMD_ID.CommandText = "INSERT INTO insurances (" + "IN_insurance,IN_kigou,IN_bangou,IN_rate" + ") VALUES (" + "'" + Replace(Scust_data(5), "'", "''") + "','" + Replace(Sst, "'", "''") + "','" + Replace(Skeyid, "'", "''") + "'," + CStr(Val(Scust_data(8))) + ")"
                        rowsAffected = SCMD_ID.ExecuteNonQuery()
                        Lngid = 0
                        SCMD_MAX.CommandText = "SELECT MAX(IN_ID) AS max_ID FROM insurances"
                        SrdID = SCMD_MAX.ExecuteReader
                        While SrdID.Read()
                            Lngid = CInt(SrdID("max_ID"))
                        End While
                        If SrdID.IsClosed = False Then
                            SrdID.Close()
                        End If
                        ' Lngid stays 0 when MAX returns no row, and in that case the customer is
                        ' left unlinked.
                        If Lngid > 0 Then
                            SCMD_ID.CommandText = "UPDATE insu_custs SET " + "IN_ID='" + CStr(Lngid) + "' WHERE " + "IC_custTelID='" + Replace(StrCheck(SrdWC("IC_custTelID")), "'", "''") + "'"
                            rowsAffected = SCMD_ID.ExecuteNonQuery()
                        End If
                    End If
                    If SrdW.IsClosed = False Then
                        SrdW.Close()
                    End If
                End If

                '公費
                If Scust_data(10) <> "" And Strings.Left(Scust_data(10), 2) <> "27" Then
                    SCMD.CommandText = "SELECT * FROM publics WHERE PU_No='" & Replace(Scust_data(10), "'", "''") & "' AND PU_bangou='" & Replace(Scust_data(11), "'", "''") & "'"
                    SrdW = SCMD.ExecuteReader
                    If SrdW.HasRows Then
                        While (SrdW.Read())
                            SCMD_ID.CommandText = "UPDATE insu_custs SET " + "PU_1ID='" + CStr(ValCheck(SrdW("PU_ID"))) + "' WHERE " + "IC_custTelID='" + Replace(StrCheck(SrdWC("IC_custTelID")), "'", "''") + "'"
                            rowsAffected = SCMD_ID.ExecuteNonQuery()
                        End While
                    Else
                        'レートは SQL 変換に文字が必要
                        If Strings.Left(Scust_data(10), 2) = "10" Then
                            Ipublickey(0) = 5
                        ElseIf Strings.Left(Scust_data(10), 2) = "21" Then
                            Ipublickey(0) = 10
                        Else
                            Ipublickey(0) = 0
                        End If

                        ' The new publics row stores the rate as a bare number, with empty PU_nini
                        ' and PU_recerve and PU_itibu set to 0.
                        SCMD_ID.CommandText = "INSERT INTO publics (PU_No,PU_bangou,PU_rate" + ",PU_nini,PU_itibu,PU_recerve) VALUES (" + "'" + Replace(Scust_data(10), "'", "''") + "','" + Replace(Scust_data(11), "'", "''") + "'," + CStr(Ipublickey(0)) + ",''" + ",0,'')"
                        rowsAffected = SCMD_ID.ExecuteNonQuery()
                        Lngid = 0
                        ' As with insurances, the highest PU_ID is assumed to belong to the row
                        ' just inserted.
                        SCMD_MAX.CommandText = "SELECT MAX(PU_ID) AS max_ID FROM publics"
                        SrdID = SCMD_MAX.ExecuteReader
                        While SrdID.Read()
                            Lngid = CInt(SrdID("max_ID"))
                        End While
                        If SrdID.IsClosed = False Then
                            SrdID.Close()
                        End If
                        If Lngid > 0 Then
                            SCMD_ID.CommandText = "UPDATE insu_custs SET " + "PU_1ID='" + CStr(Lngid) + "' WHERE " + "IC_custTelID='" + Replace(StrCheck(SrdWC("IC_custTelID")), "'", "''") + "'"
                            rowsAffected = SCMD_ID.ExecuteNonQuery()
                        End If
                    End If
                    If SrdW.IsClosed = False Then
                        SrdW.Close()
                    End If
                End If

                '２公費
                If Scust_data(12) <> "" And Strings.Left(Scust_data(12), 2) <> "27" Then
                    SCMD.CommandText = "SELECT * FROM publics WHERE PU_No='" & Replace(Scust_data(12), "'", "''") & "' AND PU_bangou='" & Replace(Scust_data(13), "'", "''") & "'"
                    SrdW = SCMD.ExecuteReader
                    If SrdW.HasRows Then
                        While (SrdW.Read())
                            SCMD_ID.CommandText = "UPDATE insu_custs SET " + "PU_2ID='" + CStr(ValCheck(SrdW("PU_ID"))) + "' WHERE " + "IC_custTelID='" + Replace(StrCheck(SrdWC("IC_custTelID")), "'", "''") + "'"
                            rowsAffected = SCMD_ID.ExecuteNonQuery()
                        End While
                    Else
                        'レートは SQL 変換に文字が必要
                        If Strings.Left(Scust_data(12), 2) = "10" Then
                            Ipublickey(0) = 5
                        ElseIf Strings.Left(Scust_data(12), 2) = "21" Then
                            Ipublickey(0) = 10
                        Else
                            Ipublickey(0) = 0
                        End If
                        SCMD_ID.CommandText = "INSERT INTO publics (PU_No,PU_bangou,PU_rate" + ",PU_nini,PU_itibu,PU_recerve) VALUES (" + "'" + Replace(Scust_data(12), "'", "''") + "','" + Replace(Scust_data(13), "'", "''") + "'," + CStr(Ipublickey(0)) + ",''" + ",0,'')"
                        rowsAffected = SCMD_ID.ExecuteNonQuery()
                        Lngid = 0
                        SCMD_MAX.CommandText = "SELECT MAX(PU_ID) AS max_ID FROM publics"
                        SrdID = SCMD_MAX.ExecuteReader
                        While SrdID.Read()
                            Lngid = CInt(SrdID("max_ID"))
                        End While
                        If SrdID.IsClosed = False Then
                            SrdID.Close()
                        End If
                        If Lngid > 0 Then
                            SCMD_ID.CommandText = "UPDATE insu_custs SET " + "PU_2ID='" + CStr(Lngid) + "' WHERE " + "IC_custTelID='" + Replace(StrCheck(SrdWC("IC_custTelID")), "'", "''") + "'"
                            rowsAffected = SCMD_ID.ExecuteNonQuery()
                        End If

                    End If
                    If SrdW.IsClosed = False Then
                        SrdW.Close()
                    End If
                End If
                '２公費
            End While
        End If
        If SrdWC.IsClosed = False Then
            SrdWC.Close()
        End If
        ' Of the four commands, only SCMD_wr is disposed here.
        If SCMD_wr Is Nothing = False Then
            SCMD_wr.Dispose()
        End If
        Exit Sub
DATA_ADD_CAST_Err:
        ' Error 13 (type mismatch) is reported as an unreadable birthdate. Resume Next then
        ' continues at the next statement, so the record is still saved.
        If Err.Number = 13 Then
            Serr_mozi = Serr_mozi & Scust_data(1) & "　様の生年月日が認識されませんでした。" & vbCrLf
            Resume Next
        End If
        ' For any other error, open readers are closed so the shared connection can run the next
        ' record's commands.
        If SrdID Is Nothing = False AndAlso SrdID.IsClosed = False Then SrdID.Close()
        If SrdW Is Nothing = False AndAlso SrdW.IsClosed = False Then SrdW.Close()
        If SrdWC Is Nothing = False AndAlso SrdWC.IsClosed = False Then SrdWC.Close()
        If d = False Then
            MsgBox("Error " & Err.Number & ": " & ErrorToString())           '//エラーメッセージの表示
            d = True
        End If
    End Sub

    '保存されたすべてのデータ読み込み
    Private Sub ReadAllData()
        ' And binds tighter than Or here. The file is read when it exists and either divideT is
        ' present with Iseparate below 3 (delimited) or byte1T is present with Iseparate equal to
        ' 3 (fixed width). Otherwise SrowData keeps its previous contents.
        If My.Computer.FileSystem.FileExists(SimportDB) = True And (divideT Is Nothing = False And Iseparate < 3 Or byte1T Is Nothing = False And Iseparate = 3) Then
            SrowData = System.IO.File.ReadAllLines(SimportDB, System.Text.Encoding.GetEncoding("shift_jis"))
        End If
    End Sub
    ''' <summary>
    ''' Fills one record from Sdata using the column map in Iiti. Ikind 2 fills Scust_data and Ikind
    ''' 3 fills Shosp_data; any other Ikind fills nothing.
    ''' </summary>
    Private Sub DATA_YOMI(ByVal Sdata As String, ByVal Iflug As Integer)
        Dim Scode As String = ""
        Dim i As Integer
        ' Iflug 1 splits on commas and Iflug 2 on tabs. Iiti(0,i) is a 1-based column, so column n
        ' is taken after n-1 delimiters. A column of 0 or less leaves the field empty.
        If Iflug < 3 Then
            If Iflug = 1 Then
                Scode = ","
            Else
                Scode = vbTab
            End If
            If Ikind = 2 Then
                For i = 0 To Ititle_end
                    Scust_data(i) = ""
                    If Iiti(0, i) > 1 Then
                        Scust_data(i) = Trim(SeekStrRight(Sdata, Scode, Iiti(0, i) - 1))
                    ElseIf Iiti(0, i) = 1 Then
                        Scust_data(i) = Trim(LeftStrS(Sdata, Scode))
                    End If
                Next i
            ElseIf Ikind = 3 Then
                For i = 0 To Ititle_end
                    Shosp_data(i) = ""
                    If Iiti(0, i) > 1 Then
                        Shosp_data(i) = Trim(SeekStrRight(Sdata, Scode, Iiti(0, i) - 1))
                    ElseIf Iiti(0, i) = 1 Then
                        Shosp_data(i) = Trim(LeftStrS(Sdata, Scode))
                    End If
                Next i
            End If
        Else
            ' For fixed-width lines, Iiti(0,i) and Iiti(1,i) give the start and length passed to
            ' StrMidB. These values are not trimmed, unlike the delimited ones.
            If Ikind = 2 Then
                For i = 0 To Ititle_end
                    Scust_data(i) = ""
                    If Iiti(0, i) > 0 Then
                        Scust_data(i) = StrMidB(Sdata, Iiti(0, i), Iiti(1, i))
                    End If
                Next i
            ElseIf Ikind = 3 Then
                For i = 0 To Ititle_end
                    Shosp_data(i) = ""
                    If Iiti(0, i) > 0 Then
                        Shosp_data(i) = StrMidB(Sdata, Iiti(0, i), Iiti(1, i))
                    End If
                Next i
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads a comma line with a fixed layout into Scust_data, clearing every field first so values
    ''' from the previous record cannot carry over.
    ''' </summary>
    Private Sub DATA_YOMI_ORIGINAL(ByVal Sdata As String)
        On Error GoTo DATA_YOMI_ORIGINAL_Err
        Dim i As Integer
        For i = 0 To Ititle_end
            Scust_data(i) = ""
        Next i
        Dim Sid As String
        Dim Smonth As String
        '整理番号
        Sid = StrPartCrea(Trim(SeekStrRight(Sdata, ",", 6)), "-")
        ' A seven-character ID left after StrPartCrea gets "082" prefixed.
        If Len(Sid) = 7 Then
            Sid = "082" & Sid
        End If
        Scust_data(0) = Sid
        '名称
        Scust_data(1) = Trim(SeekStrRight(Sdata, ",", 1))
        'カナ名
        Sid = StrPartCrea(Trim(SeekStrRight(Sdata, ",", 2)), "　")
        Scust_data(2) = ChrCnd(Sid)
        '本人家族区分 家族区分 1:本人 2:家族1 3:家族2 など
        Scust_data(3) = Trim(SeekStrRight(Sdata, ",", 7))
        '生年月日
        Smonth = Trim(SeekStrRight(Sdata, ",", 8))
        Sid = Strings.Left(Smonth, 2)
        ' The birthdate has a two-digit year. It gets "20" when that year is below 10 and column
        ' 17 is blank, and "19" otherwise, so a value starting "05" becomes "2005…" only when
        ' column 17 is empty.
        If Val(Sid) < 10 And Len(Trim(SeekStrRight(Sdata, ",", 17))) = 0 Then
            Smonth = "20" & Smonth
        Else
            Smonth = "19" & Smonth
        End If
        Scust_data(4) = StrChangeAll(Smonth, ".", "/")
        '被保険者証記号
        Scust_data(5) = Trim(SeekStrRight(Sdata, ",", 11))                     '被保証・保証人番号
        '被保険者証番号・被保険者手帳・番号
        Scust_data(6) = Trim(SeekStrRight(Sdata, ",", 12)) & "・" & Trim(SeekStrRight(Sdata, ",", 13))
        ' Column 14 is coded into field 7: 4 gives "20", 8 gives "10", and anything else gives
        ' "30".
        Select Case Val(Trim(SeekStrRight(Sdata, ",", 14)))
            Case 4
                Scust_data(7) = "20"
            Case 8
                Scust_data(7) = "10"
            Case Else
                Scust_data(7) = "30"
        End Select
        '給付率
        Scust_data(8) = Trim(SeekStrRight(Sdata, ",", 10)) & Trim(SeekStrRight(Sdata, ",", 14))       '給付率
        Scust_data(9) = Trim(SeekStrRight(Sdata, ",", 17))
        Scust_data(10) = Trim(SeekStrRight(Sdata, ",", 18))
        '公費1対象者番号
        Scust_data(11) = Trim(SeekStrRight(Sdata, ",", 20))
        '公費2対象者番号
        Scust_data(12) = Trim(SeekStrRight(Sdata, ",", 21))
        '公費1受給番号
        Scust_data(13) = Trim(SeekStrRight(Sdata, ",", 23))
        '公費2受給番号
        Scust_data(14) = Trim(SeekStrRight(Sdata, ",", 24))
        Scust_data(15) = Trim(SeekStrRight(Sdata, ",", 4))
        Exit Sub
DATA_YOMI_ORIGINAL_Err:
        ' Only type mismatches are reported. Any other error ends the parse with no message,
        ' leaving the later fields empty.
        If Err.Number = 13 Then
            Serr_mozi = Serr_mozi & Scust_data(1) & "　様の生年月日が認識されませんでした。" & vbCrLf
            Resume Next
        End If
    End Sub
    ''' <summary>
    ''' Reads a second fixed comma layout, in which the ID comes from SeekStrLeft instead of
    ''' SeekStrRight.
    ''' </summary>
    Private Sub DATA_YOMI_ORIGINAL3(ByVal Sdata As String)
        On Error GoTo DATA_YOMI_ORIGINAL_Err
        Dim i As Integer
        For i = 0 To Ititle_end
            Scust_data(i) = ""
        Next i
        Dim Sid As String
        Dim Smonth As String
        '整理番号
        Sid = Trim(SeekStrLeft(Sdata, ",", 1))
        Scust_data(0) = Sid
        '名称
        Scust_data(1) = Trim(SeekStrRight(Sdata, ",", 1))
        'カナ名
        Sid = StrPartCrea(Trim(SeekStrRight(Sdata, ",", 2)), "　")
        Scust_data(2) = ChrCnd(Sid)
        '性別
        Sid = Trim(SeekStrRight(Sdata, ",", 4))
        ' CBool makes any nonzero number or "True" male. Other text is kept, and DATA_ADD_CAST
        ' matches it against distiniT as for the other layouts.
        Dim Bsex As Boolean
        If Not IsNumeric(Sid) And Not Boolean.TryParse(Sid, Bsex) Then
            Scust_data(3) = Sid
        ElseIf CBool(Sid) = True Then
            Scust_data(3) = "男"
        Else
            Scust_data(3) = "女"
        End If

        '生年月日
        Smonth = Trim(SeekStrRight(Sdata, ",", 5))
        Scust_data(4) = StrChangeAll(Smonth, ".", "/")
        '被保険者証記号
        Scust_data(5) = Trim(SeekStrRight(Sdata, ",", 9))
        '被保険者証番号・ 付加記号
        Scust_data(6) = Trim(SeekStrRight(Sdata, ",", 10))
        Sid = Trim(SeekStrRight(Sdata, ",", 15))
        ' Column 15 is normalised with ChrCndA and coded into field 7: 2 gives "20", 1 gives "10",
        ' and anything else gives "30".
        Select Case Val(ChrCndA(Sid))
            Case 2
                Scust_data(7) = "20"
            Case 1
                Scust_data(7) = "10"
            Case Else
                Scust_data(7) = "30"
        End Select
        '給付率
        Scust_data(8) = Trim(SeekStrRight(Sdata, ",", 14))       '給付率
        '公費1対象者番号
        Scust_data(11) = Trim(SeekStrRight(Sdata, ",", 11))
        '公費2対象者番号
        Scust_data(12) = Trim(SeekStrRight(Sdata, ",", 12))
        '公費1受給番号
        Scust_data(13) = Trim(SeekStrRight(Sdata, ",", 16))
        '公費2受給番号
        Scust_data(14) = Trim(SeekStrRight(Sdata, ",", 17))
        Exit Sub
DATA_YOMI_ORIGINAL_Err:
        ' As in DATA_YOMI_ORIGINAL, a type mismatch adds a birthdate message and parsing resumes
        ' at the next statement.
        If Err.Number = 13 Then
            Serr_mozi = Serr_mozi & Scust_data(1) & "　様の生年月日が認識されませんでした。" & vbCrLf
            Resume Next
        End If

    End Sub
End Class
