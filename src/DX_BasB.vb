' Shared state and helpers for a dispensing workflow. They flag adopted drugs in DrugDatas from a
' stock database, compose Japanese dosage text with start dates and on/off cycles, and check
' patient insurance and public-expense entries into a message string. They also create Access
' files through ADOX, load tab-separated code files into module-level two-dimensional arrays, and
' test every drug pair of the current prescription against an interaction table, adding text-box
' rows to DX_sougoF. ReadKinkiDrugDX must fill Sinteraction, Ssymptom and their counts before
' KinkiDrugCheckDX runs. KinkiDrugCheckDX finds rows with the binary search ArraySeekDX, so column
' 0 of both tables must be sorted.
Option Strict Off
Option Explicit On

Imports ADOX
Imports System.Data.SqlClient
Imports System.Text
Imports System.Math
Imports System.IO

Module DX_BasB

Public Icalendar_flug As Integer
Public Bcalendar(2) As Boolean
Public Dcalendar(2) As Date
Public Itouyo_time(2) As Integer
''' <summary>
''' Day offsets per prescription, indexed by InsuDataB.IpresNo (indices 0 to 2). YouhouMoziDX passes
''' the current entry ByRef to YouhouMoziTimingDX, which overwrites it with 0 or 1, and then adds it
''' as days to the start date.
''' </summary>
Public Ityouka_date(2) As Integer
Public Itai_no As Integer
Public Itouyo_zai_no As Integer
Public Itouyo_zai_suu As Integer
Public Ilabel_flug As Integer

''' <summary>
''' Filled by ReadKinkiDrugDX as Sinteraction(column, row). Row is the second index because ReDim
''' Preserve can only change the last dimension. The upper bound is the file's line count, so there
''' is one spare row, and Linter_suu is the number of rows actually filled.
''' </summary>
Public Sinteraction(,) As String
Public Linter_suu As Integer
''' <summary>
''' Number of interaction hits found by the last KinkiDrugCheckDX run. It is also the index of the
''' next row of text boxes in hitT_ctr, syouzyouT_ctr and sayouT_ctr.
''' </summary>
Public Ihit_suu As Integer
''' <summary>
''' Symptom rows from symptom.TAB: column 0 is the key looked up through column 2 of Sinteraction,
''' column 1 goes to the syouzyou box, and trimmed column 2 goes to the sayou box. Lsymp_suu is the
''' filled row count.
''' </summary>
Public Ssymptom(,) As String
Public Lsymp_suu As Integer
''' <summary>
''' Rows read by ReadKounouDX from DX_kounou.dat. Tab-separated lines fill columns 0 to 2;
''' space-separated lines fill only 0 and 1. Leffe_suu holds the row count.
''' </summary>
Public Seffect(,) As String
Public Leffe_suu As Integer
''' <summary>
''' KinkiDrugCheckDX clears this first, and it stays False when that method exits because the tables
''' are not loaded. False therefore does not by itself mean that hits were found.
''' </summary>
Public Bsougo_nasi As Boolean
Public Bsougo_show As Boolean
Public Byaku_add As Boolean
Public Bkon_yaku As Boolean
Public Bcons_dr_syu As Boolean
Public Bzai_ignore As Boolean
Public Scust_cu_ID As String
Public Bclose_cust As Boolean
Public Bcust_zorder As Boolean

Public Lcust_x As Integer
Public Lcust_y As Integer
Public Icust_xb As Integer
Public Icust_yb As Integer
Public Icu_data(0) As Integer
Public Icu_data_iti As Integer

''' <summary>
''' These three arrays grow together, one element per hit. Element i holds the text boxes
''' KinkiHitShowDX built for hit row i on DX_sougoF.
''' </summary>
Public hitT_ctr() As System.Windows.Forms.TextBox
Public syouzyouT_ctr() As System.Windows.Forms.TextBox
Public sayouT_ctr() As System.Windows.Forms.TextBox

''' <summary>
''' Rebuilds the D_saiyou flag of DrugDatas from the stock database. Updates run on dr_radCON while
''' the reader keeps st_radCON busy, so the two must be separate open connections. The empty Catch
''' swallows every error, so a failure partway leaves rows cleared by the first UPDATE at 0.
''' </summary>
Public Sub ReadAdoptDX(ByRef dr_radCON As OleDb.OleDbConnection, ByRef st_radCON As OleDb.OleDbConnection)
    ' 2012-07-23
    Dim dr_radCOM As New OleDb.OleDbCommand
    Dim st_radCOM As New OleDb.OleDbCommand
    Dim Lreco As Integer

    Try
        dr_radCOM.Connection = dr_radCON
        st_radCOM.Connection = st_radCON

        ' Clearing every row first makes drugs no longer adopted in stock lose their flag. The
        ' loop below then sets only the adopted ones back to 1.
        dr_radCOM.CommandText = "UPDATE DrugDatas SET D_saiyou=0"
        Lreco = dr_radCOM.ExecuteNonQuery()
        ' CStr(True) yields the text "True", so the filter passed to SqlB.StockDrugSQL reads
        ' DR_adopt=True.
        st_radCOM.CommandText = SqlB.StockDrugSQL("DR_resecode", "DR_adopt=" & CStr(True), 3) ' 採用するフラグ'
        Dim st_radRed As OleDb.OleDbDataReader = st_radCOM.ExecuteReader
        Do Until st_radRed.Read = False
            ' OleDb binds parameters by position, not by name. Clearing the collection each pass
            ' keeps exactly one value bound to the single ?, taken from the current reader row's
            ' DR_resecode.
            dr_radCOM.CommandText = "UPDATE DrugDatas SET D_saiyou=1 WHERE D_ID=?"
            dr_radCOM.Parameters.Clear()
            dr_radCOM.Parameters.AddWithValue("D_ID", CStr(st_radRed("DR_resecode")))
            Lreco = dr_radCOM.ExecuteNonQuery()
        Loop
        ' The reader is closed here, before Finally disposes the commands.
        If st_radRed.IsClosed = False Then
            st_radRed.Close()
        End If

    Catch ex As Exception
    Finally
        '後始末
        If st_radCOM IsNot Nothing Then st_radCOM.Dispose()
        If dr_radCOM IsNot Nothing Then dr_radCOM.Dispose()
    End Try
End Sub

''' <summary>
''' For oral dosage forms (the five Szai values tested below), builds a usage line from the part of
''' Syouhou before "(" plus a bracketed note. The note holds the start date and first dose time
''' and/or a take-and-rest cycle. Every other form, or any combination of inputs not matched below,
''' returns Syouhou unchanged.
''' </summary>
Public Function YouhouMoziDX(ByVal Szai As String, ByVal SHkaisi As Integer, ByVal Syouhou As String, ByVal Skaisibi As String, ByVal Stouyobi As String, ByVal Scicle As String, ByVal Soki As String, ByVal Sasa As String, ByVal Shiru As String, ByVal Syuu As String, ByVal Sneru As String) As String
    ' 2013-01-25
    Dim Itai As Short
    Dim Slogu As String
    Dim Swork As String

    On Error GoTo ErrHand
    Swork = ""

    If Szai = "内服" Or Szai = "一包" Or Szai = "浸煎" Or Szai = "湯" Or Szai = "内滴" Then
        ' This call must come first. Through ByRef it stores 0 or 1 into Ityouka_date(IpresNo),
        ' and the date expressions below add that many days to Skaisibi.
        Slogu = YouhouMoziTimingDX(Ityouka_date(InsuDataB.IpresNo), SHkaisi, Soki, Sasa, Shiru, Syuu, Sneru)
        ' All three of start date, days taken and cycle length are filled. A cycle value without a
        ' days-taken value falls through to Else.
        If Len(Skaisibi) > 0 And Len(Stouyobi) > 0 And Len(Scicle) > 0 Then
            ' The rest days are the cycle minus the days taken: Scicle "7" and Stouyobi "3" give
            ' Val 7 - 3 = 4, formatted with no pattern as "4", so the note ends
            ' "3日服用・4日休止、を繰り返す。". The date is Skaisibi plus the 0 or 1 day offset, written as
            ' month and day.
            Swork = Trim(LeftStrS(Syouhou, "(")) & "　(" & Format(DateAdd(DateInterval.Day, CDbl(Ityouka_date(InsuDataB.IpresNo)), CDate(Skaisibi)), "M月 d日") & "・" & Slogu & "より服用、" & Stouyobi & "日服用・" & Format(Val(Scicle) - Val(Stouyobi), "") & "日休止、を繰り返す。)"
        ElseIf Len(Skaisibi) > 0 And Len(Stouyobi) = 0 And Len(Scicle) = 0 Then
            Swork = Trim(LeftStrS(Syouhou, "(")) & "　(" & Format(DateAdd(DateInterval.Day, CDbl(Ityouka_date(InsuDataB.IpresNo)), CDate(Skaisibi)), "M月 d日") & "・" & Slogu & "より服用)"
        ElseIf Len(Skaisibi) = 0 And Len(Stouyobi) > 0 And Len(Scicle) > 0 Then
            ' Without a start date only the cycle sentence is appended, and the timing text Slogu
            ' computed above is not used.
            Swork = Trim(LeftStrS(Syouhou, "(")) & "　(" & Stouyobi & "日服用・" & Format(Val(Scicle) - Val(Stouyobi), "") & "日休止、を繰り返す。)"
        Else
            Swork = Syouhou
        End If
    Else
        Swork = Syouhou
    End If
    YouhouMoziDX = Swork
    Exit Function

ErrHand: 
    ' Runtime error 450 is skipped with Resume Next. Any other error shows its number and text and
    ' lets the user abort, retry the failing statement, or continue after it.
    If Err.Number = 450 Then
        Resume Next
    End If

    ' Abort returns whatever Swork held when the error happened, which can still be "".
    Itai = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
    Select Case Itai
        Case MsgBoxResult.Abort '中止
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            YouhouMoziDX = Swork
            Exit Function
        Case MsgBoxResult.Retry
            Resume : '再試行
        Case MsgBoxResult.Ignore
            Resume Next : '無視
    End Select
    YouhouMoziDX = Swork
End Function

''' <summary>
''' Returns the first-dose time label from the five per-time dose strings, searching them in an
''' order that depends on SHkaisi. Initi becomes 1 when only slots the search reaches after wrapping
''' past bedtime are filled, telling the caller to move the start one day later. Case 1 and Case
''' Else search wake, morning, noon, evening, bedtime without wrapping and leave Initi at 0.
''' </summary>
Public Function YouhouMoziTimingDX(ByRef Initi As Integer, ByVal SHkaisi As Integer, ByVal Soki As String, ByVal Sasa As String, ByVal Shiru As String, ByVal Syuu As String, ByVal Sneru As String) As String
    ' 2013-01-25
    ' 開始 0 - 起床時より開始。1 -　朝食後より開始。2 - 昼食後より開始。3 - 夕食後より開始。 4 - 就寝前より開始。
    Dim Itai As Short
    Dim Swork As String

    On Error GoTo ErrHand
    Swork = ""
    ' Resetting first means every path that never sets Initi, including Case 1, Case Else and
    ' all-empty input, reports 0.
    Initi = 0
    ' Returns "" when all five slot strings are empty, whatever SHkaisi is.
    Select Case SHkaisi
        Case 1
            '開始時間 「朝食後より」
            If Len(Soki) > 0 Then Swork = "起床時" : YouhouMoziTimingDX = Swork : Exit Function
            If Len(Sasa) > 0 Then Swork = "朝食後" : YouhouMoziTimingDX = Swork : Exit Function
            If Len(Shiru) > 0 Then Swork = "昼食後" : YouhouMoziTimingDX = Swork : Exit Function
            If Len(Syuu) > 0 Then Swork = "夕食後" : YouhouMoziTimingDX = Swork : Exit Function
            If Len(Sneru) > 0 Then Swork = "就寝前"
            YouhouMoziTimingDX = Swork
        ' Search order: morning, noon, evening, bedtime, then wake.
        Case 2
            '開始時間 「昼食後より」
            If Len(Sasa) > 0 Then
                Swork = "朝食後"
            ElseIf Len(Shiru) > 0 Then
                Swork = "昼食後"
            ElseIf Len(Syuu) > 0 Then
                Swork = "夕食後"
            ElseIf Len(Sneru) > 0 Then
                Swork = "就寝前"
            ElseIf Len(Soki) > 0 Then
                Swork = "起床時"
            End If
            ' Only the wake slot is filled, which this search reaches last, so Initi becomes 1.
            If Len(Soki) > 0 And Len(Sasa) < 1 And Len(Shiru) < 1 And Len(Syuu) < 1 And Len(Sneru) < 1 Then
                '最初の服用は1日目なら推奨 2014-02-05
                Initi = 1
            End If
            YouhouMoziTimingDX = Swork
        ' Search order: noon, evening, bedtime, wake, morning. Example: only Sasa is "1", so the
        ' first four tests fail, Swork becomes 朝食後, and the test below sets Initi to 1.
        Case 3
            '開始時間 「夕食後より」
            If Len(Shiru) > 0 Then
                Swork = "昼食後"
            ElseIf Len(Syuu) > 0 Then
                Swork = "夕食後"
            ElseIf Len(Sneru) > 0 Then
                Swork = "就寝前"
            ElseIf Len(Soki) > 0 Then
                Swork = "起床時"
            ElseIf Len(Sasa) > 0 Then
                Swork = "朝食後"
            End If
            ' Initi is 1 when the filled slots are only among wake and morning, which this search
            ' reaches after wrapping.
            If (Len(Soki) > 0 Or Len(Sasa) > 0) And Len(Shiru) < 1 And Len(Syuu) < 1 And Len(Sneru) < 1 Then
                '最初の服用は1日目なら推奨 2014-02-05
                Initi = 1
            End If
            YouhouMoziTimingDX = Swork
        Case 4
            '開始時間 「就寝前より」
            If Len(Syuu) > 0 Then
                Swork = "夕食後"
            ElseIf Len(Sneru) > 0 Then
                Swork = "就寝前"
            ElseIf Len(Soki) > 0 Then
                Swork = "起床時"
            ElseIf Len(Sasa) > 0 Then
                Swork = "朝食後"
            ElseIf Len(Shiru) > 0 Then
                Swork = "昼食後"
            End If
            If (Len(Soki) > 0 Or Len(Sasa) > 0 Or Len(Shiru) > 0) And Len(Syuu) < 1 And Len(Sneru) < 1 Then
                '最初の服用は1日目なら推奨 2014-02-05
                Initi = 1
            End If
            YouhouMoziTimingDX = Swork
        ' Search order: bedtime first, then wake, morning, noon and evening.
        Case 5
            If Len(Sneru) > 0 Then
                Swork = "就寝前"
            ElseIf Len(Soki) > 0 Then
                Swork = "起床時"
            ElseIf Len(Sasa) > 0 Then
                Swork = "朝食後"
            ElseIf Len(Shiru) > 0 Then
                Swork = "昼食後"
            ElseIf Len(Syuu) > 0 Then
                Swork = "夕食後"
            End If
            ' Any filled slot other than bedtime was reached after wrapping, so the first dose
            ' moves a day.
            If (Len(Soki) > 0 Or Len(Sasa) > 0 Or Len(Shiru) > 0 Or Len(Syuu) > 0) And Len(Sneru) < 1 Then
                '最初の服用は1日目なら推奨 2014-02-05
                Initi = 1
            End If
            YouhouMoziTimingDX = Swork
        ' Covers SHkaisi 0 and any value outside 1 to 5.
        Case Else
            ' 「起床時より開始」
            If Len(Soki) > 0 Then
                Swork = "起床時"
            ElseIf Len(Sasa) > 0 Then
                Swork = "朝食後"
            ElseIf Len(Shiru) > 0 Then
                Swork = "昼食後"
            ElseIf Len(Syuu) > 0 Then
                Swork = "夕食後"
            ElseIf Len(Sneru) > 0 Then
                Swork = "就寝前"
            End If
            YouhouMoziTimingDX = Swork
    End Select
    Exit Function

ErrHand: 
    If Err.Number = 450 Then
        Resume Next
    End If

    Itai = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
    Select Case Itai
        Case MsgBoxResult.Abort '中止
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            YouhouMoziTimingDX = Swork
            Exit Function
        Case MsgBoxResult.Retry
            Resume : '再試行
        Case MsgBoxResult.Ignore
            Resume Next : '無視
    End Select
    YouhouMoziTimingDX = Swork
End Function

''' <summary>
''' Creates a new Access file at SrekiDB_Sien with the yakurekis table. With I_db_connect neither 1
''' nor 2 the connection string stays "", Create fails, and the error's message is shown.
''' The success message appears only when every step has completed.
''' </summary>
Public Sub MakeYakuDbDX(ByRef Bflug As Boolean)
    ' 2013-02-08
    Dim catDB As ADOX.Catalog
    Dim keyDB As ADOX.Key
    Dim trb1 As ADOX.Table
    Dim Syeriya As String
    Dim Slcreate As String
    Dim i As Integer

    Slcreate = ""
    ' I_db_connect selects the Jet 4.0 provider (1) or the ACE 12.0 provider (2); Engine Type=5 is
    ' passed to both.
    If IniB.I_db_connect = 1 Then
        Slcreate = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IniB.SrekiDB_Sien & ";" & "Jet OLEDB:Engine Type=5;"
    ElseIf IniB.I_db_connect = 2 Then
        Slcreate = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & IniB.SrekiDB_Sien & ";" & "Jet OLEDB:Engine Type=5;"
    End If

    catDB = New Catalog

    Try
        ' Access2000形式を指定する
        catDB.Create(Slcreate)

        ' The new file holds a single table, yakurekis.
        Syeriya = "yakurekis"
        trb1 = New Table
        trb1.Name = Syeriya
        With trb1
            ' YA_ID is 22 characters and becomes the primary key below, so it stays the one
            ' required column.
            .Columns.Append("YA_ID", ADOX.DataTypeEnum.adVarWChar, 22)
            .Columns.Append("YA_hukuzyou", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_hukutai", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_heiyou", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_gappei", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_taka", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_hukusayou", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_syoku", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_hukuhou", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_hokan", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_zyouhou", ADOX.DataTypeEnum.adLongVarWChar)
            .Columns.Append("YA_gikou", ADOX.DataTypeEnum.adLongVarWChar)
            .Columns.Append("YA_sougo", ADOX.DataTypeEnum.adLongVarWChar)
            .Columns.Append("YA_tyuui", ADOX.DataTypeEnum.adLongVarWChar)
            .Columns.Append("YA_tokki", ADOX.DataTypeEnum.adLongVarWChar)
            .Columns.Append("YA_yakuzaisi", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("YA_memo", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("YA_free_title", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("YA_free_contents", ADOX.DataTypeEnum.adLongVarWChar)
            .Columns.Append("YA_custTelID", ADOX.DataTypeEnum.adVarWChar, 15)
            .Columns.Append("YA_record_time", ADOX.DataTypeEnum.adVarWChar, 18)
            .Columns.Append("YA_head", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_changes", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_kouhatu", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_zanyaku", ADOX.DataTypeEnum.adVarWChar, 10)

            ' ADOX Columns is zero-based. The 25 columns above occupy indices 0 to 24, so this
            ' loop makes every column but YA_ID nullable. Appending a column means raising the
            ' bound, and the attribute must be set before the table is appended to the catalog.
            For i = 1 To 24
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            ' The primary key object is named after its single column, YA_ID.
            keyDB = New Key
            keyDB.Name = "YA_ID"
            keyDB.Type = ADOX.KeyTypeEnum.adKeyPrimary
            keyDB.Columns.Append("YA_ID")
            .Keys.Append(keyDB)
            If keyDB IsNot Nothing Then keyDB = Nothing
        End With
        ' Appending to the catalog writes the table into the file that Create opened.
        catDB.Tables.Append(trb1)

        If trb1 IsNot Nothing Then trb1 = Nothing

        ' Reached only when Create and both Append calls have succeeded.
        MsgBox("薬歴 データーベースを作成しました。")
    Catch ex As Exception
        MsgBox(ex.Message)
    Finally
        ' Create leaves the catalog's connection open on the new file. It is closed here so the
        ' file is released, and the test allows for Create having failed.
        If catDB.ActiveConnection IsNot Nothing Then catDB.ActiveConnection.Close()
        catDB = Nothing
    End Try
End Sub

''' <summary>
''' Returns accumulated warnings as one string; an empty string means nothing was found. SHflug
''' below 3 runs the number-format and check-digit tests, and SHflug above 1 runs the age and
''' public-expense master tests, so 2 runs both. The expiry and rate tests always run.
''' DBin_outB.ScustI_kind is set only when the method reaches its end.
''' </summary>
Public Function CustChackDX(ByVal SHflug As Integer, ByVal SFcustomer As String, ByVal SFbirthdate As String, ByVal SFdistinction As String, ByVal SFrate As String, ByVal SFsyubetu As String, ByVal SFinsurance As String, ByVal SFbangou As String, ByVal SFkoufu As String, ByVal SFyuukou As String, ByVal SFpublic As String, ByVal SFaccept As String, ByVal SFpublic_2 As String, ByVal SFaccept_2 As String, ByVal SFpublic_3 As String, ByVal SFaccept_3 As String, ByVal SFpublic_4 As String, ByVal SFaccept_4 As String, ByVal Sdate As String) As String
    ' 2013-04-17
    Dim Sworkst As String
    Dim Iage_flug As Integer
    Dim Slen As Integer
    Dim Lnensi As Integer
    Dim Ikensyou_bangou As Integer

    Ikensyou_bangou = -1
    Sworkst = ""
    ' Syubetu 99 skips every check. The next test also returns early when both the insurer number
    ' and public number 1 are empty. Neither early exit updates ScustI_kind.
    If Val(SFsyubetu) = 99 Then
        CustChackDX = Sworkst
        Exit Function
    End If

    ' 2008-02-28
    If Len(SFinsurance) < 1 And Len(SFpublic) < 1 Then
        CustChackDX = Sworkst
        Exit Function
    End If

    ' The name must contain an ASCII or a full-width space between family and given name. This
    ' message ends without vbCrLf, so the next message follows on the same line.
    If InStr(SFcustomer, " ") = 0 And InStr(SFcustomer, "　") = 0 Then
        Sworkst = Sworkst & "患者名の苗字と名前の間にスペースが入っていません。"
    End If

    If SHflug < 3 Then
        Slen = Len(SFinsurance)
        ' A filled insurer number must be numeric with 4, 6 or 8 characters. "12345" fails, and so
        ' does "12A456".
        If SFinsurance <> "" And (Not IsNumeric(SFinsurance) Or (Slen <> 4 And Slen <> 6 And Slen <> 8)) Then
            Sworkst = Sworkst & "保険者番号を確認して下さい。" & vbCrLf
        End If
        Ikensyou_bangou = -1
        ' InsuB.AcquKensyouBangouInsu returns -1 when it has nothing to report. Any other value is
        ' quoted in the message as the check digit obtained.
        Ikensyou_bangou = InsuB.AcquKensyouBangouInsu(SFinsurance)
        If Ikensyou_bangou > -1 Then
            Sworkst = Sworkst & "検証番号が " & Format(Ikensyou_bangou, "") & " になりました。保険者番号を確認してください。"
        End If

        If Len(SFpublic) > 0 Then
            '公費に変えたので『B』になる 2016-03-08
            If InsuB.AcquKouhiDataInsu(SFpublic, 15) = "TRUE" Then
                Slen = Len(SFpublic)
                ' Public numbers must be 8 numeric characters and recipient numbers 7. Here the
                ' length is taken of the untrimmed text, while slots 2 to 4 trim first.
                If Trim(SFpublic) <> "" And (Not IsNumeric(SFpublic) Or Slen <> 8) Then
                    Sworkst = Sworkst & "公費負担者1を確認して下さい。" & vbCrLf
                End If

                Ikensyou_bangou = -1
                Ikensyou_bangou = InsuB.AcquKensyouBangouInsu(Trim(SFpublic))
                If Ikensyou_bangou > -1 Then
                    Sworkst = Sworkst & "検証番号が " & Format(Ikensyou_bangou, "") & " になりました。公費負担者1 を確認してください。" & vbCrLf
                End If

                Slen = Len(Trim(SFaccept))
                If Trim(SFaccept) <> "" And (Not IsNumeric(SFaccept) Or Slen <> 7) Then
                    Sworkst = Sworkst & "受給者番号1 を確認して下さい。" & vbCrLf
                End If

                Ikensyou_bangou = -1
                Ikensyou_bangou = InsuB.AcquKensyouBangouInsu(Trim(SFaccept))
                If Ikensyou_bangou > -1 Then
                    Sworkst = Sworkst & "検証番号が " & Format(Ikensyou_bangou, "") & " になりました。受給者番号1 を確認してください。" & vbCrLf
                End If
            End If
        End If

        ' Slots 2, 3 and 4 repeat the slot 1 tests on their own pair of numbers.
        If Len(SFpublic_2) > 0 Then
            '公費に変えたので『B』になる 2016-03-08
            If InsuB.AcquKouhiDataInsu(SFpublic_2, 15) = "TRUE" Then
                Slen = Len(Trim(SFpublic_2))
                If Trim(SFpublic_2) <> "" And (Not IsNumeric(SFpublic_2) Or Slen <> 8) Then
                    Sworkst = Sworkst & "公費負担者番号2 を確認して下さい。" & vbCrLf
                End If
                Ikensyou_bangou = -1
                Ikensyou_bangou = InsuB.AcquKensyouBangouInsu(Trim(SFpublic_2))
                If Ikensyou_bangou > -1 Then
                    Sworkst = Sworkst & "検証番号が " & Format(Ikensyou_bangou, "") & " になりました。公費負担者番号2 を確認してください。" & vbCrLf
                End If

                Slen = Len(Trim(SFaccept_2))
                If Trim(SFaccept_2) <> "" And (Not IsNumeric(SFaccept_2) Or Slen <> 7) Then
                    Sworkst = Sworkst & "受給者番号2 を確認して下さい。" & vbCrLf
                End If
                Ikensyou_bangou = -1
                Ikensyou_bangou = InsuB.AcquKensyouBangouInsu(Trim(SFaccept_2))
                If Ikensyou_bangou > -1 Then
                    Sworkst = Sworkst & "検証番号が " & Format(Ikensyou_bangou, "") & " になりました。受給者番号2 を確認してください。" & vbCrLf
                End If
            End If
        End If

        If Len(SFpublic_3) > 0 Then
            '公費に変えたので『B』になる 2016-03-08
            If InsuB.AcquKouhiDataInsu(SFpublic_3, 15) = "TRUE" Then
                Slen = Len(Trim(SFpublic_3))
                If Trim(SFpublic_3) <> "" And (Not IsNumeric(SFpublic_3) Or Slen <> 8) Then
                    Sworkst = Sworkst & "公費負担者番号3 を確認して下さい。" & vbCrLf
                End If
                Ikensyou_bangou = -1
                Ikensyou_bangou = InsuB.AcquKensyouBangouInsu(Trim(SFpublic_3))
                If Ikensyou_bangou > -1 Then
                    Sworkst = Sworkst & "検証番号が " & Format(Ikensyou_bangou, "") & " になりました。公費負担者番号3 を確認してください。" & vbCrLf
                End If

                Slen = Len(Trim(SFaccept_3))
                If Trim(SFaccept_3) <> "" And (Not IsNumeric(SFaccept_3) Or Slen <> 7) Then
                    Sworkst = Sworkst & "受給者番号3 を確認して下さい。" & vbCrLf
                End If
                Ikensyou_bangou = -1
                Ikensyou_bangou = InsuB.AcquKensyouBangouInsu(Trim(SFaccept_3))
                If Ikensyou_bangou > -1 Then
                    Sworkst = Sworkst & "検証番号が " & Format(Ikensyou_bangou, "") & " になりました。受給者番号3 を確認してください。" & vbCrLf
                End If
            End If
        End If
        If Len(SFpublic_4) > 0 Then
            '公費に変えたので『B』になる 2016-03-08
            If InsuB.AcquKouhiDataInsu(SFpublic_4, 15) = "TRUE" Then
                Slen = Len(Trim(SFpublic_4))
                If Trim(SFpublic_4) <> "" And (Not IsNumeric(SFpublic_4) Or Slen <> 8) Then
                    Sworkst = Sworkst & "公費負担者番号4 を確認して下さい。" & vbCrLf
                End If
                Ikensyou_bangou = -1
                Ikensyou_bangou = InsuB.AcquKensyouBangouInsu(Trim(SFpublic_4))
                If Ikensyou_bangou > -1 Then
                    Sworkst = Sworkst & "検証番号が " & Format(Ikensyou_bangou, "") & " になりました。公費負担者番号4 を確認してください。" & vbCrLf
                End If

                Slen = Len(Trim(SFaccept_4))
                If Trim(SFaccept_4) <> "" And (Not IsNumeric(SFaccept_4) Or Slen <> 7) Then
                    Sworkst = Sworkst & "受給者番号4 を確認して下さい。" & vbCrLf
                End If
                Ikensyou_bangou = -1
                Ikensyou_bangou = InsuB.AcquKensyouBangouInsu(Trim(SFaccept_4))
                If Ikensyou_bangou > -1 Then
                    Sworkst = Sworkst & "検証番号が " & Format(Ikensyou_bangou, "") & " になりました。受給者番号4 を確認してください。" & vbCrLf
                End If
            End If
        End If
    End If

    ' DateValue drops the time, so an issue date of today compares as midnight and is not reported
    ' as in the future.
    If IsDate(SFkoufu) = True Then
        If DateValue(SFkoufu) > Now Then
            Sworkst = Sworkst & "医療保険の交付年月日に達しておりません。" & vbCrLf
        End If
    End If
    ' An expiry date equal to today is midnight of today, which is already earlier than Now, so it
    ' is reported as passed.
    If IsDate(SFyuukou) = True Then
        If DateValue(SFyuukou) < Now Then
            Sworkst = Sworkst & "医療保険の有効期限が過ぎています。" & vbCrLf
        End If
    End If

    ' Age and public-master checks, for SHflug 2 and above.
    If SHflug > 1 Then
        ' Public-only case: no insurer, public 1 longer than one character, and no public 2. The
        ' kind must then be 2.
        If Len(Trim(SFinsurance)) < 1 And Len(Trim(SFpublic)) > 1 And Len(Trim(SFpublic_2)) < 1 Then
            If Format(Val(SFsyubetu), "") <> "2" Then       '’’２（保険)．to．．２
                Sworkst = Sworkst & "公費単独となっておりますが、種別が「" & SFsyubetu & "」となっています。" & vbCrLf
            End If
        Else
            ' Iage_flug is an age band from AgeFlugInDa. The checks below treat 1 as preschool, below 3
            ' as under 15, below 4 as under 65, below 5 as under 70, above 4 as 70 and over, and 6
            ' as 75 and over.
            Iage_flug = InsuDataB.AgeFlugInDa(SFbirthdate)
            ' Kind 2 with an age band below 3 is reported; the message quotes
            ' InsuB.AcquGairaiInsu's text for kind 2.
            If Format(Val(SFsyubetu), "") = "2" And Iage_flug < 3 Then        '“２（保険）．to．．１５才未満”
                Sworkst = Sworkst & "年齢が、１５才未満ですが、種別が「" & InsuB.AcquGairaiInsu(Sdate, "2") & "」となっています。" & vbCrLf
            End If
            If Format(Val(SFsyubetu), "") = "4" And Iage_flug > 1 Then        '“４（未就学）．to．．未就学児以上”
                Sworkst = Sworkst & "未就学児以上ですが、種別が「" & InsuB.AcquGairaiInsu(Sdate, "4") & "」となっています。" & vbCrLf
            End If
            If Format(Val(SFsyubetu), "") <> "4" And Iage_flug = 1 Then       '“４（未就学）．to．．未就学児”
                Sworkst = Sworkst & "未就学児ですが、種別が「" & InsuB.AcquGairaiInsu(Sdate, "4") & "」となっていません。" & vbCrLf
            End If

            ' An 8-character insurer starting "39" is expected only from band 4 up; a "67" insurer
            ' is reported from band 4 up.
            If Len(SFinsurance) = 8 And Left(SFinsurance, 2) = "39" And Iage_flug < 4 Then    '“３（老人）．to．．６５才未満”
                Sworkst = Sworkst & "年齢が、６５才未満ですが、老人「39」となっています。" & vbCrLf
            End If
            If Len(SFinsurance) = 8 And Val(Left(SFinsurance, 2)) = 67 And Iage_flug > 3 Then '“４（退職）．to．．６５才以上”
                Sworkst = Sworkst & "年齢が、６５才以上ですが、退職者「67」となっています。" & vbCrLf
            End If
            ' Kinds 8 and 0 with a 6- or 8-character insurer not starting "39" need band 5 or
            ' higher.
            If (Format(Val(SFsyubetu), "") = "8" Or Format(Val(SFsyubetu), "") = "0") And (Len(SFinsurance) = 6 Or Len(SFinsurance) = 8) And Left(SFinsurance, 2) <> "39" And Iage_flug < 5 Then '“組戻(2)(8,0)．to．．７０才未満”
                Sworkst = Sworkst & "高齢受給者年齢が、７０才未満となっています。" & vbCrLf
            End If
            ' Band 6 without a "39" insurer is reported. The wording depends on whether the kind
            ' is already 8 or 0.
            If Not (Len(SFinsurance) = 8 And Left(SFinsurance, 2) = "39") And Iage_flug = 6 Then '“７５才以上”
                If Format(Val(SFsyubetu), "") = "8" Or Format(Val(SFsyubetu), "") = "0" Then
                    Sworkst = Sworkst & "７５才以上となっていますが、老人「39」となっていません。" & vbCrLf
                Else
                    Sworkst = Sworkst & "７５才以上となっていますが、高齢受給者及び老人「39」となっていません。" & vbCrLf
                End If
            End If
            ' Bands 5 and up require kind 8 or 0.
            If Format(Val(SFsyubetu), "") <> "8" And Format(Val(SFsyubetu), "") <> "0" And Iage_flug > 4 Then
                Sworkst = Sworkst & "７０才以上となっていますが、種別が「" & SFsyubetu & "」となっています。" & vbCrLf
            End If
        End If
        '2010-09-24
        Lnensi = InsuB.AcquNenreiInsu(1, Format(Now, "yyyy/MM/dd"), SFbirthdate)
        If Len(SFpublic) > 0 Then
            If Len(InsuB.AcquKouhiDataInsu(SFpublic, 1)) > 0 Then
                ' Fields 6 and 7 of the public-master row bound the allowed age. Field 6 "15" with
                ' Lnensi 12 is reported, and so is field 7 "6" with Lnensi 8.
                If Val(InsuB.AcquKouhiDataInsu(SFpublic, 6)) > Lnensi Or Val(InsuB.AcquKouhiDataInsu(SFpublic, 7)) < Lnensi Then
                    Sworkst = Sworkst & "公費1番号「" & SFpublic & "」に設定されている年齢制限と一致しません。" & vbCrLf
                End If
            Else
                ' An empty field 1 is taken to mean that the number has no public-master row.
                Sworkst = Sworkst & "公費1番号「" & SFpublic & "」の法別番号が、公費マスタに存在しません。" & vbCrLf
            End If
        End If
        If Len(SFpublic_2) > 0 Then
            If Len(InsuB.AcquKouhiDataInsu(SFpublic_2, 1)) > 0 Then
                If Val(InsuB.AcquKouhiDataInsu(SFpublic_2, 6)) > Lnensi Or Val(InsuB.AcquKouhiDataInsu(SFpublic_2, 7)) < Lnensi Then
                    Sworkst = Sworkst & "公費2番号「" & SFpublic_2 & "」に設定されている年齢制限と一致しません。" & vbCrLf
                End If
            Else
                Sworkst = Sworkst & "公費2番号「" & SFpublic_2 & "」の法別番号が、公費マスタに存在しません。" & vbCrLf
            End If
        End If
        If Len(SFpublic_3) > 0 Then
            If Len(InsuB.AcquKouhiDataInsu(SFpublic_3, 1)) > 0 Then
                If Val(InsuB.AcquKouhiDataInsu(SFpublic_3, 6)) > Lnensi Or Val(InsuB.AcquKouhiDataInsu(SFpublic_3, 7)) < Lnensi Then
                    Sworkst = Sworkst & "公費3番号「" & SFpublic_3 & "」に設定されている年齢制限と一致しません。" & vbCrLf
                End If
            Else
                Sworkst = Sworkst & "公費3番号「" & SFpublic_3 & "」の法別番号が、公費マスタに存在しません。" & vbCrLf
            End If
        End If

        If Len(SFpublic_4) > 0 Then
            If Len(InsuB.AcquKouhiDataInsu(SFpublic_4, 1)) > 0 Then
                If Val(InsuB.AcquKouhiDataInsu(SFpublic_4, 6)) > Lnensi Or Val(InsuB.AcquKouhiDataInsu(SFpublic_4, 7)) < Lnensi Then
                    Sworkst = Sworkst & "公費4番号「" & SFpublic_4 & "」に設定されている年齢制限と一致しません。" & vbCrLf
                End If
            Else
                Sworkst = Sworkst & "公費4番号「" & SFpublic_4 & "」の法別番号が、公費マスタに存在しません。" & vbCrLf
            End If
        End If

    End If

    ' Kind 4 requires a rate of 20 in every mode.
    If Format(Val(SFsyubetu), "") = "4" And Val(SFrate) <> 20 Then
        Sworkst = Sworkst & "種別が「" & InsuB.AcquGairaiInsu(Sdate, "4") & "」となっていますが、負担割合が２０ではありません。" & vbCrLf
    End If

    ' Iage_flug is assigned only in the age branch above, so outside it Iage_flug stays 0 and the two rate
    ' checks here never fire.
    If Format(Val(SFsyubetu), "") = "8" Then
        '経過措置分は負担割合が１０になる  'Bgengou 2001/4/1
        If IsDate(SFbirthdate) Then
            ' Both sides are fixed-width yyyy/MM/dd strings, so string order equals date order. A
            ' birth date of "1944/04/02" is greater and needs rate 20; "1944/04/01" itself takes
            ' the Else branch and needs rate 10.
            If "1944/04/01" < Format(CDate(SFbirthdate), "yyyy/MM/dd") Then
                If Iage_flug = 5 Then
                    If Val(SFrate) <> 20 Then
                        Sworkst = Sworkst & "種別が「" & InsuB.AcquGairaiInsu(Sdate, "8") & "」、誕生日が1944/04/01よりも後、となっていますが、負担割合が２０ではありません。" & vbCrLf
                    End If
                End If
            Else
                If Iage_flug = 5 Then
                    If Val(SFrate) <> 10 Then
                        Sworkst = Sworkst & "種別が「" & InsuB.AcquGairaiInsu(Sdate, "8") & "」、誕生日が1944/04/01よりも前、となっていますが、負担割合が１０ではありません。" & vbCrLf
                    End If
                End If
            End If
        End If
    End If

    CustChackDX = Sworkst
    ' Stores the kind label for the same numbers from KindInsuChackDX.
    DBin_outB.ScustI_kind = KindInsuChackDX(SFinsurance, SFpublic, SFpublic_2) '医療保険１種別追加 2017-07-02
End Function

''' <summary>
''' Derives a kind label from the insurer and public numbers. Later tests override earlier ones, so
''' their order decides the result. InsuB.AcquSyubetu1Insu("1") is the fallback when no test
''' matched.
''' </summary>
Public Function KindInsuChackDX(ByVal Sinsu As String, ByVal Spub1 As String, ByVal Spub2 As String) As String
    Dim Sworkst As String

    Sworkst = ""
    ' No insurer but public 1 present gives kind 2. An 8-character insurer starting 67 gives kind
    ' 4, and one starting 39 gives kind 3.
    If Len(Trim(Sinsu)) < 1 And Len(Trim(Spub1)) > 0 Then
        Sworkst = InsuB.AcquSyubetu1Insu("2") '公１単２
    End If
    If Len(Sinsu) = 8 And Val(Left(Sinsu, 2)) = 67 Then
        Sworkst = InsuB.AcquSyubetu1Insu("4") '后被扶
    End If
    If Len(Sinsu) = 8 And Val(Left(Sinsu, 2)) = 39 Then
        Sworkst = InsuB.AcquSyubetu1Insu("3") '高齢者
    End If
    ' With all three numbers blank the result is 自費; this test comes after the others so nothing
    ' overrides it.
    If Len(Trim(Sinsu)) < 1 And Len(Trim(Spub1)) < 1 And Len(Trim(Spub2)) < 1 Then
        Sworkst = "自費"
    End If

    If Len(Sworkst) < 1 Then Sworkst = InsuB.AcquSyubetu1Insu("1") '2016-04-07

    KindInsuChackDX = Sworkst
End Function

''' <summary>
''' Tells whether usage text Syouhou names time slot SHflug: 0 wake, 1 morning, 2 noon, 3 evening, 4
''' bedtime. Any other value gives False.
''' </summary>
Public Function AsaHiruBanF(ByVal Syouhou As String, ByVal SHflug As Integer) As Boolean
    ' 2013-02-25
    Dim bF As Boolean

    bF = False
    Select Case SHflug
        Case 0
            If InStr(Syouhou, "起") > 0 Then bF = True
        Case 1
            ' "3回食", "4回食" (half- or full-width digit) and "毎食" count as every meal, so they make
            ' slots 1, 2 and 3 true. "毎食後" is true for all three, while "朝夕食後" is true for 1 and 3
            ' only.
            If InStr(Syouhou, "3回食") > 0 Or InStr(Syouhou, "３回食") > 0 Or InStr(Syouhou, "4回食") > 0 Or InStr(Syouhou, "４回食") > 0 Or InStr(Syouhou, "毎食") > 0 Or InStr(Syouhou, "朝") > 0 Then bF = True
        Case 2
            If InStr(Syouhou, "3回食") > 0 Or InStr(Syouhou, "３回食") > 0 Or InStr(Syouhou, "4回食") > 0 Or InStr(Syouhou, "４回食") > 0 Or InStr(Syouhou, "毎食") > 0 Or InStr(Syouhou, "昼") > 0 Then bF = True
        Case 3
            If InStr(Syouhou, "3回食") > 0 Or InStr(Syouhou, "３回食") > 0 Or InStr(Syouhou, "4回食") > 0 Or InStr(Syouhou, "４回食") > 0 Or InStr(Syouhou, "毎食") > 0 Or InStr(Syouhou, "夕") > 0 Then bF = True
        Case 4
            ' Bedtime matches either "寝" or "眠".
            If InStr(Syouhou, "寝") > 0 Or InStr(Syouhou, "眠") > 0 Then bF = True
    End Select
    AsaHiruBanF = bF
End Function

''' <summary>
''' Label for the same slot indices as AsaHiruBanF; any other value gives "".
''' </summary>
Public Function AsaHiruBan(ByVal SHflug As Integer) As String
    ' 2013-02-26
    Dim Sworkst As String
    Sworkst = ""
    Select Case SHflug
        Case 0
            Sworkst = "起床時"
        Case 1
            Sworkst = "朝"
        Case 2
            Sworkst = "昼"
        Case 3
            Sworkst = "夕"
        Case 4
            Sworkst = "就寝前"
    End Select
    AsaHiruBan = Sworkst
End Function

''' <summary>
''' Exact substring test per meal relation: 0 before, 1 after, 2 just before, 3 just after. "食直前"
''' does not contain "食前", so text with only "食直前" gives False for 0.
''' </summary>
Public Function ZenGoF(ByVal Syouhou As String, ByVal SHflug As Integer) As Boolean
    ' 2013-02-26
    Dim bF As Boolean
    bF = False
    Select Case SHflug
        Case 0
            If InStr(Syouhou, "食前") > 0 Then bF = True
        Case 1
            If InStr(Syouhou, "食後") > 0 Then bF = True
        Case 2
            If InStr(Syouhou, "食直前") > 0 Then bF = True
        Case 3
            If InStr(Syouhou, "食直後") > 0 Then bF = True
    End Select
    ZenGoF = bF
End Function

''' <summary>
''' Label for the same indices as ZenGoF; any other value gives "".
''' </summary>
Public Function ZenGo(ByVal SHflug As Integer) As String
    ' 2013-02-26
    Dim Sworkst As String
    Sworkst = ""
    Select Case SHflug
        Case 0
            Sworkst = "食前"
        Case 1
            Sworkst = "食後"
        Case 2
            Sworkst = "食直前"
        Case 3
            Sworkst = "食直後"
    End Select
    ZenGo = Sworkst
End Function

''' <summary>
''' Splits usage text into dose strings for the five time slots, returned through the ByRef
''' arguments. A slot not named by Syouhou comes back as "".
''' </summary>
Public Sub AsaHiruBanDX(ByVal Stani As String, ByVal Syouhou As String, ByVal Skaisuu As String, ByVal Skosuu As String, ByRef Soki As String, ByRef Sasa As String, ByRef Shiru As String, ByRef Syuu As String, ByRef Sneru As String)
    ' 2013-02-22
    Dim Sworkdo As Single

    ' Errors in the lookups are skipped, so a slot keeps whatever value it had reached.
    On Error Resume Next

    Soki = ""
    Sasa = ""
    Shiru = ""
    Syuu = ""
    Sneru = ""
    Sworkdo = 0
    ' For units where InsuB.BoolKeizyouKosuuInsu is True, the default per-dose amount is the total
    ' count divided by the number of times, via NumZT with 2. Skosuu "6" and Skaisuu "3" give 2.
    ' Other units default to 1.
    If InsuB.BoolKeizyouKosuuInsu(Stani) = True Then        '一日量(3)．TO．経量(1),一日量(3)．TO．経量(2)
        Sworkdo = Val(NumZT(CStr(Val(Skosuu) / Val(Skaisuu)), 2))
    Else
        Sworkdo = 1
    End If
    ' Sworkdo is not reset between slots. An explicit count found for one slot carries into later
    ' slots that have no count of their own: a morning count of 2 with no noon count makes noon
    ' "2" as well.
    If AsaHiruBanF(Syouhou, 0) = True Then
        ' The count is looked up with "起床", while AsaHiruBanF tests only "起". A zero result keeps
        ' the default, and a zero default becomes 1.
        If InsuB.AcquZyouSuuInsu(Syouhou, "起床") > 0 Then Sworkdo = InsuB.AcquZyouSuuInsu(Syouhou, "起床")
        If Sworkdo = 0 Then Sworkdo = 1
        Soki = Format(Sworkdo, "")
    End If
    If AsaHiruBanF(Syouhou, 1) = True Then
        If InsuB.AcquZyouSuuInsu(Syouhou, "朝") > 0 Then Sworkdo = InsuB.AcquZyouSuuInsu(Syouhou, "朝")
        If Sworkdo = 0 Then Sworkdo = 1
        Sasa = Format(Sworkdo, "")
    End If

    If AsaHiruBanF(Syouhou, 2) = True Then
        If InsuB.AcquZyouSuuInsu(Syouhou, "昼") > 0 Then Sworkdo = InsuB.AcquZyouSuuInsu(Syouhou, "昼")
        If Sworkdo = 0 Then Sworkdo = 1
        Shiru = Format(Sworkdo, "")
    End If
    If AsaHiruBanF(Syouhou, 3) = True Then
        If InsuB.AcquZyouSuuInsu(Syouhou, "夕") > 0 Then Sworkdo = InsuB.AcquZyouSuuInsu(Syouhou, "夕")
        If Sworkdo = 0 Then Sworkdo = 1
        Syuu = Format(Sworkdo, "")
    End If
    If AsaHiruBanF(Syouhou, 4) = True Then
        If InsuB.AcquZyouSuuInsu(Syouhou, "寝") > 0 Then Sworkdo = InsuB.AcquZyouSuuInsu(Syouhou, "寝")
        If Sworkdo = 0 Then Sworkdo = 1
        Sneru = Format(Sworkdo, "")
    End If
End Sub

''' <summary>
''' Reports blank required fields. Each number is paired with its partner, and a pair must be both
''' filled or both blank. Kind 99 skips everything and returns "".
''' </summary>
Public Function CustMoreChackDX(ByVal SFcustomer As String, ByVal SFbirthdate As String, ByVal SFdistinction As String, ByVal SFrate As String, ByVal SFsyubetu As String, ByVal SFinsurance As String, ByVal SFbangou As String, ByVal SFkoufu As String, ByVal SFyuukou As String, ByVal SFpublic As String, ByVal SFaccept As String, ByVal SFpublic_2 As String, ByVal SFaccept_2 As String, ByVal SFpublic_3 As String, ByVal SFaccept_3 As String, ByVal SFpublic_4 As String, ByVal SFaccept_4 As String) As String
    ' 2008-02-27
    Dim Sworkst As String

    Sworkst = ""
    If Val(SFsyubetu) = 99 Then
        CustMoreChackDX = Sworkst
        Exit Function
    End If

    If SFcustomer = "" Then
        Sworkst = Sworkst & "患者名に入力漏れがあります。" & vbCrLf
    End If
    If SFbirthdate = "" Then
        Sworkst = Sworkst & "生年月日に入力漏れがあります。" & vbCrLf
    End If
    If SFdistinction = "" Then
        Sworkst = Sworkst & "性別に入力漏れがあります。" & vbCrLf
    End If
    If SFsyubetu = "" Then
        Sworkst = Sworkst & "種別に入力漏れがあります。" & vbCrLf
    End If

    ' Insurer "12345678" with a blank code number is reported, and so is the reverse. Both blank
    ' passes.
    If (SFinsurance = "" And SFbangou <> "") Or (SFinsurance <> "" And SFbangou = "") Then
        Sworkst = Sworkst & "保険者番号、又は記号番号に入力漏れがあります。" & vbCrLf
    End If

    If (SFpublic = "" And SFaccept <> "") Or (SFpublic <> "" And SFaccept = "") Then
        Sworkst = Sworkst & "公費負担者1 、又は受給者番号1 に入力漏れがあります。" & vbCrLf
    End If
    If (SFpublic_2 = "" And SFaccept_2 <> "") Or (SFpublic_2 <> "" And SFaccept_2 = "") Then
        Sworkst = Sworkst & "公費負担者2 、又は受給者番号2 に入力漏れがあります。" & vbCrLf
    End If
    If (SFpublic_3 = "" And SFaccept_3 <> "") Or (SFpublic_3 <> "" And SFaccept_3 = "") Then
        Sworkst = Sworkst & "公費負担者3 、又は受給者番号3 に入力漏れがあります。" & vbCrLf
    End If
    If (SFpublic_4 = "" And SFaccept_4 <> "") Or (SFpublic_4 <> "" And SFaccept_4 = "") Then
        Sworkst = Sworkst & "公費負担者4 、又は受給者番号4 に入力漏れがあります。" & vbCrLf
    End If

    CustMoreChackDX = Sworkst
End Function

''' <summary>
''' Creates a new Access file with two tables, yakumeis and syohous, linked by YA_ID. Provider
''' choice and failure handling follow MakeYakuDbDX.
''' </summary>
Public Sub MakeYakusokuDbDX()
    ' 2016-02-14
    Dim catDB As ADOX.Catalog
    Dim colDB As ADOX.Column
    Dim keyDB As ADOX.Key
    Dim trb1 As ADOX.Table
    Dim Syeriya As String
    Dim Slcreate As String
    Dim i As Integer

    Slcreate = ""
    If IniB.I_db_connect = 1 Then
        Slcreate = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IniB.SyakusokuDB & ";" & "Jet OLEDB:Engine Type=5;"
    ElseIf IniB.I_db_connect = 2 Then
        Slcreate = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & IniB.SyakusokuDB & ";" & "Jet OLEDB:Engine Type=5;"
    End If

    catDB = New Catalog

    Try

        ' Access2000形式を指定する
        catDB.Create(Slcreate)

        Syeriya = "yakumeis"
        trb1 = New Table
        trb1.Name = Syeriya
        With trb1
            ' The auto-number column is built as a Column object because AutoIncrement is a
            ' provider property. ParentCatalog must be set first, or the Properties item is not
            ' available.
            colDB = New Column
            With colDB
                .Name = "YA_ID"
                .Type = ADOX.DataTypeEnum.adInteger
                .ParentCatalog = catDB
                .Properties.Item("AutoIncrement").Value = True
            End With
            ' Appending the prepared Column object puts it at index 0.
            .Columns.Append(colDB, ADOX.DataTypeEnum.adInteger)
            If colDB IsNot Nothing Then colDB = Nothing
            .Columns.Append("YA_name", ADOX.DataTypeEnum.adVarWChar, 50)
            .Columns.Append("YA_kata", ADOX.DataTypeEnum.adVarWChar, 10)
            .Columns.Append("YA_nomikata", ADOX.DataTypeEnum.adVarWChar, 40)
            .Columns.Append("YA_kaisuu", ADOX.DataTypeEnum.adSingle)
            .Columns.Append("YA_bikou", ADOX.DataTypeEnum.adVarWChar, 50)

            ' Columns are 0 YA_ID, 1 YA_name, 2 to 5 the rest. Only YA_name and the key stay
            ' required.
            For i = 2 To 5
                .Columns(i).Attributes = ADOX.ColumnAttributesEnum.adColNullable
            Next
            keyDB = New Key
            keyDB.Name = "YA_ID"
            keyDB.Type = ADOX.KeyTypeEnum.adKeyPrimary
            keyDB.Columns.Append("YA_ID")
            .Keys.Append(keyDB)
            If keyDB IsNot Nothing Then keyDB = Nothing
        End With
        ' yakumeis is appended before syohous so the foreign key below has an existing table to
        ' refer to.
        catDB.Tables.Append(trb1)

        If trb1 IsNot Nothing Then trb1 = Nothing

        Syeriya = "syohous"
        trb1 = New Table
        trb1.Name = Syeriya
        With trb1
            colDB = New Column
            With colDB
                .Name = "SY_ID"
                .Type = ADOX.DataTypeEnum.adInteger
                .ParentCatalog = catDB
                .Properties.Item("AutoIncrement").Value = True
            End With
            .Columns.Append(colDB, ADOX.DataTypeEnum.adInteger)
            If colDB IsNot Nothing Then colDB = Nothing
            .Columns.Append("YA_ID", ADOX.DataTypeEnum.adInteger)
            .Columns.Append("D_ID", ADOX.DataTypeEnum.adVarWChar, 20)
            .Columns.Append("SY_kosuu", ADOX.DataTypeEnum.adVarWChar, 30)
            .Columns.Append("SY_bikou", ADOX.DataTypeEnum.adVarWChar, 50)

            ' Index 4 is SY_bikou, so YA_ID, D_ID and SY_kosuu stay required.
            .Columns(4).Attributes = ADOX.ColumnAttributesEnum.adColNullable

            keyDB = New Key
            keyDB.Name = "SY_ID"
            keyDB.Type = ADOX.KeyTypeEnum.adKeyPrimary
            keyDB.Columns.Append("SY_ID")
            .Keys.Append(keyDB)
            If keyDB IsNot Nothing Then keyDB = Nothing

            ' The foreign key ties syohous.YA_ID to yakumeis.YA_ID. Cascade rules make deleting a
            ' yakumeis row delete its syohous rows, and changing its YA_ID update them.
            keyDB = New Key
            keyDB.Name = "Ya_Sy"
            keyDB.Type = ADOX.KeyTypeEnum.adKeyForeign
            keyDB.RelatedTable = "yakumeis"
            keyDB.UpdateRule = ADOX.RuleEnum.adRICascade
            keyDB.DeleteRule = ADOX.RuleEnum.adRICascade
            keyDB.Columns.Append("YA_ID")
            keyDB.Columns.Item("YA_ID").RelatedColumn = "YA_ID"
            .Keys.Append(keyDB)
            If keyDB IsNot Nothing Then keyDB = Nothing
        End With
        catDB.Tables.Append(trb1)

        If trb1 IsNot Nothing Then trb1 = Nothing

        MsgBox("約束処方データーベースを作成しました。")
    Catch ex As Exception
        MsgBox(ex.Message)
    Finally
        ' Same release of the connection opened by Create as in MakeYakuDbDX.
        If catDB.ActiveConnection IsNot Nothing Then catDB.ActiveConnection.Close()
        catDB = Nothing
    End Try
End Sub

''' <summary>
''' Reloads Seffect from Code\DX_kounou.dat under sApplication and sets Leffe_suu to the number of
''' lines read. When the file is absent, Seffect stays Nothing and Leffe_suu becomes 0.
''' </summary>
Public Sub ReadKounouDX()
    ' 2013-02-22
    Dim SinS As String
    Dim Lcode As Integer
    Dim Ipoint As Integer

    ' Clearing under Resume Next tolerates any state of the array, then error handling is switched
    ' back to the handler.
    On Error Resume Next
    Seffect = Nothing
    On Error GoTo 0

    On Error GoTo ErrHand
    '------------------------
    ' 効能コード (ファイル読み込み)
    '------------------------
    If My.Computer.FileSystem.FileExists(sApplication & "\Code\DX_kounou.dat") = True Then
        ' FreeFile hands out an unused file number for FileOpen.
        Lcode = FreeFile()
        ' 1行ずつ読み込む
        Ipoint = 0
        FileOpen(Lcode, sApplication & "\Code\DX_kounou.dat", OpenMode.Input)
        Do Until EOF(Lcode) ' EOF = End Of File(終了条件 = ファイルエンド)

            SinS = LineInput(Lcode)
            ' Each line adds one row. Preserve only works on the last dimension, which is why rows
            ' are the second index.
            ReDim Preserve Seffect(2, Ipoint)

            ' Tab lines fill three columns through SeekStrLeft and SeekStrRight. Other lines are
            ' split at a space into two columns, and column 2 stays Nothing.
            If InStr(SinS, vbTab) > 0 Then
                Seffect(0, Ipoint) = SeekStrLeft(SinS, vbTab, 1)
                Seffect(1, Ipoint) = SeekStrRight(SinS, vbTab, 1)
                Seffect(2, Ipoint) = SeekStrRight(SinS, vbTab, 2)
            Else
                Seffect(0, Ipoint) = LeftStr(SinS, " ")
                Seffect(1, Ipoint) = RightStr(SinS, " ")
            End If
            Ipoint = Ipoint + 1
        Loop
        FileClose(Lcode)
    End If
    ' Skipped when an error jumps to ErrHand, so Leffe_suu then keeps its previous value.
    Leffe_suu = Ipoint
    Exit Sub

' Errors end the load silently, with whatever rows were read so far.
ErrHand: 
End Sub

''' <summary>
''' Same loading as ReadKounouDX, from Code\DX_kikime.dat into Skikime and Lkiki_suu.
''' ArraySeekKikimeDX searches it linearly, so these rows need no sort order.
''' </summary>
Public Sub ReadKikimeDX()
    ' 2013-04-22
    Dim SinS As String
    Dim Lcode As Integer
    Dim Ipoint As Integer

    On Error Resume Next
    Skikime = Nothing
    On Error GoTo 0

    On Error GoTo ErrHand
    '------------------------
    ' 効き目コード (ファイル読み込み)
    '------------------------
    If My.Computer.FileSystem.FileExists(sApplication & "\Code\DX_kikime.dat") = True Then
        Lcode = FreeFile()
        ' 1行ずつ読み込む
        Ipoint = 0
        FileOpen(Lcode, sApplication & "\Code\DX_kikime.dat", OpenMode.Input)
        Do Until EOF(Lcode) ' EOF = End Of File(終了条件 = ファイルエンド)

            SinS = LineInput(Lcode)
            ReDim Preserve Skikime(2, Ipoint)

            If InStr(SinS, vbTab) > 0 Then
                Skikime(0, Ipoint) = SeekStrLeft(SinS, vbTab, 1)
                Skikime(1, Ipoint) = SeekStrRight(SinS, vbTab, 1)
                Skikime(2, Ipoint) = SeekStrRight(SinS, vbTab, 2)
            Else
                Skikime(0, Ipoint) = LeftStr(SinS, " ")
                Skikime(1, Ipoint) = RightStr(SinS, " ")
            End If
            Ipoint = Ipoint + 1
        Loop
        FileClose(Lcode)
    End If
    ' The count is 0 when the file is absent.
    Lkiki_suu = Ipoint
    Exit Sub

ErrHand: 
End Sub

''' <summary>
''' Binary search of column I_id over rows Lstart to Lend, using VB string comparison, so the rows
''' must be sorted the same way. It returns a matching row, not necessarily the first of several
''' equal ones, or -1.
''' </summary>
Public Function ArraySeekDX(ByRef Sarray(,) As String, ByRef I_id As Integer, ByRef Sdata As String, ByRef Lstart As Integer, ByRef Lend As Integer) As Integer
    ' 2013-02-22
    Dim Lrecno As Integer
    '------------------------------------------
    Dim Lstno As Integer
    Dim Lanno As Integer
    Dim Iscant As Integer

    ArraySeekDX = -1

    '初期設定
    Lstno = Lstart
    ' The upper limit is exclusive, so Lend itself can be reached.
    Lanno = Lend + 1
    Iscant = -1

    '検索開始
    Do
        ' Example with rows 0 to 4: Lstno 0, Lanno 5 gives midpoint 2. If that row is greater,
        ' Lanno becomes 2 and the midpoint is 1. If row 1 is less, Lstno becomes 1, the midpoint
        ' is again 1, and the loop stops with -1.
        Lrecno = (Lstno + Lanno) \ 2
        ' A repeated midpoint means the range can no longer shrink, so the value is absent.
        If (Iscant = Lrecno) Then Exit Do

        If Sarray(I_id, Lrecno) = Sdata Then    '暫定版
            '一致するデータが見つかった場合
            ArraySeekDX = Lrecno
            Exit Function
        ElseIf Sarray(I_id, Lrecno) > Sdata Then
            ' Neither bound moves past the midpoint; the loop relies on the repeated-midpoint test
            ' to end.
            Lanno = Lrecno
        Else
            Lstno = Lrecno
        End If
        Iscant = Lrecno
    Loop
End Function

''' <summary>
''' Linear search of Skikime column I_id from row 0. Returns the first matching row, or -1.
''' </summary>
Public Function ArraySeekKikimeDX(ByRef I_id As Integer, ByRef Sdata As String) As Integer
    ' 2013-04-22
    Dim I As Integer

    ArraySeekKikimeDX = -1

    For I = 0 To UBound(Skikime, 2)
        If Skikime(I_id, I) = Sdata Then    '暫定版
            '一致するデータが見つかった場合
            ArraySeekKikimeDX = I
            Exit For
        End If
    Next
End Function

''' <summary>
''' Loads the interaction and symptom tables from TaSougo. Returns False when a file cannot be read.
''' </summary>
Public Function ReadKinkiDrugDX() As Boolean
    ' 2013-02-25
    Dim I As Integer
    Dim Itai As Short
    Dim Ipoint As Integer
    Dim Lcode As Integer
    Dim objReader As StreamReader
    Dim SinS() As String
    Dim Sdummy As String

    Ipoint = 0
    On Error GoTo ErrHand

    ' The first pass only counts lines, so Sinteraction can be sized once before the second pass
    ' fills it.
    Lcode = FreeFile()
    FileOpen(Lcode, sApplication & "\TaSougo\interaction.TAB", OpenMode.Input)
    Do Until EOF(Lcode) ' EOF = End Of File(終了条件 = ファイルエンド)

        Sdummy = LineInput(Lcode)
        Ipoint = Ipoint + 1
    Loop
    FileClose(Lcode)

    ' The second dimension gets the line count as its upper bound, leaving one spare row.
    ReDim Sinteraction(2, Ipoint)

    ' The second pass decodes with code page 932, the Japanese Shift_JIS encoding.
    objReader = New StreamReader(sApplication & "\TaSougo\interaction.TAB", System.Text.Encoding.GetEncoding(932))
    Ipoint = 0
    Sdummy = objReader.ReadLine
    ' ReadLine returns Nothing at end of file, and VB treats Nothing as equal to "". Reading
    ' therefore stops at the end or at the first blank line, and rows after a blank line are never
    ' loaded.
    Do While Sdummy <> ""
        SinS = Split(Sdummy, vbTab)
        ' A line with more than three tab fields needs a first index above 2, raises an error and
        ' goes to the handler.
        For I = 0 To UBound(SinS)
            Sinteraction(I, Ipoint) = SinS(I)
        Next
        Ipoint = Ipoint + 1
        Sdummy = objReader.ReadLine
    Loop
    If objReader IsNot Nothing Then
        objReader.Close()
    End If
    ' Linter_suu counts the rows filled, which KinkiDrugCheckDX uses as the search range.
    Linter_suu = Ipoint

    Ipoint = 0
    Lcode = FreeFile()
    ' The symptom file is read in a single pass, growing the array with Preserve per line.
    FileOpen(Lcode, sApplication & "\TaSougo\symptom.TAB", OpenMode.Input)
    Do Until EOF(Lcode) ' EOF = End Of File(終了条件 = ファイルエンド)

        Sdummy = LineInput(Lcode)
        ' Column 2 is trimmed because it is shown as-is in the sayou box.
        ReDim Preserve Ssymptom(2, Ipoint)
        Ssymptom(0, Ipoint) = SeekStrLeft(Sdummy, vbTab, 1)
        Ssymptom(1, Ipoint) = SeekStrRight(Sdummy, vbTab, 1)
        Ssymptom(2, Ipoint) = Trim(SeekStrRight(Sdummy, vbTab, 2))
        Ipoint = Ipoint + 1
    Loop
    FileClose(Lcode)
    Lsymp_suu = Ipoint
    ' The only path that returns True.
    ReadKinkiDrugDX = True
    Exit Function

ErrHand: 
    ' Abort returns False. Retry reruns the failing statement. Ignore continues with the next one,
    ' and can reach the True return even though a file was not fully read.
    Itai = MsgBox(CStr(Err.Number) & " - " & ErrorToString(Err.Number), MsgBoxStyle.AbortRetryIgnore)
    Select Case Itai
        Case MsgBoxResult.Abort '中止
            Exit Function
        Case MsgBoxResult.Retry
            Resume
            '再試行
        Case MsgBoxResult.Ignore
            Resume Next
            '無視
    End Select
End Function

''' <summary>
''' Checks every pair of drugs of the current prescription against Sinteraction, whose rows are
''' (0 ingredient code, the first 7 characters of a standard code, sorted; 1 partner code; 2 key of
''' the symptom row in Ssymptom). Each hit adds a row of boxes to DX_sougoF. With no hit
''' Bsougo_nasi is set, so printouts can state that interactions were checked. Nothing is done
''' while the tables are not loaded.
''' </summary>
Public Sub KinkiDrugCheckDX(ByRef dr_kdcCON As OleDb.OleDbConnection)
    Dim I, J As Integer
    Dim Lrec, Lsym As Integer
    Dim Scode(), Sname() As String
    Dim Spair As String

    ' Both results are reset before the table test, so an early exit leaves no hits and
    ' Bsougo_nasi False.
    Bsougo_nasi = False
    Ihit_suu = 0
    If Linter_suu < 1 Or Sinteraction Is Nothing Or Ssymptom Is Nothing Then Exit Sub

    ' Idrug_array_suu(IpresNo) is the upper index, so arrays and loops cover drugs 0 through that
    ' value.
    ReDim Scode(Idrug_array_suu(IpresNo)), Sname(Idrug_array_suu(IpresNo))
    For I = 0 To Idrug_array_suu(IpresNo)
        ' The code used for matching is the first 7 characters of ConvDrugInsu's type 2 result;
        ' the name for display is its type 1 result.
        Scode(I) = Left(ConvDrugInsu(dr_kdcCON, Spres_drug(IpresNo, 1, I), 2), 7)
        Sname(I) = ConvDrugInsu(dr_kdcCON, Spres_drug(IpresNo, 1, I), 1)
    Next

    ' Closing an open DX_sougoF discards the boxes of an earlier check before new rows are added.
    If FormLoad("DX_sougoF") Then DX_sougoF.Close()
    Spair = ""
    For I = 0 To Idrug_array_suu(IpresNo)
        ' Drugs whose code is shorter than 7 characters cannot match a table row and are skipped.
        If Len(Scode(I)) < 7 Then Continue For
        ' The binary search may land on any row with this code; the loop below steps back to the
        ' first one, so every partner row is scanned.
        Lrec = ArraySeekDX(Sinteraction, 0, Scode(I), 0, Linter_suu - 1)
        If Lrec < 0 Then Continue For
        ' 同じコードの先頭行から順に見る
        Do While Lrec > 0 AndAlso Sinteraction(0, Lrec - 1) = Scode(I)
            Lrec -= 1
        Loop
        ' Walks forward through all rows sharing drug I's code and compares each row's partner
        ' code with every other drug.
        Do While Lrec < Linter_suu AndAlso Sinteraction(0, Lrec) = Scode(I)
            For J = 0 To Idrug_array_suu(IpresNo)
                ' A pair already shown the other way round is not shown again.
                If J <> I AndAlso Len(Scode(J)) = 7 AndAlso Left(Sinteraction(1, Lrec), 7) = Scode(J) _
                        AndAlso InStr(Spair, "|" & Format(J, "") & "," & Format(I, "") & "|") = 0 Then
                    ' Keys are written as |I,J| with delimiters, so "|1,2|" is not found inside
                    ' "|11,2|". If drugs 0 and 2 match both ways, I=0, J=2 records "|0,2|" and
                    ' I=2, J=0 then finds it and is skipped. Only the reversed key is tested, so
                    ' two table rows for the same ordered pair give two hit rows.
                    Spair = Spair & "|" & Format(I, "") & "," & Format(J, "") & "|"
                    ' The form is shown before the first row of boxes is added.
                    If Ihit_suu = 0 Then DX_sougoF.Show()
                    ' The three arrays are grown to index Ihit_suu before KinkiHitShowDX fills
                    ' that index.
                    ReDim Preserve hitT_ctr(Ihit_suu), syouzyouT_ctr(Ihit_suu), sayouT_ctr(Ihit_suu)
                    KinkiHitShowDX(Ihit_suu)
                    hitT_ctr(Ihit_suu).Text = Sname(I) & vbCrLf & Sname(J)
                    hitT_ctr(Ihit_suu).BackColor = ColorTranslator.FromOle(MakeColorDX(Ihit_suu))
                    ' Column 2 of the interaction row is the key into Ssymptom. When it is not
                    ' found, both text boxes of this hit stay empty.
                    Lsym = ArraySeekDX(Ssymptom, 0, Sinteraction(2, Lrec), 0, Lsymp_suu - 1)
                    If Lsym >= 0 Then
                        syouzyouT_ctr(Ihit_suu).Text = Ssymptom(1, Lsym)
                        sayouT_ctr(Ihit_suu).Text = Ssymptom(2, Lsym)
                    End If
                    Ihit_suu += 1
                End If
            Next
            Lrec += 1
        Loop
    Next

    ' Example with hitT0.Height 20 and 3 hits: the height is hitT0.Top + 22 * 3 + the frame
    ' difference + 4.
    If Ihit_suu = 0 Then
        Bsougo_nasi = True
    Else
        ' The form folds itself to 2 pixels on load; it is opened to show every hit row.
        DX_sougoF.Height = DX_sougoF.hitT0.Top + (DX_sougoF.hitT0.Height + 2) * Ihit_suu + (DX_sougoF.Height - DX_sougoF.ClientSize.Height) + 4
    End If
End Sub

''' <summary>
''' Compares one drug against each drug in the customer's allergy list for the current prescription.
''' It shows a warning for every entry with the same first 7 characters of the type 2 code as
''' Sdata2, or the same type 3 code as Sdata3. Sdata is only the name in the message.
''' </summary>
Public Sub AllergyCheckDX(ByRef dr_acdCON As OleDb.OleDbConnection, ByVal Sdata As String, ByVal Sdata2 As String, ByVal Sdata3 As String)
    ' 2013-02-14
    Dim Sallergy As String
    Dim Sdr As String

    Sallergy = Scust_pres_dr_allergy(IpresNo)
    ' Each pass takes one entry off the comma-separated list with LeftStr and RightStr and stops
    ' when the remainder is "".
    Do Until Sallergy = ""
        Sdr = LeftStr(Sallergy, ",")
        Sallergy = RightStr(Sallergy, ",")
        '2011-11-02
        Dim Swork As String
        Dim Swork2 As String
        ' The last argument False is passed to every ConvDrugInsu call here.
        Swork = ConvDrugInsu(dr_acdCON, Sdr, 2, False)
        Swork2 = ConvDrugInsu(dr_acdCON, Sdr, 3, False)
        ' Either test is enough, and several matching entries each raise their own message.
        If Left(Swork, 7) = Left(Sdata2, 7) Or Swork2 = Sdata3 Then
            '2010-08-21
            MsgBox(Sdata & " は、アレルギー薬として登録されている " & ConvDrugInsu(dr_acdCON, Sdr, 1, False) & " と、同一作用、又は同一成分です。", MsgBoxStyle.Exclamation)
        End If
    Loop
End Sub

''' <summary>
''' Returns a light OLE color for hit row Iflug, which the caller converts with
''' ColorTranslator.FromOle.
''' </summary>
Public Function MakeColorDX(ByRef Iflug As Integer) As Integer
    ' 2013-02-22
    Dim Ired As Integer
    ' Rnd is in [0, 1), so Ired is 100 up to but not including 225, rounded to an Integer. The
    ' shade varies between calls.
    Ired = 100 + (125 * Rnd())
    ' Six color families cycle with the row index, so neighboring rows differ in hue. For example
    ' rows 0 and 6 are both reddish, and row 1 is yellowish.
    Select Case Iflug Mod 6
        Case 0
            MakeColorDX = RGB(255, Ired, Ired)
        Case 1
            MakeColorDX = RGB(255, 255, Ired)
        Case 2
            MakeColorDX = RGB(Ired, 255, Ired)
        Case 3
            MakeColorDX = RGB(Ired, 255, 255)
        Case 4
            MakeColorDX = RGB(Ired, Ired, 255)
        Case 5
            MakeColorDX = RGB(255, Ired, 255)
    End Select
End Function

''' <summary>
''' Creates the three text boxes of hit row Index as copies of the template boxes hitT0, syouzyouT0
''' and sayouT0, moved down by one row pitch per index.
''' </summary>
Private Sub KinkiHitShowDX(ByRef Index As Integer)
    ' 2013-02-25
    Dim Sx As Integer
    Dim Sy As Integer
    Const Sp As Integer = 2   '隙間

    On Error Resume Next
    ' The row pitch is the template height plus the 2-pixel gap. Index 2 with a height of 20 gives
    ' an offset of 44.
    Sy = (DX_sougoF.hitT0.Height + Sp) * Index
    hitT_ctr(Index) = New System.Windows.Forms.TextBox
    ' CtlCopyArrayTxt receives the template, the new box and its left and top position.
    CtlCopyArrayTxt(DX_sougoF.hitT0, hitT_ctr(Index), DX_sougoF.hitT0.Left, DX_sougoF.hitT0.Top + Sy)
    DX_sougoF.Controls.Add(hitT_ctr(Index))

    syouzyouT_ctr(Index) = New System.Windows.Forms.TextBox
    CtlCopyArrayTxt(DX_sougoF.syouzyouT0, syouzyouT_ctr(Index), DX_sougoF.syouzyouT0.Left, DX_sougoF.syouzyouT0.Top + Sy)
    DX_sougoF.Controls.Add(syouzyouT_ctr(Index))

    sayouT_ctr(Index) = New System.Windows.Forms.TextBox
    CtlCopyArrayTxt(DX_sougoF.sayouT0, sayouT_ctr(Index), DX_sougoF.sayouT0.Left, DX_sougoF.sayouT0.Top + Sy)
    DX_sougoF.Controls.Add(sayouT_ctr(Index))

    ' Row 0 sits exactly over the templates, so its copies are brought to the front to be seen.
    ' Later rows lie below the templates and need no reordering.
    If Index < 1 Then
        hitT_ctr(0).BringToFront()
        syouzyouT_ctr(0).BringToFront()
        sayouT_ctr(0).BringToFront()
    End If
End Sub
End Module
